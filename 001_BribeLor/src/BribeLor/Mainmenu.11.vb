' Handles the main window's menu and button actions for a riser model: opening recent project
' files, saving the current project to a default file, editing pressure, shell and breech data,
' previewing a print of the 3D view, and starting analyses. Opening a file goes through
' OpenProjectFile, which replaces the shared Risers collection and CurrentRiser and then refreshes
' units, drawing flags and menus. The editing dialogs work on parts of CurrentRiser and, only when
' not cancelled, set a DwgFlags member and call UpdateMainMenu. Printing runs from Print to the
' PrintPage handler, which draws a title and then calls PrintMyTable to render the viewport as a
' bitmap.
Option Strict Off
Option Explicit On

Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports System.Drawing.Drawing2D
Imports devDept.Eyeshot.Translators
Imports System.ComponentModel
Imports System.Text
Imports System.Math
Imports BribeLor.Riser
Imports Pipe
Imports Pipe_Cap
Imports Riser_Supports
Imports Model_Builder
Imports WRC107
Imports IxmeTo.Module_Main
Imports MecaLibrary
Imports AppState

Namespace BribeLor
Partial Public Class Mainmenu

    Inherits Form

    Private Sub OnCompanyInfoClick(ByVal e As System.Object, ByVal o As System.EventArgs) Handles CompanyInfoToolStripMenuItem.Click

        Try

            Dim Dialog As New IxmeTo.frmCompanyInfo

            ' The dialog receives the collection's CompanyInfo object and a title string from the
            ' string table.
            Dialog.LaunchForm(Risers.CompanyInfo, Resources2.StringTable.GetString(152), False)

        Catch ex As Exception

            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub OnRecentFile8Click(ByVal e As System.Object, ByVal o As System.EventArgs) Handles RecFile8.Click

        Try

            ' Each recent-file entry reads its path from column 0 of its own row in
            ' GlobalState.LabelGrid. An empty or missing path is reported inside OpenProjectFile,
            ' not thrown.
            OpenProjectFile(GlobalState.LabelGrid(8, 0))

        Catch ex As Exception

            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub OnSaveFileClick(ByVal e As System.Object, ByVal o As System.EventArgs) Handles SaveCurrentFileAsDefault.Click

        Try

            ' PendingMessage holds the target path for this save.
            GlobalState.PendingMessage = GlobalState.OutputPath

            ' If the target file does not exist and its path contains a string-table marker, an
            ' empty file is created first. The Using block disposes the stream at once, so the
            ' file is not left open during the write.
            If System.IO.File.Exists(GlobalState.PendingMessage) = False Then
                If GlobalState.PendingMessage.Contains(Resources2.StringTable.GetString(140)) = True Then
                    Using stream As System.IO.Stream = System.IO.File.Create(GlobalState.PendingMessage)
                    End Using
                End If
            End If

            ' OutputPath is stashed here and put back after the write, so this handler leaves it
            ' as it found it.
            Dim Save As String = GlobalState.OutputPath

            GlobalState.OutputPath = GlobalState.PendingMessage

            If Len(GlobalState.OutputPath) <> 0 Or GlobalState.OutputPath <> Resources2.StringTable.GetString(1640) Then

                ' The write goes through Risers.FileIO. The mode string comes from the string
                ' table.
                Risers.FileIO(Resources2.StringTable.GetString(68992), False, 0.0, 0.0)

            End If

            GlobalState.OutputPath = Save

            ' A view setting is persisted after every save attempt.
            ViewSettings.ViewSettings2.SaveSingleValue()

        Catch ex As Exception

            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub OnPressureClick(ByVal e As System.Object, ByVal o As System.EventArgs) Handles InternalPressureToolStripMenuItem.Click

        Dim Dialog As New IxmeTo.frmPressure

        Try

            ' The dialog edits CurrentRiser.Pressures. It is given the collection's stack height,
            ' a zero, the reference elevation adjustment and the current units.
            Dialog.LaunchForm(CurrentRiser.Pressures, Risers.Stack_Ht, 0#, Risers.RefElevs.Elev_Adj, Units)
            If Dialog.Cancel = False Then
                ' Setting the pressure flag and refreshing the menu happen only for an accepted
                ' dialog.
                DwgFlags.Pressure = True

                UpdateMainMenu()

            End If

        Catch ex As Exception

            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub


    Private Sub OnRecentFile9Click(ByVal e As System.Object, ByVal o As System.EventArgs) Handles RecFile9.Click

        Try

            OpenProjectFile(GlobalState.LabelGrid(9, 0))

        Catch ex As Exception

            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub OnRecentFile10Click(ByVal e As System.Object, ByVal o As System.EventArgs) Handles RecFile10.Click

        Try

            OpenProjectFile(GlobalState.LabelGrid(10, 0))

        Catch ex As Exception

            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    ''' <summary>
    ''' Loads a project from path e. Loading requires a non-empty path to an existing file;
    ''' otherwise a warning is shown. The title, flags, units, menus and company info are refreshed
    ''' in both cases, so a failed open redisplays the model already loaded.
    ''' </summary>
    Private Sub OpenProjectFile(ByVal e As String)

        Try


            If Len(e) <> 0 And System.IO.File.Exists(e) = True Then

                ' The path in use before the switch is kept in PriviousFile.
                PriviousFile = GlobalState.OutputPath

                GlobalState.OutputPath = e
                CustomFileName = e

                ' The archive path drops the last three characters and appends a string-table
                ' suffix. For example, "job.rsr" becomes "job." plus that suffix.
                GlobalState.ArchivePath = Strings.Left(GlobalState.OutputPath, Len(GlobalState.OutputPath) - 3) + Resources2.StringTable.GetString(69058)
                If GlobalState.TimeoutSeconds + GlobalState.MaxAttempts > 0 Then
                End If

                ' The file is read into a new collection and assigned to Risers only after FileIO
                ' returns. An exception during the read therefore leaves the previous Risers and
                ' CurrentRiser in place.
                Dim NewRisers As New Riser.clsRiser_Collection

                NewRisers.FileIO(Resources2.StringTable.GetString(3426), False, 0.0, 0.0)

                Risers = NewRisers

                ' The first riser of the loaded collection becomes the current one.
                CurrentRiser = Risers(0)

            Else

                MsgBox(Resources2.StringTable.GetString(73770), MsgBoxStyle.Exclamation, Resources2.StringTable.GetString(152))

            End If

            UpdateMainMenuTitle()
            ' All drawing flags are raised because the whole model may have changed.
            DwgFlags.AllTrue()

            Units = Risers.Units
            ' Units that match this string-table value select the English radio button. Any other
            ' value selects metric.
            If Units = Resources2.StringTable.GetString(2008) Then
                rdEnglish.Checked = True
            Else
                rdMetric.Checked = True
            End If

            UpdateMainMenu()

            ProcessCompanyInfoFile()


        Catch ex As Exception

            ' The exception is passed up to the caller; the recent-file handlers catch it and
            ' display it.
            Throw ex

        End Try

    End Sub

    Private Sub OnShellPropertiesClick(ByVal e As System.Object, ByVal o As System.EventArgs) Handles mnuShellProps.Click

        Dim Dialog As New frmShellProp

        Try

            ' The menu item and the toolbar button open the same dialog with the same arguments.
            ' Neither sets a drawing flag or refreshes the menu afterwards.
            Dialog.Launch_Form(Units, CurrentRiser)

        Catch ex As Exception

            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub OnShellPropertiesButtonClick(ByVal e As System.Object, ByVal o As System.EventArgs) Handles btnShellProps.Click


        Dim Dialog As New frmShellProp

        Try

            Dialog.Launch_Form(Units, CurrentRiser)

        Catch ex As Exception

            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub


    Private Sub OnPrintClick(ByVal e As System.Object, ByVal o As System.EventArgs) Handles btnPrintGraphics.Click


        Try
            Dim AxisPen As Pen = New Pen(Color.Black, 3)
            Dim HatchPen As Pen = New Pen(Color.Black, 1)
            Dim RingPen As Pen = New Pen(Color.Black, 1)
            AxisPen.SetLineCap(LineCap.Round, LineCap.Round, DashCap.Round)
            HatchPen.SetLineCap(LineCap.Round, LineCap.Round, DashCap.Round)
            RingPen.SetLineCap(LineCap.Round, LineCap.Round, DashCap.Round)

            Print()

        Catch ex As Exception

            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Shows a print preview of the form's print document. OriginAtMargins makes page coordinates
    ''' start at the margin corner, which is what the small and negative offsets in OnPrintPage
    ''' assume.
    ''' </summary>
    Public Sub Print()
        Dim objPreviewDialog As New PrintPreviewDialog
        objPreviewDialog.Document = Me.GetPrintDocument()
        Me.GetPrintDocument().OriginAtMargins = True


        Try
            objPreviewDialog.ShowDialog()
        Catch ex As System.Exception
            ' The exception goes up to OnPrintClick, which displays it.
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Draws one page: a bold 16-point blue title centred over the margin width, then the rendered
    ''' model figure below it.
    ''' </summary>
    Private Sub OnPrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage

        Dim lrectPrintRectangle As RectangleF = e.MarginBounds

        Try
            ' The rectangle is moved to X 0 and Y -50. With the origin already at the margins,
            ' this puts content near the margin corner.
            lrectPrintRectangle.X = 0
            lrectPrintRectangle.Y = -50


            Dim intCurrentSection As Integer = 0
            Dim intY As Single
            intY = lrectPrintRectangle.Top
            Dim intStartingY As Integer
            intStartingY = 30
            Dim intLastSavedY As Integer
            intLastSavedY = 0


            Dim title As String
            title = Resources2.StringTable.GetString(74016)
            Dim fntHeading As New System.Drawing.Font(Me.Font.FontFamily, 16, FontStyle.Bold)
            Dim sizeName As SizeF = e.Graphics.MeasureString(title, fntHeading)
            intY = -40
            ' Centring uses left + width/2 - textwidth/2. For example, a 650-wide area and a
            ' 200-wide title give 0 + 325 - 100 = 225.
            e.Graphics.DrawString(title, fntHeading, Brushes.Blue, lrectPrintRectangle.Left + lrectPrintRectangle.Width / 2 - sizeName.Width / 2, intY)

            title = ""
            ' Y moves down by the title height plus 5. A 25-high title gives -40 + 25 + 5 = -10,
            ' and that value goes ByRef into PrintMyTable.
            intY += sizeName.Height + 5
            e.Graphics.DrawString(title, fntHeading, Brushes.Blue, lrectPrintRectangle.Left + lrectPrintRectangle.Width / 2 - sizeName.Width / 2, intY)

            Dim fntDefault As New System.Drawing.Font(Me.Font.FontFamily, 10, FontStyle.Regular)
            PrintMyTable(sender, e, intY, intStartingY, lrectPrintRectangle, intCurrentSection)

        Catch ex As Exception

            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub


    ''' <summary>
    ''' Renders the Eyeshot viewport to a bitmap and draws it on the page. A clone of viewport 0 is
    ''' swapped in before the view is set to Front, the axis icon is hidden and the view is
    ''' zoom-fitted. The original viewport is restored afterwards, so the on-screen view keeps its
    ''' own camera.
    ''' </summary>
    Private Sub PrintMyTable(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs, ByRef Y As Single, intstartingy As Integer, printrect As RectangleF, currentsection As Integer)


        Dim GraphicsHt As Integer = 825

        Dim FigureHt As Integer = 0

        Dim vPort As New Viewport
        Try

            'Setup Viewport
            vPort = CType(MainViewport.Viewports(0).Clone(), Viewport)

            Dim vPort1 As Viewport = MainViewport.Viewports(0)
            MainViewport.Viewports(0) = vPort

            MainViewport.SetView(viewType.Front)
            MainViewport.CoordinateSystemIcon.Visible = False

            'Zoom Fit
            MainViewport.ZoomFit()
            MainViewport.Invalidate()

            ' The target box starts a quarter page-width left of the origin, at half the current
            ' Y, with full page width and 825 height. A width of 650 and Y of -10 give (-162.5,
            ' -5, 650, 825).
            Dim Rect2 = New RectangleF(-printrect.Width / 4, Y * 0.5, printrect.Width, GraphicsHt)

            Dim sz As Size = MainViewport.Size

            ' do it at scale factor of 2, or 1, or 1/2.
            '
            Dim kfactor As Double = 1.0
            ' With kfactor 1, the bitmap has the same pixel size as the box, 650 by 825 in that
            ' example.
            Dim bitsize As New Size(CInt(Rect2.Width * kfactor), CInt(Rect2.Height * kfactor))

            ' Entities are regenerated and interface elements compiled before rendering, so the
            ' bitmap reflects the current model.
            MainViewport.Entities.Regen()
            MainViewport.CompileUserInterfaceElements()
            Dim bmp As Bitmap = MainViewport.RenderToBitmap(bitsize)

            Dim DestSize As Size

            ' DestSize is filled ByRef from the box and the bitmap size.
            ScaleImageSizeToPrintRect(Rect2, bmp.Size, DestSize, True)

            MainViewport.Size = sz

            e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

            Dim PrintScreenScale As Single = 1.5


            ' The offsets centre DestSize inside the box. The image is then drawn at 1.5 times
            ' DestSize from that point, so it extends past the centred area to the right and
            ' downward.
            Dim XStart As Integer = Rect2.X + (Rect2.Width - DestSize.Width) / 2
            Dim YStart As Integer = Rect2.Y + (Rect2.Height - DestSize.Height) / 2

            e.Graphics.DrawImage(bmp, XStart, YStart, DestSize.Width * PrintScreenScale, DestSize.Height * PrintScreenScale)

            ' Increment intY by the height of the Figure
            Y += GraphicsHt + FigureHt + 5


            MainViewport.Size = sz

            ' The original viewport goes back in place, and Refresh redraws the screen with it.
            MainViewport.Viewports(0) = vPort1
            MainViewport.Refresh()

        Catch ex As Exception

            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub OnBreechClick(sender As Object, e As EventArgs) Handles BreechRectNew.Click

        Dim Dialog As New IxmeTo.frmBreech1Menu

        Try

            ' The breech dialog edits CurrentRiser.Breech1_col and also receives the stiffening
            ' rings, diameters and thicknesses. An accepted edit raises the stiffening-ring flag.
            Dialog.LaunchForm(CurrentRiser.Breech1_col, CurrentRiser.Stack_Ht, 0.0, Risers.RefElevs.Elev_Adj, Units, CurrentRiser.StiffRings, CurrentRiser.Diameters, CurrentRiser.Thickness)
            If Dialog.Cancel = False Then
                DwgFlags.StiffRIng = True

                UpdateMainMenu()

            End If

        Catch ex As Exception

            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub


    Private Sub OnMainMenuFormClosing(sender As Object, e As CancelEventArgs)
    End Sub

    Private Sub OnMainMenuMouseDown(sender As Object, e As MouseEventArgs) Handles Label1.MouseMove
    End Sub

    Private Sub OnCheckForUpdatesClick(sender As Object, e As EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        ' The flag is stored as the text form of True.
        GlobalState.UpdateCheckedText = CStr(True)

        ' A False result from the update check is logged and shown to the user.
        If SecuritySoftware.CheckForUpdates = False Then
            Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(17806))
            MsgBox(Resources2.StringTable.GetString(17860))
        End If
    End Sub

    Private Sub RevisionHistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RevisionHistoryToolStripMenuItem.Click

        Dim RevisionHistory As String
        RevisionHistory = Resources2.StringTable.GetString(68070)
        ' Process.Start opens this string-table target with the system's default handler.
        System.Diagnostics.Process.Start(RevisionHistory)

    End Sub

    Private Sub OnBatchToolClick(sender As Object, e As EventArgs) Handles BatchToolToolStripMenuItem.Click
        BatchToolProcess()
    End Sub


    ''' <summary>
    ''' IsRefreshing serves as the collapse state here: True means panel 2 is currently collapsed.
    ''' Each click flips the panel, the flag and the button image together.
    ''' </summary>
    Private Sub OnToggleCollapseClick(sender As Object, e As EventArgs) Handles btnCollapse.Click

        If IsRefreshing = True Then

            SplitContainer1.Panel2Collapsed = False
            IsRefreshing = False
            btnCollapse.Image = BribeLor.Resources.Images.Bitmap03()

        Else

            SplitContainer1.Panel2Collapsed = True
            IsRefreshing = True
            btnCollapse.Image = BribeLor.Resources.Images.Bitmap02()

        End If


    End Sub

    Private Sub OnPerformAnalysisShortcut(sender As Object, e As EventArgs) Handles btnAnalysis.Click
        ' The toolbar button reuses the analysis menu item's click handling.
        Me.PerformAnal.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs the damping pad estimate. The baseplate is cloned, so the estimate works on a copy
    ''' rather than CurrentRiser.Baseplate. Its result is handed to a new progress form as
    ''' Output_Override, and the background work starts when that form is shown. Show does not wait,
    ''' so this handler returns at once.
    ''' </summary>
    Private Sub OnRunAnalysisClick(sender As Object, e As EventArgs) Handles mnuDampPadEst.Click

        Dim DPValretro As frmDampPadEst
        Dim AnalysisOut As IxmeTo.frmAnalOutput

        Dim DP_Est As IxmeTo.Module_Damping.clsDampPadValretro
        Dim ValretroOut As MecaLibrary.MecaOutput.clsOutput_Collection

        AnalysisOut = New IxmeTo.frmAnalOutput
        DPValretro = New frmDampPadEst

        DP_Est = New IxmeTo.Module_Damping.clsDampPadValretro
        DP_Est.BP = CurrentRiser.Baseplate.Clone

        DPValretro.LaunchForm(DP_Est)
        ' The estimate runs on DP_Est after LaunchForm returns, using whatever the dialog set on
        ' it.
        ValretroOut = DP_Est.Estimate_Nesting

        objAnalOut = AnalysisOut
        GlobalState.ProgressForm = New frmProgress
        GlobalState.ProgressForm.DampPadEst = False
        GlobalState.ProgressForm.Retirement = False
        GlobalState.ProgressForm.Output_Override = ValretroOut

        GlobalState.ProgressForm.Risers = Risers
        GlobalState.ProgressForm.mainmenu = Me

        GlobalState.ProgressForm.StartBGWorker = True
        GlobalState.ProgressForm.Show()

    End Sub

    ''' <summary>
    ''' Loads fname and runs an analysis without dialogs. Simulation and autosave flags are set on
    ''' entry and are not reset here.
    ''' </summary>
    Public Sub TestPerFormAnalysis(ByVal fname As String)
        Dim output As MecaLibrary.MecaOutput.clsOutput_Collection
        Dim TOC As MecaLibrary.MecaOutput.clsTOC_Collection
        Dim Temp As Boolean
        Dim Thick As Boolean
        GlobalState.IsSimulating = True
        GlobalState.IsAutoSave = True
        GlobalState.SampleIndex = 2
        Call MecaFunctions.setFileName(fname)
        GlobalState.OutputPath = fname
        Risers.FileIO(Resources2.StringTable.GetString(3426), False, 0.0, 0.0)
        CurrentRiser = Risers(0)
        Units = Risers.Units

        ' A local flags object is used, so the form's DwgFlags are not touched.
        Dim DwgFlag As New Classes_DwgFlags.clsDwgFlags
        DwgFlag.AllTrue()

        ' Stiffening-ring setup runs only when the loaded collection produced a current riser.
        If CurrentRiser IsNot Nothing Then CurrentRiser.RiserStiffRings.Setup(CurrentRiser.StiffRings, CurrentRiser.StrucFlanges,
                                                        CurrentRiser.Codes.Stress, CurrentRiser.Guys, CurrentRiser.Diameters,
                                                        CurrentRiser.Thickness, CurrentRiser.Baseplate, CurrentRiser.RisSupports,
                                                        CurrentRiser.RisElems, True, True)

        ' A True result means errors were found; the method then returns before any analysis.
        If Error_Checking(IsShowMsg:=False) = True Then
            Exit Sub
        End If

        ' Install_Temp is trimmed, upper-cased and compared with two string-table values. The
        ' first selects a temperature analysis, the second selects retirement thickness, and
        ' anything else runs the plain analysis.
        If UCase(Risers.Settings.Install_Temp.ToString.Trim) = Resources2.StringTable.GetString(74076) Then
            Temp = True
        ElseIf UCase(Risers.Settings.Install_Temp.ToString.Trim) = Resources2.StringTable.GetString(74084) Then
            Thick = True
        Else
            Temp = False
            Thick = False
        End If

        TOC = New MecaOutput.clsTOC_Collection

        output = New MecaLibrary.MecaOutput.clsOutput_Collection()

        ' When Thick is set, the retirement-thickness run is used; otherwise BBMainAnalysis runs
        ' with Temp.
        If Thick Then

            output = Risers.Retirement_Thickness(TOC)

        Else

            output = Risers.BBMainAnalysis(TOC, Temp)

        End If

    End Sub

End Class
End Namespace
