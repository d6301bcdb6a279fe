Imports System.Reflection
Imports BribeLor
Imports MecaLibrary
Imports MecaLibrary.MecaUnits

''' <summary>
''' Job 25, the guy-wire editor (Derrick > GuyWire, frmGuyWire), and the guyed demo model that the
''' limited mode opens at start (frmLimitedDemo, rdDemoGuy) and analyses to its guy tensions.
''' </summary>
Public Class GuyEditorTests

    ''' <summary>What opened under a Click beyond its answers.</summary>
    Private Shared ReadOnly Stray As New List(Of String)
    ''' <summary>The dialogs answered during a Drive.</summary>
    Private Shared ReadOnly Answered As New List(Of Form)
    Private Shared ReadOnly GlobalStateType As Type = GetType(BribeLor.Mainmenu).Assembly.GetType("AppState.GlobalState")

    Private Shared Sub SetGlobal(ByVal name As String, ByVal value As Object)
        GlobalStateType.GetField(name, BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(Nothing, value)
    End Sub

    ''' <summary>The program's own main window (My.Forms.Mainmenu), which the drawing code draws on.</summary>
    Private Shared Function ProgramMainWindow() As Mainmenu
        Dim myProject As Type = GetType(Mainmenu).Assembly.GetType("My.MyProject")
        Dim forms As Object = myProject.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing)
        ' A window left by an earlier test is dropped (setting it to Nothing disposes it), so Load runs afresh.
        FormDriver.Answer(Sub() forms.GetType.GetProperty("Mainmenu").SetValue(forms, Nothing))
        Return CType(forms.GetType.GetProperty("Mainmenu").GetValue(forms), Mainmenu)
    End Function

    ''' <summary>The main window, shown, holding a 50 ft stack of 3 ft (36 in) diameter and 0.375 in shell.</summary>
    Private Shared Function OpenMain(Optional ByVal units As String = "ENGLISH") As Mainmenu
        ' At start in limited mode no project file is named; the program runs in its limited mode here.
        SetGlobal("OutputPath", "")
        SetGlobal("IsLicensed", True)
        Dim m As Mainmenu = ProgramMainWindow()
        FormDriver.Answer(Sub()
                              m.Show()
                              Application.DoEvents()
                          End Sub)
        m.CurrentRiser.Diameters.Add(0, 3)
        m.CurrentRiser.Diameters.Add(50, 3)
        m.CurrentRiser.Thickness.Add(0, 0.375)
        m.CurrentRiser.Thickness.Add(50, 0.375)
        m.CurrentRiser.Stack_Ht = 50
        m.Units = units
        Return m
    End Function

    ''' <summary>Takes the main window down without its exit prompt.</summary>
    Private Shared Sub CloseMain(ByVal m As Mainmenu)
        FormDriver.Answer(Sub() m.Dispose())
    End Sub

    ''' <summary>Writes the model to a temporary file and reads it back into a new collection.</summary>
    Private Shared Function SaveAndReopen(ByVal m As Mainmenu) As Riser.clsRiser
        Dim path As String = IO.Path.GetTempFileName()
        Dim before As Object = GlobalStateType.GetField("OutputPath", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Try
            SetGlobal("OutputPath", path)
            m.Risers.FileIO("WRITE")
            Dim back As New Riser.clsRiser_Collection
            back.FileIO("READ")
            Return back(0)
        Finally
            SetGlobal("OutputPath", before)
            IO.File.Delete(path)
        End Try
    End Function

    ''' <summary>
    ''' Runs the action with the answers, and gives back what opened beyond them: the text of each
    ''' message box or error dialog, or the form's type name (each is closed).
    ''' </summary>
    Private Shared Function Drive(ByVal act As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim extra As New List(Of String)
        Dim all As List(Of Action(Of Form)) = answers.Select(Function(a) CType(Sub(f)
                                                                                  Answered.Add(f)
                                                                                  a(f)
                                                                              End Sub, Action(Of Form))).ToList()
        For k As Integer = 1 To 8
            all.Add(Sub(f)
                        extra.Add(Describe(f))
                        f.Close()
                    End Sub)
        Next
        Stray.Clear()
        Answered.Clear()
        FormDriver.Answer(act, all.ToArray())
        extra.AddRange(Stray)
        ' The dialogs are disposed here, as Mono's finalizer of an undisposed dialog fails.
        For Each f As Form In Answered
            f.Dispose()
        Next
        Return extra
    End Function

    ''' <summary>The text of a message box or of the program's error dialog, else the form's type name.</summary>
    Private Shared Function Describe(ByVal f As Form) As String
        If f.GetType.FullName.Contains("MessageBox") Then Return MsgText(f)
        If TypeOf f Is IxmeTo.frmCustomMessage Then Return "ERROR " & String.Join(" | ", {"txtMessage", "txtErrorMsg"}.SelectMany(Function(n) f.Controls.Find(n, True)).Select(Function(c) c.Text))
        Return f.GetType.Name
    End Function

    ''' <summary>An answer that notes a message box's text in the list and closes it with the given result.</summary>
    Private Shared Function Note(ByVal list As List(Of String), Optional ByVal result As DialogResult = DialogResult.OK) As Action(Of Form)
        Return Sub(f)
                   list.Add(Describe(f))
                   f.DialogResult = result
               End Sub
    End Function

    ''' <summary>Number of drawn entities on the viewport layer of the given index.</summary>
    Private Shared Function OnLayer(ByVal m As Mainmenu, ByVal layer As Integer) As Integer
        Dim vp = CType(GetType(Mainmenu).GetProperty("MainViewport", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(m), devDept.Eyeshot.ViewportLayout)
        Dim name As String = vp.Layers(layer).Name
        Return vp.Entities.Cast(Of devDept.Eyeshot.Entities.Entity).Count(Function(e) e.LayerName = name)
    End Function

    ''' <summary>
    ''' Clicks a button of a form that is itself being answered, handing each modal form that the click
    ''' opens to the next of the answers (a form with no answer left is closed).
    ''' </summary>
    Private Shared Sub Click(ByVal f As Form, ByVal button As String, ByVal ParamArray answers() As Action(Of Form))
        Within(Sub() FormDriver.Find(Of Button)(f, button).PerformClick(), answers)
    End Sub

    ''' <summary>Runs an action inside a form being answered, handing the modal forms it opens to the answers.</summary>
    Private Shared Sub Within(ByVal act As Action, ByVal ParamArray answers() As Action(Of Form))
        Dim queue As New Queue(Of Action(Of Form))(answers)
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If o.Visible AndAlso o.Modal AndAlso Not before.Contains(o) Then
                                       before.Add(o)
                                       Answered.Add(o)
                                       If queue.Count > 0 Then
                                           queue.Dequeue()(o)
                                       Else
                                           Stray.Add(Describe(o))
                                           o.Close()
                                       End If
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    Private Shared Function MsgText(ByVal f As Form) As String
        Return CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function


    ''' <summary>Cell text of the guy grid or of the deadman grid.</summary>
    Private Shared Function Txt(ByVal f As Form, ByVal grid As String, ByVal col As Object, ByVal row As Integer) As String
        Return CStr(FormDriver.Find(Of DataGridView)(f, grid).Item(col, row).Value)
    End Function

    ''' <summary>
    ''' Job 25 through the menu: on the 50 ft stack a deadman set (the editor's standard values:
    ''' radius 0.7 × 50 = 35 ft at elevation 2 ft, guys at 0/120/240°) and a guy set at 40 ft with
    ''' 2 kips pretension are written to the model on OK, drawn, and kept through save and reopen.
    ''' The limited mode keeps the wire at 7/8 in (a 1/2 in choice is put back): EXIWRC rope of
    ''' breaking strength 39.8 tons = 79.6 kips. Shown again in metric units the set reads
    ''' 40 × 0.3048 = 12.192 m and the radius 10.668 m; Cancel leaves the model.
    ''' </summary>
    <Fact>
    Public Sub GuyWireEditorEditsTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim extra = Drive(Sub() m.GuyWire.PerformClick(),
                              Sub(f)
                                  Click(f, "btnAddDeadman")
                                  Click(f, "btnInsertGuyWires")
                                  Dim g = FormDriver.Find(Of DataGridView)(f, "dgvGuyWireInfo")
                                  g.Item("dgvfElev", 0).Value = "40"
                                  g.Item("dgvfWireDia", 0).Value = "0.5"
                                  g.Item("dgvfPreten", 0).Value = "2"
                                  Click(f, "btnOk")
                              End Sub)
            Assert.Empty(extra)
            Assert.True(OnLayer(m, Module_Eyeshot.LayerGuyWires) > 0)
            For Each guys In {m.CurrentRiser.Guys, SaveAndReopen(m).Guys}
                Assert.Equal(1, guys.GuySets.Count)
                Assert.Equal(3, guys.GuysPerSet)
                With guys.GuySets(0)
                    Assert.Equal(40.0, .Elev, 3)
                    Assert.Equal(0.875, .Dia, 6)
                    Assert.Equal(79.6, .BS, 3)
                    Assert.Equal(2.0, .Pretension, 3)
                End With
                With guys.DMSets(0)
                    Assert.Equal("35/2/0 35/2/120 35/2/240", String.Join(" ", {0, 1, 2}.Select(Function(j) .Radius(j) & "/" & .Elev(j) & "/" & .Orien(j))))
                End With
            Next

            m.Units = "METRIC"
            Dim shown As String = ""
            extra = Drive(Sub() m.GuyWire.PerformClick(),
                          Sub(f)
                              shown = Txt(f, "dgvGuyWireInfo", "dgvfElev", 0) & "/" & Txt(f, "dgvDeadMan", 1, 1)
                              FormDriver.Find(Of DataGridView)(f, "dgvGuyWireInfo").Item("dgvfElev", 0).Value = "5"
                              Click(f, "btnCancel")
                          End Sub)
            Assert.Empty(extra)
            Assert.Equal("12.192/10.668", shown)
            Assert.Equal(40.0, m.CurrentRiser.Guys.GuySets(0).Elev, 3)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' The editor's OK refuses, with the code's own messages, a guy row with a blank elevation, an
    ''' efficiency out of its range (1.5; only 0.8, 0.9 and 1.0 are taken) and guys not ordered from
    ''' the highest down; the dialog stays open and the corrected rows are written.
    ''' </summary>
    <Fact>
    Public Sub GuyWireEditorRejectsBadRows()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim msgs As New List(Of String)
            Dim extra = Drive(Sub() m.GuyWire.PerformClick(),
                              Sub(f)
                                  Click(f, "btnAddDeadman")
                                  Click(f, "btnInsertGuyWires")
                                  Click(f, "btnInsertGuyWires")
                                  Dim g = FormDriver.Find(Of DataGridView)(f, "dgvGuyWireInfo")
                                  g.Item("dgvfElev", 0).Value = ""
                                  Click(f, "btnOk", Note(msgs))
                                  g.Item("dgvfElev", 0).Value = "45"
                                  g.Item("dgvfEff", 1).Value = "1.5"
                                  Click(f, "btnOk", Note(msgs))
                                  g.Item("dgvfEff", 1).Value = "0.8"
                                  g.Item("dgvfElev", 1).Value = "48"
                                  Click(f, "btnOk", Note(msgs))
                                  g.Item("dgvfElev", 1).Value = "20"
                                  Click(f, "btnOk")
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal({"Error, Guy wires data needs to be entered before closing the form.",
                          "Please enter a value for the Guy Wire Efficiency.",
                          "Error, the guy wires must go from highest to lowest guys"}, msgs)
            Assert.Equal({45.0, 20.0}, m.CurrentRiser.Guys.GuySets.Cast(Of Module_Guys.clsGuySet).Select(Function(s) s.Elev))
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>Runs the message loop until the condition holds or the time is up.</summary>
    Private Shared Function Pump(ByVal cond As Func(Of Boolean), ByVal ms As Integer) As Boolean
        Dim sw = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            If cond() Then Return True
            Threading.Thread.Sleep(20)
        End While
        Return cond()
    End Function

    ''' <summary>
    ''' F2 on the main window: the settings dialog (OK), the progress form's worker and the report
    ''' window, whose table of contents is returned; the other dialogs are closed.
    ''' </summary>
    Private Shared Function RunAnalysis(ByVal m As Mainmenu) As List(Of String)
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        IxmeTo.Module_Main.objAnalOut = Nothing
        Dim toc As New List(Of String)
        Dim done As Boolean = False
        FormDriver.Answer(Sub()
                              m.PerformAnal.PerformClick()
                              Pump(Function() done OrElse Not CType(GlobalStateType.GetField("ProgressForm", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Nothing), Form).Visible, 60000)
                          End Sub,
                          Enumerable.Repeat(Of Action(Of Form))(
                              Sub(f)
                                  If f.Name = "frmSettings" Then
                                      FormDriver.Find(Of Button)(f, "OK").PerformClick()
                                  ElseIf TypeOf f Is IxmeTo.frmAnalOutput Then
                                      toc.AddRange(FormDriver.Find(Of TreeView)(f, "TreeView1").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text.Trim))
                                      done = True
                                      f.Close()
                                  Else
                                      f.Close()
                                  End If
                              End Sub, 20).ToArray())
        Return toc
    End Function

    ''' <summary>The report as plain text.</summary>
    Private Shared Function ReportText(ByVal o As MecaOutput.clsOutput_Collection) As String
        Using rtb As New RichTextBox
            o.RTBAdd("", New MecaOutput.clsTOC_Collection, rtb, 0, False, 10, 64)
            Return rtb.Text
        End Using
    End Function

    ''' <summary>
    ''' The guyed demo: in limited mode the start offers frmLimitedDemo, and rdDemoGuy opens
    ''' DEMO GUY_5.m4stk from beside the program (a copy goes to the Desktop): the 260 ft stack of
    ''' 3 ft diameter with one set of three 7/8 in EXIWRC guys at 175 ft, pretensioned to 8 kips and
    ''' anchored 250 ft out. F2 analyses it to a report with the guy wire tensions, whose
    ''' pretension case carries the 8 kips in each guy (less a little for the rope's sag).
    ''' </summary>
    <Fact>
    Public Sub GuyedDemoOpensAtStartAndAnalyses()
        Dim ExeDir As String = IO.Path.GetDirectoryName(Application.ExecutablePath)
        Dim Demo As String = IO.Path.Combine(ExeDir, "DEMO GUY_5.m4stk")
        Dim Placed As Boolean = Not IO.File.Exists(Demo)
        If Placed Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DEMO GUY_5.m4stk"), Demo)
        Try
            Using Env As New ProjectEnvironment
                FormDriver.Answer(Sub() SecuritySoftware.MainStartup(), Sub(f) FormDriver.Find(Of Button)(f, "btnCancel").PerformClick())
                Dim m As Mainmenu = ProjectRun.MainForm()
                Dim offered As Boolean = False
                FormDriver.Answer(Sub()
                                      m.Show()
                                      Pump(Function() Not m.IsLoading, 10000)
                                  End Sub,
                                  Enumerable.Repeat(Of Action(Of Form))(
                                      Sub(f)
                                          If TypeOf f Is IxmeTo.frmLimitedDemo Then
                                              offered = True
                                              FormDriver.Find(Of RadioButton)(f, "rdDemoGuy").Checked = True
                                              FormDriver.Find(Of Button)(f, "btnOk").PerformClick()
                                          ElseIf ProjectRun.IsFileDialog(f) Then
                                              ProjectRun.AcceptFileDialog(f, Nothing)
                                          Else
                                              f.Close()
                                          End If
                                      End Sub, 12).ToArray())
                Assert.True(offered)
                Assert.EndsWith("DEMO GUY_5.m4stk", m.Text)
                Assert.True(IO.File.Exists(IO.Path.Combine(Env.Desktop, "DEMO GUY_5.m4stk")), "no Desktop copy")
                Assert.Equal(260.0, m.CurrentRiser.Stack_Ht, 3)
                Assert.Equal(1, m.CurrentRiser.Guys.GuySets.Count)
                Assert.Equal(3, m.CurrentRiser.Guys.GuysPerSet)
                Assert.Equal(175.0, m.CurrentRiser.Guys.GuySets(0).Elev, 3)

                Dim toc = RunAnalysis(m)
                Assert.Contains("Guy Wire Tensions", toc)
                Dim pre = System.Text.RegularExpressions.Regex.Matches(ReportText(m.Last_Out), "^\s*FTpre\s+1\s+\d\s+[0-9.]+\s+([-0-9.]+)", System.Text.RegularExpressions.RegexOptions.Multiline)
                Assert.Equal(3, pre.Count)
                For Each t As System.Text.RegularExpressions.Match In pre
                    Assert.InRange(Double.Parse(t.Groups(1).Value, Globalization.CultureInfo.InvariantCulture), 7.9, 8.0)
                Next
            End Using
        Finally
            If Placed Then IO.File.Delete(Demo)
        End Try
    End Sub
End Class
