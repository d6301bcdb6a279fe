' Runs a riser analysis on a background worker while showing progress text, then opens the
' analysis output window with the result. Load builds a fresh worker, wires its handlers and
' starts it only if StartBGWorker was set beforehand, so Risers, TOC, mainmenu and the flags must
' be assigned before the form loads. Execute picks the output on the worker thread and stores it
' in Output and mainmenu.Last_Out. ExecuteCompleted hides the form and, on success, passes that
' output to a new output window. AddItem sends progress text through the worker while it is busy,
' or writes it straight to the text box otherwise.
Namespace BribeLor
Public Class frmProgress
    Public bgWorker As System.ComponentModel.BackgroundWorker = New System.ComponentModel.BackgroundWorker
    Dim MyRisers As Riser.clsRiser_Collection
    Property Risers() As Riser.clsRiser_Collection
        Set(value As Riser.clsRiser_Collection)
            MyRisers = value
        End Set
        Get
            Return MyRisers
        End Get
    End Property
    Public DampPadEst As Boolean
    Public Retirement As Boolean
    Public StartBGWorker As Boolean = False
    Public TOC As MecaLibrary.MecaOutput.clsTOC_Collection = New MecaLibrary.MecaOutput.clsTOC_Collection
    Public Output As MecaLibrary.MecaOutput.clsOutput_Collection = New MecaLibrary.MecaOutput.clsOutput_Collection
    Public Output_Override As MecaLibrary.MecaOutput.clsOutput_Collection = New MecaLibrary.MecaOutput.clsOutput_Collection
    Public mainmenu As Mainmenu
    Private frm As IxmeTo.frmAnalOutput

    Private Sub frmProgress_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        GC.Collect(2)
        GC.WaitForPendingFinalizers()
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 100

        ' This replaces the worker created by the field initializer, and the handlers below attach
        ' only to this instance.
        bgWorker = New System.ComponentModel.BackgroundWorker
        bgWorker.WorkerSupportsCancellation = True
        bgWorker.WorkerReportsProgress = True

        AddHandler bgWorker.DoWork, AddressOf Execute
        AddHandler bgWorker.RunWorkerCompleted, AddressOf ExecuteCompleted
        AddHandler bgWorker.ProgressChanged, AddressOf BGWorker_ProgressChanged

        If Me.StartBGWorker Then
            bgWorker.RunWorkerAsync()
        End If
    End Sub
    Private Sub Execute(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        ' Retirement takes priority. Otherwise a non-empty override is reused without running the
        ' analysis, and a null or empty override falls through to BBMainAnalysis.
        If Retirement Then
            Output = Risers.Retirement_Thickness(TOC)
        Else
            If Output_Override IsNot Nothing AndAlso Output_Override.Count > 0 Then
                Output = Output_Override
            Else
                Output = Risers.BBMainAnalysis(TOC, DampPadEst)
            End If
        End If

        ' This runs on the worker thread. An exception here or above arrives as e.Error in
        ' ExecuteCompleted, which then hides the form and shows no output.
        mainmenu.Last_Out = Output

        GC.Collect(2)
        GC.WaitForPendingFinalizers()
    End Sub

    Private Sub ExecuteCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Me.Hide()
        If e.Cancelled Then
            Exit Sub
        ElseIf e.Error IsNot Nothing Then
            Exit Sub
        Else
            If Risers.Settings.StaadPro Then
            End If

            ' Either branch leaves IxmeTo.objAnalOut pointing at the new window, and any window
            ' already open is closed first.
            If IxmeTo.objAnalOut IsNot Nothing Then
                IxmeTo.objAnalOut.Close()
                frm = New IxmeTo.frmAnalOutput
                IxmeTo.objAnalOut = frm
            Else
                frm = New IxmeTo.frmAnalOutput
                IxmeTo.objAnalOut = frm
            End If
            frm.LaunchForm(Risers.Codes, Output, TOC, Me.ProductVersion, mainmenu.Units, mainmenu.Last_Selected_TOC, AppState.GlobalState.RowCount, AppState.GlobalState.ColumnCount, AppState.GlobalState.MinimumValue, AppState.GlobalState.MaximumValue, AppState.GlobalState.ShowWarnings, False, mainmenu.ProjectName)

            ' The window's size is read back after launch and stored in global state, so the next
            ' LaunchForm call receives it as RowCount and ColumnCount.
            AppState.GlobalState.RowCount = frm.FrmOutHeight
            AppState.GlobalState.ColumnCount = frm.FrmOutWidth
            mainmenu.Last_Selected_TOC = TOC

            bgWorker.Dispose()
            ' Last_Out still holds the results after this form's reference is cleared.
            Output = Nothing

            GC.Collect(2)
            GC.WaitForPendingFinalizers()
        End If
    End Sub

    Private Sub BGWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        ' ProgressChanged is raised on the UI thread. Messages are dropped once cancellation is
        ' pending or the form is hidden.
        If Not bgWorker.CancellationPending AndAlso Me.Visible Then
            RTBProgress.Visible = True
            RTBProgress.BringToFront()
            AppState.GlobalState.ReportTitle = e.UserState
            RTBProgress.AppendText(e.UserState + ControlChars.CrLf)
            Me.Focus()
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Click, key press and mouse down all show the same prompt. Answering Yes only sets the global
    ''' IsVisible flag.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If System.Windows.Forms.MessageBox.Show("Do you want to cancel?", "Cancel Operation", System.Windows.Forms.MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
            AppState.GlobalState.IsVisible = True
        End If
    End Sub
    Private Sub Button1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Button1.KeyPress
        If System.Windows.Forms.MessageBox.Show("Do you want to cancel?", "Cancel Operation", System.Windows.Forms.MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
            AppState.GlobalState.IsVisible = True
        End If
    End Sub
    Private Sub Button1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseDown
        If System.Windows.Forms.MessageBox.Show("Do you want to cancel?", "Cancel Operation", System.Windows.Forms.MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
            AppState.GlobalState.IsVisible = True
        End If
    End Sub
    Public Sub AddItem(Desc As String)
        ' While the worker runs, the text is sent through ReportProgress so that
        ' BGWorker_ProgressChanged updates the control on the UI thread. The percentage is always
        ' 0, and only the text is used.
        If bgWorker.IsBusy Then
            bgWorker.ReportProgress(0, Desc)
        Else
            RTBProgress.Visible = True
            RTBProgress.BringToFront()
            AppState.GlobalState.ReportTitle = Desc
            RTBProgress.AppendText(Desc + ControlChars.CrLf)
            Me.Focus()
            Me.Refresh()
            If AppState.GlobalState.IsVisible Then
                Exit Sub
            End If
        End If
    End Sub
    Public Sub Clear()
        RTBProgress.Clear()
    End Sub
End Class
End Namespace
