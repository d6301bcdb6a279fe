' Handles main-window menu commands that edit a riser's data. Each edit handler opens a dialog
' from IxmeTo on sections of the shared CurrentRiser and Risers objects, then on acceptance sets
' flags in DwgFlags and calls UpdateMainMenu. UpdateMainMenu is the common refresh point: it ticks
' each menu item whose data section holds entries, sets the Units string from the unit radio
' button, reloads view settings and redraws the stack into MainViewport. Other members read the
' company and units files from the application data folder, set the toolbar state from
' GlobalState.ProjectType, print report text page by page, and build grid columns and a captioned
' box. Click handlers show errors in a message box, while helpers rethrow them to their caller.
Imports MecaLibrary.Module_Guys
Imports IxmeTo
Imports System.Security.Cryptography
Imports devDept.Eyeshot.Translators
Imports System.Drawing.Printing
Imports System.IO
Imports AppState
Imports Resources2
Imports ViewSettings
Imports AppDataSetup

Namespace BribeLor
Partial Public Class Mainmenu
    Inherits Form

    ''' <summary>
    ''' Opens the stack dimensions dialog on the riser's diameter, thickness and corrosion lists. On
    ''' acceptance it marks stack, dimension and elevation drawing as needed, and UpdateMainMenu
    ''' then redraws with those flags.
    ''' </summary>
    Private Sub EditStackDims_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuStackGeom.Click
        Dim frmStackDimsLoc As IxmeTo.frmStackDims = New IxmeTo.frmStackDims
        Try
            Dim lStack_Ht As Double
            ' The height passed to the dialog depends on the license flag. When IsLicensed is True
            ' it comes from SecuritySoftware.Demo_Stack_Ht for the current Units; otherwise it is
            ' the riser's own Stack_Ht.
            If GlobalState.IsLicensed = True Then
                lStack_Ht = SecuritySoftware.Demo_Stack_Ht(Units)
            Else
                lStack_Ht = CurrentRiser.Stack_Ht
            End If
            frmStackDimsLoc.LaunchForm(CurrentRiser.Diameters, CurrentRiser.Thickness, CurrentRiser.Corrosion, Risers.Codes.Fatigue_AISC36010, lStack_Ht, 0, Risers.RefElevs.Elev_Adj, Units, GlobalState.IsLicensed)
            ' In the unlicensed case the local height is written back to the riser after the
            ' dialog closes.
            If GlobalState.IsLicensed = False Then CurrentRiser.Stack_Ht = lStack_Ht
            If GlobalState.IsLicensed = True Then lStack_Ht = SecuritySoftware.Demo_Stack_Ht(Units)
            ' A cancelled dialog leaves the drawing flags and menu check marks as they were.
            If frmStackDimsLoc.Cancel = False Then
                DwgFlags.Stack = True
                DwgFlags.Dimension = True
                DwgFlags.Elevations = True
                Call UpdateMainMenu()
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the guy hardware dialog on CurrentRiser.Guys using ASD load combinations. It sets no
    ''' drawing flags and does not refresh the menu afterwards.
    ''' </summary>
    Private Sub EditGuyHardware_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GuyWireMenu.Click
        Dim frmGuyHardwareLoc As IxmeTo.frmGuyHardware = New IxmeTo.frmGuyHardware
        Try
            frmGuyHardwareLoc.LaunchForm(CurrentRiser.Guys, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units, 0, Risers.LoadCombos.ASD)
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the nozzle dialog with the nozzle list plus external loads and diameters as context.
    ''' On acceptance only the nozzle drawing flag is raised before the refresh.
    ''' </summary>
    Private Sub EditNozzles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNozRound.Click
        Dim frmNozzleLoc As New IxmeTo.frmNozzle
        Try
            frmNozzleLoc.LaunchForm(CurrentRiser.NozRound, CurrentRiser.ExtLoads, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, CurrentRiser.Diameters, Units)
            If frmNozzleLoc.Cancel = False Then
                DwgFlags.Nozzle = True
                Call UpdateMainMenu()
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Private Sub mnuMaterials_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Dim frmMaterialsLoc As New IxmeTo.frmMaterials
            frmMaterialsLoc.LaunchForm(CurrentRiser.RisMatls, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units)
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Reads or writes the company information file in the application data folder; the mode string
    ''' decides which. The open stream is handed to Risers.CompanyInfo.FileIO, which does the actual
    ''' parsing or writing.
    ''' </summary>
    Private Sub ProcessCompanyInfoFile()
        Dim InFile As IO.StreamReader = Nothing
        Dim OutFile As IO.StreamWriter = Nothing
        Try
            Dim strFilePath As String
            Dim strIOMode As String
            ' The mode is upper-cased so the comparison with the write-mode string below ignores
            ' letter case.
            strIOMode = StringTable.GetString(3426)
            strIOMode = UCase(strIOMode)
            ' Path.Combine gets one already concatenated string, so it returns that string
            ' unchanged; the file name must carry its own separator.
            strFilePath = Path.Combine(AppDataFileSetup.GetAppDataPath() + StringTable.GetString(72942))
            ' Without the company file's (hidden) name the path is the app data folder: no file to use.
            If IO.Directory.Exists(strFilePath) Then Exit Sub
            ' A missing file is created empty and its handle released at once, so the reader below
            ' never fails for lack of a file.
            If IO.File.Exists(strFilePath) = False Then
                IO.File.Create(strFilePath).Dispose()
            End If
            ' Exactly one of the two streams is opened: a writer when the mode matches the write
            ' string, otherwise a reader. The other stays Nothing, which FileIO uses to tell the
            ' modes apart.
            If strIOMode = StringTable.GetString(68992) Then
                OutFile = New IO.StreamWriter(strFilePath)
                InFile = Nothing
            Else
                InFile = New IO.StreamReader(strFilePath)
                OutFile = Nothing
            End If
            Cursor.Current = Cursors.WaitCursor
            If (Len(strFilePath) <> 0) Then
                Risers.CompanyInfo.FileIO(InFile, OutFile, strIOMode)
                ' If no company name was obtained, the file is opened a second time. Only in read
                ' mode is FileIO called again, with the retry streams closed right after.
                If (Risers.CompanyInfo.CompanyName Is Nothing Or String.IsNullOrEmpty(Risers.CompanyInfo.CompanyName)) Then
                    strFilePath = Path.Combine(AppDataFileSetup.GetAppDataPath() + StringTable.GetString(72942))
                    Dim RetryOutFile As IO.StreamWriter
                    Dim RetryInFile As IO.StreamReader
                    If strIOMode = StringTable.GetString(68992) Then
                        RetryOutFile = New IO.StreamWriter(strFilePath)
                        RetryInFile = Nothing
                    Else
                        RetryInFile = New IO.StreamReader(strFilePath)
                        RetryOutFile = Nothing
                        Cursor.Current = Cursors.WaitCursor
                        Risers.CompanyInfo.FileIO(RetryInFile, RetryOutFile, strIOMode)
                        Cursor.Current = Cursors.Default
                    End If
                    If Not RetryOutFile Is Nothing Then RetryOutFile.Close()
                    If Not RetryInFile Is Nothing Then RetryInFile.Close()
                End If
            Else
                MsgBox(StringTable.GetString(69068))
            End If
            Cursor.Current = Cursors.Default
            ' Streams are closed here and again in Finally; closing an already closed reader or
            ' writer has no further effect, so the second close is harmless.
            If Not OutFile Is Nothing Then OutFile.Close()
            If Not InFile Is Nothing Then InFile.Close()
        Catch ex As Exception
            Throw ex
        Finally
            If Not OutFile Is Nothing Then OutFile.Close()
            If Not InFile Is Nothing Then InFile.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the riser that every handler and UpdateMainMenu work on. The argument is ByRef, but
    ''' only its reference is stored.
    ''' </summary>
    Public Sub Set_Riser_Inst(ByRef Riser As Global.BribeLor.Riser.clsRiser)
        CurrentRiser = Riser
    End Sub
    ''' <summary>
    ''' Rotates the 16-bit value XXXX left by ivar bits, moving each bit leaving the top into bit 0.
    ''' Integer arithmetic replaces bit shifts so Short overflow never occurs. Example: 16384
    ''' (0x4000) rotated once gives 32768, which wraps to -32768 (0x8000). Rotating that once more
    ''' gives 1. An ivar of zero or less leaves XXXX unchanged.
    ''' </summary>
    Private Sub RotateWordLeft(ByRef XXXX As Short, ByVal ivar As Short)
        Dim M As Short
        Dim CheckWord As Integer
        Dim LoWord As Integer
        Dim TempXXXX As Integer
        Try
            TempXXXX = XXXX
            For M = 1 To ivar
                ' A negative value is first mapped to its unsigned 0..65535 form so the top-bit
                ' test below works.
                If TempXXXX < 0 Then TempXXXX = TempXXXX - (-65536)
                CheckWord = (TempXXXX And 32768)
                If CheckWord = 32768 Then
                    CheckWord = 1
                Else
                    CheckWord = 0
                End If
                'Shift TempXXXX left one step
                LoWord = TempXXXX * 2
                ' Doubling is wrapped back into the signed range -32768..32767, dropping the top
                ' bit. CheckWord then re-inserts it as bit 0.
                If LoWord < -32768 Then LoWord = LoWord + 65536
                If LoWord > 32767 Then LoWord = LoWord - 65536
                TempXXXX = LoWord + CheckWord
            Next
            If TempXXXX > 32767 Then TempXXXX = TempXXXX - 65536
            Dim converted As Short
            converted = TempXXXX
            XXXX = converted
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Applies header, read-only state, width, visibility and tooltip to an existing column, and
    ''' disables sorting. The same column is returned; if any setter throws, Nothing is returned
    ''' instead of an exception.
    ''' </summary>
    Private Function ConfigureTextColumn(ByVal DataGridViewCol As DataGridViewColumn, _
                                    ByVal HeaderText As String, _
                            ByVal ReadOnly_Renamed As Boolean, _
                            ByVal Width As Integer, _
                            ByVal ColVisible As Boolean, _
                            ByVal TooltpTxt As String) As DataGridViewTextBoxColumn
        Try
            DataGridViewCol.HeaderText = HeaderText
            DataGridViewCol.ReadOnly = ReadOnly_Renamed
            DataGridViewCol.Width = Width
            DataGridViewCol.Visible = ColVisible
            DataGridViewCol.ToolTipText = TooltpTxt
            DataGridViewCol.SortMode = DataGridViewColumnSortMode.NotSortable
        Catch ex As Exception
            DataGridViewCol = Nothing
        End Try
        ConfigureTextColumn = DataGridViewCol
    End Function

    ''' <summary>
    ''' Builds a new button column whose buttons all show HeaderTitle, because
    ''' UseColumnTextForButtonValue makes every cell take the column's Text. Returns Nothing if
    ''' setup throws.
    ''' </summary>
    Private Function CreateButtonColumn(ByVal ColName As String, _
                            ByVal HeaderTitle As String, _
                            ByVal ReadOnly_Renamed As Boolean, _
                            ByVal Width As Integer, _
                            ByVal ColVisible As Boolean, _
                            ByVal TooltpTxt As String) As DataGridViewButtonColumn
        Dim Cntrl As DataGridViewButtonColumn = New DataGridViewButtonColumn
        Try
            Cntrl.Name = ColName
            Cntrl.HeaderText = HeaderTitle
            Cntrl.Text = HeaderTitle
            Cntrl.UseColumnTextForButtonValue = True
            Cntrl.ReadOnly = ReadOnly_Renamed
            Cntrl.Width = Width
            Cntrl.Visible = ColVisible
            Cntrl.ToolTipText = TooltpTxt
            Cntrl.SortMode = DataGridViewColumnSortMode.NotSortable
        Catch ex As Exception
            Cntrl = Nothing
        End Try
        CreateButtonColumn = Cntrl
    End Function
    ''' <summary>
    ''' Opens the piping dialog and refreshes the menu and drawing afterwards, whether or not the
    ''' dialog was cancelled.
    ''' </summary>
    Public Sub RiserPiping_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RiserPiping.Click
        Dim frmPipingLoc As New IxmeTo.frmPiping
        Try
            frmPipingLoc.LaunchForm(CurrentRiser.Piping, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units)
            Call UpdateMainMenu()
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the support-type toolbar from ProjectType. Value 3 enables both the guy-wire and
    ''' self-supported buttons, 2 allows only guy-wire, and 1 allows only self-supported. For 2 and
    ''' 1 the matching button is checked and its image is set. Any other value changes nothing,
    ''' including CurrentRecord.
    ''' </summary>
    Public Sub Initialze_GProgMod()
        Select Case GlobalState.ProjectType
            Case 3
                tbGuyWireSupported.Enabled = True
                tbSelfSupported.Enabled = True
                GlobalState.CurrentRecord = GlobalState.ProjectType
            Case 2
                tbGuyWireSupported.Checked = True
                tbSelfGuy.Image = Global.BribeLor.Resources.Images.Bitmap10()
                tbGuyWireSupported.Enabled = True
                tbSelfSupported.Enabled = False
                GlobalState.CurrentRecord = GlobalState.ProjectType
            Case 1
                tbGuyWireSupported.Enabled = False
                tbSelfSupported.Enabled = True
                tbSelfSupported.Checked = True
                tbSelfGuy.Image = Global.BribeLor.Resources.Images.Bitmap16()
                GlobalState.CurrentRecord = GlobalState.ProjectType
        End Select
    End Sub
    ''' <summary>
    ''' Updates the toolbar after the project type changes. Type 3 selects the guy-wire button and
    ''' shows the guy-wire menus; any other type selects the self-supported button and hides the
    ''' guy-wire print item. Both branches set LicenseOwner to the same string.
    ''' </summary>
    Public Sub ProgSelectionChanged()
        Try
            Select Case GlobalState.ProjectType
                Case 3
                    ' The guy-wire print item becomes visible only when guys are already defined.
                    ' It is never hidden in this branch.
                    If CurrentRiser.Guys.NumGuys > 0 Then PrintGuyWireMenuItem.Visible = True
                    GuyWire.Visible = True
                    GlobalState.LicenseOwner = StringTable.GetString(152)
                    tbGuyWireSupported.Checked = True
                    tbSelfGuy.Image = Global.BribeLor.Resources.Images.Bitmap10()
                    tbSelfSupported.Checked = False
                Case Else
                    PrintGuyWireMenuItem.Visible = False
                    GlobalState.LicenseOwner = StringTable.GetString(152)
                    tbSelfSupported.Checked = True
                    tbSelfGuy.Image = Global.BribeLor.Resources.Images.Bitmap16()
                    tbGuyWireSupported.Checked = False
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Loads the Units string from a file in the application data folder, using legacy file number
    ''' 1, and trims spaces at both ends. An open or read error is rethrown to the caller.
    ''' </summary>
    Public Sub CheckUnits()
        Try
            FileSystem.FileOpen(1, AppDataFileSetup.GetAppDataPath() & StringTable.GetString(61136), OpenMode.Input)
            Input(1, Units)
            Units = LTrim(RTrim(Units))
            FileSystem.FileClose(1)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Syncs menu check marks with the riser's data: an item is ticked when its section has entries
    ''' or a non-default value. It then reloads view size and viewport settings and redraws the
    ''' stack. The Finally forces a full collection and waits for finalizers after each redraw, even
    ''' when the redraw fails.
    ''' </summary>
    Public Sub UpdateMainMenu()
        Try
            If CurrentRiser IsNot Nothing Then
                If Not Risers.RefElevs Is Nothing Then
                    ' Reference elevations count as set when grade elevation, base distance or
                    ' enclosure elevation is above zero. All zero or negative values clear the
                    ' tick.
                    If Risers.RefElevs.Grade_Elev > 0 Or
                    Risers.Base_Dist > 0 Or
                        Risers.RefElevs.Encl_Elev > 0 Then
                        mnuRefElevs.Checked = True
                    Else
                        mnuRefElevs.Checked = False
                    End If
                End If
                mnuLoadCombo.Checked = True
                If Not CurrentRiser.Damp_Criteria Is Nothing Then
                    If CurrentRiser.Damp_Criteria.Criteria_Struc <> "" Or CurrentRiser.Damp_Criteria.Criteria_Aero IsNot Nothing Then
                        StrucDamp.Checked = True
                    Else
                        StrucDamp.Checked = False
                    End If
                End If
                If Not Risers.Codes.Shape_Factors Is Nothing Then
                    If Risers.Codes.Shape_Factors.Riser_Elev.Count > 0 Then
                        ShapeFactorsToolStripMenuItem.Checked = True
                    Else
                        ShapeFactorsToolStripMenuItem.Checked = False
                    End If
                End If
                If Not CurrentRiser.Flare Is Nothing Then
                    If CurrentRiser.Flare.Type = StringTable.GetString(72970) Or CurrentRiser.Flare.Type Is Nothing Then
                        mnuFlareTip.Checked = False
                    Else
                        mnuFlareTip.Checked = True
                    End If
                End If
                ' The stack geometry tick is cleared first, then set if any one of diameters,
                ' thickness or corrosion has entries. For example, thickness rows alone are enough
                ' to tick it.
                mnuStackGeom.Checked = False
                If CurrentRiser.Diameters.Count > 0 Then mnuStackGeom.Checked = True
                If CurrentRiser.Thickness.Count > 0 Then mnuStackGeom.Checked = True
                If CurrentRiser.Corrosion.Count > 0 Then mnuStackGeom.Checked = True
                If CurrentRiser.RisMatls.Count > 0 Then
                    Matl.Checked = True
                Else
                    Matl.Checked = False
                End If
                If CurrentRiser.Guys.NumGuys > 0 Then
                    GuyWire.Checked = True
                    PrintGuyWireMenuItem.Enabled = True
                Else
                    GuyWire.Checked = False
                    PrintGuyWireMenuItem.Enabled = False
                End If
                If CurrentRiser.VerStiffs.Count > 0 Then
                    mnuVStiff.Checked = True
                    mnuVStiffener.Checked = True
                Else
                    mnuVStiff.Checked = False
                    mnuVStiffener.Checked = False
                End If
                If CurrentRiser.StiffRings.Count > 0 Then
                    mnuStiffRing.Checked = True
                Else
                    mnuStiffRing.Checked = False
                End If
                If CurrentRiser.Breech1_col.Count > 0 Then
                    BreechRectNew.Checked = True
                Else
                    BreechRectNew.Checked = False
                End If
                If CurrentRiser.RisSupports.Count > 0 Then
                    mnuGuide.Checked = True
                Else
                    mnuGuide.Checked = False
                End If
                If CurrentRiser.Ladders.Count > 0 Or CurrentRiser.Platforms.Count > 0 Then
                    mnuLadAndPlat.Checked = True
                Else
                    mnuLadAndPlat.Checked = False
                End If
                If CurrentRiser.Piping.Count > 0 Then
                    RiserPiping.Checked = True
                Else
                    RiserPiping.Checked = False
                End If
                If CurrentRiser.Refractory.Count > 0 Then
                    Refractory.Checked = True
                Else
                    Refractory.Checked = False
                End If
                If CurrentRiser.GenAttachUni.Count > 0 Or CurrentRiser.GenAttachConc.Count > 0 Then
                    mnuGenAttach.Checked = True
                Else
                    mnuGenAttach.Checked = False
                End If
                If CurrentRiser.Jackets.Count > 0 Then
                    mnuJacket.Checked = True
                Else
                    mnuJacket.Checked = False
                End If
                If CurrentRiser.ExtLoads.Count > 0 Then
                    ExternalLoads.Checked = True
                Else
                    ExternalLoads.Checked = False
                End If
                If CurrentRiser.Breech.Count > 0 Then
                    mnuBreech.Checked = True
                Else
                    mnuBreech.Checked = False
                End If
                If CurrentRiser.NozRound.Count > 0 Then
                    mnuNozRound.Checked = True
                Else
                    mnuNozRound.Checked = False
                End If
                If CurrentRiser.Baseplate.Type <> StringTable.GetString(32094) Then
                    mnuBP.Checked = True
                Else
                    mnuBP.Checked = False
                End If
                ' The two guy-wire ticks need guys present and a first lug type different from the
                ' given string. VB's And evaluates both sides, so Lug_Type(0) is read even when
                ' NumGuys is 0.
                If CurrentRiser.Guys.NumGuys > 0 And CurrentRiser.Guys.Lug_Type(0) <> StringTable.GetString(72970) Then
                    GuyLengthMenuItem.Checked = True
                Else
                    GuyLengthMenuItem.Checked = False
                End If
                If CurrentRiser.Guys.NumGuys > 0 And CurrentRiser.Guys.Lug_Type(0) <> StringTable.GetString(72970) Then
                    GuyWireMenu.Checked = True
                Else
                    GuyWireMenu.Checked = False
                End If
                If CurrentRiser.StrucFlanges.Count > 0 Then
                    StructuralFlangeMenu.Checked = True
                Else
                    StructuralFlangeMenu.Checked = False
                End If
                ' Units is reset here from the radio button on every refresh. Any value loaded by
                ' CheckUnits is overwritten once the menu updates.
                If rdEnglish.Checked = True Then
                    Units = StringTable.GetString(2008)
                Else
                    Units = StringTable.GetString(34154)
                End If
                If Risers.Codes.Wind <> "" Then
                    Basis.Checked = True
                Else
                    Basis.Checked = False
                End If
                If CurrentRiser.Pressures.Count() > 0 Then
                    InternalPressureToolStripMenuItem.Checked = True
                Else
                    InternalPressureToolStripMenuItem.Checked = False
                End If
                If CurrentRiser.IsGuyed = True Then
                    PrintGuyWireMenuItem.Checked = True
                Else
                    PrintGuyWireMenuItem.Checked = False
                End If
            End If
            ViewSettings2.LoadSizeSettings()
            ViewSettings2.LoadViewportConfig(MainViewport)
            ' The drawing uses DwgFlags, so only the parts flagged by the calling handler or by
            ' ResetAllDrawingFlags are regenerated.
            If CurrentRiser IsNot Nothing Then CurrentRiser.stackdrawing(MainViewport, DwgFlags, Me, Risers.Codes, Risers)
        Catch ex As Exception
            Throw ex
        Finally
            GC.Collect(2)
            GC.WaitForPendingFinalizers()
        End Try
    End Sub
    Public Sub UpdateMainMenuTitle()
        Try
            Me.Text = MecaLibrary.Meca_Version.Ver.SoftwareTitle(StringTable.GetString(152), GlobalState.IsLicensed) & StringTable.GetString(2250) & GlobalState.OutputPath
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' PrintPage handler for the report. Each call prints as many lines from ReportReader as fit
    ''' between the margins. The reader keeps its position between calls, so each page continues
    ''' where the last one stopped. Example: a 900-unit margin height with a 15-unit line height
    ''' gives 60 lines per page, so a 130-line report prints as 60, 60 and 10.
    ''' </summary>
    Private Sub PrintTextPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PreviewPrintJob.PrintPage
        Dim linesPerPage As Single = 0
        Dim yPos As Single = 0
        Dim count As Integer = 0
        Dim leftMargin As Single = e.MarginBounds.Left
        Dim topMargin As Single = e.MarginBounds.Top
        Dim line As String = Nothing

        ' Calculate the number of lines per page. 
        Try
            DisplayFont = New Font(StringTable.GetString(13336), 8.5)
            linesPerPage = e.MarginBounds.Height / DisplayFont.GetHeight(e.Graphics)
            ' Print each line of the file. 
            While count < linesPerPage
                line = ReportReader.ReadLine()
                If line Is Nothing Then
                    Exit While
                End If
                yPos = topMargin + count * DisplayFont.GetHeight(e.Graphics)
                ' One string is substituted in every line before drawing, so the printed text can
                ' differ from the file.
                line = line.Replace(StringTable.GetString(72982), StringTable.GetString(72988))
                e.Graphics.DrawString(line, DisplayFont, Brushes.Black, leftMargin, yPos)
                count += 1
            End While

            ' If more lines exist, print another page. 
            If Not (line Is Nothing) Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Sets Units from the radio button, then turns on every drawing flag and refreshes, so the
    ''' whole stack is redrawn.
    ''' </summary>
    Private Sub ResetAllDrawingFlags()
        If rdEnglish.Checked = True Then
            Units = StringTable.GetString(2008)
        Else
            Units = StringTable.GetString(34154)
        End If
        Try
            DwgFlags.AllTrue()
            UpdateMainMenu()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Draws a captioned panel around rect, grown by CaptionOffset on every side. The Single values
    ''' are converted to Integer for the Rectangle. Example: rect (100, 50, 200, 80) with offset 5
    ''' gives a box at (95, 45) of size 210 by 90.
    ''' </summary>
    Private Sub DrawLabelBox(ByVal e As System.Drawing.Graphics, ByVal CaptionTxt As String, ByVal rect As System.Drawing.RectangleF, ByVal CaptionOffset As Integer)
        Try
            Dim intCapRect As New Rectangle(rect.X - CaptionOffset, rect.Y - CaptionOffset, rect.Width + 2 * CaptionOffset, rect.Height + 2 * CaptionOffset)
            Dim sizeF As System.Drawing.SizeF = e.MeasureString(CaptionTxt, Me.Font)
            ' The caption is centred horizontally on the box and placed just above its top edge,
            ' using the measured text size.
            e.DrawString(CaptionTxt, Me.Font, System.Drawing.Brushes.Black, intCapRect.Left + (intCapRect.Width / 2) - sizeF.Width / 2, intCapRect.Top - sizeF.Height)
            ' The grey fill is drawn first, shifted 10 units right and down. The white face
            ' painted over it leaves only the shifted part showing as a shadow, and the grey
            ' border is drawn last.
            e.FillRectangle(Brushes.LightGray, intCapRect.Left + 10, intCapRect.Top + 10, intCapRect.Width, intCapRect.Height)
            e.FillRectangle(Brushes.White, intCapRect)
            Dim pen As System.Drawing.Pen = Pens.Gray
            e.DrawRectangle(pen, intCapRect)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class

End Namespace
