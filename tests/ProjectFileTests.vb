Imports System.Reflection

''' <summary>
''' Reaches the main form's Friend members and the program's state by reflection, and answers the
''' file dialogs as a user does (types the name, clicks Open/Save).
''' </summary>
Friend NotInheritable Class ProjectRun
    Private Const Any As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    Private Shared ReadOnly AppAssembly As Assembly = GetType(BribeLor.Mainmenu).Assembly

    ''' <summary>A property or field of the object (or of the type, for a module), public or not.</summary>
    Shared Function Member(ByVal o As Object, ByVal name As String) As Object
        Dim t As Type = If(TypeOf o Is Type, CType(o, Type), o.GetType())
        Dim Target As Object = If(TypeOf o Is Type, Nothing, o)
        Do While t IsNot Nothing
            Dim p = t.GetProperty(name, Any Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(Target)
            Dim f = t.GetField(name, Any Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(Target)
            t = t.BaseType
        Loop
        Throw New MissingMemberException(name)
    End Function

    ''' Closes the main form without its save prompt (as after the prompt was answered).
    Shared Sub CloseMain(ByVal m As Form)
        m.GetType().GetField("IsInitialized", Any).SetValue(m, True)
        FormDriver.Answer(Sub() m.Close())
    End Sub

    Shared Sub SetMember(ByVal t As Type, ByVal name As String, ByVal value As Object)
        Dim p = t.GetProperty(name, Any)
        If p IsNot Nothing Then p.SetValue(Nothing, value) Else t.GetField(name, Any).SetValue(Nothing, value)
    End Sub

    Shared ReadOnly Property GlobalState As Type
        Get
            Return AppAssembly.GetType("AppState.GlobalState")
        End Get
    End Property

    Shared Function OutputPath() As String
        Return CStr(Member(GlobalState, "OutputPath"))
    End Function

    ''' <summary>The program's own main form, My.Forms.Mainmenu (the elevation extract saves through it).</summary>
    Shared Function MainForm() As BribeLor.Mainmenu
        Dim Forms As Object = AppAssembly.GetType("My.MyProject").GetProperty("Forms", Any).GetValue(Nothing)
        Return CType(Member(Forms, "Mainmenu"), BribeLor.Mainmenu)
    End Function

    ''' <summary>Drops My.Forms.Mainmenu (disposing it), so the next use makes a fresh main form.</summary>
    Shared Sub DropMainForm()
        Dim Forms As Object = AppAssembly.GetType("My.MyProject").GetProperty("Forms", Any).GetValue(Nothing)
        Forms.GetType().GetProperty("Mainmenu", Any).SetValue(Forms, Nothing)
    End Sub

    Shared Sub Click(ByVal m As Form, ByVal item As String)
        CType(Member(m, item), ToolStripItem).PerformClick()
    End Sub

    Shared Function IsFileDialog(ByVal f As Form) As Boolean
        Return f.GetType().FullName = "System.Windows.Forms.CommonDialog+DialogForm"
    End Function

    Shared Function FileDialogOf(ByVal f As Form) As FileDialog
        Return CType(f.GetType().GetField("owner", Any).GetValue(f), FileDialog)
    End Function

    ''' <summary>Types the name into the open/save dialog (Nothing keeps the proposed one) and clicks its button.</summary>
    Shared Sub AcceptFileDialog(ByVal f As Form, ByVal name As String)
        Dim Dialog As FileDialog = FileDialogOf(f)
        If name IsNot Nothing Then CType(GetType(FileDialog).GetField("fileNameComboBox", Any).GetValue(Dialog), ComboBox).Text = name
        CType(GetType(FileDialog).GetField("openSaveButton", Any).GetValue(Dialog), Button).PerformClick()
    End Sub

    Shared Function MessageText(ByVal f As Form) As String
        Dim Field = f.GetType().GetField("msgbox_text", Any)
        Return If(Field Is Nothing, f.Text, CStr(Field.GetValue(f)))
    End Function

    ''' <summary>Clicks the MessageBox button with this text.</summary>
    Shared Sub Answer(ByVal f As Form, ByVal button As String)
        Dim b = f.Controls.OfType(Of Button)().First(Function(x) x.Text.Replace("&", "") = button)
        b.PerformClick()
    End Sub

    ''' <summary>FormDriver.Answer from inside an answer: the modal forms already open are passed over.</summary>
    Shared Sub Nested(ByVal act As Action, ByVal ParamArray answers() As Action(Of Form))
        Dim Open As Integer = Application.OpenForms.Cast(Of Form).Count(Function(x) x.Visible AndAlso x.Modal)
        Dim All As New List(Of Action(Of Form))
        For i As Integer = 1 To Open : All.Add(Sub(x) Exit Sub) : Next
        All.AddRange(answers)
        FormDriver.Answer(act, All.ToArray())
    End Sub

    ''' <summary>
    ''' The program's licence start (frmStartup cancelled: limited mode), then the main form, whose
    ''' demo choice is answered Blank.
    ''' </summary>
    Shared Function ShowMain() As BribeLor.Mainmenu
        FormDriver.Answer(Sub() BribeLor.SecuritySoftware.MainStartup(), Sub(f) FormDriver.Find(Of Button)(f, "btnCancel").PerformClick())
        Assert.True(CBool(Member(GlobalState, "IsLicensed")), "not in limited mode")
        Dim m As BribeLor.Mainmenu = MainForm()
        FormDriver.Answer(Sub()
                              m.Show()
                              For i As Integer = 1 To 20
                                  Application.DoEvents()
                                  Threading.Thread.Sleep(20)
                              Next
                          End Sub,
                          AddressOf Blank, AddressOf Blank, AddressOf Blank, AddressOf Blank)
        Return m
    End Function

    Private Shared Sub Blank(ByVal f As Form)
        If TypeOf f Is IxmeTo.frmLimitedDemo Then
            FormDriver.Find(Of RadioButton)(f, "rdNew").Checked = True
            FormDriver.Find(Of Button)(f, "btnOk").PerformClick()
        Else
            f.Close()
        End If
    End Sub

    ''' <summary>Stack geometry editor: one diameter and one thickness row at the stack top (limited mode: 260 ft).</summary>
    Shared Sub EnterGeometry(ByVal m As Form, ByVal dias(,) As String, ByVal thks(,) As String)
        FormDriver.Answer(Sub() Click(m, "mnuStackGeom"),
            Sub(d)
                Dim Dia = FormDriver.Find(Of DataGridView)(d, "dgvDiaList"), Thk = FormDriver.Find(Of DataGridView)(d, "dgvThkList")
                For r As Integer = 0 To dias.GetLength(0) - 1
                    If r > 0 Then Dia.Rows.Add()
                    If r > 0 Then Dia.Item(0, r).Value = dias(r, 0)
                    Dia.Item(1, r).Value = dias(r, 1)
                Next
                For r As Integer = 0 To thks.GetLength(0) - 1
                    If r > 0 Then Thk.Rows.Add()
                    If r > 0 Then Thk.Item(0, r).Value = thks(r, 0)
                    Thk.Item(1, r).Value = thks(r, 1)
                Next
                Nested(Sub() FormDriver.Find(Of Button)(d, "btnOk").PerformClick())
            End Sub)
    End Sub

    Shared Sub SaveAs(ByVal m As Form, ByVal path As String)
        FormDriver.Answer(Sub() Click(m, "SaveAsFile"), Sub(d) AcceptFileDialog(d, path))
    End Sub

    ''' <summary>The riser's diameters and thicknesses as "elev:value" pairs.</summary>
    Shared Function Shape(ByVal m As BribeLor.Mainmenu) As String
        Dim R = m.Risers(0), S As String = ""
        For Each d As MecaLibrary.Riser_Diameters.clsDiameter In R.Diameters : S &= "D" & d.Elevation & ":" & d.Diameter & " " : Next
        For Each t As MecaLibrary.Riser_Thickness.clsThickness In R.Thickness : S &= "T" & t.Elevation & ":" & t.Thickness & " " : Next
        Return S.Trim()
    End Function
End Class

''' <summary>
''' A scratch folder for the test's files, used as the AppData and Desktop folders while the test
''' runs; the program's remembered paths are cleared at the start and the main form closed at the end.
''' </summary>
Friend Class ProjectEnvironment
    Implements IDisposable
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "bribelor-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Desktop As String
    Private ReadOnly Saved As New Dictionary(Of String, String)

    Sub New()
        For Each f In Application.OpenForms.OfType(Of BribeLor.Mainmenu)().ToList()
            ProjectRun.CloseMain(f)
        Next
        ProjectRun.DropMainForm()
        IO.Directory.CreateDirectory(Folder)
        Desktop = IO.Path.Combine(Folder, "Desktop")
        IO.Directory.CreateDirectory(Desktop)
        IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "config"))
        For Each v In {"XDG_CONFIG_HOME", "XDG_DESKTOP_DIR"} : Saved(v) = Environment.GetEnvironmentVariable(v) : Next
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", IO.Path.Combine(Folder, "config"))
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Desktop)
        Reset()
    End Sub

    Private Sub Reset()
        ProjectRun.SetMember(ProjectRun.GlobalState, "OutputPath", "")
        ProjectRun.SetMember(ProjectRun.GlobalState, "PendingMessage", "")
        ProjectRun.SetMember(GetType(BribeLor.Mainmenu).Assembly.GetType("ViewSettings.ViewSettings2"), "PendingValue", "")
        IxmeTo.Tracker_Module.IsDataChanged = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.OfType(Of BribeLor.Mainmenu)().ToList()
            ProjectRun.CloseMain(f)
        Next
        ProjectRun.DropMainForm()
        Reset()
        For Each kv In Saved : Environment.SetEnvironmentVariable(kv.Key, kv.Value) : Next
        Try
            IO.Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub
End Class

''' <summary>
''' Jobs 2 and 4-12, 16 (project files): new, open, recent, save, save as, extract, start-up default,
''' project information and exit, each through the main form's menu as a user runs it.
''' </summary>
Public Class ProjectFileTests

    <Fact>
    Public Sub SavedModelReopensEqualByDialogAndRecentList()
        Using Env As New ProjectEnvironment
            Dim m = ProjectRun.ShowMain()
            ProjectRun.EnterGeometry(m, {{"", "12"}}, {{"", "0.625"}})
            Dim Made As String = ProjectRun.Shape(m)
            Assert.Equal("D260:12 T260:0.625", Made)

            ' Save as: the name typed without extension gets the one the dialog writes.
            Dim Typed As String = IO.Path.Combine(Env.Folder, "stack")
            Dim Filter As String = ""
            FormDriver.Answer(Sub() ProjectRun.Click(m, "SaveAsFile"),
                              Sub(d)
                                  Filter = ProjectRun.FileDialogOf(d).Filter
                                  ProjectRun.AcceptFileDialog(d, Typed)
                              End Sub)
            Dim Saved As String = ProjectRun.OutputPath()
            Assert.True(IO.File.Exists(Saved), "not saved: " & Saved)
            Assert.EndsWith(Saved, m.Text)

            ' New: "save the current file?" No; the model is empty and untitled.
            FormDriver.Answer(Sub() ProjectRun.Click(m, "NewFile"), Sub(b) ProjectRun.Answer(b, "No"))
            Assert.Equal("", ProjectRun.Shape(m))
            Assert.Equal("", ProjectRun.OutputPath())

            ' Open by the dialog: its filter must offer the saved file's extension.
            Dim OpenFilter As String = ""
            FormDriver.Answer(Sub() ProjectRun.Click(m, "OpenFile"),
                              Sub(d)
                                  OpenFilter = ProjectRun.FileDialogOf(d).Filter
                                  ProjectRun.AcceptFileDialog(d, Saved)
                              End Sub)
            Assert.Contains("*" & IO.Path.GetExtension(Saved), OpenFilter.Split("|"c)(1).Split(";"c))
            Assert.Equal(Made, ProjectRun.Shape(m))

            ' Save (job 7) writes the reopened shell (diameters, thicknesses, corrosion, materials) unchanged.
            Dim Sections() As String = {"Riser_0_Dia", "Riser_0_ElevDia", "Riser_0_Thk", "Riser_0_ElevThk", "Riser_0_Cor", "Riser_0_RisMatl"}
            Dim RiserLines = Function() IO.File.ReadAllLines(Saved).Where(Function(l) Sections.Any(Function(k) l.StartsWith(k))).ToList()
            Dim Before = RiserLines()
            IO.File.Delete(Saved)
            ProjectRun.Click(m, "SavFile")
            Assert.Equal(Before, RiserLines())

            ' Open recent: the list shows the file, its item opens it.
            FormDriver.Answer(Sub() ProjectRun.Click(m, "NewFile"), Sub(b) ProjectRun.Answer(b, "No"))
            Dim Recent = CType(ProjectRun.Member(m, "recFile1"), ToolStripMenuItem)
            Assert.Equal(IO.Path.GetFileName(Saved), Recent.Text)
            Recent.PerformClick()
            Assert.Equal(Made, ProjectRun.Shape(m))
            Assert.Equal(Saved, ProjectRun.OutputPath())
        End Using
    End Sub

    <Fact>
    Public Sub ExtractKeepsOnlyItsElevationRange()
        Using Env As New ProjectEnvironment
            Dim m = ProjectRun.ShowMain()
            ' 8 ft from the top (260) down to 100, 12 ft below.
            ProjectRun.EnterGeometry(m, {{"", "8"}, {"100", "12"}}, {{"", "0.5"}})
            Dim Path As String = IO.Path.Combine(Env.Folder, "part.mecs")
            Dim Other As String = ""
            FormDriver.Answer(Sub() ProjectRun.Click(m, "mnuLE"),
                              Sub(d)
                                  FormDriver.Find(Of TextBox)(d, "txtTop").Text = "200"
                                  FormDriver.Find(Of TextBox)(d, "txtBot").Text = "50"
                                  Dim Save As Action(Of Form) = Sub(s)
                                                                    If ProjectRun.IsFileDialog(s) Then ProjectRun.AcceptFileDialog(s, Path) Else Other &= s.GetType().Name & ":" & ProjectRun.MessageText(s) & " "
                                                                End Sub
                                  FormDriver.Answer(Sub() FormDriver.Find(Of Button)(d, "btnOk").PerformClick(), Save, Save, Save)
                              End Sub)
            Assert.True(IO.File.Exists(Path), "not written: " & ProjectRun.OutputPath() & " " & Other)
            ' 200..50 measured from 50. The shell tapers from 8 ft at 260 to 12 ft at 100, so the new
            ' top (200) is 8 + 4 * 60 / 160 = 9.5 ft; 100 becomes 50 at 12 ft; the new base 0 is
            ' 12 ft; the thickness row is cut at the new top. Nothing above 150 is kept.
            Assert.Equal("D150:9.5 D50:12 D0:12 T150:0.5", ProjectRun.Shape(m))
        End Using
    End Sub

    <Fact>
    Public Sub DefaultFileOpensAtTheNextStart()
        Using Env As New ProjectEnvironment
            Dim m = ProjectRun.ShowMain()
            ProjectRun.EnterGeometry(m, {{"", "9"}}, {{"", "0.375"}})
            Dim Path As String = IO.Path.Combine(Env.Folder, "default.mecs")
            ProjectRun.SaveAs(m, Path)
            FormDriver.Answer(Sub() ProjectRun.Click(m, "SaveCurrentFileAsDefault"))
            ProjectRun.CloseMain(m)

            ' The next start: no demo choice, the default project is open and titled.
            ProjectRun.SetMember(ProjectRun.GlobalState, "OutputPath", "")
            Dim Seen As New List(Of String)
            Dim Again = ProjectRun.MainForm()
            FormDriver.Answer(Sub()
                                  Again.Show()
                                  For i As Integer = 1 To 20
                                      Application.DoEvents()
                                      Threading.Thread.Sleep(20)
                                  Next
                              End Sub, Sub(f)
                                           Seen.Add(f.GetType().Name)
                                           f.Close()
                                       End Sub)
            Assert.DoesNotContain("frmLimitedDemo", Seen)
            Assert.Equal(Path, ProjectRun.OutputPath())
            Assert.EndsWith("default.mecs", Again.Text)
            Assert.Equal("D260:9 T260:0.375", ProjectRun.Shape(Again))
        End Using
    End Sub

    <Fact>
    Public Sub ProjectInformationIsKeptAndSaved()
        Using Env As New ProjectEnvironment
            Dim m = ProjectRun.ShowMain()
            FormDriver.Answer(Sub() ProjectRun.Click(m, "ProjInfo"),
                              Sub(d)
                                  FormDriver.Find(Of TextBox)(d, "txtProjectNumber").Text = "P-17"
                                  FormDriver.Find(Of TextBox)(d, "txtClientName").Text = " Acme Refining "
                                  FormDriver.Find(Of Button)(d, "btnOk").PerformClick()
                              End Sub)
            Assert.Equal("P-17", m.Risers.ProjInfo.ProjectNumber)
            Assert.Equal("Acme Refining", m.Risers.ProjInfo.ClientName)
            Dim Path As String = IO.Path.Combine(Env.Folder, "info.mecs")
            ProjectRun.SaveAs(m, Path)
            Assert.Contains("PROJECTINFO.PROJECTNUMBER = P-17", IO.File.ReadAllLines(Path))

            ' Cancel leaves the record as it was.
            FormDriver.Answer(Sub() ProjectRun.Click(m, "ProjInfo"),
                              Sub(d)
                                  FormDriver.Find(Of TextBox)(d, "txtProjectNumber").Text = "X"
                                  FormDriver.Find(Of Button)(d, "btnCancel").PerformClick()
                              End Sub)
            Assert.Equal("P-17", m.Risers.ProjInfo.ProjectNumber)
        End Using
    End Sub

    <Fact>
    Public Sub ExitAsksToSaveAChangedModelAndSavesOnSave()
        Using Env As New ProjectEnvironment
            Dim m = ProjectRun.ShowMain()
            Dim Path As String = IO.Path.Combine(Env.Folder, "exit.mecs")
            ProjectRun.SaveAs(m, Path)
            ProjectRun.EnterGeometry(m, {{"", "11"}}, {{"", "0.75"}})

            ' Cancel: the prompt shows, the window stays.
            Dim Prompt As String = ""
            FormDriver.Answer(Sub() ProjectRun.Click(m, "ExitProgram"),
                              Sub(d)
                                  Prompt = FormDriver.Find(Of Label)(d, "Label1").Text
                                  FormDriver.Find(Of Button)(d, "btnCancel").PerformClick()
                              End Sub)
            Assert.Equal("Do you want to save " & Path & "?", Prompt)
            Assert.True(m.Visible)
            Assert.DoesNotContain("D260:11", IO.File.ReadAllText(Path).Replace(" ", ""))

            ' Save: the changed model is written and the window closes.
            FormDriver.Answer(Sub() ProjectRun.Click(m, "ExitProgram"),
                              Sub(d) FormDriver.Find(Of Button)(d, "Save").PerformClick())
            Assert.False(m.Visible)
            Assert.Contains("Riser_0_Dia_0 = 11", IO.File.ReadAllLines(Path))
        End Using
    End Sub
End Class
