' Each test builds one report collection, renders it to plain text through Render, and checks its
' lines with LineWith (a substring) or HasLine (a regular expression). Both helpers fail with the
' whole rendered report in the message. The same TOC collection goes to the report's builder and
' to Render, so the tests can check the table-of-contents entry against the rendered header.
Imports MecaLibrary.MecaOutput

''' <summary>
''' Report output (issue 10): the report collections of the program rendered as rich text, with
''' their table of contents.
''' </summary>
Public Class OutputTests

    ''' <summary>
    ''' RTBAdd writes the collection into a fresh RichTextBox, and the text is split into lines on
    ''' line feeds alone.
    ''' </summary>
    Private Shared Function Render(ByVal Output As clsOutput_Collection, ByVal Units As String, ByVal TOC As clsTOC_Collection) As String()
        Using RTB As New RichTextBox
            Output.RTBAdd(Units, TOC, RTB)
            Return RTB.Text.Split(ChrW(10))
        End Using
    End Function

    Private Shared Function LineWith(ByVal Lines As String(), ByVal Text As String) As String
        ' Only the first matching line is returned, so a label must be unique enough to pick out
        ' its row.
        Dim L = Lines.FirstOrDefault(Function(s) s.Contains(Text))
        Assert.True(L IsNot Nothing, "no line with " & Text & " in:" & vbLf & String.Join(vbLf, Lines))
        Return L
    End Function

    Private Shared Sub HasLine(ByVal Lines As String(), ByVal Pattern As String)
        ' Trailing padding is trimmed first, so a pattern ending in "$" still matches a padded
        ' table row.
        Assert.True(Lines.Any(Function(s) Text.RegularExpressions.Regex.IsMatch(s.TrimEnd(), Pattern)), "no line like " & Pattern & " in:" & vbLf & String.Join(vbLf, Lines))
    End Sub

    <Fact>
    Public Sub ManualWindReportShowsHeaderTableColumnsAndTocEntry()
        Dim Wind As New IxmeTo.Wind_Manual.clsWind_Manual_Collection
        Wind.Add(100, 30)
        Wind.Add(50, 20)
        Dim TOC As New clsTOC_Collection
        ' The wind calculation takes an empty clsRisFEA and never reads its results here; the two
        ' heights are rendered from the manual entries.
        Dim Lines = Render(Wind.Calc_Wind_Press(New MecaLibrary.Meca_RisFEA.clsRisFEA, "METRIC", TOC), "METRIC", TOC)

        Dim Entry = TOC.Cast(Of clsTOC).Single(Function(t) t.TOC = "Wind Pressures Manual")
        Assert.Equal("Wind Pressures Manually Entered", Entry.Header)
        LineWith(Lines, "Wind Pressures Manually Entered")

        ' Column titles and their metric units, in order
        HasLine(Lines, "^\s+Elev\s+Press$")
        HasLine(Lines, "^\s+\(m\)\s+\(kPa\)$")
        ' 100 ft = 30.48 m with 30 psf * 0.04788026 = 1.436 kPa; 50 ft = 15.24 m with 0.958 kPa
        HasLine(Lines, "^\s+30\.48\s+1\.436$")
        HasLine(Lines, "^\s+15\.24\s+0\.958$")
        LineWith(Lines, "This data was manually entered by the user.")
    End Sub

    <Fact>
    Public Sub DamperReportLinesCarryConvertedValuesAndUnitLabels()
        Dim TLD As New IxmeTo.Module_Damping.clsTLD
        TLD.Top = 90 : TLD.Bot = 87 : TLD.Width = 3 : TLD.Weight_Steel = 1000 : TLD.Weight_Fluid = 500
        Dim RefElevs As New MecaLibrary.Meca_RefElevs.clsRefElevs
        RefElevs.Plant_Elevs = True : RefElevs.Grade_Elev = 10

        Dim TOC As New clsTOC_Collection
        Dim Lines = Render(TLD.Generate_Output("METRIC", RefElevs), "METRIC", TOC)
        Assert.Equal("Tuned Liquid Damper:", TOC.Cast(Of clsTOC).Single(Function(t) t.TOC = "Tuned Liquid Damper").Header)
        ' Top 90 + 10 = 100 ft = 30.480 m; bottom 97 ft = 29.566 m; 1500 lb * 0.45359237 = 680.4 kg
        Assert.EndsWith("30.480 m", LineWith(Lines, "Top Elevation of Damper").TrimEnd())
        Assert.EndsWith("29.566 m", LineWith(Lines, "Bottom Elevation of Damper").TrimEnd())
        Assert.EndsWith("680.4 kg", LineWith(Lines, "Total Weight of Damper").TrimEnd())

        ' A new TOC keeps the metric entries out of this run, and the English report shows the raw
        ' sums: 90 + 10 = 100.000 ft and 1000 + 500 = 1500.0 lb.
        Lines = Render(TLD.Generate_Output("ENGLISH", RefElevs), "ENGLISH", New clsTOC_Collection)
        Assert.EndsWith("100.000 ft", LineWith(Lines, "Top Elevation of Damper").TrimEnd())
        Assert.EndsWith("1500.0 lb", LineWith(Lines, "Total Weight of Damper").TrimEnd())
    End Sub
End Class
