Namespace UnmanagedLicenseSample
''' <summary>
''' Manual activation, for a computer that can't reach the licence server: the user takes the
''' request shown (licence number and installation) to the activation page elsewhere and pastes the
''' licence it gives back. Activate loads that licence through the licence manager and, when it
''' loads, saves it as this installation's licence file, which the next start checks.
''' </summary>
Public Class frmActivateManually
    Inherits frmManualLicense

    Public Sub New(ByVal startupForm As Form, ByVal license As BribeLor.UnmanagedLicense.UnmanagedLicense)
        MyBase.New(startupForm, license, "Manual Activation", "Request (take it to the activation page):", "Licence given by the activation page:", "Activate", "Please paste the licence given by the activation page.")
    End Sub

    Protected Overrides Sub Apply(ByVal response As String)
        If _License.Load(response) AndAlso _License.SaveLicenseFile() Then
            ' The licence file is checked like any other at the next start.
            MessageBox.Show(Me, "The activation is complete. Please restart the program.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            MessageBox.Show(Me, "The activation failed: " & _License.LastError.ErrorString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class

''' <summary>
''' What the two manual licence forms share: the licence, the request shown, the box for what the
''' licence web page gives back, the action button (which asks for that first) and Cancel.
''' </summary>
Public MustInherit Class frmManualLicense
    Inherits Form

    Private _StartupForm As Form
    Protected _License As BribeLor.UnmanagedLicense.UnmanagedLicense
    Private _MissingResponse As String
    Private txtRequest As New TextBox
    Private txtResponse As New TextBox
    Private WithEvents btnAction As New Button
    Private WithEvents btnCancel As New Button

    Protected Sub New(ByVal startupForm As Form, ByVal license As BribeLor.UnmanagedLicense.UnmanagedLicense, ByVal title As String, ByVal requestCaption As String, ByVal responseCaption As String, ByVal actionText As String, ByVal missingResponse As String)
        _StartupForm = startupForm
        _License = license
        _MissingResponse = missingResponse
        ManualLicenseLayout.Build(Me, title, requestCaption, txtRequest, responseCaption, txtResponse, btnAction, actionText, btnCancel)
        txtRequest.Text = ManualLicenseLayout.RequestText(license)
    End Sub

    ''' <summary>Does the form's work with what the licence web page gave back (trimmed, not empty).</summary>
    Protected MustOverride Sub Apply(ByVal response As String)

    Private Sub btnAction_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAction.Click
        If txtResponse.Text.Trim = "" Then
            MessageBox.Show(Me, _MissingResponse, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtResponse.Focus()
            Exit Sub
        End If
        Apply(txtResponse.Text.Trim)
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
