' Stand-in for the viewport control (devDept.Eyeshot.ViewportLayout) of the commercial 3D
' viewport library, which can't be had here. It is a plain UserControl that keeps what it is
' given: entities, layers, labels, viewports, camera and view settings. It draws no scene: its
' surface shows the background colours only. The mouse queries answer from what it holds, placed
' on the control by a plain parallel projection along the camera; the raster exports, the
' clipboard copy and the prints give the surface. Only the members the project calls are here.

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Labels
Imports devDept.Geometry
Imports devDept.Graphics

Namespace devDept.Eyeshot

    ''' <summary>
    ''' A named layer with a colour; entities refer to it by name.
    ''' </summary>
    Public Class Layer
        Private _name As String
        Private _color As Color
        Private _visible As Boolean = True
        Private _lineWeight As Single = 1.0!

        Public Sub New(ByVal name As String)
            Me.New(name, Color.Black)
        End Sub

        Public Sub New(ByVal name As String, ByVal color As Color)
            _name = name
            _color = color
        End Sub

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Public Property Color() As Color
            Get
                Return _color
            End Get
            Set(ByVal value As Color)
                _color = value
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
            End Set
        End Property

        Public Property LineWeight() As Single
            Get
                Return _lineWeight
            End Get
            Set(ByVal value As Single)
                _lineWeight = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return _name
        End Function
    End Class

    ''' <summary>
    ''' The layers of a viewport, by index or by name (names compare without case). Layer 0,
    ''' "Default", is always there.
    ''' </summary>
    Public Class LayerKeyedCollection
        Inherits Collection(Of Layer)

        Public Const DefaultLayerName As String = "Default"

        Private _owner As ViewportLayout

        Friend Sub New(ByVal owner As ViewportLayout)
            _owner = owner
            MyBase.Add(New Layer(DefaultLayerName, Color.Black))
        End Sub

        ''' <summary>
        ''' Adds a layer and gives its index.
        ''' </summary>
        Public Overloads Function Add(ByVal name As String, ByVal color As Color) As Integer
            MyBase.Add(New Layer(name, color))
            Return Count - 1
        End Function

        Public Overloads Function Add(ByVal name As String) As Integer
            Return Add(name, Color.Black)
        End Function

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Layer
            Get
                Dim i As Integer = IndexOf(name)
                If i < 0 Then Throw New KeyNotFoundException("No layer named " & name & ".")
                Return MyBase.Item(i)
            End Get
        End Property

        Public Overloads Function IndexOf(ByVal name As String) As Integer
            For i As Integer = 0 To Count - 1
                If String.Equals(MyBase.Item(i).Name, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Public Sub TurnOn(ByVal index As Integer)
            MyBase.Item(index).Visible = True
        End Sub

        Public Sub TurnOn(ByVal name As String)
            Me(name).Visible = True
        End Sub

        Public Sub TurnOff(ByVal index As Integer)
            MyBase.Item(index).Visible = False
        End Sub

        Public Sub TurnOff(ByVal name As String)
            Me(name).Visible = False
        End Sub

        ''' <summary>
        ''' Removes from the viewport every entity on the layer; the layer stays.
        ''' </summary>
        Public Sub Empty(ByVal index As Integer)
            Empty(MyBase.Item(index).Name)
        End Sub

        Public Sub Empty(ByVal name As String)
            Dim ents As EntityList = _owner.Entities
            For i As Integer = ents.Count - 1 To 0 Step -1
                If String.Equals(ents(i).LayerName, name, StringComparison.OrdinalIgnoreCase) Then ents.RemoveAt(i)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' The entities of a viewport, in the order they were added.
    ''' </summary>
    Public Class EntityList
        Inherits Collection(Of Entity)

        Private _owner As ViewportLayout
        Private _boxMin As Point3D
        Private _boxMax As Point3D

        Friend Sub New(ByVal owner As ViewportLayout)
            _owner = owner
        End Sub

        ''' <summary>
        ''' Adds an entity on the layer with the given index.
        ''' </summary>
        Public Overloads Sub Add(ByVal entity As Entity, ByVal layerIndex As Integer)
            entity.LayerName = _owner.Layers(layerIndex).Name
            MyBase.Add(entity)
        End Sub

        Public Overloads Sub Add(ByVal entity As Entity, ByVal layerName As String)
            entity.LayerName = layerName
            MyBase.Add(entity)
        End Sub

        ''' <summary>
        ''' Adds an entity on a layer, drawn in its own colour.
        ''' </summary>
        Public Overloads Sub Add(ByVal entity As Entity, ByVal layerIndex As Integer, ByVal color As Color)
            entity.Color = color
            entity.ColorMethod = colorMethodType.byEntity
            Add(entity, layerIndex)
        End Sub

        Public Sub AddRange(Of T As Entity)(ByVal entities As IEnumerable(Of T))
            For Each e As T In entities
                MyBase.Add(e)
            Next
        End Sub

        Public Sub AddRange(Of T As Entity)(ByVal entities As IEnumerable(Of T), ByVal layerIndex As Integer)
            For Each e As T In entities
                Add(e, layerIndex)
            Next
        End Sub

        ''' <summary>
        ''' Brings every entity's derived data up to date.
        ''' </summary>
        Public Sub Regen(Optional ByVal options As Object = Nothing)
            For Each e As Entity In Me
                e.Regen(0)
            Next
            UpdateBoundingBox()
        End Sub

        ''' <summary>
        ''' Works out the box around the entities on visible layers.
        ''' </summary>
        Public Sub UpdateBoundingBox()
            _boxMin = Nothing
            _boxMax = Nothing
            For Each e As Entity In Me
                If Not e.Visible Then Continue For
                Dim li As Integer = _owner.Layers.IndexOf(e.LayerName)
                If li >= 0 AndAlso Not _owner.Layers(li).Visible Then Continue For
                For Each p As Point3D In e.GetPoints()
                    If _boxMin Is Nothing Then
                        _boxMin = New Point3D(p.X, p.Y, p.Z)
                        _boxMax = New Point3D(p.X, p.Y, p.Z)
                    Else
                        _boxMin = New Point3D(Math.Min(_boxMin.X, p.X), Math.Min(_boxMin.Y, p.Y), Math.Min(_boxMin.Z, p.Z))
                        _boxMax = New Point3D(Math.Max(_boxMax.X, p.X), Math.Max(_boxMax.Y, p.Y), Math.Max(_boxMax.Z, p.Z))
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' The low corner of the box from the last UpdateBoundingBox (Nothing when empty).
        ''' </summary>
        Public ReadOnly Property BoxMin() As Point3D
            Get
                Return _boxMin
            End Get
        End Property

        Public ReadOnly Property BoxMax() As Point3D
            Get
                Return _boxMax
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The labels of a viewport.
    ''' </summary>
    Public Class LabelList
        Inherits Collection(Of Label)
    End Class

    ''' <summary>
    ''' The viewports of a layout; items can be replaced.
    ''' </summary>
    Public Class ViewportList
        Inherits Collection(Of Viewport)
    End Class

    ''' <summary>
    ''' The viewport control. It keeps entities, layers, labels and its viewports with their
    ''' camera and settings, answers from what it holds, and draws only its background.
    ''' </summary>
    Public Class ViewportLayout
        Inherits UserControl
        Implements ISupportInitialize

        Private _entities As EntityList
        Private _layers As LayerKeyedCollection
        Private _labels As New LabelList
        Private _viewports As New ViewportList
        Private _defaultViewport As Viewport
        Private _actionMode As actionType = actionType.None
        Private _layoutMode As viewportLayoutType = viewportLayoutType.SingleViewport
        Private _orientationMode As orientationType = orientationType.AutoDetect
        Private _units As linearUnitsType = linearUnitsType.Millimeters
        Private _rendered As New DisplayModeSettingsRendered
        Private _hiddenLines As New HiddenLinesSettings
        Private _backface As New BackfaceSettings
        Private _progressBar As New ProgressBar
        Private _ambientLight As Color = Color.FromArgb(60, 60, 60)
        Private _light1 As New Light
        Private _light2 As New Light
        Private _light3 As New Light
        Private _light4 As New Light
        Private _serialNumber As String
        Private _printDocument As PrintDocument

        Public Sub New()
            _entities = New EntityList(Me)
            _layers = New LayerKeyedCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

#Region "Designer settings"

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' A layout the designer gave no viewport gets one default viewport.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _viewports.Count = 0 Then _viewports.Add(ActiveViewport)
        End Sub

        Public Property LayoutMode() As viewportLayoutType
            Get
                Return _layoutMode
            End Get
            Set(ByVal value As viewportLayoutType)
                _layoutMode = value
            End Set
        End Property

        Public Property OrientationMode() As orientationType
            Get
                Return _orientationMode
            End Get
            Set(ByVal value As orientationType)
                _orientationMode = value
            End Set
        End Property

        Public Property Units() As linearUnitsType
            Get
                Return _units
            End Get
            Set(ByVal value As linearUnitsType)
                _units = value
            End Set
        End Property

        Public Property Rendered() As DisplayModeSettingsRendered
            Get
                Return _rendered
            End Get
            Set(ByVal value As DisplayModeSettingsRendered)
                _rendered = value
            End Set
        End Property

        Public Property ProgressBar() As ProgressBar
            Get
                Return _progressBar
            End Get
            Set(ByVal value As ProgressBar)
                _progressBar = value
            End Set
        End Property

        Public Property AutoHideLabels() As Boolean
            Get
                Return _autoHideLabels
            End Get
            Set(ByVal value As Boolean)
                _autoHideLabels = value
            End Set
        End Property
        Private _autoHideLabels As Boolean

        Public Property AmbientLight() As Color
            Get
                Return _ambientLight
            End Get
            Set(ByVal value As Color)
                _ambientLight = value
            End Set
        End Property

#End Region

#Region "What the control holds"

        Public ReadOnly Property Entities() As EntityList
            Get
                Return _entities
            End Get
        End Property

        Public ReadOnly Property Layers() As LayerKeyedCollection
            Get
                Return _layers
            End Get
        End Property

        Public ReadOnly Property Labels() As LabelList
            Get
                Return _labels
            End Get
        End Property

        ''' <summary>
        ''' Empties the control: no entities, no labels, only the default layer.
        ''' </summary>
        Public Sub Clear()
            _entities.Clear()
            _labels.Clear()
            _layers = New LayerKeyedCollection(Me)
        End Sub

        Public ReadOnly Property Viewports() As ViewportList
            Get
                Return _viewports
            End Get
        End Property

        ''' <summary>
        ''' The viewport the layout-wide settings act on: the first one (a default one while the
        ''' layout has none).
        ''' </summary>
        Public ReadOnly Property ActiveViewport() As Viewport
            Get
                If _viewports.Count > 0 Then Return _viewports(0)
                If _defaultViewport Is Nothing Then _defaultViewport = New Viewport()
                Return _defaultViewport
            End Get
        End Property

        Public Property Camera() As Camera
            Get
                Return ActiveViewport.Camera
            End Get
            Set(ByVal value As Camera)
                ActiveViewport.Camera = value
            End Set
        End Property

        Public Property DisplayMode() As displayType
            Get
                Return ActiveViewport.DisplayMode
            End Get
            Set(ByVal value As displayType)
                ActiveViewport.DisplayMode = value
            End Set
        End Property

        Public Property ActionMode() As actionType
            Get
                Return _actionMode
            End Get
            Set(ByVal value As actionType)
                _actionMode = value
            End Set
        End Property

        Public Property Background() As BackgroundSettings
            Get
                If ActiveViewport.Background Is Nothing Then ActiveViewport.Background = New BackgroundSettings()
                Return ActiveViewport.Background
            End Get
            Set(ByVal value As BackgroundSettings)
                ActiveViewport.Background = value
            End Set
        End Property

        Public ReadOnly Property ToolBar() As ToolBar
            Get
                Return ActiveViewport.ToolBar
            End Get
        End Property

        ''' <summary>
        ''' The first grid of the active viewport (one is made when it has none).
        ''' </summary>
        Public ReadOnly Property Grid() As Grid
            Get
                If ActiveViewport.Grids Is Nothing OrElse ActiveViewport.Grids.Length = 0 Then ActiveViewport.Grids = New Grid() {New Grid()}
                Return ActiveViewport.Grids(0)
            End Get
        End Property

        Public Property CoordinateSystemIcon() As CoordinateSystemIcon
            Get
                If ActiveViewport.CoordinateSystemIcon Is Nothing Then
                    ActiveViewport.CoordinateSystemIcon = New CoordinateSystemIcon(Color.Black, Color.Gray, Color.Gray, Color.OrangeRed, "Origin", "X", "Y", "Z", True, coordinateSystemPositionType.BottomLeft, 37, True)
                End If
                Return ActiveViewport.CoordinateSystemIcon
            End Get
            Set(ByVal value As CoordinateSystemIcon)
                ActiveViewport.CoordinateSystemIcon = value
            End Set
        End Property

        Public Property OriginSymbol() As OriginSymbol
            Get
                If ActiveViewport.OriginSymbol Is Nothing Then
                    ActiveViewport.OriginSymbol = New OriginSymbol(10, originSymbolStyleType.Ball, Color.Black, Color.Red, Color.Green, Color.Blue, "Origin", "X", "Y", "Z", True, Nothing, True)
                End If
                Return ActiveViewport.OriginSymbol
            End Get
            Set(ByVal value As OriginSymbol)
                ActiveViewport.OriginSymbol = value
            End Set
        End Property

        Public ReadOnly Property HiddenLines() As HiddenLinesSettings
            Get
                Return _hiddenLines
            End Get
        End Property

        Public ReadOnly Property Backface() As BackfaceSettings
            Get
                Return _backface
            End Get
        End Property

        Public ReadOnly Property Light1() As Light
            Get
                Return _light1
            End Get
        End Property

        Public ReadOnly Property Light2() As Light
            Get
                Return _light2
            End Get
        End Property

        Public ReadOnly Property Light3() As Light
            Get
                Return _light3
            End Get
        End Property

        Public ReadOnly Property Light4() As Light
            Get
                Return _light4
            End Get
        End Property

        ''' <summary>
        ''' The serial number given to Unlock (kept; the stand-in has nothing to unlock).
        ''' </summary>
        Public ReadOnly Property SerialNumber() As String
            Get
                Return _serialNumber
            End Get
        End Property

        Public Sub Unlock(ByVal serialNumber As String)
            _serialNumber = serialNumber
        End Sub

#End Region

#Region "View"

        ''' <summary>
        ''' Turns the camera of the active viewport to a standard view.
        ''' </summary>
        Public Sub SetView(ByVal view As viewType)
            Dim q As Quaternion
            Select Case view
                Case viewType.Top
                    q = New Quaternion(0, 0, 0, 1)
                Case viewType.Bottom
                    q = New Quaternion(Vector3D.AxisX, 180)
                Case viewType.Front
                    q = New Quaternion(Vector3D.AxisX, 90)
                Case viewType.Rear
                    q = New Quaternion(Vector3D.AxisZ, 180) * New Quaternion(Vector3D.AxisX, 90)
                Case viewType.Left
                    q = New Quaternion(Vector3D.AxisZ, -90) * New Quaternion(Vector3D.AxisX, 90)
                Case viewType.Right
                    q = New Quaternion(Vector3D.AxisZ, 90) * New Quaternion(Vector3D.AxisX, 90)
                Case viewType.Isometric
                    q = New Quaternion(Vector3D.AxisZ, 45) * New Quaternion(Vector3D.AxisX, 54.7356)
                Case Else
                    q = New Quaternion(Vector3D.AxisZ, 30) * New Quaternion(Vector3D.AxisX, 60)
            End Select
            Camera.Rotation = q
            ActiveViewport.ViewType = view
        End Sub

        ''' <summary>
        ''' Aims the camera at the middle of what is shown, far enough back to see all of it.
        ''' </summary>
        Public Sub ZoomFit()
            _entities.UpdateBoundingBox()
            Dim mn As Point3D = _entities.BoxMin, mx As Point3D = _entities.BoxMax
            If mn Is Nothing Then Exit Sub
            Camera.Target = New Point3D((mn.X + mx.X) / 2, (mn.Y + mx.Y) / 2, (mn.Z + mx.Z) / 2)
            Dim radius As Double = mn.DistanceTo(mx) / 2
            Dim halfFov As Double = Utility.DegToRad(Math.Max(1.0, Camera.FieldOfView) / 2)
            Camera.Distance = Math.Max(radius / Math.Sin(halfFov), 0.001)
        End Sub

        ''' <summary>
        ''' Turns the camera by a mouse drag; the stand-in does not turn its plain view, it keeps
        ''' only the location the drag started from.
        ''' </summary>
        Public Sub RotateCamera(ByVal location As Point)
            _lastRotateLocation = location
        End Sub
        Private _lastRotateLocation As Point

        Public Sub AdjustNearAndFarPlanes()
        End Sub

        Public Sub CompileUserInterfaceElements()
        End Sub

#End Region

#Region "Mouse queries"

        ''' <summary>
        ''' The index of the entity drawn under the mouse (the last drawn first), -1 for none.
        ''' </summary>
        Public Function GetEntityUnderMouseCursor(ByVal mousePosition As Point, Optional ByVal firstOnly As Boolean = True) As Integer
            For i As Integer = _entities.Count - 1 To 0 Step -1
                If Shown(_entities(i)) AndAlso Hits(_entities(i), mousePosition) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>
        ''' The indices of the visible labels whose text lies under the mouse (only the first
        ''' found with firstOnly).
        ''' </summary>
        Public Function GetAllLabelsUnderMouseCursor(ByVal mousePosition As Point, Optional ByVal firstOnly As Boolean = True) As Integer()
            Dim found As New List(Of Integer)
            For i As Integer = 0 To _labels.Count - 1
                If _labels(i).Visible AndAlso LabelBox(_labels(i)).Contains(mousePosition) Then
                    found.Add(i)
                    If firstOnly Then Exit For
                End If
            Next
            Return found.ToArray()
        End Function

        ''' <summary>
        ''' The index of the vertex closest to the mouse within a distance in pixels; the plain
        ''' view marks no vertices, so there is none (-1) and the vertex is left as it was.
        ''' </summary>
        Public Function FindClosestVertex(ByVal mousePosition As Point, ByVal maxDistance As Double, ByRef vertex As Point3D) As Integer
            Return -1
        End Function

        ''' <summary>
        ''' The triangle of an entity under the mouse; the plain view keeps no triangle indices,
        ''' so there is none (-1).
        ''' </summary>
        Public Function FindClosestTriangle(ByVal entity As Entity, ByVal mousePosition As Point, ByRef point As Point3D, ByRef triangleIndex As Integer) As Integer
            triangleIndex = -1
            Return -1
        End Function

        ''' <summary>
        ''' The point of a plane under a screen point, along the view direction; False when the
        ''' plane is seen edge-on.
        ''' </summary>
        Public Function ScreenToPlane(ByVal mousePosition As Point, ByVal plane As Plane, ByRef point As Point3D) As Boolean
            Dim cam As Camera = Camera
            Dim k As Double = PixelsPerUnit()
            Dim right As Vector3D = cam.Rotation.Rotate(Vector3D.AxisX), up As Vector3D = cam.Rotation.Rotate(Vector3D.AxisY)
            Dim dir As Vector3D = -cam.Rotation.Rotate(Vector3D.AxisZ)
            Dim o As Point3D = cam.Target + right * ((mousePosition.X - Width / 2.0) / k) + up * ((Height / 2.0 - mousePosition.Y) / k)
            Dim n As Vector3D = plane.AxisZ
            Dim denom As Double = Vector3D.Dot(dir, n)
            If Math.Abs(denom) < 0.000000000001 Then Return False
            point = o + dir * (Vector3D.Dot(plane.Origin - o, n) / denom)
            Return True
        End Function

#End Region

#Region "Plain view"

        ''' <summary>
        ''' Screen pixels per model unit: the height seen at the camera distance fills the control.
        ''' </summary>
        Private Function PixelsPerUnit() As Double
            Dim cam As Camera = Camera
            Dim seen As Double = 2 * Math.Max(cam.Distance, 0.000001) * Math.Tan(Utility.DegToRad(Math.Max(1.0, cam.FieldOfView)) / 2)
            Return Math.Max(Height, 1) / seen
        End Function

        ''' <summary>
        ''' The screen point of a model point, seen along the camera with its target in the middle.
        ''' </summary>
        Private Function ToScreen(ByVal p As Point3D) As PointF
            Dim cam As Camera = Camera
            Dim d As Vector3D = p - cam.Target
            Dim k As Double = PixelsPerUnit()
            Return New PointF(CSng(Width / 2.0 + Vector3D.Dot(d, cam.Rotation.Rotate(Vector3D.AxisX)) * k),
                              CSng(Height / 2.0 - Vector3D.Dot(d, cam.Rotation.Rotate(Vector3D.AxisY)) * k))
        End Function

        Private Function Shown(ByVal e As Entity) As Boolean
            If Not e.Visible Then Return False
            Dim li As Integer = _layers.IndexOf(e.LayerName)
            Return li < 0 OrElse _layers(li).Visible
        End Function

        Private Function ColorOf(ByVal e As Entity) As Color
            Dim li As Integer = _layers.IndexOf(e.LayerName)
            If e.ColorMethod = colorMethodType.byLayer AndAlso li >= 0 Then Return _layers(li).Color
            Return e.Color
        End Function

        ''' <summary>
        ''' The lines an entity is drawn with, in screen points: a dimension's extension and
        ''' dimension lines or leader, a curve's polyline; none for faces and texts.
        ''' </summary>
        Private Function Lines(ByVal e As Entity) As List(Of PointF())
            Dim r As New List(Of PointF())
            If TypeOf e Is LinearDim Then
                Dim d As LinearDim = CType(e, LinearDim), ay As Vector3D = d.Plane.AxisY
                Dim a As Point3D = d.ExtLine1 + ay * Vector3D.Dot(d.DimLinePosition - d.ExtLine1, ay)
                Dim b As Point3D = d.ExtLine2 + ay * Vector3D.Dot(d.DimLinePosition - d.ExtLine2, ay)
                r.Add({ToScreen(d.ExtLine1), ToScreen(a), ToScreen(b), ToScreen(d.ExtLine2)})
            ElseIf TypeOf e Is CircularDimension Then
                Dim d As CircularDimension = CType(e, CircularDimension)
                r.Add({ToScreen(d.Center), ToScreen(d.TextPosition)})
            ElseIf Not TypeOf e Is Text AndAlso e.GetTriangles().Length = 0 Then
                r.Add(e.CurvePoints().Select(Function(p) ToScreen(p)).ToArray())
            End If
            Return r
        End Function

        ''' <summary>
        ''' The text an entity shows (Nothing for none), its font and its screen box: a text at
        ''' its insertion point, a dimension's text in the middle of its dimension line or at its
        ''' text position.
        ''' </summary>
        Private Function TextOf(ByVal e As Entity, ByVal g As System.Drawing.Graphics, ByRef box As RectangleF, ByRef font As Font) As String
            Dim s As String, at As PointF, h As Double, al As Text.alignmentType
            If TypeOf e Is Text Then
                Dim t As Text = CType(e, Text)
                s = t.TextString : at = ToScreen(t.InsertionPoint) : h = t.Height : al = t.Alignment
            ElseIf TypeOf e Is LinearDim Then
                Dim d As LinearDim = CType(e, LinearDim), p As PointF() = Lines(e)(0)
                s = d.DisplayedText : h = d.TextHeight : al = d.Alignment
                at = New PointF((p(1).X + p(2).X) / 2, (p(1).Y + p(2).Y) / 2)
            ElseIf TypeOf e Is CircularDimension Then
                Dim d As CircularDimension = CType(e, CircularDimension)
                s = d.DisplayedText : h = d.TextHeight : al = d.Alignment : at = ToScreen(d.TextPosition)
            Else
                Return Nothing
            End If
            If s Is Nothing Then s = ""
            font = New Font(FontFamily.GenericSansSerif, CSng(Math.Min(Math.Max(h * PixelsPerUnit(), 6), 200)), GraphicsUnit.Pixel)
            Dim sz As SizeF = g.MeasureString(s, font)
            Dim n As String = al.ToString()
            Dim x As Single = at.X - If(n.EndsWith("Center"), sz.Width / 2, If(n.EndsWith("Right"), sz.Width, 0))
            Dim y As Single = at.Y - If(n.StartsWith("Middle"), sz.Height / 2, If(n.StartsWith("Bottom") Or n.StartsWith("Baseline"), sz.Height, 0))
            box = New RectangleF(x, y, sz.Width, sz.Height)
            Return s
        End Function

        Private Function LabelBox(ByVal l As Label) As RectangleF
            If Not TypeOf l Is LeaderAndText Then Return RectangleF.Empty
            Dim t As LeaderAndText = CType(l, LeaderAndText)
            Dim p As PointF = ToScreen(t.AnchorPoint)
            If t.Offset IsNot Nothing Then p = New PointF(CSng(p.X + t.Offset.X), CSng(p.Y - t.Offset.Y))
            Using g As System.Drawing.Graphics = CreateGraphics()
                Return New RectangleF(p, g.MeasureString(If(t.Text, ""), If(t.Font, Font)))
            End Using
        End Function

        ''' <summary>
        ''' Whether a screen point lies on what the entity is drawn with: within 4 pixels of a
        ''' line, inside a face or a text box.
        ''' </summary>
        Private Function Hits(ByVal e As Entity, ByVal m As Point) As Boolean
            For Each pl As PointF() In Lines(e)
                For j As Integer = 0 To pl.Length - 2
                    If SegmentDistance(m, pl(j), pl(j + 1)) <= 4 Then Return True
                Next
            Next
            For Each t As Point3D() In e.GetTriangles()
                Using path As New GraphicsPath()
                    path.AddPolygon(t.Select(Function(p) ToScreen(p)).ToArray())
                    If path.IsVisible(m) Then Return True
                End Using
            Next
            Using g As System.Drawing.Graphics = CreateGraphics()
                Dim box As RectangleF, f As Font = Nothing
                If TextOf(e, g, box, f) Is Nothing Then Return False
                f.Dispose()
                Return box.Contains(m)
            End Using
        End Function

        Private Shared Function SegmentDistance(ByVal m As Point, ByVal a As PointF, ByVal b As PointF) As Double
            Dim dx As Double = b.X - a.X, dy As Double = b.Y - a.Y
            Dim l2 As Double = dx * dx + dy * dy
            Dim t As Double = If(l2 = 0, 0, Math.Max(0, Math.Min(1, ((m.X - a.X) * dx + (m.Y - a.Y) * dy) / l2)))
            Return Math.Sqrt((m.X - a.X - t * dx) ^ 2 + (m.Y - a.Y - t * dy) ^ 2)
        End Function

#End Region

#Region "Surface, exports and prints"

        ''' <summary>
        ''' Paints the background of the active viewport; no scene is drawn.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            PaintBackground(e.Graphics, ClientRectangle)
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintBackground(ByVal g As System.Drawing.Graphics, ByVal r As Rectangle)
            If r.Width <= 0 OrElse r.Height <= 0 Then Exit Sub
            Dim bg As BackgroundSettings = Background
            If bg.StyleMode = backgroundStyleType.Solid Then
                Using b As New SolidBrush(bg.TopColor)
                    g.FillRectangle(b, r)
                End Using
            Else
                Using b As New LinearGradientBrush(r, bg.TopColor, bg.BottomColor, LinearGradientMode.Vertical)
                    g.FillRectangle(b, r)
                End Using
            End If
        End Sub

        ''' <summary>
        ''' The control's surface at the given size.
        ''' </summary>
        Public Function RenderToBitmap(ByVal size As Size, Optional ByVal transparentBackground As Boolean = False, Optional ByVal antialiasing As Boolean = True) As Bitmap
            Dim w As Integer = Math.Max(1, size.Width), h As Integer = Math.Max(1, size.Height)
            Dim bmp As New Bitmap(w, h)
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                If transparentBackground Then
                    g.Clear(Color.Transparent)
                ElseIf Width > 0 AndAlso Height > 0 Then
                    Using surface As New Bitmap(Width, Height)
                        DrawToBitmap(surface, New Rectangle(0, 0, Width, Height))
                        g.InterpolationMode = InterpolationMode.HighQualityBicubic
                        g.DrawImage(surface, New Rectangle(0, 0, w, h))
                    End Using
                Else
                    PaintBackground(g, New Rectangle(0, 0, w, h))
                End If
            End Using
            Return bmp
        End Function

        ''' <summary>
        ''' The control's surface scaled by a factor.
        ''' </summary>
        Public Function RenderToBitmap(ByVal scale As Single) As Bitmap
            Return RenderToBitmap(New Size(CInt(Width * scale), CInt(Height * scale)))
        End Function

        Public Sub WriteToFileRaster(ByVal scale As Single, ByVal fileName As String, ByVal format As Imaging.ImageFormat)
            Using bmp As Bitmap = RenderToBitmap(scale)
                bmp.Save(fileName, format)
            End Using
        End Sub

        ''' <summary>
        ''' Writes the surface as a metafile-format image.
        ''' </summary>
        Public Sub WriteToFileVector(ByVal printerFriendly As Boolean, ByVal fileName As String)
            Using bmp As Bitmap = RenderToBitmap(1.0!)
                bmp.Save(fileName, Imaging.ImageFormat.Emf)
            End Using
        End Sub

        Public Sub CopyToClipboardRaster(Optional ByVal scale As Single = 1.0!)
            ' The clipboard keeps the image itself until it is asked for it, so it is not disposed.
            Clipboard.SetImage(RenderToBitmap(scale))
        End Sub

        ''' <summary>
        ''' The document the prints go through: one page with the surface fitted in its margins.
        ''' </summary>
        Private ReadOnly Property PrintDocument() As PrintDocument
            Get
                If _printDocument Is Nothing Then
                    _printDocument = New PrintDocument()
                    AddHandler _printDocument.PrintPage, AddressOf OnPrintPage
                End If
                Return _printDocument
            End Get
        End Property

        Private _printSize As Size

        Private Sub OnPrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim sz As Size = If(_printSize.IsEmpty, Size, _printSize)
            Using bmp As Bitmap = RenderToBitmap(sz)
                Dim m As Rectangle = e.MarginBounds
                Dim f As Double = Math.Min(m.Width / CDbl(bmp.Width), m.Height / CDbl(bmp.Height))
                e.Graphics.DrawImage(bmp, New Rectangle(m.X, m.Y, CInt(bmp.Width * f), CInt(bmp.Height * f)))
            End Using
            e.HasMorePages = False
        End Sub

        Public Sub PrintPreview(ByVal size As Size, Optional ByVal maximized As Boolean = False)
            _printSize = size
            Using dlg As New PrintPreviewDialog()
                dlg.Document = PrintDocument
                If maximized Then dlg.WindowState = FormWindowState.Maximized
                dlg.ShowDialog()
            End Using
        End Sub

        Public Sub PageSetup(ByVal landscape As Boolean, ByVal allowMargins As Boolean, ByVal pageSettings As PageSettings,
                             ByVal printerSettings As PrinterSettings, ByVal margins As Margins)
            If pageSettings IsNot Nothing Then PrintDocument.DefaultPageSettings = pageSettings
            If printerSettings IsNot Nothing Then PrintDocument.PrinterSettings = printerSettings
            If margins IsNot Nothing Then PrintDocument.DefaultPageSettings.Margins = margins
            Using dlg As New PageSetupDialog()
                dlg.Document = PrintDocument
                dlg.AllowMargins = allowMargins
                dlg.ShowDialog()
            End Using
        End Sub

        Public Sub Print(Optional ByVal showPrintDialog As Boolean = True)
            _printSize = Size
            If showPrintDialog Then
                Using dlg As New PrintDialog()
                    dlg.Document = PrintDocument
                    If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                End Using
            End If
            PrintDocument.Print()
        End Sub

#End Region

    End Class

End Namespace
