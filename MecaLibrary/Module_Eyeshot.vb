Imports System.IO
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Namespace MecaLibrary

    ''' <summary>
    ''' Drawing helpers for the viewports: the layers the drawings use (their indices, set when
    ''' the layers are added) and their colours, the background colours, cones, the dimension
    ''' classes, and the user's moves, text changes and deletions of labels.
    ''' </summary>
    Public Module Module_Eyeshot

#Region "Layers and colours"
        Public LayerStack As Integer
        Public LayerBaseplate As Integer
        Public LayerDimension As Integer
        Public LayerElevations As Integer
        Public LayerMaterial As Integer
        Public LayerThickness As Integer
        Public LayerFlare As Integer
        Public LayerJacket As Integer
        Public LayerStiffRing As Integer
        Public LayerGuyWires As Integer
        Public LayerDamper As Integer
        Public LayerGuide As Integer
        Public LayerGuyLug As Integer
        Public LayerStrucFlg As Integer
        Public LayerLadder As Integer
        Public LayerPlatform As Integer
        Public LayerBreech As Integer

        Public ColorStack As System.Drawing.Color = System.Drawing.Color.LightGray
        Public ColorFlare As System.Drawing.Color = System.Drawing.Color.Red
        Public ColorJacket As System.Drawing.Color = System.Drawing.Color.LightYellow
        Public ColorDimension As System.Drawing.Color = System.Drawing.Color.DarkGreen
        Public ColorStiffRing As System.Drawing.Color = System.Drawing.Color.Magenta
        Public ColorGuyWires As System.Drawing.Color = System.Drawing.Color.Coral
        Public ColorBaseplate As System.Drawing.Color = System.Drawing.Color.Cyan
        Public ColorMaterial As System.Drawing.Color = System.Drawing.Color.DarkBlue
        Public ColorThickness As System.Drawing.Color = System.Drawing.Color.DarkRed
        Public ColorGuide As System.Drawing.Color = System.Drawing.Color.Blue
        Public ColorDamper As System.Drawing.Color = System.Drawing.Color.Fuchsia
        Public ColorGuyLug As System.Drawing.Color = System.Drawing.Color.Crimson
        Public ColorStrucFlg As System.Drawing.Color = System.Drawing.Color.Aquamarine
        Public ColorLadder As System.Drawing.Color = System.Drawing.Color.Gold
        Public ColorPlatform As System.Drawing.Color = System.Drawing.Color.Goldenrod
        Public ColorElevations As System.Drawing.Color = System.Drawing.Color.Black
        Public ColorBreech As System.Drawing.Color = System.Drawing.Color.Coral
        Public ColorBackgroundTop As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 152, 185, 206)
        Public ColorBackgroundBot As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 152, 185, 206)
        Public ColorBackgroundInt As System.Drawing.Color = System.Drawing.Color.White
        ''' <summary>Position of the intermediate background colour, 0 (bottom) to 1 (top).</summary>
        Public ColorBackgroundIntPos As Double = 0.2
#End Region

#Region "Drawing"
        ''' <summary>
        ''' Adds a hollow cone (a cylinder when both diameters are equal) on layer Layer: wall
        ''' thickness Thk, height Height, its bottom at (X, Y, Z), the axis along Y; DiaTop at
        ''' the top and DiaBot at the bottom.
        ''' </summary>
        Public Sub DrawCone(ByVal viewport As ViewportLayout, ByVal DiaTop As Double, ByVal DiaBot As Double, ByVal Thk As Double, ByVal Height As Double,
                            ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal Layer As Integer)
            If Height <= 0 Or (DiaTop <= 0 And DiaBot <= 0) Then Exit Sub
            Dim rT As Double = DiaTop / 2, rB As Double = DiaBot / 2
            Dim iT As Double = Math.Max(rT - Thk, 0), iB As Double = Math.Max(rB - Thk, 0)
            Dim Pts() As Point3D = {New Point3D(iB, 0, 0), New Point3D(rB, 0, 0), New Point3D(rT, Height, 0), New Point3D(iT, Height, 0), New Point3D(iB, 0, 0)}
            Dim Profile As New Entities.Region(New LinearPath(Pts))
            Dim Cone As Solid = Profile.RevolveAsSolid(0, 2 * Math.PI, Vector3D.AxisY, Point3D.Origin, 36, 0.01)
            Cone.Translate(X, Y, Z)
            Cone.ColorMethod = colorMethodType.byLayer
            viewport.Entities.Add(Cone, Layer)
        End Sub

        ''' <summary>
        ''' Size DestSize of an image of ImgSize drawn into PrintRect: the rect's size, or with
        ''' KeepAspect the largest size of the image's proportions that fits in it.
        ''' </summary>
        Public Sub ScaleImageSizeToPrintRect(ByVal PrintRect As RectangleF, ByVal ImgSize As Size, ByRef DestSize As Size, ByVal KeepAspect As Boolean)
            If Not KeepAspect Or ImgSize.Width <= 0 Or ImgSize.Height <= 0 Then
                DestSize = New Size(CInt(PrintRect.Width), CInt(PrintRect.Height))
                Exit Sub
            End If
            Dim k As Double = Math.Min(PrintRect.Width / ImgSize.Width, PrintRect.Height / ImgSize.Height)
            DestSize = New Size(CInt(ImgSize.Width * k), CInt(ImgSize.Height * k))
        End Sub

        ''' <summary>The circle of radius R about Center in the plane Pl.</summary>
        Private Function CircleInPlane(ByVal Pl As Plane, ByVal Center As Point3D, ByVal R As Double) As Circle
            Return New Circle(New Plane(Center, Pl.AxisX, Pl.AxisY), R)
        End Function

        ''' <summary>The point at distance Dist from Center in direction AngleDeg of the plane.</summary>
        Private Function PointInPlane(ByVal Pl As Plane, ByVal Center As Point3D, ByVal Dist As Double, ByVal AngleDeg As Double) As Point3D
            Dim Ax As Vector3D = Pl.AxisX, Ay As Vector3D = Pl.AxisY
            Dim c As Double = Math.Cos(AngleDeg * Math.PI / 180) * Dist, s As Double = Math.Sin(AngleDeg * Math.PI / 180) * Dist
            Return New Point3D(Center.X + c * Ax.X + s * Ay.X, Center.Y + c * Ax.Y + s * Ay.Y, Center.Z + c * Ax.Z + s * Ay.Z)
        End Function
#End Region

#Region "clsLinearDim"
        ''' <summary>A linear dimension between two points with its text at TextPos.</summary>
        Public Class clsLinearDim
            Public Property DimPlane As Plane
            Public Property Pt1 As Point3D
            Public Property Pt2 As Point3D
            Public Property TextPos As Point3D
            Public Property DimText As String
            Public Property Layer As Integer
            Public Property TextHeight As Double

            Public Sub SetAll(ByVal _Plane As Plane, ByVal _Pt1 As Point3D, ByVal _Pt2 As Point3D, ByVal _TextPos As Point3D,
                              ByVal _Text As String, ByVal _Layer As Integer, ByVal _TextHeight As Double)
                DimPlane = _Plane
                Pt1 = _Pt1
                Pt2 = _Pt2
                TextPos = _TextPos
                DimText = _Text
                Layer = _Layer
                TextHeight = _TextHeight
            End Sub

            ''' <summary>
            ''' Adds the dimension to the viewport on its layer (on Layer when it is 0 or more);
            ''' without a text it shows the measured length in Units.
            ''' </summary>
            Public Sub AddToViewport(ByVal vp As ViewportLayout, ByVal Units As String, Optional ByVal Layer As Integer = -1)
                Dim D As New LinearDim(DimPlane, Pt1, Pt2, TextPos, TextHeight)
                If String.IsNullOrEmpty(DimText) Then
                    Dim L As Double = Math.Sqrt((Pt2.X - Pt1.X) ^ 2 + (Pt2.Y - Pt1.Y) ^ 2 + (Pt2.Z - Pt1.Z) ^ 2)
                    D.TextOverride = Unit_Len.SendStrToForm(L, Units, True, False)
                Else
                    D.TextOverride = DimText
                End If
                vp.Entities.Add(D, If(Layer >= 0, Layer, Me.Layer))
            End Sub
        End Class

        Public Class clsLinearDimCollection
            Inherits CollectionBase

            Default Public Property Item(ByVal Index As Integer) As clsLinearDim
                Get
                    Return CType(List.Item(Index), clsLinearDim)
                End Get
                Set(ByVal value As clsLinearDim)
                    List.Item(Index) = value
                End Set
            End Property

            Public Sub Add(ByVal D As clsLinearDim)
                List.Add(D)
            End Sub
        End Class
#End Region

#Region "clsDiametricDim / clsRadialDim"
        ''' <summary>
        ''' A diameter dimension of the circle of diameter Dia about Center in the plane, its
        ''' leader at AngleDeg reaching Dist from the centre.
        ''' </summary>
        Public Class clsDiametricDim
            Public Property DimPlane As Plane
            Public Property Center As Point3D
            Public Property Dia As Double
            Public Property Dist As Double
            Public Property AngleDeg As Double
            Public Property DimText As String
            Public Property Layer As Integer
            Public Property TextHeight As Double
            ''' <summary>Arrowheads sized with the text height.</summary>
            Public Property ScaleArrows As Boolean

            Public Sub SetAll(ByVal _Plane As Plane, ByVal _Center As Point3D, ByVal _Dia As Double, ByVal _Dist As Double, ByVal _AngleDeg As Double,
                              ByVal _Text As String, ByVal _Layer As Integer, ByVal _TextHeight As Double, Optional ByVal _ScaleArrows As Boolean = False)
                DimPlane = _Plane
                Center = _Center
                Dia = _Dia
                Dist = _Dist
                AngleDeg = _AngleDeg
                DimText = _Text
                Layer = _Layer
                TextHeight = _TextHeight
                ScaleArrows = _ScaleArrows
            End Sub

            Public Sub AddToViewport(ByVal vp As ViewportLayout, Optional ByVal Layer As Integer = -1)
                Dim D As New DiametricDim(CircleInPlane(DimPlane, Center, Dia / 2), PointInPlane(DimPlane, Center, Dist, AngleDeg), TextHeight)
                If Not String.IsNullOrEmpty(DimText) Then D.TextOverride = DimText
                If ScaleArrows Then D.ArrowheadSize = TextHeight
                vp.Entities.Add(D, If(Layer >= 0, Layer, Me.Layer))
            End Sub
        End Class

        Public Class clsDiametricDim_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal Index As Integer) As clsDiametricDim
                Get
                    Return CType(List.Item(Index), clsDiametricDim)
                End Get
                Set(ByVal value As clsDiametricDim)
                    List.Item(Index) = value
                End Set
            End Property

            Public Sub Add(ByVal D As clsDiametricDim)
                List.Add(D)
            End Sub
        End Class

        ''' <summary>
        ''' A radius dimension of the circle of radius Radius about Center in the plane, its
        ''' leader at AngleDeg reaching Dist from the centre.
        ''' </summary>
        Public Class clsRadialDim
            Public Property DimPlane As Plane
            Public Property Center As Point3D
            Public Property Radius As Double
            Public Property Dist As Double
            Public Property AngleDeg As Double
            Public Property DimText As String
            Public Property Layer As Integer
            Public Property TextHeight As Double
            ''' <summary>Arrowheads sized with the text height.</summary>
            Public Property ScaleArrows As Boolean

            Public Sub SetAll(ByVal _Plane As Plane, ByVal _Center As Point3D, ByVal _Radius As Double, ByVal _Dist As Double, ByVal _AngleDeg As Double,
                              ByVal _Text As String, ByVal _Layer As Integer, ByVal _TextHeight As Double, Optional ByVal _ScaleArrows As Boolean = False)
                DimPlane = _Plane
                Center = _Center
                Radius = _Radius
                Dist = _Dist
                AngleDeg = _AngleDeg
                DimText = _Text
                Layer = _Layer
                TextHeight = _TextHeight
                ScaleArrows = _ScaleArrows
            End Sub

            Public Sub AddToViewport(ByVal vp As ViewportLayout, Optional ByVal Layer As Integer = -1)
                Dim D As New RadialDim(CircleInPlane(DimPlane, Center, Radius), PointInPlane(DimPlane, Center, Dist, AngleDeg), TextHeight)
                If Not String.IsNullOrEmpty(DimText) Then D.TextOverride = DimText
                If ScaleArrows Then D.ArrowheadSize = TextHeight
                vp.Entities.Add(D, If(Layer >= 0, Layer, Me.Layer))
            End Sub
        End Class

        Public Class clsRadialDim_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal Index As Integer) As clsRadialDim
                Get
                    Return CType(List.Item(Index), clsRadialDim)
                End Get
                Set(ByVal value As clsRadialDim)
                    List.Item(Index) = value
                End Set
            End Property

            Public Sub Add(ByVal D As clsRadialDim)
                List.Add(D)
            End Sub
        End Class
#End Region

#Region "clsEntityChange_Collection"
        ''' <summary>What the user changed on one drawing entity, found again by its index after a redraw.</summary>
        Public Class clsEntityChange
            Public Property Index As Integer
            Public Property DX As Double
            Public Property DY As Double
            Public Property DZ As Double
            ''' <summary>The user's text, Nothing when unchanged.</summary>
            Public Property NewText As String
            Public Property Deleted As Boolean
        End Class

        ''' <summary>
        ''' The user's moves, text changes and deletions of the labels and dimensions of one
        ''' drawing, kept with the project and applied again after every redraw.
        ''' </summary>
        Public Class clsEntityChange_Collection
            Inherits CollectionBase

            Private _VP As ViewportLayout

            ''' <summary>The viewport the changes are made on.</summary>
            Public Property VP() As ViewportLayout
                Get
                    Return _VP
                End Get
                Set(ByVal value As ViewportLayout)
                    _VP = value
                End Set
            End Property

            Default Public ReadOnly Property Item(ByVal Index As Integer) As clsEntityChange
                Get
                    Return CType(List.Item(Index), clsEntityChange)
                End Get
            End Property

            Public Sub Set_Viewport(ByVal vp As ViewportLayout)
                _VP = vp
            End Sub

            ''' <summary>A copy of the changes (records copied), on the same viewport.</summary>
            Public Function Clone() As clsEntityChange_Collection
                Dim Inst As New clsEntityChange_Collection
                Inst._VP = _VP
                For Each c As clsEntityChange In List
                    Inst.List.Add(New clsEntityChange With {.Index = c.Index, .DX = c.DX, .DY = c.DY, .DZ = c.DZ, .NewText = c.NewText, .Deleted = c.Deleted})
                Next
                Return Inst
            End Function

            ''' <summary>The change record of entity EntityIndex, made when there is none.</summary>
            Private Function Change(ByVal EntityIndex As Integer) As clsEntityChange
                For Each c As clsEntityChange In List
                    If c.Index = EntityIndex Then Return c
                Next
                Dim n As New clsEntityChange
                n.Index = EntityIndex
                List.Add(n)
                Return n
            End Function

            Private Function EntityAt(ByVal EntityIndex As Integer) As Entity
                If _VP Is Nothing OrElse EntityIndex < 0 OrElse EntityIndex >= _VP.Entities.Count Then Return Nothing
                Return _VP.Entities.Item(EntityIndex)
            End Function

            ''' <summary>"LINEAR", "DIAMETER", "RADIUS", "TEXT", or the entity's class name in capitals; "" for none.</summary>
            Public Function Entity_Type(ByVal EntityIndex As Integer) As String
                Dim E As Entity = EntityAt(EntityIndex)
                If E Is Nothing Then Return ""
                If TypeOf E Is DiametricDim Then Return "DIAMETER"
                If TypeOf E Is RadialDim Then Return "RADIUS"
                If TypeOf E Is LinearDim Then Return "LINEAR"
                If TypeOf E Is Entities.Text Then Return "TEXT"
                Return E.GetType.Name.ToUpper
            End Function

            ''' <summary>
            ''' The point of the drawing plane under the mouse, through the viewport's
            ''' ScreenToPlane (Nothing when the plane is seen edge-on).
            ''' </summary>
            Private Function WorldPoint(ByVal e As MouseEventArgs) As Point3D
                Dim pt As Point3D = Nothing
                _VP.ScreenToPlane(e.Location, Plane.XY, pt)
                Return pt
            End Function

            ''' <summary>
            ''' Picks the entity under the mouse when it lies on one of the layers Layers (layer
            ''' indices), else sets EntityIndex to -1; returns the drag start point.
            ''' </summary>
            Public Function MouseDown(ByVal vp As ViewportLayout, ByRef EntityIndex As Integer, ByVal e As MouseEventArgs, ByVal Layers As ArrayList) As Point3D
                _VP = vp
                EntityIndex = vp.GetEntityUnderMouseCursor(e.Location, True)
                If EntityIndex >= 0 Then
                    Dim E1 As Entity = vp.Entities.Item(EntityIndex)
                    Dim OnLayer As Boolean = False
                    For Each L As Object In Layers
                        If CInt(L) >= 0 AndAlso CInt(L) < vp.Layers.Count AndAlso E1.LayerName = vp.Layers.Item(CInt(L)).Name Then OnLayer = True
                    Next
                    If Not OnLayer Then EntityIndex = -1
                End If
                If EntityIndex < 0 Then Return Nothing
                Return WorldPoint(e)
            End Function

            ''' <summary>Drags the picked entity with the mouse; From follows the mouse.</summary>
            Public Sub MouseMove(ByVal vp As ViewportLayout, ByVal EntityIndex As Integer, ByVal e As MouseEventArgs, ByRef From As Point3D, ByVal Layers As ArrayList)
                _VP = vp
                If EntityIndex < 0 Or From Is Nothing Then Exit Sub
                Dim ToPt As Point3D = Nothing
                MoveTo(EntityIndex, e, From, ToPt)
                vp.Entities.Regen()
                vp.Invalidate()
            End Sub

            ''' <summary>The drag start point for entity EntityIndex on VP.</summary>
            Public Function MoveFrom(ByVal EntityIndex As Integer, ByVal e As MouseEventArgs) As Point3D
                Return WorldPoint(e)
            End Function

            ''' <summary>
            ''' Moves entity EntityIndex by the mouse travel since FromPt and keeps the move;
            ''' ToPt gets the mouse point, which becomes the next FromPt.
            ''' </summary>
            Public Sub MoveTo(ByVal EntityIndex As Integer, ByVal e As MouseEventArgs, ByRef FromPt As Point3D, ByRef ToPt As Point3D)
                Dim E1 As Entity = EntityAt(EntityIndex)
                If E1 Is Nothing Or FromPt Is Nothing Then Exit Sub
                ToPt = WorldPoint(e)
                If ToPt Is Nothing Then Exit Sub
                Dim dx As Double = ToPt.X - FromPt.X, dy As Double = ToPt.Y - FromPt.Y, dz As Double = ToPt.Z - FromPt.Z
                E1.Translate(dx, dy, dz)
                With Change(EntityIndex)
                    .DX += dx
                    .DY += dy
                    .DZ += dz
                End With
                FromPt = New Point3D(ToPt.X, ToPt.Y, ToPt.Z)
            End Sub

            Private Shared Function GetText(ByVal E As Entity) As String
                If TypeOf E Is Entities.Text Then Return CType(E, Entities.Text).TextString
                If TypeOf E Is Dimension Then Return If(CType(E, Dimension).TextOverride, "")
                Return Nothing
            End Function

            Private Shared Sub SetText(ByVal E As Entity, ByVal S As String)
                If TypeOf E Is Entities.Text Then
                    CType(E, Entities.Text).TextString = S
                ElseIf TypeOf E Is Dimension Then
                    CType(E, Dimension).TextOverride = S
                End If
            End Sub

            ''' <summary>Asks the user for a new text of a label or dimension and keeps it.</summary>
            Public Sub Change_Text(ByVal EntityIndex As Integer)
                Dim E1 As Entity = EntityAt(EntityIndex)
                If E1 Is Nothing Then Exit Sub
                Dim Old As String = GetText(E1)
                If Old Is Nothing Then Exit Sub
                Dim S As String = InputBox("Enter the new text:", "Change Text", Old)
                If S = "" Or S = Old Then Exit Sub
                SetText(E1, S)
                Change(EntityIndex).NewText = S
                _VP.Entities.Regen()
                _VP.Invalidate()
            End Sub

            ''' <summary>Hides a label or dimension and keeps the deletion.</summary>
            Public Sub Delete(ByVal EntityIndex As Integer)
                Dim E1 As Entity = EntityAt(EntityIndex)
                If E1 Is Nothing Then Exit Sub
                E1.Visible = False
                Change(EntityIndex).Deleted = True
                _VP.Invalidate()
            End Sub

            ''' <summary>Applies every kept change to the freshly drawn entities of vp.</summary>
            Public Sub Update_All_Changes(ByVal vp As ViewportLayout)
                _VP = vp
                For Each c As clsEntityChange In List
                    Dim E1 As Entity = EntityAt(c.Index)
                    If E1 Is Nothing Then Continue For
                    If c.DX <> 0 Or c.DY <> 0 Or c.DZ <> 0 Then E1.Translate(c.DX, c.DY, c.DZ)
                    If c.NewText IsNot Nothing Then SetText(E1, c.NewText)
                    If c.Deleted Then E1.Visible = False
                Next
                vp.Entities.Regen()
                vp.Invalidate()
            End Sub

            ''' <summary>Reads or writes the kept changes under keys starting with Variable.</summary>
            Public Sub FileIO(ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)
                Dim n As Integer = List.Count
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Num", n, 0)
                If ReadOrWrite = "READ" Then List.Clear()
                For i As Integer = 0 To n - 1
                    Dim c As clsEntityChange = If(ReadOrWrite = "READ", New clsEntityChange, Item(i))
                    Dim k As String = Variable & "_" & i.ToString & "_"
                    Dim Idx As Integer = c.Index, dx As Double = c.DX, dy As Double = c.DY, dz As Double = c.DZ
                    Dim HasText As Integer = If(c.NewText Is Nothing, 0, 1), Txt As String = If(c.NewText, "")
                    Dim Del As Integer = If(c.Deleted, 1, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "Index", Idx, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "DX", dx, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "DY", dy, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "DZ", dz, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "HasText", HasText, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "Text", Txt, "")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "Deleted", Del, 0)
                    If ReadOrWrite = "READ" Then
                        c.Index = Idx : c.DX = dx : c.DY = dy : c.DZ = dz
                        c.NewText = If(HasText <> 0, Txt, Nothing)
                        c.Deleted = (Del <> 0)
                        List.Add(c)
                    End If
                Next
            End Sub
        End Class
#End Region

    End Module

End Namespace
