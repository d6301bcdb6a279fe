' A fixed-size modal dialog that collects a user name, password and domain for the proxy. The
' constructor lays out three labelled boxes and two buttons. OK builds a NetworkCredential from
' the boxes, passes it to the report builder in the global state, and closes with DialogResult.OK.
' Cancel only closes, so Credentials stays Nothing.
Imports System.Net

Namespace BribeLor.UnmanagedLicense
''' <summary>
''' Asks for the user name, password and domain that the proxy to the licence server needs. OK
''' keeps them as Credentials and hands them to the service connection; they are held in memory
''' only.
''' </summary>
Public Class ProxyCredentialsForm
    Inherits Form

    ''' <summary>
    ''' Stays Nothing until OK is clicked, so a caller can treat Nothing as a cancelled dialog.
    ''' </summary>
    Private _Credentials As NetworkCredential = Nothing
    Private txtUserName As New TextBox
    Private txtPassword As New TextBox
    Private txtDomain As New TextBox
    Private WithEvents btnOK As New Button
    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind the Click handlers to these buttons.
    ''' </summary>
    Private WithEvents btnCancel As New Button

    Public Sub New()
        Me.Text = "Proxy Credentials"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(320, 150)
        AddRow("User name:", txtUserName, 12)
        AddRow("Password:", txtPassword, 44)
        AddRow("Domain:", txtDomain, 76)
        txtPassword.UseSystemPasswordChar = True
        btnOK.Text = "OK"
        btnOK.SetBounds(152, 112, 75, 25)
        btnCancel.Text = "Cancel"
        btnCancel.SetBounds(233, 112, 75, 25)
        ' With DialogResult set, a click on Cancel makes ShowDialog return Cancel.
        btnCancel.DialogResult = DialogResult.Cancel
        Me.Controls.Add(btnOK)
        Me.Controls.Add(btnCancel)
        ' Enter clicks OK and Escape clicks Cancel.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Sub AddRow(ByVal caption As String, ByVal box As TextBox, ByVal top As Integer)
        Dim lbl As New Label
        lbl.Text = caption
        ' The label sits 3 pixels below its box's top so the caption lines up with the box text.
        ' Rows start 32 pixels apart (12, 44, 76).
        lbl.SetBounds(12, top + 3, 80, 20)
        box.SetBounds(96, top, 212, 20)
        Me.Controls.Add(lbl)
        Me.Controls.Add(box)
    End Sub

    ''' <summary>The credentials given with OK, or Nothing.</summary>
    Public ReadOnly Property Credentials() As NetworkCredential
        Get
            Return _Credentials
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' Empty boxes are not refused. An empty user name, password or domain goes into the
        ' credential as an empty string.
        _Credentials = New NetworkCredential(txtUserName.Text, txtPassword.Text, txtDomain.Text)
        AppState.GlobalState.ReportBuilder.SetProxyCredentials(_Credentials)
        ' Set before Close so that ShowDialog returns OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
