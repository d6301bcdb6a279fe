' Handles the main form's ribbon and menu events: printing, bug reporting, unit switching, camera
' views, projection and display modes, image export, support-type selection, recent-file opening
' and shape-factor editing. Most handlers act on the shared MainViewport and end with Invalidate,
' so the viewport repaints with the new state. Others change state held in the class or in
' AppState.GlobalState, such as DwgFlags, stackMode and the recent-file table, and then call
' ProgSelectionChanged or UpdateMainMenu to refresh the menu. Every handler has a Try block that
' reports any exception through ShowCustomMessage with this form as owner, so a failure shows a
' message instead of leaving the event.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports IxmeTo
Imports IxmeTo.frmCustomMessage

Namespace BribeLor
Partial Public Class Mainmenu
	Inherits Form

#Region "Ribbon Menu - Printing, Units"

	''' <summary>
	''' The actual output is delegated to Print; the catch reports any printing failure to the user
	''' instead of letting it leave the click event.
	''' </summary>
	Private Sub OnPrintClick2(sender As Object, e As EventArgs) Handles tbPrint.Click
	
		Try
			' pens used for screen viewing
			Dim myPenVeryRed As New Pen(Color.Black, 3%)
			Dim myPen As New Pen(Color.Black, 1%)
			Dim myPenThin As New Pen(Color.Black, 1%)
			myPen.SetLineCap(LineCap.Round, LineCap.Round, DashCap.Round)
			myPenVeryRed.SetLineCap(LineCap.Round, LineCap.Round, DashCap.Round)
			myPenThin.SetLineCap(LineCap.Round, LineCap.Round, DashCap.Round)
			'********************************************************************
			' Print appropriate drawing(s)
			Print()
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

	''' <summary>
	''' Opens the bug-report form modally, centred on this form, with a string from the resource
	''' table. ShowDialog blocks, so the log file's attributes are reset to Normal only after the
	''' form closes. If the log path held by the form names a missing file, SetAttributes throws and
	''' the catch reports it.
	''' </summary>
	Private Sub OnReportBugClick(sender As Object, e As EventArgs) Handles tbError.Click

		Try
			Dim ErrFrm As New frmReportBug(Resources2.StringTable.GetString(152))
			ErrFrm.StartPosition = FormStartPosition.CenterParent
			ErrFrm.ShowDialog()
			System.IO.File.SetAttributes(ErrFrm.strValretroLog, System.IO.FileAttributes.Normal)
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	''' <summary>
	''' CheckedChanged fires both when rdMetric becomes checked and when it becomes unchecked, so
	''' ResetAllDrawingFlags runs on either transition.
	''' </summary>
	Private Sub OnCalculateClick(sender As Object, e As EventArgs) Handles rdMetric.CheckedChanged

		Try
			ResetAllDrawingFlags()
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	''' <summary>
	''' Same reset for rdEnglish; the handler converts nothing itself and only calls
	''' ResetAllDrawingFlags.
	''' </summary>
	Private Sub OnCalculateMenuClick(sender As Object, e As EventArgs) Handles rdEnglish.CheckedChanged

		Try
			ResetAllDrawingFlags()
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

#End Region

#Region "Ribbon Menu - Views and Rendering"

	''' <summary>
	''' Each view handler below keeps the same order: SetView turns the camera to the view type
	''' written in the code, ZoomFit then fits the model to that new orientation, and Invalidate
	''' requests a repaint. Fitting before SetView would frame the model for the old direction. The
	''' button a handler serves is set by its Handles clause, not by the method name.
	''' </summary>
	Private Sub OnViewTopClick(sender As Object, e As EventArgs) Handles tbFront.Click

		Try
			'Front view
			MainViewport.SetView(devDept.Eyeshot.viewType.Top)
			MainViewport.ZoomFit()
			MainViewport.Invalidate()

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnViewFrontClick(sender As Object, e As EventArgs) Handles tbTop.Click

		Try
			'Top view
			MainViewport.SetView(devDept.Eyeshot.viewType.Front)
			MainViewport.ZoomFit()
			MainViewport.Invalidate()

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnViewTrimetricClick(sender As Object, e As EventArgs) Handles IsoButton.Click

		Try
			'Isometric view
			MainViewport.SetView(devDept.Eyeshot.viewType.Isometric)
			MainViewport.ZoomFit()
			MainViewport.Invalidate()

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnViewBackClick(sender As Object, e As EventArgs) Handles tbBottom.Click

		Try
			'Bottom view
			MainViewport.SetView(devDept.Eyeshot.viewType.Back)
			MainViewport.ZoomFit()
			MainViewport.Invalidate()

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnViewBottomClick(sender As Object, e As EventArgs) Handles tbRight.Click

		Try
			'Right view
			MainViewport.SetView(devDept.Eyeshot.viewType.Bottom)
			MainViewport.ZoomFit()
			MainViewport.Invalidate()

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnViewRightClick(sender As Object, e As EventArgs) Handles tbLeft.Click

		Try
			'Left view
			MainViewport.SetView(devDept.Eyeshot.viewType.Right)
			MainViewport.ZoomFit()
			MainViewport.Invalidate()

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnViewLeftClick(sender As Object, e As EventArgs) Handles tbBack.Click

		Try
			'Back view
			MainViewport.SetView(devDept.Eyeshot.viewType.Left)
			MainViewport.ZoomFit()
			MainViewport.Invalidate()

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	''' <summary>
	''' Restores defaults: Pressure to 1.0, LayerIndex to the Short value 1 and every drawing flag
	''' through DwgFlags.AllTrue. UpdateMainMenu comes last so it reads the values already reset.
	''' </summary>
	Private Sub ResetDefaults(sender As Object, e As EventArgs) Handles tbRebuild.Click

		Try
			Pressure = 1.0
			LayerIndex = 1S
			DwgFlags.AllTrue()
			UpdateMainMenu()

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub CopyRasterToClipboard(sender As Object, e As EventArgs) Handles tbCopy.Click

		Try
			' Copies the current viewport image to the clipboard as a bitmap; clipboard failures
			' go to the catch.
			MainViewport.CopyToClipboardRaster()
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub ExportImage(sender As Object, e As EventArgs) Handles tbSaveDwg.Click

		Dim saveFileDialog1 As New SaveFileDialog

		Try

			saveFileDialog1.InitialDirectory = Resources2.StringTable.GetString(32280)

			saveFileDialog1.Filter = Resources2.StringTable.GetString(73490)
			' FilterIndex is 1-based, so 2 preselects the second entry of the resource filter
			' string, which the Select below writes as PNG.
			saveFileDialog1.FilterIndex = 2
			' Puts the process working directory back after the dialog closes.
			saveFileDialog1.RestoreDirectory = True

			If saveFileDialog1.ShowDialog() = DialogResult.OK Then
				' After OK, FilterIndex holds the filter the user chose, not the preset 2. Indices
				' 1 to 3 write a raster image with the same 2.0 factor as BMP, PNG or WMF; 4
				' writes vector output; any other index writes nothing. For example, choosing the
				' first filter gives index 1 and a BMP file.
				Select Case saveFileDialog1.FilterIndex
					Case 1
						MainViewport.WriteToFileRaster(2.0!, saveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
					Case 2
						MainViewport.WriteToFileRaster(2.0!, saveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Png)
					Case 3
						MainViewport.WriteToFileRaster(2.0!, saveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Wmf)
					Case 4
						MainViewport.WriteToFileVector(False, saveFileDialog1.FileName)
				End Select
			End If

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnRotateFaceToggled(sender As Object, e As EventArgs) Handles tbRotateFace.CheckedChanged

		' IsBusy is cleared and the action mode set to None before the Try, so any running
		' viewport action ends on every toggle, on or off; these two lines are outside the catch.
		IsBusy = False
		MainViewport.ActionMode = devDept.Eyeshot.actionType.None
		Try
			' Checked decides the final state: on means busy with a hand cursor, off means not
			' busy with the default cursor.
			If tbRotateFace.Checked Then
				IsBusy = True
				MainViewport.Cursor = Cursors.Hand
			Else
				IsBusy = False
				MainViewport.Cursor = Cursors.Default
			End If

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnPerspectiveClick(sender As Object, e As EventArgs) Handles tbParallel.Click

		' The projection button image is set before the Try, so a failure here is not reported
		' through ShowCustomMessage.
		tbProjection.Image = BribeLor.Resources.Images.Bitmap13()

		Try
			MainViewport.Camera.ProjectionMode = devDept.Graphics.projectionType.Orthographic
			' Near and far planes are recomputed, and the viewport repainted, only when the
			' viewport has an entity collection; otherwise only the projection mode changes.
			If MainViewport.Entities Is Nothing = False Then
				MainViewport.AdjustNearAndFarPlanes()
				MainViewport.Invalidate()
			End If

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnParallelProjectionClick(sender As Object, e As EventArgs) Handles tbPerspective.Click

		Try
			tbProjection.Image = BribeLor.Resources.Images.Bitmap14()
			' Mirrors the previous handler with perspective projection and a different button
			' image; here the image change sits inside the Try.
			MainViewport.Camera.ProjectionMode = devDept.Graphics.projectionType.Perspective
			If MainViewport.Entities Is Nothing = False Then
				MainViewport.AdjustNearAndFarPlanes()
				MainViewport.Invalidate()
			End If

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnShadedDisplayClick(sender As Object, e As EventArgs) Handles tbRendered.Click

		Try
            ' Each display handler swaps the shading button image, sets DisplayMode, reapplies
            ' background style and colour through SetBackgroundStyleAndColor, and invalidates last
            ' so the repaint uses both the new mode and background.
            tbShading.Image = BribeLor.Resources.Images.Bitmap15()
            MainViewport.DisplayMode = devDept.Eyeshot.displayType.Rendered
            SetBackgroundStyleAndColor(MainViewport)
			MainViewport.Invalidate()


		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnWireframeDisplayClick(sender As Object, e As EventArgs) Handles tbWireframe.Click

		Try
            tbShading.Image = BribeLor.Resources.Images.Bitmap18()
            MainViewport.DisplayMode = devDept.Eyeshot.displayType.Wireframe
            SetBackgroundStyleAndColor(MainViewport)
            MainViewport.Invalidate()
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnHiddenLinesDisplayClick(sender As Object, e As EventArgs) Handles tbShaded.Click

		Try
            tbShading.Image = BribeLor.Resources.Images.Bitmap17()
            MainViewport.DisplayMode = devDept.Eyeshot.displayType.Shaded
            SetBackgroundStyleAndColor(MainViewport)
            MainViewport.Invalidate()
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnRenderedDisplayClick(sender As Object, e As EventArgs) Handles tbHiddenLines.Click

		Try
            tbShading.Image = BribeLor.Resources.Images.Bitmap11()
            MainViewport.DisplayMode = devDept.Eyeshot.displayType.HiddenLines
            SetBackgroundStyleAndColor(MainViewport)
            MainViewport.Invalidate()
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

#End Region

#Region "Ribbon Menu - Select Mode"

	Private Sub OnSelfSupportedGuyClick(sender As Object, e As EventArgs) Handles tbSelfSupported.Click

		Try
            tbSelfGuy.Image = BribeLor.Resources.Images.Bitmap16()
            ' stackMode follows this button's Pressed state: not pressed gives 2, pressed gives 1.
            ' ProgSelectionChanged runs after the assignment so it sees the new mode.
            If tbSelfSupported.Pressed = False Then
				AppState.GlobalState.stackMode = 2
			Else
				AppState.GlobalState.stackMode = 1
			End If
			ProgSelectionChanged()
			' The guy-wire menus are enabled only if the current riser has at least one guy; with
			' NumGuys returning 0 both are disabled.
			If CurrentRiser.Guys.NumGuys() > 0 Then
				GuyWireMenu.Enabled = True
				GuyLengthMenuItem.Enabled = True
			Else
				GuyWireMenu.Enabled = False
				GuyLengthMenuItem.Enabled = False
			End If
			GuyWire.Visible = False
			PrintGuyWireMenuItem.Visible = False
			' LicenseOwner takes resource string 152, the same string passed to the bug-report
			' form.
			AppState.GlobalState.LicenseOwner = Resources2.StringTable.GetString(152)
			DwgFlags.GuyWire = True
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnGuyWireSupportedClick(sender As Object, e As EventArgs) Handles tbGuyWireSupported.Click

		Try
            tbSelfGuy.Image = BribeLor.Resources.Images.Bitmap10()
            ' Opposite mapping to the self-supported handler: pressed gives stackMode 2, not
            ' pressed gives 1. For example, pressing this button gives 2, while the self-supported
            ' button gives 2 only when it is not pressed.
            If tbGuyWireSupported.Pressed = True Then
				AppState.GlobalState.stackMode = 2
			Else
				AppState.GlobalState.stackMode = 1
			End If
			ProgSelectionChanged()
			' Menus are enabled whenever this button is pressed; they are disabled only when it is
			' not pressed and tbSelfSupported is checked, and otherwise keep their current state.
			If tbGuyWireSupported.Pressed = True Then
				GuyWireMenu.Enabled = True
				GuyLengthMenuItem.Enabled = True
			ElseIf tbSelfSupported.Checked Then
				GuyWireMenu.Enabled = False
				GuyLengthMenuItem.Enabled = False
			End If
			DwgFlags.GuyWire = True

		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

#End Region

#Region "Ribbon Menu - MRU"

	Private Sub OnSelectionItem1Click(sender As Object, e As EventArgs) Handles recFile1.Click

		Try
			' Each recent-file handler opens the path in column 0 of LabelGrid, rows 1 to 7 for
			' recFile1 to RecFile7; row 0 is not read here. An empty or stale entry is passed to
			' OpenProjectFile unchanged, and any exception it raises is reported by the catch.
			OpenProjectFile(AppState.GlobalState.LabelGrid(1, 0))
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnSelectionItem2Click(sender As Object, e As EventArgs) Handles recFile2.Click

		Try
			OpenProjectFile(AppState.GlobalState.LabelGrid(2, 0))
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnSelectionItem3Click(sender As Object, e As EventArgs) Handles RecFile3.Click

		Try
			OpenProjectFile(AppState.GlobalState.LabelGrid(3, 0))
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnSelectionItem4Click(sender As Object, e As EventArgs) Handles RecFile4.Click

		Try
			OpenProjectFile(AppState.GlobalState.LabelGrid(4, 0))
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnSelectionItem5Click(sender As Object, e As EventArgs) Handles RecFile5.Click

		Try
			OpenProjectFile(AppState.GlobalState.LabelGrid(5, 0))
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnSelectionItem6Click(sender As Object, e As EventArgs) Handles RecFile6.Click

		Try
			OpenProjectFile(AppState.GlobalState.LabelGrid(6, 0))
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

	Private Sub OnSelectionItem7Click(sender As Object, e As EventArgs) Handles RecFile7.Click

		Try
			OpenProjectFile(AppState.GlobalState.LabelGrid(7, 0))
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

#End Region

#Region "Menu Item - Codes "

	Private Sub OnEditShapeFactorsClick(sender As Object, e As EventArgs) Handles ShapeFactorsToolStripMenuItem.Click

		Dim mySFs As New frmShapeFactors()

		Try
			' LaunchForm receives the code shape factors, the current riser's stack height, 0.0,
			' the reference-elevation adjustments and the current Units.
			mySFs.LaunchForm(Risers.Codes.Shape_Factors, CurrentRiser.Stack_Ht, 0.0, Risers.RefElevs.Elev_Adj(), Units)
			' A cancelled edit exits before DwgFlags.ShapeFactors is set or the menu refreshed, so
			' both stay as they were.
			If mySFs.Cancel Then
				Exit Sub
			End If
			DwgFlags.ShapeFactors = True
            UpdateMainMenu()
		Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try

	End Sub

#End Region

End Class
End Namespace
