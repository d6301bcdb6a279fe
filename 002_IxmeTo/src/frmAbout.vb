''' <summary>
''' The About box: the program's title and the version that the start-up set.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTitle As New Label
    Friend WithEvents lblVersion As New Label
    Friend WithEvents btnOk As New Button

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(320, 120)
        lblTitle.Location = New Point(12, 15)
        lblTitle.AutoSize = True
        lblTitle.Font = New Font(Me.Font, FontStyle.Bold)
        lblVersion.Location = New Point(12, 45)
        lblVersion.AutoSize = True
        btnOk.Text = "&Ok"
        btnOk.Location = New Point(232, 85)
        Me.Controls.AddRange(New Control() {lblTitle, lblVersion, btnOk})
        Me.AcceptButton = btnOk
        Me.CancelButton = btnOk
    End Sub

    ''' <summary>
    ''' Shows the box modally with the given title and version text.
    ''' </summary>
    Public Sub LaunchForm(ByVal Title As String, ByVal Version As String)
        Me.Text = "About " & Title
        lblTitle.Text = Title
        lblVersion.Text = "Version " & Version
        Me.ShowDialog()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub
End Class
