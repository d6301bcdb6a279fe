Imports MecaLibrary
Imports MecaLibrary.Utilities
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports System.ComponentModel
Imports devDept.Graphics
Imports IxmeTo
Imports IxmeTo.Module_Main
Imports AppState
Imports ViewSettings

'This file hold all the custom menus, a few have been created with the eyeshot menu edtior
Namespace BribeLor
Partial Public Class Mainmenu
    Inherits System.Windows.Forms.Form

#Region "Line 4642-5458"
    Public WithEvents SaveAsFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ProjInfo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents File As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Refractory As System.Windows.Forms.ToolStripMenuItem

    Sub PrnDwg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintGuyWireMenuItem.Click
        Try
            Dim CollOpt As New Meca_FEA.clsConfig_Collection
            CollOpt.Add(False, False, 0, 90, "Reference Upwind")
            Dim FEA As Meca_RisFEA.clsRisFEA = Risers.FEA_Setup(CollOpt(0), False, False, 1, 1, Nothing)
            Dim PrintGuyHardware As New PrintGuyHardware.clsPrintGuyHardware
            ' Only the first riser's guy wires are printed, using the current unit set.
            PrintGuyHardware.PrintGuyWireHardware(Risers(0).Guys, Units)

        Catch ex As Exception
            ' Every handler here routes its exceptions to the custom message box with the project
            ' name, so a failed action reports and leaves the menu running.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    '******************************************************************************
    'Display project Information
    '******************************************************************************
    ''' <summary>
    '''   Display project Information
    ''' </summary>
    Sub ProjInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ProjInfo.Click
        Try
            Dim frmProjectInfo As New frmProjectInfo
            frmProjectInfo.LaunchForm(Risers.ProjInfo)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    '******************************************************************************
    'Store the refractory data.
    '******************************************************************************
    ''' <summary>
    '''   Store the refractory data.
    ''' </summary>
    Sub Refractory_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Refractory.Click

        Dim frmRefract As New frmRefract
        Try
            frmRefract.LaunchForm(CurrentRiser.Refractory, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj(), Units)
            ' Only a confirmed edit raises the refractory drawing flag and refreshes the menu; a
            ' cancel leaves both as they were.
            If Not frmRefract.Cancel Then
                DwgFlags.Refractory = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Sub ReservedHook()
    End Sub

    Private Sub ExportModel_Click(sender As Object, e As EventArgs) Handles BtnExport.Click

        Try

            Dim saveFileDialog As New SaveFileDialog


            saveFileDialog.InitialDirectory = "C:\"
            saveFileDialog.Filter = "STL Files( *.stl)| *.stl|Binary STL Files( *.stla)| *.stla|IGES Files( *.igs)| *.igs|IGES Files( *.iges)| *.iges"
            ' FilterIndex is one-based, so 2 preselects the binary STL entry.
            saveFileDialog.FilterIndex = 2       'sets the filter index
            saveFileDialog.RestoreDirectory = True

            If saveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' After OK, FilterIndex reports the filter the user picked, not the extension
                ' typed, so a name ending in .iges saved under an STL filter is still written as
                ' STL.
                Select Case saveFileDialog.FilterIndex
                    ' Both STL entries share one writer call with the same arguments; the entry
                    ' picked only changes the extension offered in the dialog.
                    Case 1, 2
                        Dim wstl As New devDept.Eyeshot.Translators.WriteSTL(MainViewport, saveFileDialog.FileName, 2, False, False)
                        wstl.DoWork()
                    Case 3, 4
                        Dim wiges As New devDept.Eyeshot.Translators.WriteIGES(MainViewport, saveFileDialog.FileName, False)
                        wiges.DoWork()
                End Select
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    '******************************************************************************
    'User Defined Loads
    '******************************************************************************
    ''' <summary>
    '''   User Defined Loads
    ''' </summary>
    '''***********************************************************************
    'Method:  Added normal forces for the external load combinations.
    '
    'Modifications:
    'Date           Reason
    '11/29/11       Add Normal Loads
    '***********************************************************************
    Private Sub LoadCombos_Click(sender As Object, e As EventArgs) Handles mnuLoadCombo.Click

        Try

        'need to check is risen is sequenced???? Should be done automatically
            Dim frmLoadCombos As New frmLoadCombos()
            Dim loadcom As New Meca_Loading.clsLoadCombo_Collection()

        'Perform the applied loads with ice/wind at 0 degrees reference upwind
            Dim Confg As New Meca_FEA.clsConfig()
            Confg.SetAll(True, True, 0, 90, "Reference Upwind")
            ' Every riser is sequenced, and its masses worked out, before FEA_Setup builds the model
            ' that the primary loads and the modes are taken from.
            For Each R As Riser.clsRiser In Risers
                R.SequenceAll(True, True, True, False)
                R.CalcWeightSummary(New clsTOC_Collection, Nothing, "", False, New clsCheckOutput_Collection)
            Next
            Dim FEA As Meca_RisFEA.clsRisFEA = Risers.FEA_Setup(Confg, False, False, 1, 1, Nothing)
        'I want to run the steady state case to perform the frequencies and average temps, I still need to pass hte average response temps
            Dim FEAC As New Meca_RisFEA.clsRisFEA_Collection
            ' The same single analysis serves as the one-entry case collection that Loads_Primary
            ' expects.
            FEAC.Add(FEA)

            Dim TrimMode As New Meca_FEA.clsDynMode    'hard coded , this is the index of the strength gen case
            ' The modes are solved from the riser's masses; DynModes(0) is the first of them.
            FEA.Solve_Modes(Risers(0).Damp_Criteria.NumOfModes, Risers(0).Damp_Criteria.NF_Manual_Override, Risers(0).Damp_Criteria.NF_Manual_List)
            Dim WindMode As Meca_FEA.clsDynMode = FEA.DynModes(0)

        ' just need to pass normal loads, neglect secondary loads
            Dim LPC As Meca_Loading.clsLoadPrimary_Collection =
            Risers.Loads_Primary(FEA, FEA, FEAC, Nothing, Nothing, Nothing, Nothing, False)

            ' Automatic combinations are rebuilt each time from the guyed, hot, damping and
            ' pressure settings of the first riser's project plus the primary loads just computed.
            If Risers.LoadCombos.Automatic Then
                loadcom = Risers.Codes.StdLoadCombinations(Risers.IsGuyed, Risers.IsHot, Risers(0).Damp_Criteria, Risers.IsPressure, LPC)
            Else
                loadcom = Risers.LoadCombos
            End If

            frmLoadCombos.LaunchForm(loadcom, LPC, Risers.IsGuyed, Risers.IsHot, Risers(0).Damp_Criteria, Risers.IsPressure, Risers.Codes)

        'Check for automatic (warning: at the moment there is no way for the user to go manual once it has been set)
            If Not loadcom.Automatic Then
                Risers.LoadCombos = loadcom
            Else
                Risers.LoadCombos.Automatic = True
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub EmptyMenu_Click(sender As Object, e As EventArgs)

    End Sub

    '******************************************************************************
    'External Loads Form
    '******************************************************************************
    ''' <summary>
    '''   External Loads Form
    ''' </summary>
    Private Sub ExtLoad_Click(sender As Object, e As EventArgs) Handles ExternalLoads.Click

        Try
            Dim frmExtLoad As New frmExtLoad
            frmExtLoad.LaunchForm(CurrentRiser.ExtLoads, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj(), CurrentRiser.IsGuyed(), Units)
            ' Same rule as the refractory form: the external-load flag and menu refresh follow
            ' only a confirmed edit.
            If Not frmExtLoad.Cancel Then
                DwgFlags.ExtLoad = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub ResetLayout_Click(sender As Object, e As EventArgs) Handles btnStdColors.Click
        GlobalState.FreeSpaceBytes = MsgBox("Reset colors to historic settings?", vbYesNo, "Reset Graphics")
        Try
            If GlobalState.FreeSpaceBytes = vbYes Then

                Call ViewSettings2.ApplyDefaultColors(MainViewport)
                ' Every drawing flag is raised so the whole model is redrawn with the new colors.
                DwgFlags.AllTrue()
                GlobalState.MaxIndex = Size.Width
                GlobalState.MinIndex = Size.Height
                Call ViewSettings2.SaveViewSettings()
                ' Invalidate marks the viewport for repaint and Refresh repaints it at once, so
                ' the default colors show before the menu is rebuilt.
                MainViewport.Invalidate()
                MainViewport.Refresh()
                UpdateMainMenu()

            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub ShowFloatNet_Click(sender As Object, e As EventArgs) Handles mnuFloatingNetwork.Click
        Try
            GlobalState.Priority = 2
            ' ShowDialog blocks, so the file number is closed only after the window is dismissed.
            SecuritySoftware.frmFloatNet.ShowDialog()
            ' FileClose takes a Visual Basic file number; Priority was set to 2 above, so file
            ' number 2 is closed.
            FileClose(GlobalState.Priority)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub ShowStartup_Click(sender As Object, e As EventArgs) Handles mnuActivation.Click
        Try
            GlobalState.Priority = 2
            mecalogappend("Global Radical Approach - Explanation for Soft-Remove: FloatNetFrm Removed from Click Event of Activation and Deactivate Menu")
            ' Same pattern as the floating network window: modal dialog first, then file number 2
            ' is closed.
            frmStartup.ShowDialog()
            FileClose(GlobalState.Priority)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    '******************************************************************************
    'Save the current file.
    '******************************************************************************
    '''***********************************************************************
    ''' <summary>
    '''   Save the current file.
    ''' </summary>
    '''
    ''' ***********************************************************************
    ''' Method:  Add riser option for entering loading by elevation or above ground
    '''
    ''' Modifications:
    ''' Date           Reason
    ''' 12/7/11        Add option to enter loading per elevation or above ground. Add Option during save
    '''                Or Load of the file.
    ''' ***********************************************************************
    '''
    Public Sub SaveAsFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs, Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0, Optional ByVal Default_FileName As String = "", Optional ByVal Default_Path As String = "")

        Try
            CmDialog1Open.DefaultExt = "mecs"
            CmDialog1Save.DefaultExt = "mecs"

            If Default_FileName = "" Then
                CmDialog1Save.FileName = "untitled"
            Else
                CmDialog1Save.FileName = GlobalState.OutputPath
            End If
            If Default_Path = "" Then
                If GlobalState.OutputPath <> "" Then
                    ' The dialog opens in the folder of the last saved file, e.g.
                    ' C:\Jobs\stack.mecs gives C:\Jobs.
                    CmDialog1Save.InitialDirectory = System.IO.Path.GetDirectoryName(GlobalState.OutputPath)
                Else
                    ' Default_Path is empty here, so the dialog falls back to its own starting
                    ' folder.
                    CmDialog1Save.InitialDirectory = Default_Path
                End If
            Else
                CmDialog1Save.InitialDirectory = Default_Path
            End If

            ' The open dialog gets the same filter and extension so a later Open offers only .mecs
            ' files.
            CmDialog1Open.Filter = "Mecalc Mecs Files( *.mecs)| *.mecs"        'ONLY mecs are supported
            CmDialog1Save.Filter = "Mecalc Mecs Files( *.mecs)| *.mecs"
            CmDialog1Open.FilterIndex = 1
            CmDialog1Save.FilterIndex = 1

            'Display the SaveAs menu
            CmDialog1Save.ShowDialog()


            ' On Cancel the dialog leaves FileName at its preset value, so with the "untitled"
            ' preset the write below is skipped and no file is touched.
            GlobalState.OutputPath = CmDialog1Save.FileName
            ' Get Len of Filename
            GlobalState.ArchivePath = Strings.Left(GlobalState.OutputPath, Len(GlobalState.OutputPath) - 3) + "mecs"

            ' Prevent error if user Cancels
            If GlobalState.OutputPath = "untitled" Then

            Else
                ' Extract, TopEl and BotEl reach the writer unchanged; the plain Save passes
                ' False, 0, 0.
                Call Risers.FileIO("WRITE", Extract, TopEl, BotEl)
            End If

            ' Clearing the path back to Nothing makes the next plain Save see a zero-length name
            ' and route to Save As again.
            If GlobalState.OutputPath = "untitled" Then GlobalState.OutputPath = Nothing
            Default_FileName = GlobalState.OutputPath
            UpdateMainMenuTitle()
            UpdateMainMenu()

            Call ViewSettings2.SaveWindowSize()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    '******************************************************************************
    'Save the existing name.
    '******************************************************************************
    '''***********************************************************************
    ''' <summary>
    '''   Save the existing name.
    ''' </summary>
    '''
    ''' ***********************************************************************
    ''' Method:  Add riser option for entering loading by elevation or above ground
    '''
    ''' Modifications:
    ''' Date           Reason
    ''' 12/7/11        Add option to enter loading per elevation or above ground. Add Option during save
    '''                Or Load of the file.
    ''' ***********************************************************************
    ''' 
    Public Sub SavFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SavFile.Click
        Try
            'If there is a file at all then Save
            If Len(GlobalState.OutputPath) <> 0 Or GlobalState.OutputPath <> "NewFile.mfm" Then
                ' In Visual Basic a Nothing string compares equal to "", so a path cleared after a
                ' cancelled Save As also lands in this branch.
                If GlobalState.OutputPath = "" Then
                    'no external file
                    Call SaveAsFile_Click(SaveAsFile, New EventArgs) 'Calls Save As Below
                Else
                    Call Risers.FileIO("WRITE", False, 0, 0)
                    UpdateMainMenu()
                    Call ViewSettings2.SaveWindowSize()
                End If
            Else
                'no external file
                Call SaveAsFile_Click(SaveAsFile, New EventArgs) 'Calls Save As Below 
            End If
            ' Reached only when the save path returned without throwing, so an exception keeps the
            ' tracked controls and the data-changed flag marked dirty.
            ControlTracker.MarkAsClean()
            If Tracker_Module.IsDataChanged Then Tracker_Module.IsDataChanged = False
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Must run before SavFile_Click, which calls MarkAsClean on this field; the current control
    ''' values become the clean baseline.
    ''' </summary>
    Private Sub InitChangeTracker()
        ControlTracker = New Tracker_Module.FormControlTracker(Me)
        ControlTracker.MarkAsClean()
    End Sub

    '******************************************************************************
    'Run a test function.
    '******************************************************************************
    Private Sub ShowMessage_Click(sender As Object, e As EventArgs)

        MsgBox("Not Implemented", , )

    End Sub

    '******************************************************************************
    'StaadWave Export Options Form
    '******************************************************************************
    Public Sub StaadOpt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StaadOpt.Click
    End Sub

    '******************************************************************************
    'Damper Sizing
    '******************************************************************************
    Public Sub StrucDamp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StrucDamp.Click
        Try
            Dim frmDampingMenu As New frmDampingMenu
            frmDampingMenu.LaunchForm(Risers(0).Damp_Criteria, CurrentRiser.Diameters, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj(), Units)
            ' The damper flag is raised only when the damping form was not cancelled.
            If Not frmDampingMenu.Cancel Then
                DwgFlags.Damper = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    '******************************************************************************
    'Thickness Sizing
    '******************************************************************************
    Public Sub Thickness_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

#End Region 'Private Suroutines

    Private Sub ShowLicense_Click(sender As Object, e As EventArgs) Handles mnuLicense.Click
        ' Shown modeless and outside a Try, so an error while opening the license window is not
        ' routed to the custom message.
        frmLicense.Show()
    End Sub

    Private Sub DeactivateOnline_Click(sender As Object, e As EventArgs) Handles mnuDeactivation.Click
        Try
            frmDeactivateOnline.Show()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub DrawPart_Click(sender As Object, e As EventArgs) Handles toolBaseplate.Click
        Try

            'Opens the drawing editor form and passes current riser. Note that ByRef is required to return the riser object
            'back to the Main Menu object (Me). The Then returns the updated riser and the Units object back to the Main Menu (Me).
            Dim frmDrawPart As New frmDrawPart()
            frmDrawPart.LaunchForm(CurrentRiser, 1, Units)
            ' All drawing flags are raised without a cancel check, so the full model redraws after
            ' every visit to the part editor.
            DwgFlags.AllTrue()
            Call UpdateMainMenu()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub PageSetup_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        Try
            ' The page setup dialog works on the main viewport, the same view that the export
            ' writes out.
            MainViewport.PageSetup(False, True, Nothing, Nothing, Nothing)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub


    Private Sub ReportBug_Click(sender As Object, e As EventArgs) Handles ReportBugToolStripMenuItem.Click

        Try
            Dim frmReportBug As New frmReportBug(" Valretro 3D application Bug Report file")
            frmReportBug.StartPosition = FormStartPosition.CenterParent
            frmReportBug.LaunchForm(GlobalState.LicenseManager.LicenseID,
                                    GlobalState.OutputPath,
                                    GlobalState.ProductTitle,
                                    GlobalState.ErrorTitle,
                                    GlobalState.WarningTitle,
                                    GlobalState.InfoTitle,
                                    GlobalState.LicenseManager.UserDefinedString2.ToString)
            ' Clears read-only or hidden attributes on the log file the bug form names; a missing
            ' file throws and is reported by the handler below.
            System.IO.File.SetAttributes(frmReportBug.strValretroLog, IO.FileAttributes.Normal)

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub RunGuarded_Click(sender As Object, e As EventArgs) Handles btnChangeBackgroundColor.Click
        Try
            ChangeBackgroundColor()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


    Private Sub ConfirmClear_Click(sender As Object, e As EventArgs) Handles btnResetGraphics.Click

        ' The prompt sits outside the Try; only Yes clears the drawing, while No and Cancel leave
        ' it as it is.
        Dim tempRet As Integer = MessageBox.Show("Do you want to reset the drawing?", "Reset?", MessageBoxButtons.YesNoCancel)

        Try
            If tempRet = DialogResult.Yes Then
                ' The viewport is emptied first, then every drawing flag is raised so
                ' UpdateMainMenu rebuilds the whole model.
                Risers.chg_MainViewport.Clear()

                DwgFlags.AllTrue()
                Dim DwgFlagsSafe As New Classes_DwgFlags.clsDwgFlags()
                DwgFlagsSafe.AllTrue()
                Call UpdateMainMenu()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

End Class
End Namespace
