' A modal Windows Forms dialog that collects a bug description and emails it with a log file from
' the user's application-data folder attached, plus an optional input file. The caller stores
' license, file and mail settings through a LaunchForm overload, which then calls ShowDialog. The
' Load handler fills in the log path, recipient and subject. Submitting wraps the description in
' an HTML table with GenerateBody and passes it to SendEmail, which reports failure through its
' Boolean result and ErrorMessage. The log is made read-only when opened for viewing, and reset to
' Normal on submit, cancel and close.
Imports System.Net.Mail
Imports System.Windows.Forms
Imports System.IO

Public Class frmReportBug

#Region "Declarations"
Private _LicenseID As Integer
Private _GprogVer As String
Private _ErrorMessage As String
Public strValretroLog As String
''' <summary>
''' Defaults to True, so the input file is attached unless the user opts out. SendEmail reads it at
''' send time, and the two lnkInputFile handlers flip it.
''' </summary>
Public includeInputFile As Boolean = True
Private _FileName As String

''' <summary>
''' These defaults stay in force when the single-argument LaunchForm is used. The seven-argument
''' overload overwrites all four.
''' </summary>
Private _SmtpClientHost As String = "smtpout.secureserver.net"
Private _SmtpClientUserName As String = "reportabug@vendor.example"
Private _SmtpClientPassword As String = "<SMTP_PASSWORD>"
Private _BugReportMailTo As String = "support@vendor.example"
Private _UserDefinedString2 As String

Public Property SmtpClientHost() As String
    Get
        Return _SmtpClientHost
    End Get
    Set(value As String)
        _SmtpClientHost = value
    End Set
End Property

Public Property SmtpClientUserName() As String
    Get
        Return _SmtpClientUserName
    End Get
    Set(value As String)
        _SmtpClientUserName = value
    End Set
End Property

Public Property SmtpClientPassword() As String
    Get
        Return _SmtpClientPassword
    End Get
    Set(value As String)
        _SmtpClientPassword = value
    End Set
End Property

Public Property BugReportMailTo() As String
    Get
        Return _BugReportMailTo
    End Get
    Set(value As String)
        _BugReportMailTo = value
    End Set
End Property

Public Property ErrorMessage() As String
    Get
        Return _ErrorMessage
    End Get
    Set(ByVal Value As String)
        _ErrorMessage = Value
    End Set
End Property

Public Property FileName() As String
    Get
        Return _FileName
    End Get
    Set(ByVal Value As String)
        _FileName = Value
    End Set
End Property

Public Property LicenseID() As Integer
    Get
        Return _LicenseID
    End Get
    Set(ByVal Value As Integer)
        _LicenseID = Value
    End Set
End Property

Public Property GprogVer() As String
    Get
        Return _GprogVer
    End Get
    Set(ByVal Value As String)
        _GprogVer = Value
    End Set
End Property
''' <summary>
''' Built from ProjectName, which the constructor sets, so the folder follows whatever name the form
''' was created with.
''' </summary>
Public ReadOnly Property getAppDataPath() As String
    Get
        Return System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString() & "\" & ProjectName
    End Get
End Property

Public Property UserDefinedString2() As String
    Get
        Return _UserDefinedString2
    End Get
    Set(ByVal Value As String)
        _UserDefinedString2 = Value
    End Set
End Property

Private _ProjectName As String
Public Property ProjectName() As String
  Get
    Return _ProjectName
  End Get
  Set(ByVal Value As String)
    _ProjectName = Value
  End Set
End Property
#End Region

  ''' <summary>
  ''' Constructor
  ''' </summary>
  ''' <param name="_ProjectName">Project-name of class-library; this is how the library will refer to itself.</param>
  Public Sub New(Optional ByVal _ProjectName As String = "BribeLor")

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    ProjectName = _ProjectName
  End Sub

''' <summary>
''' Every value must be stored before ShowDialog, because the Load handler runs inside that call and
''' reads BugReportMailTo and UserDefinedString2. GprogVer is not set here, so the subject uses
''' whatever value it already holds.
''' </summary>
Public Sub LaunchForm(ByVal _LicenseID As Integer, ByVal _FileName As String, _
                      ByVal _SmtpClientHost As String, ByVal _SmtpClientUserName As String,
                      ByVal _SmtpClientPassword As String, ByVal _BugReportMailTo As String, _
                      ByVal UserDefinedString2 As String)
    LicenseID = _LicenseID
    FileName = _FileName
    SmtpClientHost = _SmtpClientHost
    SmtpClientUserName = _SmtpClientUserName
    SmtpClientPassword = _SmtpClientPassword
    BugReportMailTo = _BugReportMailTo
    Me.UserDefinedString2 = UserDefinedString2
    ShowDialog()
End Sub

''' <summary>
''' Only the license changes here. The SMTP settings, recipient and FileName keep their defaults or
''' earlier values.
''' </summary>
Public Sub LaunchForm(ByVal _LicenseID As Integer)
    LicenseID = _LicenseID
    ShowDialog()
End Sub

''' <summary>
''' Returns True only after Send completes without an exception. Every failure, including an invalid
''' address, lands in the Catch and comes back as False with ErrorMessage filled. ErrorMessage is
''' cleared first, so a successful call leaves it empty.
''' </summary>
Public Function SendEmail(ByVal MailFrom As String, _
                          ByVal Subject As String, ByVal MailTo As String, _
                          ByVal MessageBody As String) As Boolean
  Try
    ErrorMessage = String.Empty

    Dim SendMessg As New MailMessage
        Dim SmtpEmail As New SmtpClient(SmtpClientHost)

        SendMessg.To.Add(MailTo)
        ' The sender address is also added as a recipient, so the person reporting gets a copy.
        SendMessg.To.Add(MailFrom)
        SendMessg.Subject = Subject
        SendMessg.From = New System.Net.Mail.MailAddress(MailFrom)
        SendMessg.IsBodyHtml = True
        SendMessg.Body = MessageBody

        ' The log is checked before anything is sent. If it is missing, the method returns False
        ' with ErrorMessage set, and no mail goes out. strValretroLog is only set in
        ' frmReportBug_Load, so the form must have loaded before this is called.
        If Not (New IO.FileInfo(strValretroLog).Exists) Then
            ErrorMessage = "The Log File Could Not Be Found At: " & strValretroLog
            Return False
        End If

        Dim attachment As System.Net.Mail.Attachment
        ' The log is attached with the media type text/richtext whatever its contents.
        attachment = New System.Net.Mail.Attachment(strValretroLog, "text/richtext")
        SendMessg.Attachments.Add(attachment)

    ' The input file is attached only when a name is set, the user has not excluded it, and the
    ' file exists. A missing input file is skipped silently, unlike the log.
    If FileName IsNot Nothing AndAlso FileName.Length > 0 AndAlso includeInputFile Then
      If (New System.IO.FileInfo(FileName).Exists) Then
        Dim attchInput As New System.Net.Mail.Attachment(FileName)
        SendMessg.Attachments.Add(attchInput)
      End If
    End If


        ' Connects with SSL on port 25, using the stored user name and password instead of the
        ' Windows login.
        SmtpEmail.EnableSsl = True
        SmtpEmail.UseDefaultCredentials = False
        SmtpEmail.Port = 25
    SmtpEmail.Credentials = New System.Net.NetworkCredential(SmtpClientUserName, SmtpClientPassword)
        SmtpEmail.Send(SendMessg)

        Return True
  Catch ex As Exception
    ' Combines the message, the stack trace and, when present, the inner exception's message, so
    ' the dialog can show all three.
    ErrorMessage = ex.Message + " " + ex.StackTrace + vbCrLf
    If ex.InnerException IsNot Nothing Then
      ErrorMessage = ErrorMessage + ex.InnerException.Message
    End If
    Return False
  End Try

End Function

    ''' <summary>
    ''' Builds a two-row table. For example, LicenseID 42 with an empty description gives a
    ''' "LicenseId | 42" row followed by a spanning "No Description Entered" cell. The description
    ''' is inserted as typed.
    ''' </summary>
    Private Function GenerateBody(ByVal bodyMessage As String) As String
        Dim str As String = ""
        ' The Integer converts to String implicitly here.
        Dim strLicenseID As String = LicenseID
        str = str & "<TABLE BORDER='1' CELLPADDING='3'>"
        str = str & "<TR>"
        str = str & "<TD WIDTH=25%><B> LicenseId </B></TD>"
        str = str & "<TD WIDTH=60%> " & strLicenseID & " </TD>"
        str = str & "</TR>"

        str = str & "<TR>"
        If Not String.IsNullOrEmpty(bodyMessage) Then
            str = str & "<TD COLSPAN='2'>" & bodyMessage & "</TD>"
        Else
            str = str & "<TD COLSPAN='2'> No Description Entered </TD>"
        End If
        str = str & "</TR>"

        str = str & "</TABLE>"
        Return str
    End Function

  Private Sub btnSubmitBug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmitBug.Click

    Try

      ' From, To and Subject must all be non-empty, but the description may be blank. Because this
      ' uses And, all three lengths are checked every time.
      If txtFromMailID.Text.Length > 0 And txtToMail.Text.Length > 0 And txtSubject.Text.Length > 0 Then

        Dim strBody As String = GenerateBody(txtDescription.Text)
        ' The wait cursor covers the synchronous send, and each branch restores the default before
        ' showing its message.
        Cursor = Cursors.WaitCursor

        If SendEmail(txtFromMailID.Text, txtSubject.Text, txtToMail.Text, strBody) Then
          Cursor = Cursors.Default
          ' Clears the read-only flag that lnkValretroLog_LinkClicked may have set.
          IO.File.SetAttributes(strValretroLog, FileAttributes.Normal)
          ' ErrorMessage is appended in both branches. After a success it is empty, so only the
          ' success line shows.
          MessageBox.Show("The Report Has Been Sent Successfully." & Environment.NewLine & ErrorMessage, ProjectName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
          Cursor = Cursors.Default
          IO.File.SetAttributes(strValretroLog, FileAttributes.Normal)
          MessageBox.Show("The Report Could Not Be Sent At Present." & Environment.NewLine & ErrorMessage, ProjectName, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
        End If

      Else
        IO.File.SetAttributes(strValretroLog, FileAttributes.Normal)
        MessageBox.Show("All the Information are required.", ProjectName, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
        Exit Sub
      End If

    Catch ex As Exception
      MessageBox.Show("Exception in btnSubmitBug_Click." & Environment.NewLine & ex.Message, ProjectName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Try

  End Sub


  Private Sub frmReportBug_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Try
      ' Case Is <> "" also skips Nothing, because VB compares a null string as equal to "". The
      ' From box then keeps its designer text.
      Select Case UserDefinedString2
        Case Is <> ""
          txtFromMailID.Text = UserDefinedString2
      End Select

      ' For example, with ProjectName "BribeLor" this gives
      ' %AppData%\BribeLor\ValretroLog.txt.
      strValretroLog = Path.Combine(getAppDataPath, "ValretroLog.txt")
      ' Hides the link when no log exists, so the user cannot try to open it.
      If Not (New System.IO.FileInfo(strValretroLog).Exists) Then
        lnkValretroLog.Visible = False
      End If

      ' Pre-fills the recipient, which the user can still edit before submitting.
      txtToMail.Text = BugReportMailTo
      ' No separator is added. ProjectName "BribeLor" with GprogVer " 7 " gives
      ' "BribeLor7 Bug", and a null GprogVer gives "BribeLor Bug".
      txtSubject.Text = ProjectName & Trim(GprogVer) & " Bug"
    Catch ex As Exception
      MessageBox.Show("Exception in frmReportBug_Load." & Environment.NewLine & ex.Message, ProjectName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Try
  End Sub

  Private Sub lnkValretroLog_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkValretroLog.LinkClicked
    Try
      If (New System.IO.FileInfo(strValretroLog).Exists) Then
        ' The file is made read-only before it is opened. It stays that way until submit, cancel
        ' or closing sets it back to Normal.
        IO.File.SetAttributes(strValretroLog, FileAttributes.ReadOnly)
        Diagnostics.Process.Start(strValretroLog)
      End If
    Catch ex As Exception
      MessageBox.Show("Exception in lnkValretroLog_LinkClicked." & Environment.NewLine & ex.Message, ProjectName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Try
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Try
      ' Only the attribute is reset here. Whether the dialog closes depends on the button's
      ' designer settings.
      IO.File.SetAttributes(strValretroLog, FileAttributes.Normal)
    Catch ex As Exception
      MessageBox.Show("Exception in btnCancel_Click." & Environment.NewLine & ex.Message, ProjectName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Try
  End Sub

  Private Sub frmReportBug_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Try
      ' Runs however the dialog closes, so the log is reset to Normal even when the title bar is
      ' used.
      IO.File.SetAttributes(strValretroLog, FileAttributes.Normal)
    Catch ex As Exception
      MessageBox.Show("Exception in frmReportBug_FormClosing." & Environment.NewLine & ex.Message, ProjectName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Try
  End Sub

  Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
    ' Red marks the input file as excluded, and the tooltip explains how to add it back.
    lnkInputFile.LinkColor = Color.Red
    ToolTip1.SetToolTip(lnkInputFile, "To include the input file click on the link.")
    includeInputFile = False
  End Sub

  Private Sub lnkInputFile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInputFile.LinkClicked
    ' Restores the blue link colour and puts the input file back in the next send.
    lnkInputFile.LinkColor = Color.FromArgb(0, 0, 255)
    ToolTip1.SetToolTip(lnkInputFile, "Input file is the current stk file. To remove this file right click on it.")
    includeInputFile = True
  End Sub

End Class
