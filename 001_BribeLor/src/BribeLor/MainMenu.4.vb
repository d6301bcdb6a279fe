' Menu handlers for the main window: they edit parts of the current riser, switch units and start
' analyses. Each component handler passes the matching part of CurrentRiser or Risers, with the
' stack height, reference elevation adjustment and Units, to a dialog. If the dialog was not
' cancelled, it sets one DwgFlags flag and calls UpdateMainMenu. Analysis output goes to one
' window tracked in objAnalOut, whose size is carried between openings in GlobalState.RowCount and
' ColumnCount. Last_Out holds the latest results so LastAnal_Click can show them again.
Imports AppState
Imports MecaLibrary
Imports IxmeTo
Imports IxmeTo.frmCustomMessage

Namespace BribeLor
Partial Public Class Mainmenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the table of contents filled by the most recent lift analysis in LiftAnal_Click.
    ''' </summary>
    Private TEnxpoyRCl As MecaLibrary.MecaOutput.clsTOC_Collection

    ''' <summary>
    ''' Sets the project and output file names, stops if Error_Checking(True) reports errors, then
    ''' collects run options from frmSettings. It hands the run to a new shared progress form with
    ''' StartBGWorker set. Show is modeless, so this method returns without waiting for the
    ''' analysis.
    ''' </summary>
    Private Sub RunProgressAnalysis()

        Try
            setFileName(GlobalState.OutputPath)
            'Only one project at a time can be open.  If a project is already open then this project is closed before opening a
            'new project.  Therefor the file name before saving would still be open and code will not be able to write to project file.
            setOutputFileName(getOutputFileName())

            'Error check before going any further

            If Error_Checking(True) Then
                'Errors must be fixed before program can run analysis.
                Exit Sub
            End If

            Dim settingsDialog As New frmSettings
            ' The second argument tells the dialog whether the riser has guys; for example,
            ' NumGuys = 0 passes False.
            settingsDialog.LaunchForm(Risers.Settings, Risers.NumGuys <> 0, Units)

            ' A cancelled dialog also closes any open output window and clears objAnalOut, so the
            ' next output request opens a fresh window without asking first.
            If settingsDialog.FormCancelled Then
                'Let user exit the mainmenu
                If Not objAnalOut Is Nothing Then
                    objAnalOut.Close()
                End If
                objAnalOut = Nothing
                Exit Sub
            End If

            Dim DampPadEst As Boolean
            Dim Retirement As Boolean

            DampPadEst = settingsDialog.DampPadEst
            Retirement = settingsDialog.Retirement

            ' Replaces any earlier progress form in GlobalState; LiftAnal_Click later calls Clear
            ' and Show on this same instance, so it must exist before that handler runs.
            GlobalState.ProgressForm = New frmProgress
            GlobalState.ProgressForm.DampPadEst = DampPadEst
            GlobalState.ProgressForm.Retirement = Retirement
            GlobalState.ProgressForm.Risers = Risers
            ' Gives the progress form a reference back to this menu so it can reach the menu while
            ' it runs.
            GlobalState.ProgressForm.mainmenu = Me
            GlobalState.ProgressForm.StartBGWorker = True
            GlobalState.ProgressForm.Show()

        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Shows Last_Out in the single output window. With On Error GoTo, any runtime error in the
    ''' body jumps to not_object and the user sees "Output is not Valid." instead of a crash.
    ''' </summary>
    Public Sub LastAnal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LastAnal.Click
        'This forces the program to load the last analysis output.  This is needed when a project was saved and reopened
        'that had analysis errors.  That project can now be viewed here and not by the analysis menu.
        On Error GoTo not_object
        ' A new, empty table of contents is passed here rather than a stored one.
        Dim tableOfContents As New MecaLibrary.MecaOutput.clsTOC_Collection
        ' This instance is replaced in both branches before it is used.
        Dim readingsOut As New frmAnalOutput

        If Not objAnalOut Is Nothing Then
            'This window is already open.  First close this window.
            GlobalState.FreeSpaceBytes = MsgBox("Existing output window will be closed.  Close window?", MsgBoxStyle.YesNo, "Valretro 5")
            ' The dialog's answer is kept in GlobalState.FreeSpaceBytes; on No the existing window
            ' stays open and nothing new is launched.
            If GlobalState.FreeSpaceBytes = vbYes Then
                objAnalOut.Close()

                readingsOut = New frmAnalOutput
                objAnalOut = readingsOut
                ' Warnings follow GlobalState.ShowWarnings here, while the lift output passes
                ' False.
                readingsOut.LaunchForm(Risers.Codes, Last_Out, tableOfContents, "Valretro Analysis Output", Units, Nothing, GlobalState.RowCount, GlobalState.ColumnCount, GlobalState.MinimumValue, GlobalState.MaximumValue, GlobalState.ShowWarnings, False, ProjectName)

            End If
        Else
            'No menu are currently open
            readingsOut = New frmAnalOutput
            objAnalOut = readingsOut
            readingsOut.LaunchForm(Risers.Codes, Last_Out, tableOfContents, "Valretro Analysis Output", Units, Nothing, GlobalState.RowCount, GlobalState.ColumnCount, GlobalState.MinimumValue, GlobalState.MaximumValue, GlobalState.ShowWarnings, False, ProjectName)

            ' Only when no window was open beforehand are the new window's height and width
            ' written back to GlobalState.RowCount and ColumnCount and applied as the maximum
            ' size. These values are handed to the next LaunchForm call.
            GlobalState.RowCount = readingsOut.FrmOutHeight
            GlobalState.ColumnCount = readingsOut.FrmOutWidth
            SetOutMaximumSize(GlobalState.RowCount, GlobalState.ColumnCount)
        End If
        ' Keeps the normal path from falling into the error label below.
        Exit Sub
not_object:

        ' The message gives no details of the error that caused it.
        MsgBox("Output is not Valid.", MsgBoxStyle.OkOnly, Nothing)
    End Sub
    ''' <summary>
    ''' Shows the lift input. When GetIsModified returns False, it runs the lift analysis on the UI
    ''' thread while the progress form is visible, stores the results and shows them in the output
    ''' window.
    ''' </summary>
    Public Sub LiftAnal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LiftAnal.Click
        Try


            'Initial response is not to look at readings
            tbSelfSupported.Checked = True
            Dim frmsettings As New zr018ipMsOcZxYiMia.frmFEM_Lift
            frmsettings.ShowLiftInput(Risers.Lift, Risers.Stack_Ht, Risers.RefElevs, Risers.Codes, CurrentRiser.Diameters, Risers.Settings, Units)
            If Not frmsettings.GetIsModified() Then

                GlobalState.ProgressForm.Clear()
                GlobalState.ProgressForm.Show()

                Dim tableOfContents As New MecaLibrary.MecaOutput.clsTOC_Collection
                ' BBLiftAnalysis fills the passed table of contents and returns the output
                ' collection; the progress form is hidden only after it returns.
                Dim NewLast_Out As MecaLibrary.MecaOutput.clsOutput_Collection = Risers.BBLiftAnalysis(tableOfContents)
                ' Last_Out is updated before the user is asked about closing the window, so
                ' declining still leaves these results available to LastAnal_Click.
                Last_Out = NewLast_Out
                TEnxpoyRCl = tableOfContents
                GlobalState.ProgressForm.Hide()

                Dim readingsOut As New frmAnalOutput
                If Not objAnalOut Is Nothing Then
                    'This window is already open.  First close this window.
                    GlobalState.FreeSpaceBytes = MsgBox("Existing output window will be closed.  Close window?", _
                    MsgBoxStyle.YesNo, "Valretro 5")

                    If GlobalState.FreeSpaceBytes = vbYes Then
                        objAnalOut.Close()

                        readingsOut = New frmAnalOutput
                        objAnalOut = readingsOut
                        ' False for the warnings argument means lift output is shown without
                        ' warnings whatever GlobalState.ShowWarnings holds.
                        readingsOut.LaunchForm(Risers.Codes, NewLast_Out, tableOfContents, "Valretro Lift/Transportation Weights", Units, Nothing, GlobalState.RowCount, GlobalState.ColumnCount, GlobalState.MinimumValue, GlobalState.MaximumValue, False, False, ProjectName)

                    End If
                Else
                    'No menu are currently open
                    readingsOut = New frmAnalOutput
                    objAnalOut = readingsOut
                    readingsOut.LaunchForm(Risers.Codes, NewLast_Out, tableOfContents, "Valretro Lift/Transportation Weights", Units, Nothing, GlobalState.RowCount, GlobalState.ColumnCount, GlobalState.MinimumValue, GlobalState.MaximumValue, False, False, ProjectName)

                    ' The size is saved here as in LastAnal_Click, but SetOutMaximumSize is not
                    ' called.
                    GlobalState.RowCount = readingsOut.FrmOutHeight
                    GlobalState.ColumnCount = readingsOut.FrmOutWidth


                End If

            End If

        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Edits the riser materials. Cancel is read after LaunchForm returns, and the Material flag
    ''' and menu refresh happen only when it is False. The handlers below follow the same pattern
    ''' for their own parts.
    ''' </summary>
    Public Sub Matl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Matl.Click
        Try


            Dim frmsettings As New frmMaterials
            frmsettings.LaunchForm(CurrentRiser.RisMatls, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units)
            If Not frmsettings.Cancel Then
                DwgFlags.Material = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Switches to metric units and saves the choice to Units.txt in the application data folder.
    ''' Units changes before the write, so a failed write leaves Units as METRIC with the menu
    ''' checks already swapped.
    ''' </summary>
    Public Sub Metric_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Metric.Click
        English.Checked = False
        Metric.Checked = True
        Units = "METRIC"
        Try
            ' OpenMode.Output creates or truncates the file, so it holds only the unit name
            ' written next. File number 1 is fixed, and FileOpen throws if that number is already
            ' open.
            FileOpen(1, AppDataSetup.AppDataFileSetup.GetAppDataPath() + "\Units.txt", OpenMode.Output, OpenAccess.Write)
            PrintLine(1, Trim(Units))
            FileClose(1)
            ' Every flag is cleared first, so after a unit change only Dimension, Elevations and
            ' Thickness are set.
            DwgFlags.AllFalse()
            DwgFlags.Dimension = True
            DwgFlags.Elevations = True
            DwgFlags.Thickness = True
            UpdateMainMenu()
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Public Sub mnuActivate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            ' Uses the form's default instance and blocks until the startup dialog closes.
            frmStartup.ShowDialog()
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Exit Sub
        End Try
    End Sub
    Public Sub mnuBP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBP.Click

        Try
            Dim frmsettings As New frmBaseplate

            ' The baseplate dialog also receives the riser diameters and thicknesses.
            frmsettings.LaunchForm(CurrentRiser.Baseplate, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, CurrentRiser.Diameters, CurrentRiser.Thickness, Units)
            If Not frmsettings.Cancel Then
                DwgFlags.Baseplate = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Public Sub mnuBreech_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBreech.Click
        Try
            Dim frmsettings As New frmBreech
            frmsettings.LaunchForm(CurrentRiser.Breech, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units, CurrentRiser.Diameters, CurrentRiser.Thickness)
            If Not frmsettings.Cancel Then
                DwgFlags.Breech = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Public Sub mnuEQ_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub
    Public Sub mnuFlareTip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFlareTip.Click
        Try
            Dim frmsettings As New frmFlareTip
            frmsettings.LaunchForm(CurrentRiser.Flare, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units)
            If Not frmsettings.Cancel Then
                DwgFlags.Flare = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Collects each guy set's GuyLug, in index order, into a temporary collection for the dialog,
    ''' and on accept writes item i back to guy set i. Both loops run over GuySets.Count, so three
    ''' guy sets use indices 0 to 2; with no guy sets an empty collection is shown and nothing is
    ''' written back.
    ''' </summary>
    Public Sub mnuGL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GuyLengthMenuItem.Click
        Try


            Dim frmsettings As New frmGuyLugMain
            Dim GuyLug As New MecaLibrary.Meca_GuyLug.clsGuyLugDetail_Collection
            Dim i As Integer
            For i = 0 To CurrentRiser.Guys.GuySets.Count - 1
                Dim GuySet As MecaLibrary.Module_Guys.clsGuySet
                GuySet = CurrentRiser.Guys.GuySets.Item(i)
                GuyLug.Add(GuySet.GuyLug)
            Next i
            frmsettings.LaunchForm(GuyLug, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units, False)
            If Not frmsettings.Cancel Then
                For i = 0 To CurrentRiser.Guys.GuySets.Count - 1
                    Dim GuySet As MecaLibrary.Module_Guys.clsGuySet
                    GuySet = CurrentRiser.Guys.GuySets.Item(i)
                    ' Guy set i ends up with whatever object the collection holds at index i after
                    ' the dialog.
                    GuySet.GuyLug = GuyLug.Item(i)
                Next i
                DwgFlags.GuyLug = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Public Sub mnuGuide_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGuide.Click

        Dim frmsettings As New frmSupport

        Try
            ' The support dialog is told whether the riser is guyed.
            frmsettings.LaunchForm(CurrentRiser.RisSupports, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units, CurrentRiser.IsGuyed)
            If Not frmsettings.Cancel Then
                DwgFlags.Supports = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Public Sub mnuJacket_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuJacket.Click

        Dim frmsettings As New frmJacket
        Try

            frmsettings.LaunchForm(CurrentRiser.Jackets, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units)
            If Not frmsettings.Cancel Then
                DwgFlags.Jacket = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Edits elevations for the whole Risers collection. When _isConfirmed is False, the first
    ''' riser becomes CurrentRiser, the Extract flag is set and the menu refreshes.
    ''' </summary>
    Public Sub mnuLE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLE.Click
        Dim frmsettings As New ElevationInput.RiserElevationDialog
        Try


            frmsettings.ShowEditor(Risers.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Risers, Units)
            If Not frmsettings._isConfirmed Then
                CurrentRiser = Risers.Item(0)
                DwgFlags.Extract = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Public Sub mnuLift3Point_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLift3Point.Click

    End Sub
    Public Sub mnuOptimize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOptimize.Click

    End Sub
    Public Sub mnuPress_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub
    Public Sub mnuReportError_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportError.Click
        Try

            Dim frmsettings As New frmReportBug(ValretroProjectName)
            ' Passes the license ID, output path and the product and message titles so the report
            ' form can include them.
            frmsettings.LaunchForm(GlobalState.LicenseManager.LicenseID, GlobalState.OutputPath, GlobalState.ProductTitle, GlobalState.ErrorTitle, GlobalState.WarningTitle, GlobalState.InfoTitle, GlobalState.LicenseManager.UserDefinedString2.ToString)
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Public Sub mnuRev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRev.Click
        Try
            Dim args As String = "Notepad++ Revision 5.docx"
            ' Process.Start with a file name opens it in the program associated with its
            ' extension; the name is relative, so it is resolved against the current working
            ' directory.
            Process.Start(args)
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the structural flange editor. Under the ASCE 10-97 stress code it then checks each
    ''' flange, before and regardless of Cancel, and shows at most one warning.
    ''' </summary>
    Public Sub mnuSF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StructuralFlangeMenu.Click
        StructuralFlangeMenu.Checked = True

        Try
            Dim frmsettings As New frmStrucFlgMenu
            frmsettings.LaunchForm(CurrentRiser.StrucFlanges, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, CurrentRiser.Diameters, CurrentRiser.Thickness, Units)
            If CurrentRiser.Codes.Stress = "ASCE 10-97" Then
                For Each Flg As MecaLibrary.StrucFlanges.clsStrucFlange In CurrentRiser.StrucFlanges
                    Dim dAngle
                    ' The value is Dbc·π/Nbolt. For example, Dbc 24 with 12 bolts gives about
                    ' 6.28, which triggers the message, while 16 bolts gives about 4.71, which
                    ' does not. Nbolt 0 with a positive Dbc gives infinity, which also triggers
                    ' it.
                    dAngle = Flg.Dbc * Math.PI / Flg.Nbolt
                    If dAngle > 6 Then  '6 is the max for code checking
                        MsgBox("Too many bolts for code checking.")
                        ' The loop stops at the first flange over the limit, so at most one
                        ' message appears.
                        Exit For
                    End If
                Next Flg
            End If
            If Not frmsettings.Cancel Then
                DwgFlags.StrucFlg = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

End Class
End Namespace
