Imports IxmeTo
Imports AppState

Namespace BribeLor
''' <summary>
''' Load switches this dialog to the no-update state, after which only OK is visible, unless
''' LaunchForm offers an update.
''' </summary>
Public Class frmUpdate

    ''' <summary>True when the user chose to update from the offer that LaunchForm shows.</summary>
    Public IsYes As Boolean
    Private _NoUpdate As Boolean = True

    ''' <summary>
    ''' Shows the message in the dialog and waits. With NoUpdate False the dialog offers the update
    ''' from CurrentVersion to NewVersion (Download Now, Remind me Later); otherwise it is the
    ''' no-update dialog.
    ''' </summary>
    Public Sub LaunchForm(ByVal Message As String, ByVal CurrentVersion As String, ByVal NewVersion As String, ByVal NoUpdate As Boolean)
        _NoUpdate = NoUpdate
        wbMessage.DocumentText = Message
        ShowDialog()
    End Sub

    Private Sub btnLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLater.Click
        ' Both exits return Abort. Dispose closes the form, so ShowDialog returns that result.
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.Dispose()
    End Sub

    '29 juin 2015
    Private Sub frmUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not _NoUpdate Then Exit Sub
            ' Overrides the designer title. The caption must match the buttons shown below.
            Me.Text = "No Software Updates Available"

            btnDownload.Hide()
            btnLater.Hide()

            cmdOK.Show()

        Catch ex As Exception
            ' Errors are reported with this form as owner, and the dialog stays open.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    '29 juin 2015 06 21 2200
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Try
            ' From LaunchForm's offer, the caller starts the update and ends the program.
            If Not _NoUpdate Then IsYes = True : Me.Close() : Exit Sub
            Me.Hide()
            ' Str gives a non-negative number a leading space; the trims remove it. Str(1024) is "
            ' 1024", which becomes "1024".
            MsgBox("Restart Automatic download and install of BribeLor" & LTrim(RTrim(Str(FileSizeBytes))) & " for: " & LatestVersion & "", MsgBoxStyle.OkOnly)

            Dim p As String = "http://www.vendor.example/product" & LTrim(RTrim(Str(FileSizeBytes))) & "/" & LTrim(RTrim(LatestVersion)) & ""
            ' The browser is started before End. End stops the process at once, so FormClosing
            ' handlers and the dialog result never run.
            Process.Start(p)
            End
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Exit Sub
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.Dispose()
    End Sub
End Class
End Namespace
