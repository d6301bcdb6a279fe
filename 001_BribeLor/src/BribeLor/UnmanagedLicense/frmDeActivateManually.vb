Namespace UnmanagedLicenseSample
''' <summary>
''' Manual deactivation, for a computer that can't reach the licence server: the user takes the
''' request shown to the deactivation page elsewhere and pastes what it gives back. Deactivate loads
''' that through the licence manager and, when it loads, removes this installation's licence file
''' and returns the program to its limited mode.
''' </summary>
Public Class frmDeActivateManually
    Inherits Form

    Private _StartupForm As Form
    Private _License As BribeLor.UnmanagedLicense.UnmanagedLicense
    Private txtRequest As New TextBox
    Private txtResponse As New TextBox
    Private WithEvents btnDeactivate As New Button
    Private WithEvents btnCancel As New Button

    Public Sub New(ByVal startupForm As Form, ByVal license As BribeLor.UnmanagedLicense.UnmanagedLicense)
        _StartupForm = startupForm
        _License = license
        ManualLicenseLayout.Build(Me, "Manual Deactivation", "Request (take it to the deactivation page):", txtRequest, "Confirmation given by the deactivation page:", txtResponse, btnDeactivate, "Deactivate", btnCancel)
        txtRequest.Text = ManualLicenseLayout.RequestText(license)
    End Sub

    Private Sub btnDeactivate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeactivate.Click
        If txtResponse.Text.Trim = "" Then
            MessageBox.Show(Me, "Please paste the confirmation given by the deactivation page.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtResponse.Focus()
            Exit Sub
        End If
        If _License.Load(txtResponse.Text.Trim) Then
            System.IO.File.Delete(_License.GetLicenseFilePath())
            AppState.GlobalState.IsLicensed = True
            BribeLor.SecuritySoftware.UpdateMenu()
            MessageBox.Show(Me, "The deactivation is complete.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            MessageBox.Show(Me, "The deactivation failed: " & _License.LastError.ErrorString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
