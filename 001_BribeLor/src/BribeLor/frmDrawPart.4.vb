' Drives the part-drawing form's viewport from its toolbar, scroll bars and option buttons:
' redrawing the part, syncing dimension and text offsets, switching camera views, projection and
' display modes, and printing or exporting the scene. UpdateDrawIndex turns the option buttons
' into DrawIndex, which HandleDrawScroll later reads to decide whether scrolling redraws a flange,
' a guy set or nothing. The dimension and text scroll bars are mirrored in pairs between plan and
' elevation before each DrawDimensions call. Most handlers wrap their work in Try and route any
' exception to frmCustomMessage with the project name.
Option Strict Off
Option Explicit On

Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.Windows.Forms
Imports IxmeTo

Namespace BribeLor
Partial Public Class frmDrawPart
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Maps the option buttons to DrawIndex, with guy lug taking priority over structural flange,
	''' so 3 = guy lug, 2 = structural flange and 1 for any other selection. HandleDrawScroll
	''' redraws only for 2 and 3.
	''' </summary>
	Private Sub UpdateDrawIndex()
		If rdGuyLug.Checked = True Then
			DrawIndex = 3
		ElseIf rdStrucFlg.Checked = True Then
			DrawIndex = 2
		Else
			DrawIndex = 1
		End If

	End Sub

	''' <summary>
	''' Forces wireframe display without changing the tbShading image, so the toolbar icon can
	''' disagree with the mode until another shading button is clicked.
	''' </summary>
	Private Sub ResetDisplayMode(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		PartViewport.DisplayMode = displayType.Wireframe
		PartViewport.Invalidate()
	End Sub


	''' <summary>
	''' Steps through flanges or guy sets by scroll bar position; the scene is emptied and refreshed
	''' first so nothing from the previous item is left on screen while the new one is built.
	''' </summary>
	Private Sub HandleDrawScroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
		PartViewport.Entities.Clear()
		PartViewport.Refresh()
		Try
			' Runs before DrawPart and outside the DrawIndex test, so the layer list is reloaded
			' even when DrawIndex is 1 and nothing is redrawn.
			LoadLayerList()
			Dim i As Integer
			i = HScrollBar1.Value
			If DrawIndex = 2 Then
				DrawPart()
				' Str adds a leading space to non-negative numbers, so a value of 3 shows as
				' "Flange #: 3".
				Label1.Text = "Flange #:" & Str(i)
			ElseIf DrawIndex = 3 Then
				DrawPart()
				Label1.Text = "Guy set #:" & Str(i)
			End If
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
		
	End Sub

	''' <summary>
	''' Only queues a repaint; the entities are not regenerated.
	''' </summary>
	Private Sub RefreshViewport(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		PartViewport.Invalidate()
	End Sub

	''' <summary>
	''' Redraws the dimensions with no scroll bar syncing. Invalidate only queues a paint message,
	''' so the Regen on the next line still runs before the viewport repaints.
	''' </summary>
	Private Sub RegenerateOnScroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs)
		Try
			DrawDimensions(True)
			PartViewport.Invalidate()
			PartViewport.Entities.Regen(Nothing)
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

	''' <summary>
	''' Has the same body as SyncPlanDimFromElevDimDrag but no Handles clause, so it runs only where
	''' it is wired up by hand.
	''' </summary>
	Private Sub SyncPlanDimFromElevDim(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs)
		Try
			' The copy happens before DrawDimensions, so both bars already agree when the
			' dimensions are redrawn.
			Me.hsPlanDim.Value = Me.hsElevDim.Value
			DrawDimensions(True)
			PartViewport.Invalidate()
			PartViewport.Entities.Regen(Nothing)
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
    End Sub

	''' <summary>
	''' Keeps the elevation text bar equal to the plan text bar. Setting Value in code does not
	''' raise Scroll, so this and SyncPlanTextFromElev do not trigger each other endlessly.
	''' </summary>
	Private Sub SyncElevTextFromPlan(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles hsPlanText.Scroll
		Try
			Me.hsElevText.Value = Me.hsPlanText.Value
			DrawDimensions(True)
			PartViewport.Invalidate()
			PartViewport.Entities.Regen(Nothing)
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
    End Sub

	''' <summary>
	''' Dragging the elevation dimension bar pushes its value to the plan bar, then redraws and
	''' regenerates the dimensions.
	''' </summary>
	Private Sub SyncPlanDimFromElevDimDrag(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles hsElevDim.Scroll
		Try
			Me.hsPlanDim.Value = Me.hsElevDim.Value
			DrawDimensions(True)
			PartViewport.Invalidate()
			PartViewport.Entities.Regen(Nothing)
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
    End Sub

	''' <summary>
	''' Mirror of SyncElevTextFromPlan: the elevation text bar drives the plan text bar.
	''' </summary>
	Private Sub SyncPlanTextFromElev(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles hsElevText.Scroll
		Try
			Me.hsPlanText.Value = Me.hsElevText.Value
			DrawDimensions(True)
			PartViewport.Invalidate()
			PartViewport.Entities.Regen(Nothing)
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
    End Sub

    ''' <summary>
    ''' Each view button sets a fixed camera direction and then calls ZoomFit, so the whole part is
    ''' framed again whatever the previous zoom level was.
    ''' </summary>
    Private Sub SetViewFiveZoomFit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbBottom.Click
		Try
			PartViewport.SetView(viewType.Bottom)
			PartViewport.ZoomFit()
			PartViewport.Invalidate()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    ''' <summary>
    ''' Previews at the viewport's current on-screen size.
    ''' </summary>
    Private Sub ShowPrintPreview(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbPrintPreview.Click
		Try
			PartViewport.PrintPreview(PartViewport.Size, False)
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    Private Sub PrintPart(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbPrint.Click
		Try
			PartViewport.Print(False)
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    Private Sub SetViewSixZoomFit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbIso.Click
		Try
			PartViewport.SetView(viewType.Isometric)
			PartViewport.ZoomFit()
			PartViewport.Invalidate()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    Private Sub SetViewFourZoomFit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbTop.Click
		Try
			PartViewport.SetView(viewType.Top)
			PartViewport.ZoomFit()
			PartViewport.Invalidate()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    Private Sub SetViewOneZoomFit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbRight.Click
		Try
			PartViewport.SetView(viewType.Right)
			PartViewport.ZoomFit()
			PartViewport.Invalidate()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub


    Private Sub SetViewThreeZoomFit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbLeft.Click
		Try
			PartViewport.SetView(viewType.Left)
			PartViewport.ZoomFit()
			PartViewport.Invalidate()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    Private Sub SetViewZeroZoomFit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbFront.Click
		Try
			PartViewport.SetView(viewType.Front)
			PartViewport.ZoomFit()
			PartViewport.Invalidate()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    Private Sub SetViewTwoZoomFit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbBack.Click
		Try
			PartViewport.SetView(viewType.Rear)
			PartViewport.ZoomFit()
			PartViewport.Invalidate()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    Private Sub CopyViewToClipboard(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbCopy.Click
		Try
			PartViewport.CopyToClipboardRaster()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    ''' <summary>
    ''' Saves a raster image of the viewport. The filter text comes from a string table, and the
    ''' chosen FilterIndex, not the file extension, picks the format.
    ''' </summary>
    Private Sub SaveViewAsImage(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbSaveDwg.Click
		Try
			Dim sd As New SaveFileDialog
			sd.InitialDirectory = My.Application.Info.DirectoryPath
			sd.Filter = Resources2.StringTable.GetString(73490)
			' Index 2 is selected first, so PNG is the default unless the user picks another
			' filter.
			sd.FilterIndex = 2
			sd.RestoreDirectory = True
			If sd.ShowDialog = DialogResult.OK Then
				' Indexes 1 to 4 map in order to BMP, PNG, WMF and EMF. Any other index closes the
				' dialog without writing a file.
				If sd.FilterIndex = 1 Then
					PartViewport.WriteToFileRaster(2, sd.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
				ElseIf sd.FilterIndex = 2 Then
					PartViewport.WriteToFileRaster(2, sd.FileName, System.Drawing.Imaging.ImageFormat.Png)
				ElseIf sd.FilterIndex = 3 Then
					PartViewport.WriteToFileRaster(2, sd.FileName, System.Drawing.Imaging.ImageFormat.Wmf)
				ElseIf sd.FilterIndex = 4 Then
					PartViewport.WriteToFileRaster(2, sd.FileName, System.Drawing.Imaging.ImageFormat.Emf)
				End If
			End If
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    ''' <summary>
    ''' Toggles the hand-cursor picking mode tied to _isBaseplateVisible.
    ''' </summary>
    Private Sub UpdateRotateFaceMode(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbRotateFace.CheckedChanged
		' Cleared before the Try, so if anything below throws, the flag stays False.
		_isBaseplateVisible = False
		Try
			' Cancels any active viewport action such as rotate or pan, so mouse input is not
			' shared between that action and this mode.
			PartViewport.ActionMode = actionType.None
			If tbRotateFace.Checked = True Then
				_isBaseplateVisible = True
				PartViewport.Cursor = Cursors.Hand
			Else
				_isBaseplateVisible = False
				PartViewport.Cursor = Cursors.Default
			End If
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    ''' <summary>
    ''' Exports the scene geometry to STL or IGES. As with the image save, FilterIndex selects the
    ''' writer.
    ''' </summary>
    Private Sub ExportViewToCad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripButton1.Click
		Try
			Dim sd As New SaveFileDialog
			sd.InitialDirectory = My.Application.Info.DirectoryPath
			sd.Filter = "STL Files( *.stl)| *.stl|Binary STL Files( *.stla)| *.stla|IGES Files( *.igs)| *.igs|IGES Files( *.iges)| *.iges"
			sd.FilterIndex = 2
			sd.RestoreDirectory = True
			If sd.ShowDialog = DialogResult.OK Then
				' Both STL entries build the same WriteSTL call, so picking .stla changes only the
				' extension of the file name.
				If sd.FilterIndex = 1 OrElse sd.FilterIndex = 2 Then
                    Dim w As New WriteSTL(PartViewport, sd.FileName, 2, False, False)
                    w.DoWork()
                ElseIf sd.FilterIndex = 3 OrElse sd.FilterIndex = 4 Then
                    Dim w As New WriteIGES(PartViewport, sd.FileName, True)
                    w.DoWork()
				End If
			End If
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    ''' <summary>
    ''' Same call as ShowPrinterPageSetup, so both buttons open the same page setup.
    ''' </summary>
    Private Sub ShowPageSetup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripButton2.Click
		Try
			PartViewport.PageSetup(False, True, Nothing, Nothing, Nothing)
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    Private Sub ShowPrinterPageSetup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbPageSetup.Click
		Try
			PartViewport.PageSetup(False, True, Nothing, Nothing, Nothing)
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
    End Sub


    ''' <summary>
    ''' Empty second handler for tbIso.Click; SetViewSixZoomFit also handles that click, so the
    ''' button still switches to the isometric view.
    ''' </summary>
    Private Sub IgnoreEventOne(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbIso.Click
    End Sub

    ''' <summary>
    ''' Empty second handler for tbPrintPreview.Click; ShowPrintPreview still runs for that click.
    ''' </summary>
    Private Sub IgnoreEventTwo(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbPrintPreview.Click
    End Sub


    ''' <summary>
    ''' tbParallel1 switches the camera to perspective and shows Bitmap13 on tbProjection;
    ''' tbPerspective1 does the opposite below.
    ''' </summary>
    Private Sub SetPerspectiveProjection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbParallel1.Click
		Try
			Me.tbProjection.Image = DirectCast(Global.BribeLor.Resources.Images.Bitmap13(), System.Drawing.Image)
			PartViewport.Camera.ProjectionMode = projectionType.Perspective
			' The near and far clipping planes are refitted only when an entity collection exists,
			' because a projection change moves what the camera can see.
			If PartViewport.Entities IsNot Nothing Then
				PartViewport.AdjustNearAndFarPlanes()
				PartViewport.Invalidate()
			End If
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    ''' <summary>
    ''' Switches to orthographic, refits the clipping planes under the same guard, and shows
    ''' Bitmap14 on the projection button.
    ''' </summary>
    Private Sub SetOrthographicProjection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbPerspective1.Click
		Try
			Me.tbProjection.Image = DirectCast(Global.BribeLor.Resources.Images.Bitmap14(), System.Drawing.Image)
			PartViewport.Camera.ProjectionMode = projectionType.Orthographic
			If PartViewport.Entities IsNot Nothing Then
				PartViewport.AdjustNearAndFarPlanes()
				PartViewport.Invalidate()
			End If
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    ''' <summary>
    ''' Each display-mode button swaps the tbShading icon so it matches the new mode, then repaints.
    ''' </summary>
    Private Sub SetDisplayModeTwo(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbRendered.Click
		Try
			Me.tbShading.Image = DirectCast(Global.BribeLor.Resources.Images.Bitmap15(), System.Drawing.Image)
			PartViewport.DisplayMode = displayType.Rendered
			PartViewport.Invalidate()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    Private Sub SetDisplayModeZero(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbWireFrame.Click
		Try
			Me.tbShading.Image = DirectCast(Global.BribeLor.Resources.Images.Bitmap18(), System.Drawing.Image)
			PartViewport.DisplayMode = displayType.Wireframe
			PartViewport.Invalidate()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
    End Sub


    Private Sub SetDisplayModeOne(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbShaded.Click
		Try
			Me.tbShading.Image = DirectCast(Global.BribeLor.Resources.Images.Bitmap17(), System.Drawing.Image)
			PartViewport.DisplayMode = displayType.Shaded
			PartViewport.Invalidate()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    Private Sub SetDisplayModeFour(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbHiddenLines.Click
		Try
			Me.tbShading.Image = DirectCast(Global.BribeLor.Resources.Images.Bitmap16(), System.Drawing.Image)
			PartViewport.DisplayMode = displayType.HiddenLines
			PartViewport.Invalidate()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

    ''' <summary>
    ''' Rebuilds the part from scratch; the viewport is cleared first so DrawPart does not add a
    ''' second copy on top of the old entities.
    ''' </summary>
    Private Sub RedrawPart(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbRebuild1.Click
		Try
			PartViewport.Clear()
			DrawPart()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
    End Sub


    ''' <summary>
    ''' Handles btnPrintGraphics. Any exception from the print call goes to the shared message
    ''' dialog.
    ''' </summary>
    Private Sub PreparePenAndPrint(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrintGraphics.Click
		Try
			Dim myPenAxis As New Pen(Color.Black, 3)
			Dim myPen2 As New Pen(Color.Black, 1)
			Dim myPen3 As New Pen(Color.Black, 1)
			myPen2.SetLineCap(Drawing2D.LineCap.Round, Drawing2D.LineCap.Round, Drawing2D.DashCap.Round)
			myPenAxis.SetLineCap(Drawing2D.LineCap.Round, Drawing2D.LineCap.Round, Drawing2D.DashCap.Round)
			myPen3.SetLineCap(Drawing2D.LineCap.Round, Drawing2D.LineCap.Round, Drawing2D.DashCap.Round)
			' This is the unqualified Print, not PartViewport.Print, which the tbPrint button
			' uses.
			Print()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

End Class
End Namespace
