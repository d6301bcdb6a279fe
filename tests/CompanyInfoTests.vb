Imports System.Reflection

''' <summary>
''' Job 11, company info: File > Company Info opens the company editor on the model's company
''' record; OK writes the record and the per-user Company.ini, and the report header shows it.
''' </summary>
Public Class CompanyInfoTests

    Private Const Any As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static

    ''' <summary>The main window in limited mode (as the program runs with no licence) on a new model.</summary>
    Private Shared Function Model() As BribeLor.Mainmenu
        Dim gs As Type = GetType(BribeLor.Mainmenu).Assembly.GetType("AppState.GlobalState")
        gs.GetField("IsLicensed", Any).SetValue(Nothing, True)
        gs.GetField("OutputPath", Any).SetValue(Nothing, "")
        MecaLibrary.Meca_Version.Ver.SetVer(5, 4, 8, 6, DateSerial(2019, 7, 31))
        Dim mm As New BribeLor.Mainmenu
        ' The load gives a message for each command-line argument of the runner (read as model files), then
        ' the limited-mode start asks for a demo model or a new one: a new one is chosen.
        Dim start As Action(Of Form) =
            Sub(f As Form)
                If f.GetType().Name = "frmLimitedDemo" Then
                    FormDriver.Find(Of RadioButton)(f, "rdNew").Checked = True
                    FormDriver.Find(Of Button)(f, "btnOk").PerformClick()
                Else
                    f.Close()
                End If
            End Sub
        FormDriver.Answer(Sub()
                              mm.Show()
                              For i As Integer = 1 To 20
                                  Application.DoEvents()
                              Next
                          End Sub, Enumerable.Repeat(start, 50).ToArray())
        Return mm
    End Function

    ''' <summary>Clicks File > Company Info; the editor goes to the answer, other dialogs are noted (by type) and closed.</summary>
    Private Shared Function Open(ByVal mm As BribeLor.Mainmenu, ByVal answer As Action(Of Form)) As List(Of String)
        Dim others As New List(Of String)
        Dim seen As New List(Of Form)
        Dim item As ToolStripMenuItem = CType(GetType(BribeLor.Mainmenu).GetProperty("CompanyInfoToolStripMenuItem", Any).GetValue(mm), ToolStripMenuItem)
        FormDriver.Answer(Sub() item.PerformClick(),
                          Enumerable.Repeat(Of Action(Of Form))(Sub(f)
                                                                    seen.Add(f)
                                                                    If TypeOf f Is IxmeTo.frmCompanyInfo Then
                                                                        answer(f)
                                                                    Else
                                                                        others.Add(f.GetType().Name)
                                                                        f.Close()
                                                                    End If
                                                                End Sub, 5).ToArray())
        ' The closed dialogs are disposed here: Mono's finalizer fails on a form left to it.
        seen.ForEach(Sub(f) f.Dispose())
        Return others
    End Function

    Private Shared Sub SetText(ByVal f As Form, ByVal name As String, ByVal text As String)
        FormDriver.Find(Of TextBox)(f, name).Text = text
    End Sub

    <Fact>
    Public Sub CompanyEditorWritesTheRecordTheIniFileAndTheReportHeader()
        Dim mm As BribeLor.Mainmenu = Model()
        Dim ini As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Company.ini")
        Try
            ' Cancel keeps the record as it was.
            Dim before As String = mm.Risers.CompanyInfo.CompanyName
            Assert.Empty(Open(mm, Sub(f)
                                      SetText(f, "txtCompanyName", "Nobody")
                                      FormDriver.Find(Of Button)(f, "btnCancel").PerformClick()
                                  End Sub))
            Assert.Equal(before, mm.Risers.CompanyInfo.CompanyName)
            Assert.Empty(Open(mm, Sub(f)
                                      SetText(f, "txtCompanyName", "Acme Stacks")
                                      SetText(f, "txtAddress1", "1 Main St")
                                      SetText(f, "txtCity", "Tulsa")
                                      SetText(f, "txtState", "OK")
                                      SetText(f, "txtZipCode", "74103")
                                      FormDriver.Find(Of Button)(f, "btnOk").PerformClick()
                                  End Sub))
            Dim c As IxmeTo.Module_GeneralInfo.clsCompanyInfo = mm.Risers.CompanyInfo
            Assert.Equal("Acme Stacks|1 Main St|Tulsa|OK|74103", String.Join("|", c.CompanyName, c.CompanyAddress1, c.CompanyCity, c.CompanyState, c.CompanyZip))
            ' The per-user company file the next start and a model without company details read.
            Assert.Contains("Acme Stacks", IO.File.ReadAllText(ini))
            ' The report's header: the company name on its own row (no client), the first address line below it.
            Dim header As List(Of String) = mm.Risers.Proj_Comp_Info(c, mm.Risers.ProjInfo, "ENGLISH").Cast(Of MecaLibrary.MecaOutput.clsOutputLine)().Select(Function(l) l.Text).ToList()
            Dim row As Integer = header.IndexOf("Acme Stacks")
            Assert.True(row >= 0, String.Join(" / ", header))
            Assert.StartsWith("1 Main St", header(row + 1))
            ' A model without a company name (as a new one) gets the company of the per-user file when the editor opens.
            c.CompanyName = ""
            Dim shown As String = Nothing
            Open(mm, Sub(f)
                         shown = FormDriver.Find(Of TextBox)(f, "txtCompanyName").Text & "|" & FormDriver.Find(Of TextBox)(f, "txtCity").Text
                         FormDriver.Find(Of Button)(f, "btnCancel").PerformClick()
                     End Sub)
            Assert.Equal("Acme Stacks|Tulsa", shown)
            Assert.Equal("Acme Stacks", c.CompanyName)
        Finally
            IO.File.Delete(ini)
            IxmeTo.Tracker_Module.IsDataChanged = False
            FormDriver.Answer(Sub() mm.Close())
        End Try
    End Sub

    ''' <summary>A company file that cannot be written (its folder is missing) gives the code's error message and leaves the editor open.</summary>
    <Fact>
    Public Sub CompanyEditorStaysOpenWhenItsFileCannotBeWritten()
        Dim mm As BribeLor.Mainmenu = Model()
        Dim home As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Dim kept As Boolean
        Dim others As List(Of String)
        Try
            ' The steps run after the answer returns, so that the message OK opens gets an answer in turn.
            others = Open(mm, Sub(f) f.BeginInvoke(Sub()
                                                       ' The user's application data folder (XDG_CONFIG_HOME under Mono) is one that does not exist.
                                                       Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", IO.Path.Combine(IO.Path.GetTempPath(), "company-" & Guid.NewGuid().ToString("N")))
                                                       SetText(f, "txtCompanyName", "Acme Stacks")
                                                       FormDriver.Find(Of Button)(f, "btnOk").PerformClick()
                                                       kept = f.Visible
                                                       Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home)
                                                       f.Close()
                                                   End Sub))
        Finally
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home)
            ' The editor had taken the file of the right folder on opening and wrote it before the failing copy.
            IO.File.Delete(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Company.ini"))
            IxmeTo.Tracker_Module.IsDataChanged = False
            FormDriver.Answer(Sub() mm.Close())
        End Try
        Assert.Equal({"frmCustomMessage"}, others)
        Assert.True(kept)
    End Sub
End Class
