''' <summary>
''' Collects an activation password in a modal dialog. LaunchForm loads the caller's two flags, the
''' email address and the product title into properties, shows the dialog, then returns the flags
''' through its ByRef parameters. While the dialog is open, OK closes it only when the entry matches
''' a fixed password, Abort sets the abort flag and closes it, and the link opens a trial page
''' chosen by the title.
''' </summary>
Public Class frmInputPassword
    Private _Abort As Boolean
    Public Property Abort() As Boolean
        Get
            Return _Abort
        End Get
        Set(ByVal value As Boolean)
            _Abort = value
        End Set
    End Property
    Private _ErrorMessage As String
    Public Property ErrorMessage() As String
        Get
            Return _ErrorMessage
        End Get
        Set(ByVal value As String)
            _ErrorMessage = value
        End Set
    End Property
    Private _Email As String 'email address used to get password
    Public Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal value As String)
            _Email = value
        End Set
    End Property
    Private _IsPasswordCorrect As Boolean
    Public Property IsPasswordCorrect() As Boolean
        Get
            Return _IsPasswordCorrect
        End Get
        Set(ByVal value As Boolean)
            _IsPasswordCorrect = value
        End Set
    End Property
    Private _WrongPassCnt As Integer
    Private _SoftwareTitle As String
    Public Property SoftwareTitle() As String
        Get
            Return _SoftwareTitle
        End Get
        Set(ByVal value As String)
            _SoftwareTitle = value
        End Set
    End Property
    ''' <summary>
    ''' Both flags come back by reference after ShowDialog. Each keeps its incoming value unless a
    ''' button handler changes it, so closing the window any other way returns them exactly as they
    ''' were passed in.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Abort As Boolean, ByRef _IsPasswordCorrect As Boolean, ByVal _Email As String, ByVal _SoftwareTitle As String)
        Me.Abort = _Abort
        Me.IsPasswordCorrect = _IsPasswordCorrect
        Me.Email = _Email
        Me.SoftwareTitle = _SoftwareTitle
        Me.ShowDialog()

        _IsPasswordCorrect = Me.IsPasswordCorrect
        _Abort = Me.Abort
    End Sub

    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        Me.Abort = True
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The comparison ignores surrounding spaces and letter case of the entry. A mismatch
        ' clears the box, shows the error label and keeps the dialog open for another try.
        If txtPassword.Text.Trim.ToUpper.Equals("BUYMECA".Trim.ToUpper) Then
            Me.IsPasswordCorrect = True
            Me.Close()
        Else
            txtPassword.Text = ""
            ' This must follow the clearing above, because setting Text fires TextChanged, which
            ' hides this label. Reversing the two lines would leave the message hidden.
            lblPassMsg.Visible = True
            txtPassword.Focus()
        End If
    End Sub
    Private Sub frmInputPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblExplanation.Text = "An email has been sent to " + Email + " which provides the password needed to activate the software.  Please enter that password in the box below, and click OK.  If you do not receive an email please double check your spam or junk email folders.  If you don't receive the password, please email support@softwarevendor.example or call 01-555-010-0000."
        lblExplanation.ForeColor = Color.Black
        lblExplanation.Visible = True
        txtPassword.Focus()
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        lblPassMsg.Visible = False
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' UCase makes the title match regardless of case, so "MecaWind" picks the second page. An
        ' unknown title falls to Case Else and opens nothing.
        Select Case UCase(SoftwareTitle)
            Case "MECALUG"
                System.Diagnostics.Process.Start("https://lug-trial.example")
            Case "MECAWIND"
                System.Diagnostics.Process.Start("https://wind-trial.example")
            Case "BRIBELOR"
                System.Diagnostics.Process.Start("https://stack-trial.example")
            Case Else
                'do nothing
        End Select

    End Sub
End Class
