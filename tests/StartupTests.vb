' Runs the program's real start-up in-process and checks what the user would meet. RunProgram
' creates the start-up class by reflection, calls its Run with the command-line arguments, and
' passes each modal form that opens to an answer callback. Meanwhile a timer polls for the main
' form standing visible with no modal form over it; then the look callback reads it and the form
' is closed, which lets Run return. Each test runs inside a ProjectEnvironment and asserts on the
' forms seen and the model read.
Imports System.Reflection

''' <summary>
''' Job 1 and 3 (start-up, limited mode, demo models) and job 2 (a project named on the command
''' line), run through the program's own ApplicationStartup and main form.
''' </summary>
Public Class StartupTests

    ''' <summary>
    ''' Runs ApplicationStartup with the arguments; each modal form that opens goes to answer (frmStartup
    ''' is cancelled, which is the limited mode). Once the main form stands alone, look sees it and it
    ''' is closed.
    ''' </summary>
    Private Shared Sub RunProgram(ByVal args() As String, ByVal answer As Action(Of Form), ByVal look As Action(Of BribeLor.Mainmenu))
        Dim StartType As Type = GetType(BribeLor.Mainmenu).Assembly.GetType("ApplicationSupport.ApplicationStartup")
        ' Passing True lets Activator use a non-public parameterless constructor.
        Dim App As Object = Activator.CreateInstance(StartType, True)
        Dim Looked As Boolean = False
        ' Ticks are handled by the UI thread's message loop, so polling continues while Run and
        ' its modal dialogs pump messages; the 300 ms interval only sets how soon the main form is
        ' noticed.
        Dim Watch As New Timer With {.Interval = 300}
        AddHandler Watch.Tick,
            Sub()
                Dim Open = Application.OpenForms.Cast(Of Form).ToList()
                Dim Main = Open.OfType(Of BribeLor.Mainmenu).FirstOrDefault(Function(x) x.Visible)
                ' Looked makes look run at most once, and waiting out any visible modal form means
                ' look never sees the main form while a dialog is still pending.
                If Looked OrElse Main Is Nothing OrElse Not Main.Visible OrElse Open.Any(Function(f) f.Visible AndAlso f.Modal) Then Exit Sub
                Looked = True
                Watch.Stop()
                Try
                    look(Main)
                Finally
                    ' Closing the main form in Finally ends the run even when look throws.
                    Main.Close()
                End Try
            End Sub
        Dim Answers As New List(Of Action(Of Form))
        ' Thirty identical answers allow up to thirty modal forms per run. frmStartup is always
        ' cancelled (limited mode), and the exit confirmation always takes its exit button, before
        ' the test's own answer is consulted.
        For i As Integer = 1 To 30
            Answers.Add(Sub(f)
                            If TypeOf f Is BribeLor.frmStartup Then
                                FormDriver.Find(Of Button)(f, "btnCancel").PerformClick()
                            ElseIf f.GetType().Name = "ExitConfirmDialog" Then
                                FormDriver.Find(Of Button)(f, "Exit_Renamed").PerformClick()
                            Else
                                answer(f)
                            End If
                        End Sub)
        Next
        Watch.Start()
        Try
            ' The Run overload is picked by its String() signature.
            FormDriver.Answer(Sub() StartType.GetMethod("Run", New Type() {GetType(String())}).Invoke(App, New Object() {args}), Answers.ToArray())
        Finally
            Watch.Dispose()
            ' Dropping My.Forms.Mainmenu gives the next test a fresh main form.
            ProjectRun.DropMainForm()
        End Try
        ' Looked stays False when the timer never found the main form alone, for example when Run
        ' returned first.
        Assert.True(Looked, "the main window was not reached")
    End Sub

    <Fact>
    Public Sub StartInLimitedModeOpensTheChosenDemo()
        ' The demo files are looked up beside the running executable (here the test runner).
        Dim ExeDir As String = IO.Path.GetDirectoryName(Application.ExecutablePath)
        Dim Demo As String = IO.Path.Combine(ExeDir, "BribeLor - DEMO.m4stk")
        ' Placed is True only when the test made the copy itself, so the Finally deletes only that
        ' copy.
        Dim Placed As Boolean = Not IO.File.Exists(Demo)
        If Placed Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BribeLor - DEMO.m4stk"), Demo)
        Dim Seen As New List(Of String)
        Dim Title As String = "", Entities As Integer, TopDia As Double, Height As Double
        Try
            Using Env As New ProjectEnvironment
                RunProgram(New String() {},
                    Sub(f)
                        Seen.Add(f.GetType.Name)
                        If TypeOf f Is IxmeTo.frmLimitedDemo Then
                            FormDriver.Find(Of RadioButton)(f, "rdDemo").Checked = True
                            FormDriver.Find(Of Button)(f, "btnOk").PerformClick()
                        ElseIf ProjectRun.IsFileDialog(f) Then
                            ' The copy to the Desktop under the name it proposes.
                            ProjectRun.AcceptFileDialog(f, Nothing)
                        Else
                            f.Close()
                        End If
                    End Sub,
                    Sub(m)
                        Title = m.Text
                        ' A non-zero entity count in the viewport shows the opened model was
                        ' drawn.
                        Entities = CType(ProjectRun.Member(m, "MainViewport"), devDept.Eyeshot.ViewportLayout).Entities.Count
                        Dim Riser = m.Risers(0)
                        Height = Riser.Stack_Ht
                        TopDia = CType(Riser.Diameters(0), MecaLibrary.Riser_Diameters.clsDiameter).Diameter
                    End Sub)
                Assert.Contains("frmLimitedDemo", Seen)
                Assert.EndsWith("BribeLor - DEMO.m4stk", Title)
                Assert.True(Entities > 0, "no entities drawn")
                ' The self-supported demo as entered: 260 ft (the demo cap), 10 ft across.
                Assert.Equal(260.0, Height)
                Assert.Equal(10.0, TopDia)
                Assert.True(IO.File.Exists(IO.Path.Combine(Env.Desktop, "BribeLor - DEMO.m4stk")), "no Desktop copy")
            End Using
        Finally
            If Placed Then IO.File.Delete(Demo)
        End Try
    End Sub

    <Fact>
    Public Sub ProjectOnTheCommandLineOpensAtStart()
        Using Env As New ProjectEnvironment
            Dim Job As String = IO.Path.Combine(Env.Folder, "job.m4stk")
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BribeLor - DEMO.m4stk"), Job)
            Dim Seen As New List(Of String)
            Dim Title As String = "", Dias As Integer
            RunProgram(New String() {Job},
                Sub(f)
                    Seen.Add(f.GetType.Name)
                    f.Close()
                End Sub,
                Sub(m)
                    Title = m.Text
                    Dias = m.Risers(0).Diameters.Count
                End Sub)
            ' A project named on the command line skips the demo choice entirely.
            Assert.DoesNotContain("frmLimitedDemo", Seen)
            Assert.EndsWith("job.m4stk", Title)
            Assert.Equal(1, Dias)
        End Using
    End Sub

    <Fact>
    Public Sub MissingCommandLineProjectGivesTheCodesMessage()
        Using Env As New ProjectEnvironment
            Dim Texts As New List(Of String)
            RunProgram(New String() {IO.Path.Combine(Env.Folder, "gone.m4stk")},
                Sub(f)
                    Texts.Add(ProjectRun.MessageText(f))
                    f.Close()
                End Sub,
                Sub(m) Exit Sub)
            ' The message names the file by its file name, not the full path.
            Assert.Contains(Texts, Function(t) t.StartsWith("The file gone.m4stk does not exist"))
        End Using
    End Sub
End Class
