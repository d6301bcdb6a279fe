' Shows one riser part (baseplate, structural flange or guy lug, chosen by DrawIndex) in a 3D
' viewport inside a modal dialog, with a checkable list of its layers. LaunchForm stores the
' riser, draw index and units, then shows the dialog. DrawPart rebuilds the layers, overrides the
' shared layer-number globals with fixed small values, fills the list and calls the riser's
' drawing routine for the current scroll-bar position. OnOkClicked puts the saved layer numbers
' back before closing. The radio buttons, the mate checkbox and the scroll bar drive redraws
' through DrawPart or a direct flange redraw.
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports MecaLibrary
Imports IxmeTo
Imports AppState

Namespace BribeLor
Partial Public Class frmDrawPart
    Inherits Form

    ''' <summary>
    ''' Read by OnOkClicked to restore LayerBaseplate when DrawIndex is 1.
    ''' </summary>
    Private _savedBaseplateLayer As Integer

#Region "FORM METHODS"
    ''' <summary>
    ''' Fills layerListView from the viewport layers, with each checkbox mirroring layer visibility.
    ''' MainElevation is never listed. The part layers (Baseplate, DampPad, StrucFlg, GuyLug) are
    ''' listed only when they match DrawIndex, and every other layer is always listed. For example,
    ''' with DrawIndex = 2, StrucFlg and Zone appear but Baseplate does not.
    ''' </summary>
    Sub LoadLayerList()

        Try

            layerListView.Items.Clear()

            For Each lyr As Layer In PartViewport.Layers
                Dim f As New ListViewItem(lyr.Name)
                f.Checked = lyr.Visible
                'Color
                If lyr.Color.R = 255 And lyr.Color.G = 255 And lyr.Color.B = 255 Then
                    f.ForeColor = Color.Black
                Else
                    f.ForeColor = lyr.Color
                End If

                If f.Text = "MainElevation" Then GoTo SkipLine

                ' VB evaluates And before Or, so this reads as ((Baseplate or DampPad) and index
                ' 1) or (StrucFlg and index 2) or (GuyLug and index 3).
                If (f.Text = "Baseplate" Or f.Text = "DampPad") And DrawIndex = 1 Or
                    f.Text = "StrucFlg" And DrawIndex = 2 Or
                    f.Text = "GuyLug" And DrawIndex = 3 Then
                    f.SubItems.Add(lyr.Color.ToString)
                    layerListView.Items.Add(f)

                ElseIf f.Text <> "Baseplate" And
                        f.Text <> "DampPad" And
                        f.Text <> "StrucFlg" And
                        f.Text <> "GuyLug" Then
                    f.SubItems.Add(lyr.Color.ToString)
                    layerListView.Items.Add(f)
                End If
SkipLine:
            Next
            layerListView.Invalidate()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Adds three linear dimensions (OD, BCD, ID) across the flange at height BaseDist on layer
    ''' Layerdim. Each one is placed at a different offset so the lines stack instead of
    ''' overlapping.
    ''' </summary>
    Public Sub DimFlange(ODia As Double, ID As Double, BCD As Double, Nbolts As Integer, HoleOD As Double, BaseDist As Double, Layerdim As Integer)

        Try

            ''units
            Dim TextSize As Single
            TextSize = 20
            ' Text height comes from the plan-text scroll bar divided by _dimensionDivisor and is
            ' passed to every LinearDim below.
            _dimensionScale = CSng(Val(hsPlanText.Value) / _dimensionDivisor)

            Dim apXT As String
            Dim dOD As Double
            Dim dBCD As Double
            Dim dID As Double


            Dim OD_Match_ODmin__A As Single
            Dim OD_Match_ODmin__B As Single
            Dim OD_Match_ODmin__C As Single

            ' The three factors use the same interpolation call and differ only by 0.15 in the
            ' first two arguments, so A < B < C for a given ODia.
            OD_Match_ODmin__A = MecaFunctions.InterpolateFunc(1.0, 1.5, 15, CSng(ODia), 2.7!)
            OD_Match_ODmin__B = MecaFunctions.InterpolateFunc(1.15, 1.65, 15, CSng(ODia), 2.7!)
            OD_Match_ODmin__C = MecaFunctions.InterpolateFunc(1.3, 1.8, 15, CSng(ODia), 2.7!)

            ' The offsets are the plan-dimension scroll value divided by 12 times each factor. The
            ' OD dimension uses dID (factor C, the largest), so OD sits farthest out, BCD in the
            ' middle and ID (factor A) nearest.
            dOD = CSng(((hsPlanDim.Value) / 12.0 * OD_Match_ODmin__A))
            dBCD = CSng(((hsPlanDim.Value) / 12.0 * OD_Match_ODmin__B))
            dID = CSng(((hsPlanDim.Value) / 12.0 * OD_Match_ODmin__C))

            ' linear dimension
            Dim dimPlane As Plane = Plane.XZ
            ' XZ rotated half a turn about X puts the dimension plane facing the other way, so the
            ' text reads correctly in this view.
            dimPlane.Rotate(Math.PI, Vector3D.AxisX)


            If Units_Form = "English" Then
                apXT = "°"
            Else
                apXT = "°"
            End If

            ' linear dimension
            Dim ledimOD As New LinearDim(dimPlane, New Point3D(ODia / 2.0, BaseDist, 0), New Point3D(-ODia / 2.0, BaseDist, 0), New Point3D(0, BaseDist, dID), _dimensionScale)
            ' Coordinates are multiplied by 12 before going to the unit formatter, matching the
            ' /12 applied to the offsets above.
            ledimOD.TextOverride = "OD = " + MecaUnits.Unit_Len.SendStrToForm(ODia * 12, Units_Form, True, False)

            Dim ledimID As New LinearDim(dimPlane, New Point3D(BCD / 2.0, BaseDist, 0), New Point3D(-BCD / 2.0, BaseDist, 0), New Point3D(0, BaseDist, dBCD), _dimensionScale)
            ledimID.TextOverride = "BCD = " + MecaUnits.Unit_Len.SendStrToForm(BCD * 12, Units_Form, True, False)

            Dim ledimBCD As New LinearDim(dimPlane, New Point3D(ID / 2.0, BaseDist, 0), New Point3D(-ID / 2.0, BaseDist, 0), New Point3D(0, BaseDist, dOD), _dimensionScale)
            ledimBCD.TextOverride = "ID = " + MecaUnits.Unit_Len.SendStrToForm(ID * 12, Units_Form, True, False)

            '=================================================
            Dim RotAngle As Single
            RotAngle = 0


            ledimOD.Rotate(RotAngle, Vector3D.AxisZ)
            ledimID.Rotate(RotAngle, Vector3D.AxisZ)
            ledimBCD.Rotate(RotAngle, Vector3D.AxisZ)


            PartViewport.Entities.Add(ledimOD, Layerdim)
            PartViewport.Entities.Add(ledimID, Layerdim)
            PartViewport.Entities.Add(ledimBCD, Layerdim)

        Catch ex As Exception
            Throw ex
        End Try


    End Sub


    ''' <summary>
    ''' Draws a caption centred just above a framed box. The box is the bounds grown by inset on
    ''' every side: bounds 100x50 with inset 5 gives a 110x60 box starting 5 up and 5 left.
    ''' </summary>
    Private Sub DrawLabelBox(ByVal e As Graphics,
                              ByVal caption As String, ByVal bounds As RectangleF, ByVal inset As Integer)

        Try
            'Grey rectangle - print shadow 
            Dim r = New Rectangle(CInt(bounds.X - inset), CInt(bounds.Y - inset), CInt(bounds.Width + 2 * inset), CInt(bounds.Height + 2 * inset))

            Dim textSize As SizeF = e.MeasureString(caption, Font)
            ' Subtracting the text height places the caption's bottom edge on the box's top edge.
            e.DrawString(caption, Font, Brushes.Black, r.Left + (r.Width / 2) - (textSize.Width / 2), r.Top - textSize.Height)
            '' fill rectangle
            e.FillRectangle(Brushes.LightGray, r.Left + 10, r.Top + 10, r.Width, r.Height)
            ' White rectangle on the page
            e.FillRectangle(Brushes.White, r)

            ' gray frame
            Dim framePen As New Pen(Color.Gray, 1)
            ' The shadow (offset 10 px) is drawn before the white fill, so only its right and
            ' bottom edges stay visible, and the frame goes on last.
            e.DrawRectangle(framePen, r)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' The fields must be set before ShowDialog, because the drawing code reads Units_Form,
    ''' DrawIndex and RiserData. ShowDialog blocks until the form closes.
    ''' </summary>
    Public Sub LaunchForm(ByRef _R As Riser.clsRiser, ByRef _DrawIndex As Integer, _Units As String)

        Units_Form = _Units
        DrawIndex = _DrawIndex
        RiserData = _R

        ShowDialog()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole scene for the current DrawIndex and scroll position, then fits the view.
    ''' </summary>
    Public Sub DrawPart()

        Cursor.Current = Cursors.WaitCursor
        Dim SetNumber As Integer

        Try

            PartInitializeScrollBars()


            ' The literal layer numbers below follow the order of the Add calls: Stack 1, part
            ' layer 2, Zone 3, MainElevation 4, DampPad 5. Reordering the adds breaks the mapping.
            PartViewport.Clear()
            PartViewport.OriginSymbol.Visible = False

            PartViewport.Camera.ProjectionMode = projectionType.Perspective
            tbShading.Image = Global.BribeLor.Resources.Images.Bitmap15()
            PartViewport.DisplayMode = displayType.Rendered

            'Set structural
            _elevationIndex = LayerStack
            ' The global stack layer is saved in _elevationIndex before being overridden.
            ' OnOkClicked restores it.
            LayerStack = 1

            'create layers
            PartViewport.Layers.Add("Stack", ColorStack)

            If DrawIndex = 1 Then
                LayerBaseplate = 2
                PartViewport.Layers.Add("Baseplate", ColorBaseplate)
            ElseIf DrawIndex = 2 Then
                LayerStrucFlg = 2
                PartViewport.Layers.Add("StrucFlg", ColorStrucFlg)
            ElseIf DrawIndex = 3 Then
                LayerGuyLug = 2
                PartViewport.Layers.Add("GuyLug", ColorGuyLug)
            End If

            PartViewport.Layers.Add("Zone", ColorDimension)
            PartViewport.Layers.Add("MainElevation", ColorElevations)

            _planCount = LayerDimension
            ' Dimensions go on index 3, the Zone layer. The previous global value is kept in
            ' _planCount.
            LayerDimension = 3

            If DrawIndex = 1 Then
                ' The damper layer exists only when the pad or levelling thickness is positive.
                ' OnOkClicked repeats this test before restoring LayerDamper.
                If RiserData.DampPad.Pad_Thk > 0 Or RiserData.DampPad.Level_Thk > 0 Then
                    _elevationCount = LayerDamper
                    LayerDamper = 5
                    PartViewport.Layers.Add("DampPad", ColorDamper)
                End If
                HScrollBar1.Visible = False
                Label1.Visible = False

                SetNumber = 1
                chkMate.Visible = False

            ElseIf DrawIndex = 2 Then
                ' The number of flanges becomes the scroll bar's maximum, so each scroll position
                ' selects one flange.
                SetNumber = RiserData.StrucFlanges.Count

                Label1.Visible = True
                HScrollBar1.Visible = True

                Label1.Text = "Flange #:" + Str(HScrollBar1.Value)
                chkMate.Visible = True
            ElseIf DrawIndex = 3 Then
                SetNumber = RiserData.Guys.NumGuys

                HScrollBar1.Visible = True
                Label1.Visible = True

                ' The guy label always shows 1, whatever the scroll value.
                Label1.Text = "Guy set #:" + Str(1)
                chkMate.Visible = False
            End If
            'Update layer
            LoadLayerList()

            If DrawIndex = 1 Then
                RiserData.DrawBaseplate(PartViewport, 0, LayerDimension, True)
            ElseIf DrawIndex = 2 Then
                GlobalState.PageNumber = HScrollBar1.Value

                ' The scroll value is one-based, while the drawing routines take a zero-based
                ' index, hence the -1.
                RiserData.DrawStrucFlg(PartViewport, 0, True, True, GlobalState.PageNumber - 1, chkMate.Checked)
            ElseIf DrawIndex = 3 Then
                Dim GuySetCount As Integer = HScrollBar1.Value - 1
                ' A missing guy set draws nothing instead of failing.
                If Not RiserData.Guys.GuySets(GuySetCount) Is Nothing Then

                    If RiserData.Guys.GuySets(GuySetCount).GuyLug.GuyLugType = "Double" Then
                        RiserData.DrawGuyLugDouble(PartViewport, 0, True, True, GuySetCount)
                    Else
                        RiserData.DrawGuyLugSingle(PartViewport, 0, True, True, GuySetCount)
                    End If

                End If
            End If

            PartViewport.ZoomFit()

            ' The range is set only after drawing, so the draw above uses the value the scroll bar
            ' already had.
            HScrollBar1.Minimum = 1
            HScrollBar1.Maximum = SetNumber
            If HScrollBar1.Value = 0 Then
                HScrollBar1.Value = 1
            End If

            DrawDimensions(True)

            Cursor.Current = Cursors.Default

        Catch ex As Exception
            Throw ex
        Finally
        End Try
    End Sub

#Region "EVENTS"

    ''' <summary>
    ''' Puts the shared layer-number globals back from the saved fields, so code outside this dialog
    ''' sees its own numbering again.
    ''' </summary>
    Private Sub OnOkClicked(sender As Object, e As EventArgs) Handles cmdClose.Click
        Try
            LayerStack = _elevationIndex
            LayerDimension = _planCount

            If DrawIndex = 1 Then
                LayerBaseplate = _savedBaseplateLayer
                If RiserData.DampPad.Pad_Thk > 0 Or RiserData.DampPad.Level_Thk > 0 Then LayerDamper = _elevationCount
            ElseIf DrawIndex = 2 Then
                LayerStrucFlg = _partCount
            ElseIf DrawIndex = 3 Then
                LayerGuyLug = _partIndex
            End If

            Close()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub OnLayerItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles layerListView.ItemChecked
        Try
            ' Finds the layer by the item's text, so list text and layer names must match exactly.
            Dim layerIndex As Integer = PartViewport.Layers.IndexOf(PartViewport.Layers(e.Item.Text))

            If e.Item.Checked Then
                PartViewport.Layers.TurnOn(layerIndex)
            Else
                PartViewport.Layers.TurnOff(layerIndex)
            End If

            ' The bounding box is recomputed so later fits reflect only the visible layers.
            PartViewport.Entities.UpdateBoundingBox()
            PartViewport.Invalidate()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Only the entities are cleared and the layers are kept, then the current flange is redrawn
    ''' with the new mate setting.
    ''' </summary>
    Private Sub RedrawStructure(sender As Object, e As EventArgs) Handles chkMate.CheckedChanged
        Try
            PartViewport.Entities.Clear()
            LoadLayerList()
            Dim FlangeCount As Integer = HScrollBar1.Value
            RiserData.DrawStrucFlg(PartViewport, 0, True, True, FlangeCount - 1, chkMate.Checked)
            PartViewport.ZoomFit()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub OnEmptyClick(sender As Object, e As EventArgs) Handles tbBottom.Click

    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Try

            Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog

            'With models (*.stl) there are *.stl, *.stla (ASCII) and *.stlb (BINARY)
            ' With drawings(*.igs) there are *.igs, *.iges.

            SaveFileDialog1.InitialDirectory = "H:\"
            SaveFileDialog1.Filter = "STL Stereolitography (*.stl)|*.stl|STL Stereolitography ASCII (*.stla)|*.stla|STL Stereolitography BINARY (*.stlb)|*.stlb|IGES (*.igs)|*.igs|IGES (*.iges)|*.iges"
            ' FilterIndex is one-based, and 2 preselects the ASCII STL entry.
            SaveFileDialog1.FilterIndex = 2
            SaveFileDialog1.RestoreDirectory = True

            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                ' The index refers to the entry the user picked in the Filter string.
                Select Case SaveFileDialog1.FilterIndex
                    Case 1, 2
                        Dim stl As New WriteSTL(PartViewport, SaveFileDialog1.FileName, 2, False, False)

                        stl.DoWork()

                    Case 3, 4
                        Dim iges As New WriteIGES(PartViewport, SaveFileDialog1.FileName, True)

                        iges.DoWork()


                End Select

            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on the radio being cleared as well as the one being set, so switching
    ''' radios can run a full redraw twice. DrawPart branches on DrawIndex, so UpdateDrawIndex must
    ''' run first.
    ''' </summary>
    Private Sub OnResetClicked(sender As Object, e As EventArgs) Handles rdGuyLug.CheckedChanged
        Try

            UpdateDrawIndex()

            PartViewport.Clear()

            DrawPart()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the other radio handlers: UpdateDrawIndex, then clear, then DrawPart.
    ''' </summary>
    Private Sub OnReloadClicked(sender As Object, e As EventArgs) Handles rdBaseplate.CheckedChanged
        Try

            UpdateDrawIndex()

            PartViewport.Clear()
            DrawPart()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


    ''' <summary>
    ''' Same sequence for the structural-flange radio.
    ''' </summary>
    Private Sub OnRefreshClicked(sender As Object, e As EventArgs) Handles rdStrucFlg.CheckedChanged
        Try
            UpdateDrawIndex()
            PartViewport.Clear()
            DrawPart()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Private Sub ShowHelpMessage(sender As Object, e As EventArgs) Handles btnHelp.Click
        MsgBox("Select the components you want to show in the green list." + vbNewLine +
               "Click once to select only one item" + vbNewLine +
               " Click and drag to select multiple items" + vbNewLine +
               "Hold down CTRL and click to select multiple items", vbOKOnly)
    End Sub

#End Region
End Class

End Namespace
