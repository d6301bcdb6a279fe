Imports System.Reflection
Imports System.Threading

''' <summary>
''' Analysis and reports (jobs 13, 14, 44-49): the analysis run (F2) through Error_Checking, the
''' settings and progress forms to the report window and its print file, and the last output,
''' lift and shell-property jobs of the Analysis menu. Models are built on a new project in limited
''' mode, at the demo height the limited mode analyses.
''' </summary>
Public Class AnalysisTests

    ''' <summary>
    ''' One set of three guys at the given elevation, anchored 150 ft out at grade at 0, 120 and 240
    ''' degrees: 1 in IWRC rope, 0.4 in² metallic area, 20000 ksi, 10 kips pretension, 100 kips
    ''' breaking strength.
    ''' </summary>
    Private Shared Sub AddGuys(mm As BribeLor.Mainmenu, elev As Double)
        With mm.CurrentRiser.Guys
            .Clear()
            .GuysPerSet = 3
            Dim dm As New MecaLibrary.Module_Guys.clsDMSet
            dm.SetAll("DM 1", 3, New ArrayList From {150.0, 150.0, 150.0}, New ArrayList From {0.0, 0.0, 0.0}, New ArrayList From {0.0, 120.0, 240.0})
            .DMSets.Add(dm)
            Dim gs As New MecaLibrary.Module_Guys.clsGuySet
            gs.Type_Guy = "IWRC" : gs.Dia = 1.0 : gs.Elev = elev : gs.BS = 100 : gs.Pretension = 10
            gs.Modulus = 20000 : gs.Area = 0.4 : gs.Wt = 1.7 : gs.Eff = 1 : gs.StkEff = 1 : gs.DeMEff = 1 : gs.DM_Num = 0
            .GuySets.Add(gs)
        End With
    End Sub

    ''' <summary>
    ''' F2 on the main window: Error_Checking, the settings dialog (OK), the progress form's worker
    ''' and the report window, which onReport inspects before it is closed. Returns the names and
    ''' texts of the dialogs that opened.
    ''' </summary>
    Private Shared Function RunAnalysis(mm As BribeLor.Mainmenu, Optional onReport As Action(Of IxmeTo.frmAnalOutput) = Nothing) As List(Of String)
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        IxmeTo.Module_Main.objAnalOut = Nothing
        Dim seen As New List(Of String)
        Dim done As Boolean = False
        FormDriver.Answer(Sub()
                              mm.PerformAnal.PerformClick()
                              Pump(Function() done OrElse Not CType(GS("ProgressForm"), Form).Visible, 60000)
                          End Sub,
                          Repeat(Sub(f)
                                     seen.Add(f.Name & ":" & DialogText(f))
                                     If f.Name = "frmSettings" Then
                                         FormDriver.Find(Of Button)(f, "OK").PerformClick()
                                     ElseIf TypeOf f Is IxmeTo.frmAnalOutput Then
                                         Try
                                             If onReport IsNot Nothing Then onReport(CType(f, IxmeTo.frmAnalOutput))
                                         Finally
                                             done = True
                                             f.Close()
                                         End Try
                                     Else
                                         f.Close()
                                     End If
                                 End Sub))
        Return seen
    End Function

    ''' <summary>The frequency of mode 1 of the given configuration in the Natural Frequencies table.</summary>
    Private Shared Function Mode1Frequency(report As String, config As String) As Double
        Dim m = System.Text.RegularExpressions.Regex.Match(report, "^\s*" & config & "\s+1\s+([0-9.]+)", System.Text.RegularExpressions.RegexOptions.Multiline)
        Assert.True(m.Success, "no mode 1 of " & config)
        Return Double.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Shared Function TocTitles(f As IxmeTo.frmAnalOutput) As List(Of String)
        Dim titles As New List(Of String)
        For Each n As TreeNode In FormDriver.Find(Of TreeView)(f, "TreeView1").Nodes
            titles.Add(n.Text.Trim)
        Next
        Return titles
    End Function

    ''' <summary>
    ''' Job 44: F2 runs the analysis of the model to the report window, whose table of contents
    ''' lists the code checks, and whose natural frequency is the model's: a uniform cantilever
    ''' tube has f1 = 1.875²/(2π L²)·√(E I / m) = 0.5596/L²·√(E r² g / (2 ρ)). With L = 3120 in,
    ''' r = 59.75 in (mean radius), E = 29e6 psi, ρ = 0.28356 lb/in³, g = 386.09 in/s² this is
    ''' 0.483 Hz; f1 grows with r, so OD 12 ft gives 0.483 × 71.75/59.75 = 0.580 Hz.
    ''' </summary>
    <Fact>
    Public Sub AnalysisReportComesFromTheModel()
        Dim mm = NewMainmenu()
        Try
            BuildStack(mm, 10)
            Dim toc As List(Of String) = Nothing
            Dim seen = RunAnalysis(mm, Sub(f) toc = TocTitles(f))
            Assert.Contains(seen, Function(s) s.StartsWith("frmSettings"))
            Assert.NotNull(toc)
            Assert.Contains("Natural Frequencies", toc)
            Assert.Contains("Stack Compressive Stress Summary", toc)
            Assert.Contains("Stack Worst Stress Summary", toc)
            Dim f10 = Mode1Frequency(ReportText(mm.Last_Out), "Static")
            Assert.InRange(f10, 0.483 * 0.97, 0.483 * 1.03)

            BuildStack(mm, 12)
            RunAnalysis(mm)
            Dim f12 = Mode1Frequency(ReportText(mm.Last_Out), "Static")
            Assert.InRange(f12, 0.58 * 0.97, 0.58 * 1.03)
        Finally
            mm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Job 44, guyed: the report lists the guy tensions, and the pretension case carries the
    ''' entered 10 kips pretension in each guy (less a little for the chord's sag).
    ''' </summary>
    <Fact>
    Public Sub GuyedStackReportsGuyTensions()
        Dim mm = NewMainmenu()
        Try
            BuildStack(mm, 10)
            AddGuys(mm, 200)
            Dim toc As List(Of String) = Nothing
            RunAnalysis(mm, Sub(f) toc = TocTitles(f))
            Assert.Contains("Guy Wire Tensions", toc)
            Dim m = System.Text.RegularExpressions.Regex.Matches(ReportText(mm.Last_Out), "^\s*FTpre\s+1\s+\d\s+[0-9.]+\s+([-0-9.]+)", System.Text.RegularExpressions.RegexOptions.Multiline)
            Assert.Equal(3, m.Count)
            For Each g As System.Text.RegularExpressions.Match In m
                Assert.InRange(Double.Parse(g.Groups(1).Value, Globalization.CultureInfo.InvariantCulture), 9.5, 10.0)
            Next
        Finally
            mm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Job 44, error path: a model without diameters, or with wall thicknesses not in descending
    ''' elevation order, stops at Error_Checking with its message; the settings dialog never opens.
    ''' </summary>
    <Fact>
    Public Sub InvalidModelStopsAtErrorChecking()
        Dim mm = NewMainmenu()
        Try
            BuildStack(mm, 10)
            mm.CurrentRiser.Diameters.Clear()
            Dim seen = RunAnalysis(mm)
            Assert.Equal({":No Element Specified in Interval Variation,Enter at Least One Diameter Value"}, seen.ToArray())

            BuildStack(mm, 10)
            mm.CurrentRiser.Thickness.Clear()
            mm.CurrentRiser.Thickness.Add(0, 0.5)
            mm.CurrentRiser.Thickness.Add(100, 0.375)
            seen = RunAnalysis(mm)
            Assert.Contains(":Wall thickness elevations must be given in order of descending elevation. Re-sort data in order to continue.", seen)
            Assert.DoesNotContain(seen, Function(s) s.StartsWith("frmSettings"))
        Finally
            mm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Jobs 44/13: the sections checked in the report window's table of contents are written by
    ''' Print Menu to the report file that the print form shows, prints and saves.
    ''' </summary>
    <Fact>
    Public Sub CheckedSectionsPrintToTheReportFile()
        Dim mm = NewMainmenu()
        Try
            BuildStack(mm, 10)
            Dim file As String = Nothing
            RunAnalysis(mm, Sub(f)
                                FormDriver.Find(Of Button)(f, "CheckAll").PerformClick()
                                FormDriver.Find(Of Button)(f, "btnPrintMenu").PerformClick()
                                file = f.SelectedHtmlFilePath
                                For Each p In Application.OpenForms.OfType(Of IxmeTo.frmPrintOutput).ToList()
                                    p.Close()
                                Next
                            End Sub)
            Assert.True(IO.File.Exists(file), file)
            Dim html = IO.File.ReadAllText(file)
            Assert.Contains("Natural Frequencies", html)
            Assert.Contains("Wind Loads Applied to Stack", html)
        Finally
            mm.Close()
        End Try
    End Sub

    ''' <summary>Job 45: Last Analysis shows the output of the previous run again.</summary>
    <Fact>
    Public Sub LastAnalysisShowsThePreviousOutput()
        Dim mm = NewMainmenu()
        Try
            BuildStack(mm, 10)
            RunAnalysis(mm)
            Dim last = mm.Last_Out
            Assert.NotNull(last)
            Dim shown As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing
            IxmeTo.Module_Main.objAnalOut = Nothing
            FormDriver.Answer(Sub() mm.LastAnal.PerformClick(),
                              Sub(f)
                                  shown = CType(f, IxmeTo.frmAnalOutput).Output
                                  f.Close()
                              End Sub)
            Assert.Same(last, shown)
        Finally
            mm.Close()
        End Try
    End Sub

    ''' <summary>Job 46: the lift parameters dialog leads to the lift/transportation weight report.</summary>
    <Fact>
    Public Sub LiftAnalysisShowsLiftReport()
        Dim mm = NewMainmenu()
        Try
            BuildStack(mm, 10)
            GS("ProgressForm") = New BribeLor.frmProgress
            IxmeTo.Module_Main.objAnalOut = Nothing
            Dim title As String = Nothing
            Dim toc As List(Of String) = Nothing
            Dim seen As New List(Of String)
            FormDriver.Answer(Sub() mm.LiftAnal.PerformClick(),
                              Repeat(Sub(f)
                                         seen.Add(f.GetType.Name & ":" & DialogText(f))
                                         If TypeOf f Is IxmeTo.frmAnalOutput Then
                                             title = f.Text
                                             toc = TocTitles(CType(f, IxmeTo.frmAnalOutput))
                                         End If
                                         f.Close()
                                     End Sub))
            Assert.True(toc IsNot Nothing, String.Join(" | ", seen))
            Assert.NotNull(toc)
            Assert.NotEmpty(toc)
        Finally
            mm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Job 47: Shell Properties shows the section at elevation 0: OD 120 in, t 0.5 in, so
    ''' A = π/4·(120² − 119²) = 187.71 in².
    ''' </summary>
    <Fact>
    Public Sub ShellPropertiesShowTheSection()
        Dim mm = NewMainmenu()
        Try
            BuildStack(mm, 10)
            Dim cells As New List(Of String)
            Dim seen As New List(Of String)
            FormDriver.Answer(Sub() Menu(mm, "mnuShellProps").PerformClick(),
                              Repeat(Sub(f)
                                         seen.Add(f.GetType.Name & ":" & DialogText(f))
                                         If TypeOf f Is BribeLor.frmShellProp Then
                                             For Each r As DataGridViewRow In CType(Member(f, "dgv"), DataGridView).Rows
                                                 cells.Add(CStr(r.Cells(1).Value))
                                             Next
                                         End If
                                         f.Close()
                                     End Sub))
            Assert.True(cells.Count > 0, String.Join(" | ", seen))
            Assert.Contains(cells, Function(c) c IsNot Nothing AndAlso c.StartsWith("187.71"))
        Finally
            mm.Close()
        End Try
    End Sub
End Class
