' Sets up and drives the form's Eyeshot viewport: it creates a fixed set of named drawing layers,
' mirrors them in a checkable list view, and lets the user hide, show or recolor each layer. Layer
' colors are kept in shared Color fields; EditLayerColor copies the list's colors back into those
' fields and then calls LayerInitialize, which re-adds the layers and rebuilds the list, so list
' position and layer order must stay aligned. Scroll bars are sized from the riser's last diameter
' and hold tenths of the GlobalState values they drive. Menu and scroll handlers pick which
' drawing categories to show by setting DwgFlags, then call UpdateMainMenu.
Imports devDept
Imports MecaLibrary
Imports IxmeTo
Imports AppState
Imports ViewSettings

Namespace BribeLor
Partial Public Class Mainmenu
    Inherits Form

#Region "Variables"

#End Region

#Region "Menu Functions & Subs"

    ''' <summary>
    ''' Rebuilds the layer list from the viewport's layers, in their collection order, so it always
    ''' reflects the current layer set and colors; LayerInitialize calls it after re-adding the
    ''' layers.
    ''' </summary>
    Private Sub PopulateLayerList()

        Dim itm As ListViewItem

        Try

            ' Clearing first keeps repeated calls from appending duplicate rows.
            layerListView.Items.Clear()

            For Each layer As devDept.Eyeshot.Layer In MainViewport.Layers

                itm = New ListViewItem(layer.Name)
                ' The check box shows whether the layer is visible; LayerItemChecked turns the
                ' layer on or off when this box changes.
                itm.Checked = layer.Visible

                ' A pure white layer is listed in black so its name stays readable; only the text
                ' color changes, and the layer keeps its white.
                If layer.Color.R = 255 And layer.Color.G = 255 And layer.Color.B = 255 Then
                    itm.ForeColor = Drawing.Color.Black
                Else
                    itm.ForeColor = layer.Color
                End If

                ' Layer 0 (the viewport's own default layer) is left out, so list item i is layer i + 1
                ' as EditLayerColor and LayerItemChecked take it.
                If MainViewport.Layers.IndexOf(layer.Name) <> 0 Then
                    ' The second column shows the color's text form, for example "Color [Red]" for
                    ' a named color.
                    itm.SubItems.Add(layer.Color.ToString)
                    layerListView.Items.Add(itm)
                End If

            Next

            ' Forces the list to repaint after it has been rebuilt.
            layerListView.Invalidate()


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub LayerListSelectionChanged(sender As Object, e As EventArgs) Handles layerListView.Click
        Try

            If layerListView.SelectedItems.Count > 0 Then
                ' Only the first selected row is used, since EditLayerColor also reads
                ' SelectedIndices(0).
                Dim idx As Integer = layerListView.SelectedIndices.Item(0)

                'remember the checked state to be able to restore it in the double click event
                IsModified = layerListView.Items.Item(idx).Checked
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' A double click toggles the row's check box and also opens the color picker; the checked
    ''' state saved on Click in IsModified is written back below to undo that toggle.
    ''' </summary>
    Private Sub EditLayerColor(sender As Object, e As EventArgs) Handles layerListView.DoubleClick
        Try

            ' With no row selected, Item(0) throws, and the Catch shows the error in the message
            ' box.
            Dim idx As Integer = layerListView.SelectedIndices.Item(0)

            If GetColorPicker().ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' The list text takes the picked color at once; the layer itself is offset by one
                ' because list row i holds viewport layer i + 1.
                layerListView.Items.Item(idx).ForeColor = GetColorPicker().Color
                ' On doit ajouter 1 car la couche 0 n'est pas prise en compte pour les elevations
                MainViewport.Layers.Item(idx + 1).Color = GetColorPicker().Color
                'To avoid uncheck on double click
                layerListView.Items.Item(idx).Checked = IsModified

                'also update Module_Eyeshot so that when new drawings are created this color is applied too
                ColorStack = layerListView.Items(0).ForeColor
                ' Rows 0 to 16 follow the Add order in LayerInitialize (Stack, BasePlate,
                ' Dimension, and so on up to Breech), so row 1 is BasePlate and row 16 is Breech;
                ' adding, removing or reordering layers there means changing this mapping too.
                ColorBaseplate = layerListView.Items(1).ForeColor
                ColorDimension = layerListView.Items(2).ForeColor
                ColorElevations = layerListView.Items(3).ForeColor
                ColorMaterial = layerListView.Items(4).ForeColor
                ColorThickness = layerListView.Items(5).ForeColor
                ColorFlare = layerListView.Items(6).ForeColor
                ColorJacket = layerListView.Items(7).ForeColor
                ColorStiffRing = layerListView.Items(8).ForeColor
                ColorGuyWires = layerListView.Items(9).ForeColor
                ColorDamper = layerListView.Items(10).ForeColor
                ColorGuide = layerListView.Items(11).ForeColor
                ColorGuyLug = layerListView.Items(12).ForeColor
                ColorStrucFlg = layerListView.Items(13).ForeColor
                ColorLadder = layerListView.Items(14).ForeColor
                ColorPlatform = layerListView.Items(15).ForeColor
                ColorBreech = layerListView.Items(16).ForeColor

                ' Re-adds every layer with the updated color fields and rebuilds the list, which
                ' brings the viewport and the list back into step with the new colors.
                LayerInitialize()

                DwgFlags.AllTrue()

                ' Saves the settings so the new colors are still used in the next session.
                ViewSettings2.SaveViewSettings()

            End If
            ' Runs whether or not the dialog was confirmed: the viewport configuration is
            ' reloaded, all drawing flags are set and the menu redraws everything.
            ViewSettings2.LoadViewportConfig(MainViewport)
            DwgFlags.AllTrue()

            UpdateMainMenu()


        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub LayerItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles layerListView.ItemChecked
        ' ajout  / suppression des layers cachés / affichés

        Try

            ' The layer is looked up by the row's text, so the list text must match the layer name
            ' exactly.
            Dim k As Integer = MainViewport.Layers.IndexOf(MainViewport.Layers.Item(e.Item.Text))
            'TurnOn or Off label layer and update layer CheckBox Item
            If e.Item.Checked Then
                MainViewport.Layers.TurnOn(k)

                ' Elevation labels are drawn separately from the layer, so switching the layer on
                ' redraws them for the current riser; with no riser loaded there is nothing to
                ' draw.
                If e.Item.Text = "Elevations" Then
                    If CurrentRiser IsNot Nothing Then CurrentRiser.DrawElevs(MainViewport)
                End If

            Else
                ' efface les elevations si elles se trouvent sur la couche a cacher
                If e.Item.Text = "Elevations" Then
                    ' Hiding Elevations clears every label in the viewport, not only elevation
                    ' labels, before the layer is turned off.
                    MainViewport.Labels.Clear()
                End If

                MainViewport.Layers.TurnOff(k)
            End If

            ' The bounding box is recomputed because hidden layers change the extents used when
            ' zooming.
            MainViewport.Entities.UpdateBoundingBox()
            MainViewport.Invalidate()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Converts an "Arial Black, 14pt, style=Bold" descriptor to a Font and back to text, then
    ''' paints the invariant-culture string in red at (10, 10) and the current-culture string in
    ''' blue at (10, 30), so the two formats can be compared on screen.
    ''' </summary>
    Private Sub DrawFontSample(e As System.Windows.Forms.PaintEventArgs)

        '
        ' Declare the FontConverter variable.
        '
        Dim converter As System.ComponentModel.TypeConverter

        '
        ' Declare the Font variable, and assign the "Arial Black" font
        ' to it (bold, 14 point).
        '
        Dim font1 As Font

        '
        ' Declare string variables to hold the converted values.
        '
        Dim name_string As String

        Dim string_string As String

        Try

            '
            ' Convert the "Arial Black" font descriptor to a font object.
            '
            converter = System.ComponentModel.TypeDescriptor.GetConverter(GetType(Font))
            font1 = CType(converter.ConvertFromString("Arial Black, 14pt, style=Bold"), Font)

            '
            ' Now, convert the "Arial Black" font back to a string. Two
            ' different string representations are stored.
            '
            name_string = converter.ConvertToInvariantString(font1)
            string_string = converter.ConvertToString(font1)

            '
            ' Draw the strings to the form.
            '
            e.Graphics.DrawString(name_string, font1, Brushes.Red, 10, 10)
            e.Graphics.DrawString(string_string, font1, Brushes.Blue, 10, 30)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Sets one-time viewport options, defines the drawing planes and then creates the permanent
    ''' layers; it must run before anything reads the layer fields.
    ''' </summary>
    Public Sub Viewport_Initialize()
        Try

            DwgFlags.AllTrue()

            ReferencePlane = Geometry.Plane.XY


            With MainViewport

                ' --------------------------------------------------------------------------
                ' VIEWPORT SETUP
                ' --------------------------------------------------------------------------
                .DisplayMode = devDept.Eyeshot.displayType.Rendered

                ' Grid auto-size adapts the extent, while the step stays fixed at 10 drawing
                ' units.
                .AutoHideLabels = True

                'recompute the grid size and step
                .Grid.AutoSize = True
                .Grid.Step = 10.0

                'hide Eyeshot's origin symbol
                .OriginSymbol.Visible = False

            End With

            ' --------------------------------------------------------------------------
            ' VIEWS SETUP
            ' --------------------------------------------------------------------------
            ' Plan for disk and pad views
            TopPlane = New Geometry.Plane(New Geometry.Point3D(0, 0, 0), Geometry.Vector3D.AxisX, New Geometry.Vector3D(0, 0, 1))

            ' Built from the Z axis and (-1, 0, 0), this plane spans Z and negative X through the
            ' origin.
            BasePlane = New Geometry.Plane(New Geometry.Point3D(0, 0, 0), Geometry.Vector3D.AxisZ, New Geometry.Vector3D(-1, 0, 0))

            ' --------------------------------------------------------------------------
            ' PERMANENT LAYERS
            ' --------------------------------------------------------------------------

            LayerInitialize()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Empties the viewport, then adds the 17 named layers in a fixed order, each taking its color
    ''' from the matching Color field, and rebuilds the list; EditLayerColor relies on this order.
    ''' </summary>
    Public Sub LayerInitialize()

        ' Runs outside the Try, so any exception it raises goes straight to the caller.
        MainViewport.Clear()

        Try

            LayerStack = MainViewport.Layers.Add("Stack", ColorStack)
            LayerBaseplate = MainViewport.Layers.Add("BasePlate", ColorBaseplate)
            LayerDimension = MainViewport.Layers.Add("Dimension", ColorDimension)
            LayerElevations = MainViewport.Layers.Add("Elevations", ColorElevations)
            LayerMaterial = MainViewport.Layers.Add("Material", ColorMaterial)
            LayerThickness = MainViewport.Layers.Add("Thickness", ColorThickness)
            LayerFlare = MainViewport.Layers.Add("Flare", ColorFlare)
            LayerJacket = MainViewport.Layers.Add("Jacket", ColorJacket)
            LayerStiffRing = MainViewport.Layers.Add("StiffRing", ColorStiffRing)
            LayerGuyWires = MainViewport.Layers.Add("GuyWires", ColorGuyWires)
            LayerDamper = MainViewport.Layers.Add("Damper", ColorDamper)
            LayerGuide = MainViewport.Layers.Add("Guide", ColorGuide)
            LayerGuyLug = MainViewport.Layers.Add("GuyLug", ColorGuyLug)
            LayerStrucFlg = MainViewport.Layers.Add("StrucFlg", ColorStrucFlg)
            LayerLadder = MainViewport.Layers.Add("Ladder", ColorLadder)
            LayerPlatform = MainViewport.Layers.Add("Platform", ColorPlatform)
            LayerBreech = MainViewport.Layers.Add("Breech", ColorBreech)


            ' Must come after all the Adds, because the list is built from whatever layers exist
            ' at that moment.
            PopulateLayerList() 'Populate Layers Menu

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Returns, in this order, the four annotation layers: Dimension, Elevations, Thickness and
    ''' Material; the function name serves as the return variable.
    ''' </summary>
    Public Function LayerDimList() As ArrayList
        LayerDimList = New ArrayList
        LayerDimList.Add(LayerDimension)
        LayerDimList.Add(LayerElevations)
        LayerDimList.Add(LayerThickness)
        LayerDimList.Add(LayerMaterial)
    End Function

#End Region

    Private Sub ZoomFitClick(sender As Object, e As EventArgs)

        Try
            MainViewport.ZoomFit()
            MainViewport.Invalidate()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the range and starting value of each scroll bar from the riser's last listed diameter;
    ''' positions are stored as tenths of a unit, which is why values are multiplied by 10 here and
    ''' divided by 10 in ElevationScrolled.
    ''' </summary>
    Sub InitializeScrollBars()

        Dim Diam As Single
        Dim multNumElevs_minStepElev As Single
        Dim multMinStepElev_minStepElev As Single

        Try

            If CurrentRiser IsNot Nothing Then
                If CurrentRiser.Diameters.Count > 0 Then
                    ' The last entry in the diameters table sets the scale for every bar.
                    Diam = CurrentRiser.Diameters(CurrentRiser.Diameters.Count - 1).Diameter
                Else
                    Diam = 3.0 'We need a value even before the diameters table is initialized (3 meters is the shortest mast)
                End If
            End If

            ' If CurrentRiser is Nothing, Diam stays 0 and lands here, so every Minimum comes out
            ' 0.
            If Diam <= 0.5 Then
                multNumElevs_minStepElev = 4
                multMinStepElev_minStepElev = 2

            ElseIf (Diam > 0.5 And Diam <= 1.0) Then
                ' Each band interpolates between the edge values of its neighbors, for example 4
                ' and 2 at 0.5 or 2 and 1.5 at 1.0, so the multipliers meet where bands join;
                ' beyond 10 they stay at 0.4 and 0.5.
                multNumElevs_minStepElev = MecaFunctions.InterpolateFunc(4, 2, 0.5, Diam, 1.0)
                multMinStepElev_minStepElev = MecaFunctions.InterpolateFunc(2, 1.5, 0.5, Diam, 1.0)

            ElseIf (Diam > 1.0 And Diam <= 2.0) Then
                multNumElevs_minStepElev = MecaFunctions.InterpolateFunc(2, 1.25, 1.0, Diam, 2.0)
                multMinStepElev_minStepElev = MecaFunctions.InterpolateFunc(1.5, 1.0, 1.0, Diam, 2.0)

            ElseIf (Diam > 2.0 And Diam <= 4.0) Then
                multNumElevs_minStepElev = MecaFunctions.InterpolateFunc(1.25, 0.6, 2.0, Diam, 4.0)
                multMinStepElev_minStepElev = MecaFunctions.InterpolateFunc(1.0, 0.75, 2.0, Diam, 4.0)
            ElseIf (Diam > 4.0 And Diam <= 10.0) Then
                multNumElevs_minStepElev = MecaFunctions.InterpolateFunc(0.6, 0.4, 4.0, Diam, 10.0)
                multMinStepElev_minStepElev = MecaFunctions.InterpolateFunc(0.75, 0.5, 4.0, Diam, 10.0)
            Else
                multNumElevs_minStepElev = 0.4
                multMinStepElev_minStepElev = 0.5
            End If

            'Hauteur
            multNumElevs_minStepElev = multNumElevs_minStepElev * 2
            ' Example with Diam 12: the multipliers are 0.4 doubled to 0.8 and 0.5, so
            ' LeftPosition = 6 + 3 = 9 and hsElev gets Minimum 60, Maximum Int(0.8*5*12*10) = 480
            ' and Value 90.
            GlobalState.LeftPosition = Diam / 2 + (multMinStepElev_minStepElev * Diam / 2)
            ' Int rounds down, so fractional tenths are dropped; each Value must lie between
            ' Minimum and Maximum, or setting it throws.
            hsElev.Minimum = Int((10 * Diam / 2)) 'min = 0.5 * Dia
            hsElev.Maximum = Int(multNumElevs_minStepElev * 5 * Diam * 10)
            hsElev.Value = Int(10 * GlobalState.LeftPosition)

            'Epaisseur
            GlobalState.TopPosition = (multMinStepElev_minStepElev * Diam * 1.5)
            hsThk.Minimum = Int(10 * Diam / 2)
            hsThk.Maximum = Int(5 * multNumElevs_minStepElev * Diam * 10)
            hsThk.Value = Int(GlobalState.TopPosition * 10)

            'Largeur
            GlobalState.Zoom = (multMinStepElev_minStepElev * Diam * 2.5)
            hsMatl.Minimum = Int(10 * Diam / 2)
            hsMatl.Maximum = Int(10 * multNumElevs_minStepElev * Diam * 10)
            hsMatl.Value = Int(GlobalState.Zoom * 10)

            ' With Diam 12 this is 6 + 0.5*12/4 = 7.5, giving hsDia Value 75 within 60 to 1200.
            GlobalState.Rotation = Diam / 2 + (multMinStepElev_minStepElev * Diam / 4)
            hsDia.Minimum = Int(10 * Diam / 2)
            hsDia.Maximum = Int(10 * Diam * 10)
            hsDia.Value = Int(GlobalState.Rotation * 10)

            ' With Diam 12 this is 0.8*12/5 = 1.92; the Value assignment converts 19.2 to an
            ' Integer, giving 19, against a fixed range of 0 to 100.
            GlobalState.DefaultScale = multNumElevs_minStepElev * Diam / 5
            hsFont.Minimum = 0
            hsFont.Maximum = 100
            hsFont.Value = GlobalState.DefaultScale * 10
            GlobalState.MinRange = multNumElevs_minStepElev * Diam / 5
            hsArrow.Minimum = 0
            hsArrow.Maximum = 100
            hsArrow.Value = GlobalState.MinRange * 10

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#Region "Transformations"

    ''' <summary>
    ''' Shared, so it works on any viewport passed in: hidden-lines mode gets only the top
    ''' background color with the third light off, and every other mode gets the full three-color
    ''' gradient with the light on.
    ''' </summary>
    Public Shared Sub SetBackgroundStyleAndColor(viewport As devDept.Eyeshot.ViewportLayout)

        Try

            Select Case viewport.DisplayMode
                Case devDept.Eyeshot.displayType.HiddenLines
                    'Arrière plan
                    viewport.Background.TopColor = ColorBackgroundTop

                    'this is prevents the light to be reflected on the background
                    viewport.Light3.Active = False
                Case Else
                    'Arrière plan
                    viewport.Background.TopColor = ColorBackgroundTop
                    viewport.Background.BottomColor = ColorBackgroundBot
                    viewport.Background.IntermediateColor = ColorBackgroundInt
                    viewport.Background.IntermediateColorPosition = CDbl(ColorBackgroundIntPos)
                    'this makes the background gradient to be reflected on the drawing
                    viewport.CompileUserInterfaceElements()
                    viewport.Light3.Active = True
            End Select

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

    Private Sub RefreshViewport(sender As Object, e As EventArgs)


        Try

            MainViewport.Invalidate()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ' Drawing (show) of Elevations only
    Private Sub ElevationsMenuItemClick(sender As Object, e As EventArgs)
        Try

            ' Clearing every flag first, then setting one, makes UpdateMainMenu draw only the
            ' elevations.
            DwgFlags.AllFalse()
            DwgFlags.Elevations = True
            UpdateMainMenu()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub StiffRingMenuClick(sender As Object, e As EventArgs)
        Try

            DwgFlags.AllFalse()
            DwgFlags.StiffRIng = True
            UpdateMainMenu()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as ElevationsMenuItemClick, so a button and a menu item lead to the same view.
    ''' </summary>
    Private Sub ElevationsButtonClick(sender As Object, e As EventArgs)
        Try

            DwgFlags.AllFalse()
            DwgFlags.Elevations = True
            UpdateMainMenu()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub MaterialMenuClick(sender As Object, e As EventArgs)
        Try

            DwgFlags.AllFalse()
            DwgFlags.Material = True
            UpdateMainMenu()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub ShowAllMenuClick(sender As Object, e As EventArgs)
        Try
            DwgFlags.AllTrue()
            UpdateMainMenu()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub NoOpLoadHandler(sender As Object, e As EventArgs)

    End Sub

    Private Sub NoOpShownHandler(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Unlike the other handlers it has no Try, so an exception from UpdateMainMenu reaches the
    ''' caller.
    ''' </summary>
    Private Sub ThicknessMenuClick(sender As Object, e As EventArgs)

        DwgFlags.AllFalse()
        DwgFlags.Thickness = True

        UpdateMainMenu()

    End Sub

    Private Sub NoOpResizeHandler(sender As Object, e As EventArgs)

    End Sub

    Private Sub NoOpPanelHandler(sender As Object, e As EventArgs)

    End Sub

    Private Sub nr6_ValueChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Turns the bar's tenths back into units, for example 90 to 9.0, then redraws only elevations
    ''' and dimensions so they follow the new position.
    ''' </summary>
    Private Sub ElevationScrolled(sender As Object, e As ScrollEventArgs) Handles hsElev.Scroll

        Try
            'Horizontal scrollbars

            GlobalState.LeftPosition = hsElev.Value / 10


            DwgFlags.AllFalse()
            DwgFlags.Elevations = True
            DwgFlags.Dimension = True
            UpdateMainMenu()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


End Class
End Namespace
