' Holds the main form's menu handlers for the riser model, plus a validation pass run before
' analysis. Each data-entry handler opens a dialog on the shared CurrentRiser or Risers data. When
' the dialog is not cancelled, it sets a DwgFlags entry and calls UpdateMainMenu. The New and Open
' handlers replace the whole Risers collection and repoint CurrentRiser at its first riser, so
' CurrentRiser must be reassigned after every such swap. The print handlers read the report file
' at GlobalState.ArchivePath, which Open derives from the model path. Error_Checking returns True
' to cancel an analysis and clears Module_Main.objAnalOut whenever it does.
Imports System.IO
Imports Riser
Imports IxmeTo
Imports IxmeTo.VerStiff_Module
Imports IxmeTo.Module_Main
Imports IxmeTo.Riser_Corrosion
Imports IxmeTo.Fatigue_AISC360
Imports IxmeTo.Module_Codes
Imports IxmeTo.frmCustomMessage
Imports MecaLibrary.Stiffening_Rings
Imports MecaLibrary.Riser_Diameters
Imports MecaLibrary.Riser_Thickness
Imports Microsoft.VisualBasic.Compatibility
Imports AppState
Imports ErrorLogging

Namespace BribeLor
Partial Public Class Mainmenu
	Inherits System.Windows.Forms.Form

    Public Sub OtherWindParam_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRefElevs.Click
        'This procedure acts as a Click event for the
        'menu item that permits the user to enter approximate
        'reflecting elevations for the downstream and upstream
        'reflector planes.

        Try

            ' The dialog edits Risers.RefElevs directly. Its Cancel property is read after
            ' LaunchForm returns, which shows that LaunchForm only returns once the user has
            ' closed the dialog.
            Dim objRefElevs As New frmRefElevs
            objRefElevs.LaunchForm(Risers.RefElevs, Units, True)
            If objRefElevs.Cancel = False Then
                ' Setting the reflecting-elevation drawing flag before UpdateMainMenu lets the
                ' menu refresh see the new data as entered.
                DwgFlags.RefElevs = True
                UpdateMainMenu()
            End If

        Catch ex As Exception

            ' Every handler here routes exceptions to the same custom message box, with the
            ' project name as caption and this form as owner, so a failed dialog never ends the
            ' program.
            Call IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try

    End Sub

    Public Sub mnuStkHt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'This procedure acts as a click event for the menu
        'item which specifies the stack height.
        'The stack height is the distance measured from ground
        'to refl elev 2.  The riser's height is also taken from
        'ground to the top of the riser.

    End Sub

    ''' <summary>
    ''' Passes the stack height, the adjusted reflecting elevations, and the current diameter,
    ''' thickness and ring collections, plus the code settings, so the ring dialog can place rings
    ''' against the riser's geometry.
    ''' </summary>
    Public Sub mnuStiffRing_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuStiffRing.Click

        'This procedure acts as the click event for
        'the main menu item that permits the user
        'to specify stiffening rings.

        Try

            Dim objStiff As New IxmeTo.frmStiffMenu
            With objStiff
                ' The second argument is passed as a fixed 0.0 here, and in both
                ' vertical-stiffener handlers as well.
                .Launch_Form(CurrentRiser.Stack_Ht, 0.0, Risers.RefElevs.Elev_Adj(), CurrentRiser.Diameters, CurrentRiser.Thickness, Risers.Codes, CurrentRiser.StiffRings, Units)
                If .Cancel = False Then
                    DwgFlags.StiffRIng = True
                    UpdateMainMenu()
                End If
            End With

        Catch ex As Exception

            Call IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try

    End Sub

    ''' <summary>
    ''' Opens one of two vertical-stiffener dialogs on the same CurrentRiser.VerStiffs data;
    ''' mnuVStiffener_Click below opens the other dialog with identical arguments and sets the same
    ''' VerStiff flag.
    ''' </summary>
    Public Sub mnuVStiff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuVStiff.Click

        'This subroutine defines the actions taken when the
        'user selects the Vertical Stiffness Menu Option
        Try

            Dim objVStiff As New IxmeTo.frmVerticalStiff
            With objVStiff
                .LaunchForm(CurrentRiser.VerStiffs, CurrentRiser.Stack_Ht, 0.0, Risers.RefElevs.Elev_Adj(), Units)
                If .Cancel = False Then
                    DwgFlags.VerStiff = True
                    UpdateMainMenu()
                End If
            End With

        Catch ex As Exception

            Call IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try

    End Sub

    ''' <summary>
    ''' Same flow as mnuVStiff_Click but through frmVerticalStiffMenu; both menu items end in the
    ''' same drawing flag and menu refresh.
    ''' </summary>
    Public Sub mnuVStiffener_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuVStiffener.Click

        Try

            Dim objVStiff As New IxmeTo.frmVerticalStiffMenu
            With objVStiff
                .LaunchForm(CurrentRiser.VerStiffs, CurrentRiser.Stack_Ht, 0.0, Risers.RefElevs.Elev_Adj(), Units)
                If .Cancel = False Then
                    DwgFlags.VerStiff = True
                    UpdateMainMenu()
                End If
            End With

        Catch ex As Exception

            Call IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try

    End Sub

    Public Sub NewFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NewFile.Click

        Try

            ' The MsgBox result is narrowed to Short and compared to MsgBoxResult.Yes; a No answer
            ' skips saving and discards the current model.
            Dim _nQuestionResult As Short = CShort(MsgBox("Do you want to save the current file before starting new file?", MsgBoxStyle.YesNo, "Meca"))
            If _nQuestionResult = MsgBoxResult.Yes Then
                ' A plain save is used only when a real path exists and it is not the default
                ' placeholder name; otherwise the Save As handler asks for a location.
                If Len(GlobalState.OutputPath) <> 0 And GlobalState.OutputPath <> "NewFile.mfm" Then
                    Risers.FileIO("SAVEFILE", False, 0.0, 0.0)
                Else
                    Call SaveAsFile_Click(Me.SaveAsFile, New System.EventArgs(), False, 0.0, 0.0, "", "")
                End If
            Else
                '   Don't save file. Do nothing.
            End If

            ' Builds a fresh collection holding exactly one blank riser, so CurrentRiser =
            ' Risers(0) always has an element to point to.
            Dim S As New clsRiser
            Risers.Clear()
            ' The old collection is cleared and dropped before the new one is assigned, so no
            ' dialog keeps editing the previous model through Risers.
            Risers = Nothing
            Risers = New clsRiser_Collection
            Risers.Add(S)
            CurrentRiser = Risers(0)
            UpdateMainMenu()
            ' The path is emptied before the title refresh so the title no longer shows the old
            ' file, and the next save falls back to Save As.
            GlobalState.OutputPath = ""
            UpdateMainMenuTitle()
            ProcessCompanyInfoFile()
            ' Dropping the stored analysis output keeps results from the previous model from being
            ' shown for the new one.
            Module_Main.objAnalOut = Nothing

        Catch ex As Exception

            Call IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try

    End Sub

    Public Sub OpenFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpenFile.Click

        Try

            ' The placeholder file name is pre-filled so that, if it comes back unchanged, it can
            ' be recognised as no real choice.
            CmDialog1Open.DefaultExt = "mfm"
            CmDialog1Open.FileName = "MecaFileName.mfm"
            ' With no open file, the starting folder is taken from GlobalState.LabelGrid(1, 0)
            ' instead of the current path.
            If Len(GlobalState.OutputPath) = 0 Then
                _lastMessage = GlobalState.LabelGrid(1, 0)
            Else
                _lastMessage = GlobalState.OutputPath
            End If

            Dim R2 As Riser.clsRiser_Collection
            Dim CFlags As Classes_DwgFlags.clsDwgFlags

            Dim I As Integer
            ' Walks the path backward to the last occurrence of a character from the string table.
            ' The text up to and including that character becomes the initial folder for both the
            ' open and the save dialogs.
            For I = Len(_lastMessage) To 1 Step -1
                If Mid(_lastMessage, I, 1) = Resources2.StringTable.GetString(3724) Then
                    _lastStatus = Microsoft.VisualBasic.Left(_lastMessage, I)
                    CmDialog1Open.InitialDirectory = _lastStatus
                    CmDialog1Save.InitialDirectory = _lastStatus
                    Exit For
                End If
            Next I

            ' Lists the extensions the program writes: Save As (.mecs), the demo copies (.m4stk) and
            ' the converted old files (.mfd).
            CmDialog1Open.Filter = "Meca Riser Files (*.mecs;*.m4stk;*.mfm;*.mfd)|*.mecs;*.m4stk;*.mfm;*.mfd"
            CmDialog1Open.FilterIndex = 1
            CmDialog1Open.ShowDialog()

            ' Leaves without touching the model when the dialog returned the placeholder name or
            ' an empty name, or when CheckFileExists is off.
            If (CmDialog1Open.FileName = "MecaFileName.mfm" Or CmDialog1Open.FileName = "" Or Not CmDialog1Open.CheckFileExists) Then Exit Sub

            ' The previous path is kept in CustomFileName before the new one replaces it.
            Module_Main.CustomFileName = GlobalState.OutputPath
            GlobalState.OutputPath = CmDialog1Open.FileName
            ' Swaps the last three characters for "DWG", so "riser.mfm" gives "riser.DWG". This is
            ' the path the print and preview handlers later read.
            GlobalState.ArchivePath = Microsoft.VisualBasic.Left(GlobalState.OutputPath, Len(GlobalState.OutputPath) - 3) & "DWG" 'Default 2D File name

            ' The file is loaded into a separate collection first. If FileIO throws, the catch is
            ' reached before Risers is replaced, and the open model stays as it was.
            R2 = New clsRiser_Collection
            If Len(GlobalState.OutputPath) <> 0 Then
                R2.FileIO(Resources2.StringTable.GetString(3426), False, 0.0, 0.0)
                Risers.Clear()
                Risers = R2
                ' CurrentRiser must be repointed here, because it would otherwise still refer to a
                ' riser in the discarded collection.
                CurrentRiser = Risers(0)
                Units = Risers.Units
            Else
                MsgBox("The mfm file you want does not exist")
            End If

            UpdateMainMenuTitle()
            CFlags = New Classes_DwgFlags.clsDwgFlags
            CFlags.AllTrue()
            ' Units comes from the loaded file, and the radio buttons are set to match. Any value
            ' other than the string-table one selects metric.
            Units = Risers.Units

            If Units = Resources2.StringTable.GetString(2008) Then
                rdEnglish.Checked = True
            Else
                rdMetric.Checked = True
            End If

            UpdateMainMenu()

        Catch ex As Exception

            Call IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try

    End Sub

#Region "....Analysis Output Preview...."

    Public Sub PrintOutput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintOutput.Click
        ' Printing needs a report file path, which is set when a file is opened; without one the
        ' user is told to save first.
        If GlobalState.ArchivePath = Nothing Then
            MsgBox("You have to save the file.", MsgBoxStyle.Information, "Meca")
            Exit Sub
        End If
        Try

            ' The report reader and the display font are assigned before the setup dialog opens,
            ' so both are in place while the print job runs.
            ReportReader = New StreamReader(GlobalState.ArchivePath)

            Try
                DisplayFont = New System.Drawing.Font("Courier New", 8.5F)

                If GetPreviewPrintSetup().ShowDialog() = Windows.Forms.DialogResult.OK Then
                    GetPreviewPrintJob().Print()
                End If

            Finally
                ' The Finally closes the report file whether the user prints, cancels the setup
                ' dialog, or an error occurs.
                ReportReader.Close()
            End Try

        Catch ex As Exception

            Call IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try

    End Sub

    ''' <summary>
    ''' Same file guard and reader/font setup as printing, but shows the preview dialog instead of
    ''' sending the job to the printer.
    ''' </summary>
    Private Sub PrintPreview_Click2(ByVal e As Object, ByVal o As EventArgs) Handles PrnPreview.Click
        If GlobalState.ArchivePath = Nothing Then
            MsgBox(Resources2.StringTable.GetString(71614), MsgBoxStyle.Information, "Meca")
            Exit Sub
        End If
        Try
            ReportReader = New StreamReader(GlobalState.ArchivePath)
            Try
                DisplayFont = New System.Drawing.Font("Courier New", 8.5F)
                pdPrintPreviewAnalDialog.ShowDialog()
            Finally
                ReportReader.Close()
            End Try
        Catch ex As Exception
            Call IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub PageSetup_Click2(ByVal e As Object, ByVal o As EventArgs) Handles PageSetup.Click
        Call GetPageSetupDialog().ShowDialog()
    End Sub

#End Region

    ''' <summary>
    ''' Returns True when the analysis must be cancelled and False when the data passes. With
    ''' IsShowMsg False, the first three checks and the fatigue-list check write to the error log in
    ''' the export folder, not to a message box, and turn off GlobalState.IsAutoSave. Checks run in
    ''' a fixed order and the first failure returns. An empty support list is not a failure; a
    ''' default entry is added instead.
    ''' </summary>
    Public Function Error_Checking(Optional ByVal IsShowMsg As Boolean = True) As Boolean

        Try

            ' A riser needs at least one diameter, one wall thickness and one material entry. Each
            ' empty collection fails with its own message, checked in that order.
            If CurrentRiser.Diameters.Count = 0 Then
                If IsShowMsg = True Then
                    MessageBox.Show("No Element Specified in Interval Variation,Enter at Least One Diameter Value", "Evnozo Meca Warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                Else
                    ErrorLogger.WriteLog("No Element Specified in Interval Variation,Enter at Least One Diameter Value", GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                End If

                Module_Main.objAnalOut = Nothing
                '.......Cancel the analysis.
                Return True
            End If

            If CurrentRiser.Thickness.Count = 0 Then
                If IsShowMsg = True Then
                    MessageBox.Show("No Element Specified in Interval Variation,Enter at Least One Wall Thickness Value", "Evnozo Meca Warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                Else
                    ErrorLogger.WriteLog("No Element Specified in Interval Variation,Enter at Least One Wall Thickness Value", GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                End If
                Module_Main.objAnalOut = Nothing
                '.......Cancel the analysis.
                Return True
            End If

            If CurrentRiser.RisMatls.Count = 0 Then
				If IsShowMsg = True Then
					MessageBox.Show("No Element Specified in Interval Variation,Enter at Least One Equipment Value", "Evnozo Meca Warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
				Else
					ErrorLogger.WriteLog("No Element Specified in Interval Variation,Enter at Least One Equipment Value", GlobalState.ExportFolder, Nothing, True)
					GlobalState.IsAutoSave = False
				End If
                Module_Main.objAnalOut = Nothing
                '.......Cancel the analysis.
                Return True
            End If

            ' Missing supports only produce an informational note. A default "Riser Inputs" entry
            ' at 0.0 with factors of 1.0 is then added, so later steps always find at least one
            ' support, and the check goes on.
            If CurrentRiser.RisSupports.Count = 0 Then
                If IsShowMsg = True Then
                    MessageBox.Show("Current Mechanical Properties IS not defined in report. Default Properties are used for report", "Evnozo Meca Info", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                End If
				CurrentRiser.RisSupports.Add("Riser Inputs", 0.0, 1.0, 1.0, 1.0, 1.0, 1.0, 1.0, 0)
            End If

            ' This check applies only when fatigue elevations exist and the code standard equals
            ' one of two string-table values.
            If Risers.Codes.Fatigue_AISC36010.Count > 0 Then

                If Risers.Codes.Standard = Resources2.StringTable.GetString(69538) Or Risers.Codes.Standard = Resources2.StringTable.GetString(69570) Then
                    Dim AISCFatigueElevList As New ArrayList
                    For J As Integer = 0 To Risers.Codes.Fatigue_AISC36010.Count - 1
                        AISCFatigueElevList.Add(Risers.Codes.Fatigue_AISC36010(J).Elev)
                    Next J

                    '.......Look for the lowest riser diameter as the lower bound of the analysis.
                    Dim LowestDiamElev As Double = Nothing
                    ' Starts from the first diameter's elevation. If Routines.ElevMatch accepts
                    ' any fatigue elevation as matching it, that fatigue value replaces it.
                    ' Contains below then finds an exact entry even when the two numbers differ by
                    ' the amount ElevMatch allows.
                    LowestDiamElev = CurrentRiser.Diameters(0).Elevation
                    For ixmm As Integer = 0 To AISCFatigueElevList.Count - 1
                        If Routines.ElevMatch(AISCFatigueElevList.Item(ixmm), LowestDiamElev) Then LowestDiamElev = AISCFatigueElevList.Item(ixmm)
                    Next

                    ' When no fatigue elevation matches the first diameter's elevation, the
                    ' analysis is cancelled.
                    If Not AISCFatigueElevList.Contains(LowestDiamElev) Then
                        If IsShowMsg = True Then
                            MessageBox.Show("Add lowest riser diameter to the fatigue elevation list data", Module_Main.ValretroProjectName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                        Else
                            ErrorLogger.WriteLog(Resources2.StringTable.GetString(69892), GlobalState.ExportFolder, Nothing, True)
                            GlobalState.IsAutoSave = False
                        End If
                        Module_Main.objAnalOut = Nothing
                        Return True
                    End If
                End If
            End If

            '.......Diameter elevations must be given in descending order.
            If CurrentRiser.Diameters.Count > 1 Then
                Dim DiamElevList As New ArrayList
                For Each dia As clsDiameter In CurrentRiser.Diameters
                    ' Elevations are stored as strings, so the comparer and Equals work on their
                    ' text forms.
                    DiamElevList.Add(Convert.ToString(dia.Elevation))
                Next

                Dim DiamElevList_Desc As New ArrayList
                ' Clone gives the sort its own list, so the original entry order stays available
                ' for the comparison.
                DiamElevList_Desc = CType(DiamElevList.Clone, ArrayList)
                'Sort shallow array from largest elevation to smallest
                DiamElevList_Desc.Sort(New clsCompareArrayList_Descending())

                Dim bDiamElevListNotDesc As Boolean
                For ix As Integer = 0 To DiamElevList.Count - 1
                    If DiamElevList(ix).Equals(DiamElevList_Desc(ix)) = False Then
                        bDiamElevListNotDesc = True
                        Exit For
                    End If
                Next

                If bDiamElevListNotDesc = True Then
                    ' Unlike the first checks, this and the other order checks below always show a
                    ' message box, whatever IsShowMsg is.
                    System.Windows.Forms.MessageBox.Show(Resources2.StringTable.GetString(70178), Resources2.StringTable.GetString(70460), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    Module_Main.objAnalOut = Nothing
                    Return True
                End If
            End If

            'Thickness elevations must be given in descending order
            If CurrentRiser.Thickness.Count > 1 Then
                Dim ThickElevList As New ArrayList
                For Each TRS As clsThickness In CurrentRiser.Thickness
                    ThickElevList.Add(Convert.ToString(TRS.Elevation))
                Next

                Dim ThickElevList_Desc As New ArrayList
                ThickElevList_Desc = CType(ThickElevList.Clone, ArrayList)
                'Sort shallow array from largest elevation to smallest
                ThickElevList_Desc.Sort(New clsCompareArrayList_Descending())

                Dim bThickElevListNotDesc As Boolean
                For ix As Integer = 0 To ThickElevList.Count - 1
                    If ThickElevList(ix).Equals(ThickElevList_Desc(ix)) = False Then
                        bThickElevListNotDesc = True
                        Exit For
                    End If
                Next

                If bThickElevListNotDesc = True Then
                    System.Windows.Forms.MessageBox.Show("Wall thickness elevations must be given in order of descending elevation. Re-sort data in order to continue.", Resources2.StringTable.GetString(67442), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    Module_Main.objAnalOut = Nothing
                    Return True
                End If
            End If

            '.......Corrosion Elevations MUST be sorted with the highest value being at the TOP of the list
            '.......and the lowest being at the Bottom of the list regardless of measurement system.
            If CurrentRiser.Corrosion.Count > 1 Then
                Dim CorrodeElevList As New ArrayList
                For Each corr As clsCorrosion In CurrentRiser.Corrosion
                    CorrodeElevList.Add(Convert.ToString(corr.Elevation))
                Next

                Dim CorrodeElevList_Desc As New ArrayList
                CorrodeElevList_Desc = CType(CorrodeElevList.Clone, ArrayList)
                'Sort shallow array from largest elevation to smallest
                CorrodeElevList_Desc.Sort(New clsCompareArrayList_Descending())

                Dim bCorrodeElevListNotDesc As Boolean
                For ix As Integer = 0 To CorrodeElevList.Count - 1
                    If CorrodeElevList(ix).Equals(CorrodeElevList_Desc(ix)) = False Then
                        bCorrodeElevListNotDesc = True
                        Exit For
                    End If
                Next

                If bCorrodeElevListNotDesc = True Then
                    System.Windows.Forms.MessageBox.Show("Corrosion elevations must be given in order of descending elevation. Re-sort data in order to continue.", Resources2.StringTable.GetString(71050), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    Module_Main.objAnalOut = Nothing
                    Return True
                End If
            End If

            '.......Fatigue Elevation MUST be sorted with the highest value being at the TOP of the list
            '.......and the lowest being at the Bottom of the list regardless of measurement system.
            If Risers.Codes.Fatigue_AISC36010.Count > 1 Then

                If Risers.Codes.Fatigue <> Resources2.StringTable.GetString(71072) Then
                    Risers.Codes.Fatigue_AISC36010.Clear()
                End If

                Dim FatigueElevList As New ArrayList

                For Each fad As clsFatigue_AISC36010 In Risers.Codes.Fatigue_AISC36010
                    FatigueElevList.Add(Convert.ToString(fad.Elev))
                Next

                Dim FatigueElevList_Desc As New ArrayList
                FatigueElevList_Desc = CType(FatigueElevList.Clone, ArrayList)
                'Sort shallow array from largest elevation to smallest
                FatigueElevList_Desc.Sort(New clsCompareArrayList_Descending())

                Dim bFatigueElevListNotDesc As Boolean
                For ix As Integer = 0 To FatigueElevList.Count - 1
                    If FatigueElevList(ix).Equals(FatigueElevList_Desc(ix)) = False Then
                        bFatigueElevListNotDesc = True
                        Exit For
                    End If
                Next

                If bFatigueElevListNotDesc = True Then
                    System.Windows.Forms.MessageBox.Show("Fatigue elevations must be given in order of descending elevation. Re-sort data in order to continue.", Resources2.StringTable.GetString(71400), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    Module_Main.objAnalOut = Nothing
                    Return True
                End If
            End If

            ' Reaching here means every check passed, so the caller may go ahead with the
            ' analysis.
            Return False

        Catch ex As Exception

            ' Exceptions are passed to the caller, not shown here, so the caller decides how to
            ' report a failure during validation.
            Throw ex

        End Try

    End Function

End Class
End Namespace
