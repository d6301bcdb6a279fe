Namespace UnmanagedLicenseSample
''' <summary>
''' Manual deactivation, for a computer that can't reach the licence server: the user takes the
''' request shown to the deactivation page elsewhere and pastes what it gives back. Deactivate loads
''' that through the licence manager and, when it loads, removes this installation's licence file
''' and returns the program to its limited mode.
''' </summary>
Public Class frmDeActivateManually
    Inherits frmManualLicense

    Public Sub New(ByVal startupForm As Form, ByVal license As BribeLor.UnmanagedLicense.UnmanagedLicense)
        MyBase.New(startupForm, license, "Manual Deactivation", "Request (take it to the deactivation page):", "Confirmation given by the deactivation page:", "Deactivate", "Please paste the confirmation given by the deactivation page.")
    End Sub

    Protected Overrides Sub Apply(ByVal response As String)
        If _License.Load(response) Then
            System.IO.File.Delete(_License.GetLicenseFilePath())
            AppState.GlobalState.IsLicensed = True
            BribeLor.SecuritySoftware.UpdateMenu()
            MessageBox.Show(Me, "The deactivation is complete.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            MessageBox.Show(Me, "The deactivation failed: " & _License.LastError.ErrorString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
End Namespace
