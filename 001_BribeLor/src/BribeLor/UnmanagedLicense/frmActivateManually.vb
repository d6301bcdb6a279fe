Namespace UnmanagedLicenseSample
''' <summary>
''' Manual activation, for a computer that can't reach the licence server: the user takes the
''' request shown (licence number and installation) to the activation page elsewhere and pastes the
''' licence it gives back. Activate loads that licence through the licence manager and, when it
''' loads, saves it as this installation's licence file, which the next start checks.
''' </summary>
Public Class frmActivateManually
    Inherits Form

    Private _StartupForm As Form
    Private _License As BribeLor.UnmanagedLicense.UnmanagedLicense
    Private txtRequest As New TextBox
    Private txtResponse As New TextBox
    Private WithEvents btnActivate As New Button
    Private WithEvents btnCancel As New Button

    Public Sub New(ByVal startupForm As Form, ByVal license As BribeLor.UnmanagedLicense.UnmanagedLicense)
        _StartupForm = startupForm
        _License = license
        ManualLicenseLayout.Build(Me, "Manual Activation", "Request (take it to the activation page):", txtRequest, "Licence given by the activation page:", txtResponse, btnActivate, "Activate", btnCancel)
        txtRequest.Text = ManualLicenseLayout.RequestText(license)
    End Sub

    Private Sub btnActivate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnActivate.Click
        If txtResponse.Text.Trim = "" Then
            MessageBox.Show(Me, "Please paste the licence given by the activation page.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtResponse.Focus()
            Exit Sub
        End If
        If _License.Load(txtResponse.Text.Trim) AndAlso _License.SaveLicenseFile() Then
            ' The licence file is checked like any other at the next start.
            MessageBox.Show(Me, "The activation is complete. Please restart the program.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            MessageBox.Show(Me, "The activation failed: " & _License.LastError.ErrorString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class

''' <summary>
''' The layout shared by the two manual licence forms: the request to take to the licence web
''' page, read-only, above a box for what the page gives back, and the two buttons.
''' </summary>
Friend Module ManualLicenseLayout

    Sub Build(ByVal frm As Form, ByVal title As String, ByVal requestCaption As String, ByVal request As TextBox, ByVal responseCaption As String, ByVal response As TextBox, ByVal action As Button, ByVal actionText As String, ByVal cancel As Button)
        frm.Text = title
        frm.FormBorderStyle = FormBorderStyle.FixedDialog
        frm.MaximizeBox = False
        frm.MinimizeBox = False
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.ClientSize = New Size(480, 330)
        Dim lblRequest As New Label
        lblRequest.Text = requestCaption
        lblRequest.SetBounds(12, 12, 456, 18)
        request.Multiline = True
        request.ReadOnly = True
        request.SetBounds(12, 32, 456, 90)
        Dim lblResponse As New Label
        lblResponse.Text = responseCaption
        lblResponse.SetBounds(12, 132, 456, 18)
        response.Multiline = True
        response.ScrollBars = ScrollBars.Vertical
        response.SetBounds(12, 152, 456, 130)
        action.Text = actionText
        action.SetBounds(312, 294, 75, 25)
        cancel.Text = "Cancel"
        cancel.SetBounds(393, 294, 75, 25)
        frm.Controls.AddRange(New Control() {lblRequest, request, lblResponse, response, action, cancel})
        frm.CancelButton = cancel
    End Sub

    ''' <summary>The installation's licence number, installation ID and computer name.</summary>
    Function RequestText(ByVal license As BribeLor.UnmanagedLicense.UnmanagedLicense) As String
        Return "Licence number: " & license.LicenseID.ToString & vbCrLf &
               "Installation ID: " & license.InstallationID & vbCrLf &
               "Computer: " & Environment.MachineName
    End Function

End Module
End Namespace
