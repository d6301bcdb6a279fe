' A registration dialog that checks the user's details, sends them as a GET query to a remote
' registration check, and, if the reply carries an insert marker, opens a password form and saves
' the license data. LaunchForm copies the caller's Abort and IsPasswordCorrect flags into the
' form's properties, shows the form modally, then copies the properties back. The Next button is
' where the work happens: each field check runs in order, then the web request, then the password
' step. Any exception in that step is shown in a custom message and the form stays open.
Imports IxmeTo
Imports System.IO
Imports System.Net
Imports AppState
Imports ViewSettings
Namespace BribeLor
Public Class frmDemo

    Private _Abort As Boolean
    Private _SmtpClientHost As String = "smtpcorp.com"
    Private _SmtpClientUserName As String = "registration@mail.example"
    Private _SmtpClientPassword As String = "YOUR_SMTP_PASSWORD"

    Private _ErrorMessage As String
    Private _ILicenseID As Integer
    Private _IsMessageSent As Boolean

    Private _IsPasswordCorrect As Boolean

    ' The messages of the registration checks.
    Private Const LNG_MustEnterFirstName As String = "Please enter your first name."
    Private Const LNG_MustEnterLastName As String = "Please enter your last name."
    Private Const LNG_MustEnterEmail As String = "Please enter a valid e-mail address."
    Private Const LNG_MustEnterPhone As String = "Please enter your phone number."
    Private Const LNG_ProblemEmail As String = "The registration could not be checked for this e-mail address."

    Public Property Abort() As Boolean
        Get
            Return _Abort
        End Get
        Set(ByVal value As Boolean)
            _Abort = value
        End Set
    End Property

    Public Property SmtpClientHost() As String
        Get
            Return _SmtpClientHost
        End Get
        Set(ByVal value As String)
            _SmtpClientHost = value

        End Set
    End Property

    Public Property SmtpClientUserName() As String
        Get
            Return _SmtpClientUserName
        End Get
        Set(ByVal value As String)
            _SmtpClientUserName = value

        End Set
    End Property

    Public Property SmtpClientPassword() As String
        Get
            Return _SmtpClientPassword
        End Get
        Set(ByVal value As String)
            _SmtpClientPassword = value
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

    Public Property LicenseID() As Integer
        Get
            Return _ILicenseID
        End Get
        Set(ByVal Value As Integer)
            _ILicenseID = Value
        End Set
    End Property

    Property IsMessageSent() As Boolean
        Get
            Return _IsMessageSent
        End Get
        Set(ByVal value As Boolean)
            _IsMessageSent = value
        End Set
    End Property


    Property IsPasswordCorrect() As Boolean
        Get
            Return _IsPasswordCorrect
        End Get
        Set(ByVal value As Boolean)
            _IsPasswordCorrect = value
        End Set
    End Property

    ''' <summary>
    ''' The parameters hide the fields of the same name, so inside this method _Abort and
    ''' _IsPasswordCorrect mean the ByRef arguments. The Me.Abort and Me.IsPasswordCorrect
    ''' properties are the only way to reach the form's own state here. The caller gets back
    ''' whatever the properties hold when ShowDialog returns.
    ''' </summary>
    Sub LaunchForm(ByRef _Abort As Boolean, ByRef _IsPasswordCorrect As Boolean)
        Me.Abort = _Abort
        Me.IsPasswordCorrect = _IsPasswordCorrect

        Me.ShowDialog()

        _Abort = Me.Abort
        _IsPasswordCorrect = Me.IsPasswordCorrect

    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmDemo_Load(e As Object, o As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Closes without touching Abort or IsPasswordCorrect, so LaunchForm hands back the values it
    ''' was given.
    ''' </summary>
    Private Sub btnBack_Click(e As Object, o As EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    Private Function CheckEmail(ByVal vEmail As String) As Boolean
        Dim Regex As String
        Dim Match As System.Text.RegularExpressions.Match
        Try
            Regex = "^([0-9a-zA-Z]([-\.\w]*[0-9a-zA-Z])*@([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,9})$"
            Match = System.Text.RegularExpressions.Regex.Match(vEmail.Trim, Regex)

            If Match.Success Then Return True
            Return False

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' The checks run in a fixed order, and the first one that fails shows its message and returns
    ''' before any request is sent.
    ''' </summary>
    Private Sub btnNext_Click(e As Object, o As EventArgs) Handles btnNext.Click

        ' LTrim drops only leading spaces, but a field holding nothing but spaces still trims to
        ' "" and is rejected.
        If LTrim(txtFirstName.Text) = "" Then
            MsgBox(LNG_MustEnterFirstName)
            Exit Sub
        End If

        If LTrim(txtLastName.Text) = "" Then
            MsgBox(LNG_MustEnterLastName)
            Exit Sub
        End If

        If LTrim(txtEmail.Text) = "" Then
            MsgBox(LNG_MustEnterEmail)
            Exit Sub
        End If

        Dim request As HttpWebRequest
        Dim response As HttpWebResponse
        Dim responseStream As Stream
        Dim flagDotContains As Boolean = False
        Dim flagASContains As Boolean = False
        Dim ResponseString As String
        Dim Pos As Integer
        Dim CharStr As String
        Dim i As Integer
        CharStr = LTrim(RTrim(txtEmail.Text))
        For Index = 1 To Len(CharStr)
            If Mid(CharStr, Index, 1) = "." Then flagDotContains = True
            If Mid(CharStr, Index, 1) = "@" Then flagASContains = True
        Next

        If (flagDotContains = False) Or (flagASContains = False) Then
            MsgBox(LNG_MustEnterEmail)
            Exit Sub
        End If


        If LTrim(txtPhone.Text) = "" Then
            MsgBox(LNG_MustEnterPhone)
            Exit Sub
        End If
        Dim Phone As Int64
        ' Val reads only the leading numeric part, so "555-1234" gives 555; "." alone gives 0. The
        ' Double result is converted to Int64 when stored.
        Phone = Val(LTrim(RTrim(txtPhone.Text)))
        Dim WebString As String
        Dim Reader As StreamReader
        ResponseString = String.Empty
        Try


            Dim str As String

            ' Optional fields are added only when they are not blank, and each value is
            ' percent-encoded by QueryValue.
            str = "http://registration.example/index.php?fuseaction=registration.check_user&"
            str &= "first_name=" & QueryValue(LTrim(RTrim(txtFirstName.Text)))
            str &= "&last_name=" & QueryValue(LTrim(RTrim(txtLastName.Text)))
            str &= "&email=" & QueryValue(LTrim(RTrim(txtEmail.Text)))
            If LTrim(RTrim(txtCompany.Text)) <> "" Then str &= "&company=" & QueryValue(LTrim(RTrim(txtCompany.Text)))
            If LTrim(RTrim(txtAddress1.Text)) <> "" Then str &= "&address_1=" & QueryValue(LTrim(RTrim(txtAddress1.Text)))
            If LTrim(RTrim(txtAddress2.Text)) <> "" Then str &= "&address_2=" & QueryValue(LTrim(RTrim(txtAddress2.Text)))
            If LTrim(RTrim(txtCity.Text)) <> "" Then str &= "&city=" & QueryValue(LTrim(RTrim(txtCity.Text)))
            If LTrim(RTrim(txtState.Text)) <> "" Then str &= "&state=province" & QueryValue(LTrim(RTrim(txtState.Text)))
            If LTrim(RTrim(txtZip.Text)) <> "" Then str &= "&zip=" & QueryValue(LTrim(RTrim(txtZip.Text)))
            If LTrim(RTrim(txtCountry.Text)) <> "" Then str &= "&country=" & QueryValue(LTrim(RTrim(txtCountry.Text)))
            ' The phone sent is the parsed number held in Phone, turned back into text, not the
            ' raw text of the field.
            str &= "&phone=" & QueryValue(LTrim(RTrim(Phone)))
            Dim uri As New Uri(str)
            request = HttpWebRequest.Create(uri)
            request.Method = "GET"
            ' A network failure or an error status makes GetResponse throw, and the Catch below
            ' handles it.
            response = request.GetResponse()
            responseStream = response.GetResponseStream()
            Reader = New StreamReader(responseStream, System.Text.Encoding.UTF8)
            ResponseString = Reader.ReadToEnd
            ' The result is read from after the marker up to the last "</" in the reply. Pos is
            ' moved 18 characters past the marker's start, which is 3 past its 15 characters.
            ' Integer.Parse throws if that text is not a whole number, and the Catch then reports
            ' it.
            If ResponseString.Contains("_insertnewuser_") Then
                Pos = ResponseString.IndexOf("_insertnewuser_")
                Pos = Pos + 18
                WebString = ResponseString.Substring(Pos, (ResponseString.LastIndexOf("</") - Pos))
                i = Integer.Parse(WebString)

                ' The password form fills AbortIt and IsPasswordCorrect through its ByRef
                ' arguments. These locals are separate from this form's own properties.
                GlobalState.ProjectType = 3
                Dim AbortIt As Boolean = False
                Dim IsPasswordCorrect As Boolean = False
                Dim PWDform As New IxmeTo.frmInputPassword
                PWDform.LaunchForm(AbortIt, IsPasswordCorrect, txtEmail.Text, ValretroProjectName)
                If AbortIt = True Then
                    MessageBox.Show("Installation/Demo aborted")
                    End
                Else
                    If IsPasswordCorrect = True Then
                        ViewSettings2.SetLicenseData(txtFirstName.Text.Trim, txtLastName.Text.Trim, txtEmail.Text.Trim, txtCompany.Text.Trim, txtAddress1.Text.Trim, txtAddress2.Text.Trim, txtCity.Text.Trim, txtState.Text.Trim, txtZip.Text.Trim, txtCountry.Text.Trim, Phone)
                        ViewSettings2.SaveLicenseData()
                    Else
                        MessageBox.Show("Invalid or unpaid software key")
                        End
                    End If
                End If
                ' This is reached only after the license data has been saved, because both failure
                ' branches end the program first.
                MessageBox.Show("This registration is valid for new installations only")
                Me.Close()
            Else
                MessageBox.Show(LNG_ProblemEmail)
                Exit Sub
            End If

        Catch ex As Exception
            ' The form stays open after an error, so the user can correct the fields and press
            ' Next again.
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Percent-encodes reserved characters so that a value cannot break the query, e.g. "A &amp; B"
    ''' becomes "A%20%26%20B".
    ''' </summary>
    Private Shared Function QueryValue(ByVal value As String) As String
        Return Uri.EscapeDataString(value)
    End Function

    Private Sub txtPhone_KeyPress(e As Object, o As KeyPressEventArgs) Handles txtPhone.KeyPress
        ' Lets through control keys such as Backspace, digits, and "." only. This keeps typed
        ' input in the form that Val can read when the phone number is parsed.
        If Not Char.IsControl(o.KeyChar) AndAlso Not Char.IsDigit(o.KeyChar) AndAlso o.KeyChar <> "."c Then
            o.Handled = True
        End If
    End Sub

End Class
End Namespace
