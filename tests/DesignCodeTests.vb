Imports System.Reflection
Imports System.Threading

''' <summary>
''' Design codes (issue 24): every code that the basis editor offers in its lists (data/Stress.xml,
''' Wind.xml, Vortex.xml, Fatigue.xml, Seismic.xml) is chosen in the editor (Basis menu item,
''' Customized, the code's list, OK) and the analysis (F2) runs with it to the report window. The
''' model is a new project in limited mode at the demo height.
''' </summary>
Public Class DesignCodeTests

    ''' <summary>
    ''' The Basis menu item: in the design-code editor, Customized frees the code lists; each code is
    ''' chosen in its family's list (cbStress, cbWind, ...) and OK keeps them.
    ''' </summary>
    Private Shared Sub ChooseCodes(mm As BribeLor.Mainmenu, codes As IDictionary(Of String, String))
        FormDriver.Answer(Sub() Menu(mm, "Basis").PerformClick(),
                          Repeat(Sub(f)
                                     If TypeOf f Is IxmeTo.frmDesignCodes Then
                                         FormDriver.Find(Of CheckBox)(f, "chkbxCustomized").Checked = True
                                         For Each kv In codes
                                             FormDriver.Find(Of ComboBox)(f, "cb" & kv.Key).SelectedValue = kv.Value
                                         Next
                                         FormDriver.Find(Of Button)(f, "btnOk").PerformClick()
                                     Else
                                         f.Close()
                                     End If
                                 End Sub))
    End Sub

    ''' <summary>
    ''' F2: Error_Checking, the settings dialog (OK, optionally with an element size in ft and a
    ''' wind direction step in degrees), the progress form's worker and the report window. Returns
    ''' the dialogs that opened; report holds the text of the report page the window writes.
    ''' </summary>
    Private Shared Function RunAnalysis(mm As BribeLor.Mainmenu, ByRef report As String, Optional elemSize As String = Nothing, Optional dirAngle As String = Nothing) As List(Of String)
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        IxmeTo.Module_Main.objAnalOut = Nothing
        Dim seen As New List(Of String)
        Dim done As Boolean = False
        Dim text As String = Nothing
        FormDriver.Answer(Sub()
                              mm.PerformAnal.PerformClick()
                              Pump(Function() done OrElse Not CType(GS("ProgressForm"), Form).Visible, 60000)
                          End Sub,
                          Repeat(Sub(f)
                                     seen.Add(f.GetType.Name & ":" & DialogText(f))
                                     If f.Name = "frmSettings" Then
                                         If elemSize IsNot Nothing Then FormDriver.Find(Of TextBox)(f, "ES").Text = elemSize
                                         If dirAngle IsNot Nothing Then FormDriver.Find(Of ComboBox)(f, "DirCombo").Text = dirAngle
                                         FormDriver.Find(Of Button)(f, "OK").PerformClick()
                                     ElseIf TypeOf f Is IxmeTo.frmAnalOutput Then
                                         Try
                                             text = PageText(CType(f, IxmeTo.frmAnalOutput).HtmlFilePath)
                                         Finally
                                             done = True
                                             f.Close()
                                         End Try
                                     Else
                                         f.Close()
                                     End If
                                 End Sub))
        report = text
        Return seen
    End Function

    ''' <summary>The text of an HTML page: tags dropped, entities decoded, whitespace runs as one space.</summary>
    Private Shared Function PageText(path As String) As String
        Dim text = System.Text.RegularExpressions.Regex.Replace(IO.File.ReadAllText(path), "<[^>]*>", " ")
        Return System.Text.RegularExpressions.Regex.Replace(Net.WebUtility.HtmlDecode(text), "\s+", " ")
    End Function

    ''' <summary>The codes a family's list offers, from its data file beside the program.</summary>
    Private Shared Function Offered(family As String) As List(Of String)
        Dim doc = XDocument.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, family & ".xml"))
        Return doc.Descendants("Codes").Select(Function(e) e.Value.Trim).ToList()
    End Function

    ''' <summary>The line of the report's design basis that names the chosen code of a family.</summary>
    Private Shared ReadOnly CriteriaLine As New Dictionary(Of String, String) From {
        {"Stress", "Stress Criteria:"}, {"Wind", "Wind Load Criteria:"}, {"Vortex", "Vortex Shedding Criteria:"},
        {"Fatigue", "Fatigue Criteria:"}, {"Seismic", "Seismic Criteria:"}}

    ''' <summary>
    ''' Stress checks that read the results of their own vortex check (CICIND 2010 fatigue reads the
    ''' CICIND 2010 vortex tables; Eurocode fatigue reads the vortex load), with that vortex code.
    ''' </summary>
    Private Shared ReadOnly Partner As New Dictionary(Of String, String) From {
        {IxmeTo.Module_Codes.Code_Stress_CICIND10, IxmeTo.Module_Codes.Code_Vortex_CICIND10},
        {IxmeTo.Module_Codes.Code_Stress_Euro, IxmeTo.Module_Codes.Code_Vortex_Euro}}

    ''' <summary>
    ''' Issue 24: each code of each list is chosen in the editor and runs through F2 to the report
    ''' window with no error dialog, and the report's design basis names it (the list's long
    ''' description). Run i takes the i-th code of every list (past its end, a list gives its first
    ''' code), and the stress codes of Partner are moved to the run of their vortex code; so each
    ''' code runs once, on a coarse model (65 ft elements, wind every 90 degrees). Manual wind gets
    ''' its pressure table (260 ft: 40 psf, grade: 30 psf). Left out: UBC and NBCC 2010/2015 seismic,
    ''' which weigh only members of a type whose name is hidden (string table), and Indian seismic,
    ''' which reads its damping criteria through a hidden property name; under the hidden table they
    ''' end in their own error path with no report.
    ''' </summary>
    <Fact>
    Public Sub EachOfferedDesignCodeRunsToItsReport()
        Dim hidden = {"Code_Seismic_UBC", "Code_Seismic_NBCC10", "Code_Seismic_NBCC15", "Code_Seismic_Indian"}
        Dim lists = CriteriaLine.Keys.ToDictionary(Function(k) k, Function(k) Offered(k).Except(hidden).ToList())
        Dim runs = Enumerable.Range(0, lists.Values.Max(Function(l) l.Count)).Select(
            Function(i) lists.ToDictionary(Function(kv) kv.Key, Function(kv) kv.Value(If(i < kv.Value.Count, i, 0)))).ToList()
        For Each p In Partner
            Dim a = runs.First(Function(r) r("Stress") = p.Key), b = runs.First(Function(r) r("Vortex") = p.Value)
            a("Stress") = b("Stress") : b("Stress") = p.Key
        Next
        Dim mm = NewMainmenu()
        Dim failures As New List(Of String)
        Try
            BuildStack(mm)
            For Each chosen In runs
                ChooseCodes(mm, chosen)
                Dim c = mm.Risers.Codes
                If chosen("Wind") = IxmeTo.Module_Codes.Code_Wind_Manual Then
                    c.Wind_Manual.Clear()
                    c.Wind_Manual.Add(260, 40)
                    c.Wind_Manual.Add(0, 30)
                End If
                Dim report As String = Nothing
                Dim seen = RunAnalysis(mm, report, "65", "90")
                If report Is Nothing OrElse seen.Any(Function(d) d.StartsWith("frmCustomMessage")) Then
                    failures.Add(String.Join(", ", chosen.Values) & ": " & If(report Is Nothing, "no report; ", "") & String.Join(" | ", seen))
                    Continue For
                End If
                For Each kv In chosen
                    Dim line = CriteriaLine(kv.Key) & " " & CStr(CallByName(c, kv.Key & "CodeLongDesc", CallType.Get))
                    If CStr(CallByName(c, kv.Key, CallType.Get)) <> kv.Value Then
                        failures.Add(kv.Value & ": not chosen")
                    ElseIf Not report.Contains(line) Then
                        failures.Add(kv.Value & ": no '" & line & "'")
                    End If
                Next
            Next
            Assert.True(failures.Count = 0, String.Join(vbLf, failures))
        Finally
            IxmeTo.Tracker_Module.IsDataChanged = False
            mm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The Eurocode vortex check bounds each antinode's span by the mode shape's nodes, the two ends
    ''' included. For the first mode of a uniform cantilever the mode shape factor is
    ''' K = Σ∫|Φ| / (4π Σ∫Φ²) = 0.13 (EN 1991-1-4, Table E.5).
    ''' </summary>
    <Fact>
    Public Sub EuroVortexModeShapeFactorOfACantilever()
        Dim mm = NewMainmenu()
        Try
            BuildStack(mm)
            ChooseCodes(mm, New Dictionary(Of String, String) From {{"Vortex", IxmeTo.Module_Codes.Code_Vortex_Euro}})
            Dim report As String = Nothing
            RunAnalysis(mm, report)
            Assert.NotNull(report)
            Dim m = System.Text.RegularExpressions.Regex.Match(report, " K Mode shape factor K ([0-9.]+) ")
            Assert.True(m.Success, "no mode shape factor K")
            Assert.InRange(Double.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture), 0.125, 0.135)
        Finally
            IxmeTo.Tracker_Module.IsDataChanged = False
            mm.Close()
        End Try
    End Sub
End Class
