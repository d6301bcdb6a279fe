''' <summary>
''' Dialog that requires a non-empty password and exposes it through Password after closing; leaving
''' through btnClose keeps Password unset.
''' </summary>
Public Class frmPasswordConfirmation
    Private _password As String

    Private Sub btnProceed_Click(sender As Object, e As EventArgs) Handles btnProceed.Click
        If txtPassword.Text.Equals(String.Empty) Then
            MessageBox.Show("Please enter password.", "Password Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPassword.Focus()
        Else
            ' Stored before Close and Dispose; Password is backed by a plain field, so the caller
            ' can still read it afterwards.
            Me.Password = txtPassword.Text
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Property Password As String
        Get
            Return _password
        End Get
        Set(value As String)
            _password = value
        End Set
    End Property
End Class
