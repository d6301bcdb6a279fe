' Prints the part drawing and handles mouse and context-menu editing of the part viewport. Print
' opens a preview whose print button goes through OnPrintClick. Printing a page runs OnPrintPage,
' which draws a title and then calls DrawPrintViews. DrawPrintViews renders three views of the
' viewport to bitmaps and stacks them down the page, moving a shared vertical cursor. Editing
' handlers send selection, drag, delete and text changes to the change collection that
' GetActiveChangeCollection picks from the radio buttons and HScrollBar1, and the layer list lets
' the user recolour layers and saves the colours.
Option Explicit On
Imports MecaLibrary
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.Drawing.Printing
Imports Resources2.StringTable
Imports IxmeTo
Imports BribeLor.Resources

Namespace BribeLor
Partial Public Class frmDrawPart
    Inherits Form


    ''' <summary>
    ''' Builds a print preview and swaps the first toolbar item for a custom button, so printing
    ''' from the preview goes through OnPrintClick and shows a PrintDialog first. Errors are
    ''' rethrown to the caller.
    ''' </summary>
    Public Sub Print()
        Try
            Dim pPreview As New PrintPreviewDialog
            pPreview.Document = GetPrintDocument()
            ' The preview's second child control is treated as its ToolStrip; if it is not one,
            ' the DirectCast below throws.
            Dim customUI = pPreview.Controls(1)
            ' With OriginAtMargins the page origin is the top-left of the margins, which is why
            ' OnPrintPage resets pageRect.X to 0.
            GetPrintDocument().OriginAtMargins = True

            Dim customPrintBtn As New ToolStripButton
            customPrintBtn.ToolTipText = GetString(1332)
            customPrintBtn.Image = Images.Print
            customPrintBtn.DisplayStyle = ToolStripItemDisplayStyle.Image
            AddHandler customPrintBtn.Click, AddressOf Me.OnPrintClick

            DirectCast(customUI, ToolStrip).Items.RemoveAt(0)
            DirectCast(customUI, ToolStrip).Items.Insert(0, customPrintBtn)
            pPreview.ShowDialog()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs from the custom preview button. Errors are shown in a message box captioned with the
    ''' form's ToString, not rethrown, because this is an event handler.
    ''' </summary>
    Private Sub OnPrintClick(sender As Object, e As EventArgs)
        Try
            Dim printDialog As New PrintDialog
            printDialog.Document = GetPrintDocument()

            ' The document is printed only when the user confirms the dialog; cancelling does
            ' nothing.
            If printDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                GetPrintDocument().Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' PrintPage handler for PD. It takes the margin size as the page area, draws a centred title
    ''' for the selected part, then hands the running vertical position to DrawPrintViews.
    ''' </summary>
    Private Sub OnPrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PD.PrintPage
        Dim pageRect As RectangleF = e.MarginBounds
        Try
            pageRect.X = 0
            ' X is 0 because the origin already sits at the margin; Y of -50 shifts all content 50
            ' units above the top margin.
            pageRect.Y = -50

            ' Vertical cursor for the page, starting at -50 and moved down by each drawn block.
            Dim H_PrintRect_mm As Single = pageRect.Top
            Dim H_Margin_mm As Integer = 30
            Dim PrintRect_H1_mm As Integer = 5
            Dim strTitle As String = ""
            '------------ Print Elevation ----------------
            Dim iStrucFlg As Integer = HScrollBar1.Value - 1
            ' Uses the same three-way choice as GetActiveChangeCollection: baseplate, structural
            ' flange, or guy lug as the fallback.
            If rdBaseplate.Checked = True Then
                strTitle = GetString(29382)
            ElseIf rdStrucFlg.Checked = True Then
                Dim SF As StrucFlanges.clsStrucFlange = RiserData.StrucFlanges(iStrucFlg)
                strTitle = GetString(35284) & MecaUnits.Unit_Elev.SendStrToForm(SF.Elev, Units_Form, True, True)
            Else
                Dim GuyLug As Meca_GuyLug.clsGuyLugDetail = RiserData.Guys.GuySets(iStrucFlg).GuyLug
                strTitle = GetString(35338) & MecaUnits.Unit_Elev.SendStrToForm(GuyLug.Elevation, Units_Form, True, True)
            End If
            Dim fontTitle As New Font(Font.FontFamily, 16, FontStyle.Bold)
            Dim fontSizeTitle As SizeF = e.Graphics.MeasureString(strTitle, fontTitle)
            ' Worked example with a title 25 high: the cursor goes from -50 to -20, the title is
            ' drawn at -20, and the next line moves it to -20 + 25 + 30 = 35.
            H_PrintRect_mm += fontSizeTitle.Height + 5
            ' Centres the title: left edge plus half the page width minus half the text width.
            e.Graphics.DrawString(strTitle, fontTitle, Brushes.Blue,
                                      pageRect.Left + (pageRect.Width / 2) - (fontSizeTitle.Width / 2), H_PrintRect_mm)
            H_PrintRect_mm += fontSizeTitle.Height + H_Margin_mm

            ' The cursor is passed ByRef, so DrawPrintViews moves it past every view it draws.
            DrawPrintViews(sender, e, H_PrintRect_mm, H_Margin_mm, pageRect, PrintRect_H1_mm)

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Draws three bands: an elevation 150 high, a top view 350 high, and an isometric-style view
    ''' 350 high whose view type depends on rdGuyLug. Each band is rendered to a bitmap at Ratio
    ''' times the band size, fitted into the band, centred and framed with DrawLabelBox. View
    ''' changes are made on a clone of viewport 0, and the original is put back at the end, so the
    ''' on-screen view is kept.
    ''' </summary>
    Private Sub DrawPrintViews(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs,
                                       ByRef H_PrintRect_mm As Single, ByVal H_Margin_mm As Integer, ByVal pageRect As System.Drawing.RectangleF,
                                       ByVal PrintRect_H1_mm As Integer)
        ' PrintRect_H2_mm is the height of the current band and bckVp_Baseplate the gap after it;
        ' Ratio renders bitmaps at four times the band size for print sharpness.
        Dim PrintRect_H2_mm As Integer = 150
        Dim bckVp_Baseplate As Integer = 30
        Dim bckViewport As New devDept.Eyeshot.Viewport     '---- to backup the viewport
        Dim ImageSize As System.Drawing.Size
        Const Ratio As Integer = 4
        Const Par_L As Integer = 0

        Try
            ' The clone takes slot 0, so SetView and ZoomFit below change only the copy, and OldVp
            ' is restored after printing.
            bckViewport = DirectCast(PartViewport.Viewports.Item(0).Clone, Viewport) '---- backup current viewport
            Dim OldVp As Viewport = PartViewport.Viewports.Item(0)       '----- backup old viewport
            PartViewport.Viewports.Item(0) = bckViewport '---- Add the new viewport

            Dim r1 As New Rectangle(pageRect.Left, H_PrintRect_mm, pageRect.Width, PrintRect_H2_mm)
            ' Layers are found by name, then by index; these two are hidden only for the elevation
            ' band and turned on again before the top view.
            Dim layerIndex As Integer = PartViewport.Layers.IndexOf(PartViewport.Layers(GetString(34014)))
            PartViewport.Layers.TurnOff(layerIndex)
            layerIndex = PartViewport.Layers.IndexOf(PartViewport.Layers(GetString(34048)))
            PartViewport.Layers.TurnOff(layerIndex)
            ' The bounding box is refreshed after the layer changes so ZoomFit works from current
            ' extents.
            PartViewport.Entities.UpdateBoundingBox()
            ' The elevation band's view type is chosen by number: one value for guy lugs, another
            ' for the other parts.
            If rdGuyLug.Checked = False Then
                PartViewport.SetView(CType(6, devDept.Eyeshot.viewType))
            Else
                PartViewport.SetView(CType(33, devDept.Eyeshot.viewType))
            End If

            PartViewport.ZoomFit()
            PartViewport.Invalidate()

            ' Example: a band 800 wide and 150 high renders a 3200 x 600 bitmap.
            Dim RatioPrintedImage As Size = New Size(r1.Width * Ratio, r1.Height * Ratio)
            PartViewport.Entities.Regen()
            PartViewport.CompileUserInterfaceElements()
            '-------- Limited Area for printing -----------
            Dim img As Bitmap = PartViewport.RenderToBitmap(RatioPrintedImage, False, True)
            ' Fills ImageSize with the bitmap size scaled to fit r1, which is the size the image
            ' is drawn at.
            Module_Eyeshot.ScaleImageSizeToPrintRect(r1, img.Size, ImageSize, True)
            ' r1 already spans the full page width, so this offset is 0 apart from rounding.
            Dim Offset_X As Integer = (pageRect.Width - r1.Width) / 2
            r1 = New Rectangle(r1.Left + Offset_X, r1.Y, pageRect.Width, r1.Height)
            DrawLabelBox(e.Graphics, GetString(35394), r1, H_Margin_mm)
            e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            ' Centres the image in the band; for example, a band at left 0 and 800 wide with a
            ' 600-wide image gives Img_L = 100.
            Dim Img_L As Integer = r1.Left + (r1.Width - ImageSize.Width) / 2
            Dim Img_H As Integer = r1.Top + (r1.Height - ImageSize.Height) / 2
            ' A factor of 1 draws the image at exactly the fitted ImageSize.
            Dim Ratio_Img As Single = 1
            e.Graphics.DrawImage(img, Img_L, Img_H, ImageSize.Width * Ratio_Img, ImageSize.Height * Ratio_Img)

            '------------------ End of ElevationView ---------------
            H_PrintRect_mm += PrintRect_H2_mm + bckVp_Baseplate + 5
            '-------------------------------------

            layerIndex = PartViewport.Layers.IndexOf(PartViewport.Layers(GetString(34014)))
            PartViewport.Layers.TurnOn(layerIndex)
            layerIndex = PartViewport.Layers.IndexOf(PartViewport.Layers(GetString(34048)))
            PartViewport.Layers.TurnOn(layerIndex)

            PartViewport.Entities.UpdateBoundingBox()
            PartViewport.SetView(devDept.Eyeshot.viewType.Top)  '----- Top view
            PartViewport.ZoomFit()

            PartViewport.Invalidate()

            ' The top-view band is 350 high, giving a bitmap of four times the page width by 1400.
            PrintRect_H2_mm = 350
            Dim r2 As RectangleF = New Rectangle(r1.Left, H_PrintRect_mm, pageRect.Width, PrintRect_H2_mm)
            RatioPrintedImage = New Size(CInt(r2.Width) * Ratio, CInt(r2.Height) * Ratio)

            Offset_X = (pageRect.Width - r2.Width) / 2
            r2 = New Rectangle(Par_L + Offset_X, H_PrintRect_mm, pageRect.Width, PrintRect_H2_mm)

            ' The viewport size is saved so it can be reset after rendering.
            Dim OriginalViewportSize As Size = PartViewport.Size

            PartViewport.Entities.Regen()
            PartViewport.CompileUserInterfaceElements()

            Dim img_Top As Bitmap = PartViewport.RenderToBitmap(RatioPrintedImage, False, True)
            Module_Eyeshot.ScaleImageSizeToPrintRect(r2, img_Top.Size, ImageSize, True)

            PartViewport.Size = OriginalViewportSize
            DrawLabelBox(e.Graphics, GetString(35414), r2, H_Margin_mm)
            Img_L = (r2.Left + (r2.Width - ImageSize.Width) / 2)
            Img_H = (r2.Top + (r2.Height - ImageSize.Height) / 2)
            e.Graphics.DrawImage(img_Top, Img_L, Img_H, ImageSize.Width * Ratio_Img, ImageSize.Height * Ratio_Img)

            '--------- End of Top View ---------------
            H_PrintRect_mm += PrintRect_H2_mm + bckVp_Baseplate + 5
            '--------- Recover Viewport size to original size ---------
            PartViewport.Size = OriginalViewportSize

            '--------- Print View IsoView large -----------
            PrintRect_H2_mm = 350
            ' The third band starts where the cursor now stands, with the same height and width as
            ' the top band.
            r2 = New RectangleF(pageRect.Left, H_PrintRect_mm, pageRect.Width, PrintRect_H2_mm)
            If rdGuyLug.Checked Then
                PartViewport.SetView(CType(5, devDept.Eyeshot.viewType))
            Else
                PartViewport.SetView(CType(4, devDept.Eyeshot.viewType))
            End If
            PartViewport.ZoomFit()
            PartViewport.Entities.Regen()
            PartViewport.CompileUserInterfaceElements()
            ' Renders with the size computed for the top band, which is the same because both
            ' bands are page-wide and 350 high.
            img_Top = PartViewport.RenderToBitmap(RatioPrintedImage, False, True)

            Offset_X = (pageRect.Width - r2.Width) / 2
            r2 = New Rectangle(Par_L + Offset_X, r2.Y, CInt(r2.Width), CInt(r2.Height))

            RatioPrintedImage = New Size(CInt(r2.Width) * Ratio, CInt(r2.Height) * Ratio)
            PartViewport.Size = OriginalViewportSize

            Module_Eyeshot.ScaleImageSizeToPrintRect(r2, img_Top.Size, ImageSize, True)
            ' The label text for the third band depends on whether a guy lug is selected.
            If rdGuyLug.Checked Then
                DrawLabelBox(e.Graphics, GetString(35438), r2, H_Margin_mm)
            Else
                DrawLabelBox(e.Graphics, GetString(35464), r2, H_Margin_mm)
            End If
            Img_L = (r2.Left + (r2.Width - ImageSize.Width) / 2)
            Img_H = (r2.Top + (r2.Height - ImageSize.Height) / 2)
            e.Graphics.DrawImage(img_Top, Img_L, Img_H, ImageSize.Width * Ratio_Img, ImageSize.Height * Ratio_Img)
            ' The final advance leaves no trailing 5-unit gap, since nothing is drawn after this
            ' band.
            H_PrintRect_mm += PrintRect_H2_mm + bckVp_Baseplate

            '--------- Recover Viewport size to original size ---------
            PartViewport.Size = OriginalViewportSize
            ' Puts the original viewport back and refreshes, so the screen shows the view state
            ' from before printing.
            PartViewport.Viewports.Item(0) = OldVp '----- Add the original viewport
            PartViewport.Refresh()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Gives the viewport a two-item context menu, delete and change text, both acting on
    ''' _selectedEntity through the active change collection.
    ''' </summary>
    Private Sub CreateContextMenu()
        Try
            Dim contMenu As New ContextMenu

            Dim mnuDelete As MenuItem
            mnuDelete = New MenuItem(GetString(35484))
            AddHandler mnuDelete.Click, AddressOf OnDeleteMenuClick
            Dim mnuChangeText As MenuItem
            mnuChangeText = New MenuItem(GetString(35500))
            AddHandler mnuChangeText.Click, AddressOf OnChangeTextMenuClick

            contMenu.MenuItems.Add(mnuDelete)
            contMenu.MenuItems.Add(mnuChangeText)

            PartViewport.ContextMenu = contMenu
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Has no parameters; VB's relaxed delegate conversion still lets AddHandler attach it to
    ''' Click. Errors are rethrown.
    ''' </summary>
    Private Sub OnDeleteMenuClick()
        Try
            Viewport_Delete()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub OnChangeTextMenuClick()
        Try
            Viewport_ChangeText()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns two consecutive layer indices starting at Module_Eyeshot.LayerDimension, passed to
    ''' the change collection's mouse handling. A new list is built on every call.
    ''' </summary>
    Private Function GetDimensionLayers() As ArrayList
        Dim ListSelectedIndex As New ArrayList
        ListSelectedIndex.Add(Module_Eyeshot.LayerDimension)
        ListSelectedIndex.Add(Module_Eyeshot.LayerDimension + 1)
        Return ListSelectedIndex
    End Function

    ''' <summary>
    ''' Clears the edits recorded for the active part, then redraws it from the model.
    ''' </summary>
    Private Sub btnResetGraphics_Click(sender As Object, e As EventArgs) Handles btnResetGraphics.Click
        Try
            GetActiveChangeCollection().Clear()
            DrawPart()
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The returned point is kept as the reference point for drag handling in OnViewportMouseMove.
    ''' </summary>
    Private Sub OnViewportMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PartViewport.MouseDown
        Try
            _lastMousePoint = GetActiveChangeCollection().MouseDown(Me.PartViewport, _selectedEntity, e, GetDimensionLayers)
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Records the check state of the first selected layer item; OnChangeLayerColor writes it back,
    ''' so a double-click that flips the checkbox leaves it as it was.
    ''' </summary>
    Private Sub OnLayerSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles layerListView.Click
        Try
            If layerListView.SelectedItems.Count > 0 Then
                Dim index As Integer = layerListView.SelectedIndices(0)
                _isDrawingPending = layerListView.Items(index).Checked
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards only left-button drags made with no viewport action active and outside the viewport
    ''' toolbar. Dimensions are redrawn only when the dragged entity is one of two entity types;
    ''' other types return right away.
    ''' </summary>
    Private Sub OnViewportMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PartViewport.MouseMove
        Try
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso Me.PartViewport.ActionMode = devDept.Eyeshot.actionType.None Then
                If Me.PartViewport.ToolBar.Contains(e.Location) Then Exit Sub
                GetActiveChangeCollection().MouseMove(Me.PartViewport, _selectedEntity, e, _lastMousePoint, GetDimensionLayers)
                Select Case GetActiveChangeCollection().Entity_Type(_selectedEntity)
                    Case GetString(35526), GetString(35546)
                        DrawDimensions(False)
                    Case Else
                        Exit Sub
                End Select
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Handles double-click despite its name; opens text editing only for a left double-click when
    ''' an entity is selected, where -1 means none.
    ''' </summary>
    Private Sub OnViewportMouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PartViewport.MouseDoubleClick
        Try
            If _selectedEntity <> -1 AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
                Viewport_ChangeText()
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Public Sub Viewport_ChangeText()
        Try
            GetActiveChangeCollection().Change_Text(_selectedEntity)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub Viewport_Delete()
        Try
            GetActiveChangeCollection().Delete(_selectedEntity)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached elsewhere. It clears action mode 6 back
    ''' to None and repaints.
    ''' </summary>
    Private Sub OnViewportMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Try
            If PartViewport.ActionMode = CType(6, actionType) Then
                PartViewport.ActionMode = actionType.None
                PartViewport.Invalidate()
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the change collection that owns edits for the part on screen, so baseplate, flange and
    ''' guy lug edits are kept apart. A scroll value outside the list throws, and the error is
    ''' rethrown.
    ''' </summary>
    Private Function GetActiveChangeCollection() As Module_Eyeshot.clsEntityChange_Collection
        Try
            Dim iStrucFlg As Integer = HScrollBar1.Value - 1
            If rdBaseplate.Checked = True Then
                Return RiserData.Baseplate.Chg_Viewport
            ElseIf rdStrucFlg.Checked = True Then
                Return RiserData.StrucFlanges(iStrucFlg).Chg_Viewport
            Else
                Return RiserData.Guys.GuySets(iStrucFlg).GuyLug.Chg_Viewport_DrawPart
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Recolours the double-clicked layer and saves the colours. It throws and shows a message if
    ''' no item is selected, because SelectedIndices(0) is read before the dialog.
    ''' </summary>
    Private Sub OnChangeLayerColor(sender As Object, e As EventArgs) Handles layerListView.DoubleClick
        Try
            Dim index As Integer = layerListView.SelectedIndices(0)
            If GetColorDialog().ShowDialog = Windows.Forms.DialogResult.OK Then
                layerListView.Items.Item(index).ForeColor = GetColorDialog().Color
                ' List item i maps to viewport layer i + 1.
                PartViewport.Layers(index + 1).Color = GetColorDialog().Color
                layerListView.Items.Item(index).Checked = _isDrawingPending
                ' Item 1 holds the part colour, stored under baseplate, flange or guy lug
                ' according to DrawIndex 1, 2 or 3; items 2 and 3 hold the dimension and elevation
                ' colours.
                If DrawIndex = 1 Then
                    Module_Eyeshot.ColorBaseplate = layerListView.Items.Item(1).ForeColor
                ElseIf DrawIndex = 2 Then
                    Module_Eyeshot.ColorStrucFlg = layerListView.Items.Item(1).ForeColor
                ElseIf DrawIndex = 3 Then
                    Module_Eyeshot.ColorGuyLug = layerListView.Items.Item(1).ForeColor
                End If
                Module_Eyeshot.ColorDimension = layerListView.Items.Item(2).ForeColor
                Module_Eyeshot.ColorElevations = layerListView.Items.Item(3).ForeColor
                ' Persists the updated colours so they carry over to later drawings.
                Global.ViewSettings.ViewSettings2.SaveViewSettings()
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

End Class
End Namespace
