' Shows an exception to the user in a modal dialog and lets them copy the full exception text or
' mail it as a report. ShowCustomMessage builds the form through the private constructor, keeps it
' in the shared _instance and shows it modally over an optional owner. The Details button switches
' the window between a collapsed and an expanded height. The mail panel collects a sender address
' and an optional description. btnOk_Click hands these to SendEmail, which builds an HTML body
' with GenerateBody, may attach a file and sends through SMTP, returning success as a Boolean.
Imports System.IO
Imports System.Net
Imports System.Net.Mail
Public Class frmCustomMessage

    ''' <summary>
    ''' The exception's full ToString text (type, message and stack trace), used both for the
    ''' clipboard and as the technical part of the mailed report.
    ''' </summary>
    Private ExceptionMsg As String
    Private defaultpanelsize As Integer
    ''' <summary>
    ''' Holds the most recent dialog; each ShowCustomMessage call replaces it.
    ''' </summary>
    Private Shared _instance As frmCustomMessage
    Public Property ProjectName As String
    Public Property SmtpClientHost As String = "smtpout.secureserver.net"
    Public Property SmtpClientUserName As String = "reportabug@mailhost.example"
    Public Property SmtpClientPassword As String = "YOUR_SMTP_PASSWORD"
    Public Property ExcepetionReportMailTo As String = "support@vendor.example"
    Public Property LicenseID As Integer

    Private Sub frmCustomMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form opens collapsed at 225 high; btnDetails_Click grows it to 431 to reveal the
        ' details area, always keeping the width at 463.
        Me.Width = 463
        Me.Height = 225
        txtToMail.Text = ExcepetionReportMailTo
    End Sub

    Private Sub btnDetails_Click(sender As Object, e As EventArgs) Handles btnDetails.Click
        ' The button caption is the toggle state: "Details" means collapsed, so a click expands
        ' and renames it "Hide", and the next click reverses that. Changing either caption string
        ' elsewhere would break the toggle.
        If btnDetails.Text = "Details" Then
            Me.Width = 463
            Me.Height = 431
            btnDetails.Text = "Hide"
        Else
            Me.Width = 463
            Me.Height = 225
            btnDetails.Text = "Details"
        End If
    End Sub

    ''' <summary>
    ''' Private, so instances come only from ShowCustomMessage. The title and ProjectName are taken
    ''' from ValretroProjectName, and LicenseID from CustomMsgLicenseID.
    ''' </summary>
    Private Sub New(ExceptionMsg As Exception, Msg As String, Optional _ProjectName As String = "BribeLor")
        'This call is required by the designer.
        InitializeComponent()
        Me.ExceptionMsg = ExceptionMsg.ToString()
        txtMessage.Text = ExceptionMsg.ToString()
        Me.Text = ValretroProjectName
        txtErrorMsg.Text = Msg
        Me.StartPosition = FormStartPosition.CenterParent
        ProjectName = ValretroProjectName
        LicenseID = CustomMsgLicenseID
    End Sub

    Public Shared Sub ShowCustomMessage(ExceptionMsg As Exception, Msg As String, Optional ProjectName As String = "BribeLor", Optional parent As Form = Nothing)
        _instance = New frmCustomMessage(ExceptionMsg, Msg, ProjectName)
        _instance.Owner = parent
        ' ShowDialog blocks the caller until the user closes the form.
        _instance.ShowDialog()
    End Sub

    Private Sub CopyToClipboard()
        My.Computer.Clipboard.SetText(ExceptionMsg)
        MessageBox.Show("Exception Copied To Clipboard", ProjectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub btnCopyToClipboard_Click(sender As Object, e As EventArgs) Handles btnCopyToClipboard.Click
        CopyToClipboard()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnMail_Click(sender As Object, e As EventArgs) Handles btnMail.Click
        ' Only reveals the input panel; nothing is sent until OK is pressed.
        pnlEmailDetails.Visible = True
        txtFromMailID.Focus()
    End Sub

    Public Function SendEmail(MailFrom As String, Subject As String, MailTo As String, MessageBody As String) As Boolean
        'Build "FROM" e-mail address 

        Try
            Dim message As New MailMessage()
            Dim smtp As New SmtpClient(SmtpClientHost)
            message.[To].Add(MailTo)
            ' The sender's own address is added as a second recipient, so they receive a copy of
            ' the report. A malformed or empty address throws here and ends in the False return
            ' below.
            message.[To].Add(MailFrom)
            message.Subject = Subject
            message.From = New MailAddress(MailFrom)
            message.IsBodyHtml = True

            Dim UserErrorMessage As String = txtUserMessage.Text
            Dim EmailBody As String = GenerateBody(UserErrorMessage, MessageBody)

            message.Body = EmailBody

            ' The attachment is added only when CustomFileName is non-empty and names an existing
            ' file; otherwise the mail goes without one.
            If CustomFileName IsNot Nothing Then
                If CustomFileName.Length > 0 Then

                    Dim AttachmentFilePath As String = CustomFileName
                    Dim CurrentFi As New FileInfo(AttachmentFilePath)

                    If (CurrentFi.Exists) Then

                        Dim attachment1 As Attachment = New Attachment(AttachmentFilePath)

                        message.Attachments.Add(attachment1)

                    End If

                End If
            End If
            ' Add credentials here. 
            smtp.EnableSsl = True
            smtp.UseDefaultCredentials = False
            smtp.Port = 25
            smtp.Credentials = New NetworkCredential(SmtpClientUserName, SmtpClientPassword)
            smtp.Send(message)
            Return True
        Catch ex As Exception
            ' Any failure, such as a bad address, a connection or authentication error or an
            ' unreadable attachment, becomes False and the exception details are dropped.
            Return False
        End Try
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        pnlEmailDetails.Visible = False
        btnDetails.Focus()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' The subject is the short message from txtErrorMsg, and the recipient comes from
        ' txtToMail, which was prefilled at load.
        If SendEmail(txtFromMailID.Text, txtErrorMsg.Text, txtToMail.Text, ExceptionMsg) Then
            MessageBox.Show("The Mail Has Been Sent Successfully.", ProjectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            pnlEmailDetails.Visible = False
            btnDetails.Focus()
            ' The inputs are cleared only after a successful send, so a failed attempt keeps them
            ' for a retry.
            txtUserMessage.Text = ""
            txtFromMailID.Text = ""
        Else
            MessageBox.Show("The Mail Could Not Be Sent At Present.", ProjectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            pnlEmailDetails.Visible = True
            txtFromMailID.Focus()
        End If
    End Sub

    Private Function GenerateBody(UserMessage As String, bodyMessage As String) As String
        Dim emailBody As String = ""

        ' The numeric LicenseID is shown as plain text in the LicenseId row; for example, 1024
        ' becomes "1024".
        Dim ClientCompanyName As String = CStr(LicenseID)

        emailBody += "<TABLE BORDER='1' CELLPADDING='3'>"

        emailBody += "<TR>"
        emailBody += "<TD WIDTH=26%><B> LicenseId </B></TD>"
        emailBody += "<TD WIDTH=60%> " + ClientCompanyName + " </TD>"
        emailBody += "</TR>"

        emailBody += "<TR>"
        ' An empty or Nothing description gives one cell spanning both columns. Both text values
        ' are HTML-encoded, so characters such as < and & in stack traces show literally instead
        ' of being read as markup. Line breaks are not turned into tags, so the trace renders as
        ' one wrapped block.
        If Not String.IsNullOrEmpty(UserMessage) Then
            emailBody += "<TD WIDTH=26%><B> User Entered Error Description </B></TD>"
            emailBody += "<TD WIDTH=60%> " + WebUtility.HtmlEncode(UserMessage) + " </TD>"
        Else
            emailBody += "<TD COLSPAN='2'> No Description Entered </TD>"
        End If
        emailBody += "</TR>"

        emailBody += "<TR>"
        If Not String.IsNullOrEmpty(bodyMessage) Then
            emailBody += "<TD WIDTH=26%><B> Technical Error Details </B></TD>"
            emailBody += "<TD WIDTH=60%> " + WebUtility.HtmlEncode(bodyMessage) + " </TD>"
        Else
            emailBody += "<TD COLSPAN='2'> No Description Entered </TD>"
        End If
        emailBody += "</TR>"

        emailBody += "</TABLE>"

        Return emailBody
    End Function

End Class
