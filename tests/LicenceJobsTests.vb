Imports System.IO
Imports System.Reflection
Imports MecaLibrary

''' <summary>
''' The licence, update, help, bug-report, about and revision-history jobs from the main window's
''' menus, in limited mode. The licensing stand-in refuses every server call, and no server, mail
''' host or web page is reached: each job runs to the code's own refusal, error or result.
''' </summary>
Public Class LicenceJobsTests

    Private Const Any As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static

    ''' <summary>The program's main window: the default instance the licence code updates.</summary>
    Private Shared Function MainForm() As BribeLor.Mainmenu
        Dim my As Type = GetType(BribeLor.Mainmenu).Assembly.GetType("My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", Any).GetValue(Nothing)
        Return CType(forms.GetType.GetProperty("Mainmenu").GetValue(forms), BribeLor.Mainmenu)
    End Function

    Private Shared Function Item(ByVal name As String) As ToolStripItem
        Return CType(GetType(BribeLor.Mainmenu).GetProperty(name, Any).GetValue(MainForm()), ToolStripItem)
    End Function

    Private Shared Function State(ByVal name As String) As Object
        Dim t As Type = GetType(BribeLor.Mainmenu).Assembly.GetType("AppState.GlobalState")
        If t.GetField(name, Any) IsNot Nothing Then Return t.GetField(name, Any).GetValue(Nothing)
        Return t.GetProperty(name, Any).GetValue(Nothing)
    End Function

    ''' <summary>Limited mode, as the start-up leaves the program without a licence.</summary>
    Private Shared Sub Limited()
        GetType(BribeLor.Mainmenu).Assembly.GetType("AppState.GlobalState").GetField("IsLicensed", Any).SetValue(Nothing, True)
    End Sub

    Private Shared Function Said(ByVal box As Form) As String
        Return CStr(box.GetType.GetField("msgbox_text", Any).GetValue(box))
    End Function

    ''' <summary>Clicks a button after the answer returns, so a dialog it opens goes to the next answer.</summary>
    Private Shared Sub Later(ByVal f As Form, ByVal act As Action)
        f.BeginInvoke(act)
    End Sub

    ''' <summary>Job 69: Help > About shows the version that the start-up set.</summary>
    <Fact>
    Public Sub AboutShowsTheVersionTheStartupSet()
        Meca_Version.Ver.SetVer(1, 0, 0, 0, DateSerial(2000, 1, 1))
        ' No licence: the start-up's own choice (frmStartup) is cancelled, as a user without one does.
        FormDriver.Answer(AddressOf BribeLor.SecuritySoftware.MainStartup,
                          Sub(f) FormDriver.Find(Of Button)(f, "btnCancel").PerformClick())
        Dim version As String = Nothing
        FormDriver.Answer(Sub() Item("About").PerformClick(),
                          Sub(f)
                              version = f.Controls.OfType(Of Label)().Last().Text
                              f.Close()
                          End Sub)
        Assert.Equal("Version 5.4.8.6", version)
        Assert.True(CBool(State("IsLicensed")))
    End Sub

    ''' <summary>
    ''' Job 62: Security > Activation, single workstation: the choice first removes the old licence
    ''' files, whose names are hidden, so the app data folder itself is named and the code's own
    ''' error dialog reports it; the program stays limited.
    ''' </summary>
    <Fact>
    Public Sub ActivationFromTheMenuReportsTheCodesErrorAndStaysLimited()
        Limited()
        Dim appData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Directory.CreateDirectory(appData)
        Dim shown As String = Nothing
        FormDriver.Answer(Sub() Item("mnuActivation").PerformClick(),
                          Sub(f)
                              Assert.IsType(Of BribeLor.frmStartup)(f)
                              FormDriver.Find(Of RadioButton)(f, "optActivate").Checked = True
                              Later(f, Sub() FormDriver.Find(Of Button)(f, "btnContinue").PerformClick())
                          End Sub,
                          Sub(f)
                              shown = FormDriver.Find(Of TextBox)(f, "txtErrorMsg").Text
                              f.Close()
                          End Sub)
        Assert.Contains(appData, shown)
        Assert.True(CBool(State("IsLicensed")))
    End Sub

    ''' <summary>Online activation checks its fields in order: an empty licence number is asked for first.</summary>
    <Fact>
    Public Sub OnlineActivationAsksForTheLicenceNumberFirst()
        Dim frm As New BribeLor.frmActivateOnline
        Dim shown As String = Nothing
        FormDriver.Answer(Sub() frm.ShowDialog(),
                          Sub(f)
                              FormDriver.Find(Of TextBox)(f, "txtLicense").Text = ""
                              Later(f, Sub() FormDriver.Find(Of Button)(f, "OK").PerformClick())
                          End Sub,
                          Sub(box)
                              shown = Said(box)
                              box.Close()
                              Later(frm, Sub() frm.Close())
                          End Sub)
        Assert.Equal("Please enter your Licence Number", shown)
    End Sub

    ''' <summary>
    ''' Job 63: Security > Deactivation is refused by the licence server and leaves the program
    ''' limited. (Limited mode hides the item; its click runs the handler all the same.)
    ''' </summary>
    <Fact>
    Public Sub DeactivationIsRefusedAndTheProgramStaysLimited()
        Limited()
        Dim shown As String = Nothing
        FormDriver.Answer(Sub()
                              Item("mnuDeactivation").PerformClick()
                              Dim f As Form = Application.OpenForms.OfType(Of BribeLor.frmDeactivateOnline)().Single()
                              FormDriver.Find(Of Button)(f, "btnDeactivate").PerformClick()
                          End Sub,
                          Sub(box)
                              shown = Said(box)
                              box.Close()
                          End Sub)
        Assert.StartsWith("Failure to deactivate the license : ", shown)
        Assert.Contains("could not be reached", shown)
        Assert.Empty(Application.OpenForms.OfType(Of BribeLor.frmDeactivateOnline)())
        Assert.True(CBool(State("IsLicensed")))
    End Sub

    ''' <summary>
    ''' Job 64: Security > Floating network: a session is not opened without a licence number, and
    ''' closing the window leaves the limited menu (activation only).
    ''' </summary>
    <Fact>
    Public Sub FloatingLicenceOpensNoSessionWithoutALicenceNumber()
        Limited()
        Dim warned As Boolean = False, session As String = Nothing
        FormDriver.Answer(Sub() Item("mnuFloatingNetwork").PerformClick(),
                          Sub(f)
                              FormDriver.Find(Of TextBox)(f, "txtLicenseID").Text = ""
                              Later(f, Sub() FormDriver.Find(Of Button)(f, "btnOpenSession").PerformClick())
                          End Sub,
                          Sub(box)
                              warned = box.GetType.Name = "MessageBoxForm"
                              box.Close()
                              Dim fn As Form = BribeLor.SecuritySoftware.frmFloatNet
                              session = FormDriver.Find(Of TextBox)(fn, "txtSessionID").Text
                              Later(fn, Sub() FormDriver.Find(Of Button)(fn, "btnClose").PerformClick())
                          End Sub)
        Assert.True(warned)
        Assert.Equal("", session)
        Assert.True(Item("mnuActivation").Available)
        Assert.False(Item("mnuFloatingNetwork").Available)
        Assert.False(Item("mnuDeactivation").Available)
        Assert.False(Item("mnuLicense").Available)
    End Sub

    ''' <summary>Job 65: Security > Licence shows the licence manager's details: no licence is held.</summary>
    <Fact>
    Public Sub LicenceDetailsShowNoLicenceHeld()
        FormDriver.Answer(Sub() Item("mnuLicense").PerformClick())
        Dim f As BribeLor.frmLicense = Application.OpenForms.OfType(Of BribeLor.frmLicense)().Single()
        Dim list As ListView = f.Controls.OfType(Of ListView)().Single()
        Dim rows As Dictionary(Of String, String) = list.Items.Cast(Of ListViewItem)().ToDictionary(Function(i) i.Text, Function(i) i.SubItems(1).Text)
        f.Close()
        Assert.Equal("0", rows("Licence number"))
        Assert.Equal("0", rows("Product option"))
    End Sub

    ''' <summary>
    ''' Job 66: Help > Check for updates: the update service refuses, the code says so and goes on to
    ''' its no-update branch, which clears the user-asked flag. No update window opens.
    ''' </summary>
    <Fact>
    Public Sub CheckForUpdatesReportsTheRefusedServiceAndOffersNoUpdate()
        Dim shown As New List(Of String)
        Dim record As Action(Of Form) = Sub(box)
                                            shown.Add(If(box.GetType.Name = "MessageBoxForm", Said(box), box.GetType.Name))
                                            box.Close()
                                        End Sub
        FormDriver.Answer(Sub() Item("CheckForUpdatesToolStripMenuItem").PerformClick(), record, record, record)
        Assert.Equal(2, shown.Count)
        Assert.Contains("could not be reached", shown(0))
        Assert.Equal("False", CStr(State("UpdateCheckedText")))
    End Sub

    ''' <summary>The update window: an offer returns the user's Download choice; with no update only OK shows.</summary>
    <Fact>
    Public Sub UpdateWindowReturnsTheChoiceOrSaysNoUpdate()
        Dim offer As New BribeLor.frmUpdate
        FormDriver.Answer(Sub() offer.LaunchForm("Version 5.5 is out.", "5.4.8.6", "5.5", False),
                          Sub(f) Later(f, Sub() FormDriver.Find(Of Button)(f, "btnDownload").PerformClick()))
        Assert.True(offer.IsYes)

        Dim none As New BribeLor.frmUpdate
        Dim title As String = Nothing, download As Boolean = True, ok As Boolean = False
        FormDriver.Answer(Sub() none.LaunchForm("", "5.4.8.6", "5.4.8.6", True),
                          Sub(f)
                              title = f.Text
                              download = FormDriver.Find(Of Button)(f, "btnDownload").Visible
                              ok = FormDriver.Find(Of Button)(f, "cmdOK").Visible
                              Later(f, Sub() FormDriver.Find(Of Button)(f, "cmdOK").PerformClick())
                          End Sub)
        Assert.Equal("No Software Updates Available", title)
        Assert.False(download)
        Assert.True(ok)
        Assert.False(none.IsYes)
    End Sub

    ''' <summary>
    ''' Job 67: Help > Report a bug: the report needs sender, recipient and subject; with them, and
    ''' no mail server to take it (the recipient is not an address, so nothing is sent), the code
    ''' says the report could not be sent. The log the report attaches is put where the form looks.
    ''' </summary>
    <Fact>
    Public Sub BugReportNeedsItsFieldsAndSaysWhenItCouldNotBeSent()
        Dim log As String = Nothing
        Dim shown As New List(Of String)
        Dim report As Action(Of String, String) =
            Sub(from, mailTo)
                FormDriver.Answer(Sub() Item("ReportBugToolStripMenuItem").PerformClick(),
                                  Sub(f)
                                      log = CType(f, IxmeTo.frmReportBug).strValretroLog
                                      Directory.CreateDirectory(Path.GetDirectoryName(log.Replace("\", "/")))
                                      File.WriteAllText(log, "log" & vbCrLf)
                                      FormDriver.Find(Of TextBox)(f, "txtFromMailID").Text = from
                                      FormDriver.Find(Of TextBox)(f, "txtToMail").Text = mailTo
                                      Later(f, Sub() FormDriver.Find(Of Button)(f, "btnSubmitBug").PerformClick())
                                  End Sub,
                                  Sub(box)
                                      shown.Add(Said(box))
                                      box.Close()
                                  End Sub)
            End Sub
        Try
            report("", "support desk")
            report("reporter@host.invalid", "support desk")
        Finally
            If log IsNot Nothing AndAlso File.Exists(log) Then File.Delete(log)
            If log IsNot Nothing AndAlso Not Directory.EnumerateFileSystemEntries(Path.GetDirectoryName(log.Replace("\", "/"))).Any() Then Directory.Delete(Path.GetDirectoryName(log.Replace("\", "/")))
        End Try
        Assert.Equal("All the Information are required.", shown(0))
        Assert.StartsWith("The Report Could Not Be Sent At Present.", shown(1))
        Assert.Equal(2, shown.Count)
    End Sub

    ''' <summary>
    ''' Job 68: Help > Contents opens the help file the hidden string names; Mono's help viewer shows
    ''' nothing for it, and no error dialog opens.
    ''' </summary>
    <Fact>
    Public Sub HelpContentsOpensNoErrorDialog()
        Dim opened As String = Nothing
        FormDriver.Answer(Sub() Item("HelpCont").PerformClick(),
                          Sub(f)
                              opened = f.GetType.Name
                              f.Close()
                          End Sub)
        Assert.Null(opened)
    End Sub

    ''' <summary>
    ''' Job 15: File > Revision history opens the revision document; it is not beside the program, so
    ''' the code's own error dialog reports the failed start.
    ''' </summary>
    <Fact>
    Public Sub RevisionHistoryReportsTheMissingDocument()
        Dim trace As String = Nothing
        FormDriver.Answer(Sub() Item("mnuRev").PerformClick(),
                          Sub(f)
                              trace = FormDriver.Find(Of TextBox)(f, "txtMessage").Text
                              f.Close()
                          End Sub)
        Assert.Contains("Process.Start", trace)
        Assert.Contains("mnuRev_Click", trace)
    End Sub

    ''' <summary>
    ''' The demo registration checks its fields before it asks the registration server: first name,
    ''' then an e-mail with "@" and ".", then the phone.
    ''' </summary>
    <Fact>
    Public Sub DemoRegistrationChecksItsFieldsInOrder()
        Dim frm As New BribeLor.frmDemo
        Dim shown As New List(Of String)
        Dim nextClick As Action(Of Action) = Sub(fill) Later(frm, Sub()
                                                                      fill()
                                                                      FormDriver.Find(Of Button)(frm, "btnNext").PerformClick()
                                                                  End Sub)
        FormDriver.Answer(Sub() frm.LaunchForm(False, False),
                          Sub(f) nextClick(Sub()
                                           End Sub),
                          Sub(box)
                              shown.Add(Said(box)) : box.Close()
                              nextClick(Sub()
                                            FormDriver.Find(Of TextBox)(frm, "txtFirstName").Text = "Ann"
                                            FormDriver.Find(Of TextBox)(frm, "txtLastName").Text = "Lee"
                                            FormDriver.Find(Of TextBox)(frm, "txtEmail").Text = "ann.lee.example"
                                        End Sub)
                          End Sub,
                          Sub(box)
                              shown.Add(Said(box)) : box.Close()
                              nextClick(Sub() FormDriver.Find(Of TextBox)(frm, "txtEmail").Text = "ann@lee.example")
                          End Sub,
                          Sub(box)
                              shown.Add(Said(box)) : box.Close()
                              Later(frm, Sub() frm.Close())
                          End Sub)
        Assert.Equal({"Please enter your first name.", "Please enter a valid e-mail address.", "Please enter your phone number."}, shown.ToArray())
    End Sub
End Class
