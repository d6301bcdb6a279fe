Imports System.Reflection
Imports BribeLor
Imports MecaLibrary
Imports MecaLibrary.MecaUnits

''' <summary>
''' Job 25, the guy-wire editor (Derrick > GuyWire, frmGuyWire), and the guyed demo model that the
''' limited mode opens at start (frmLimitedDemo, rdDemoGuy) and analyses to its guy tensions.
''' </summary>
Public Class GuyEditorTests

    ''' <summary>EditorDriver.OpenMain's main window, with the program in its limited mode (as it runs here).</summary>
    Private Shared Function OpenMain() As Mainmenu
        GS("IsLicensed") = True
        Return EditorDriver.OpenMain()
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
                              Pump(Function() done OrElse Not CType(GS("ProgressForm"), Form).Visible, 60000)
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
