''' <summary>
''' User-input grids and wind-speed conversion (issue 11): a design code's inputs loaded into the
''' grid of the design-code editor, edited and read back in the units the code keeps them in.
''' </summary>
Public Class InputTests

    ' The grid as frmDesignCodes sets it up for a code page.
    Private Shared Function LoadGrid(ByVal Inputs As MecaLibrary.MecaInput.clsUserInputCollection, ByVal Units As String) As DataGridView
        Dim dgv As New DataGridView
        Inputs.Datagrid_Initialize(dgv, 100, 400, 120, 75)
        Inputs.Datagrid_Load(dgv, Units, True, False)
        Return dgv
    End Function

    <Fact>
    Public Sub WindSpeedTypedInMetricGridIsKeptInMph()
        Dim Wind As New IxmeTo.Wind_UBC97.clsWind_UBC97
        Wind.SetAll(100, 1.0, "C")
        Using dgv = LoadGrid(Wind.UserInput_Setup("METRIC"), "METRIC")
            ' Row 0 is the title; row 1 the speed: 100 mph * 0.44704 = 44.70 m/s
            Assert.Equal("V", dgv.Rows(1).Cells(0).Value)
            Assert.Equal("44.70", dgv.Rows(1).Cells(2).Value)
            Assert.Equal("m/s", dgv.Rows(1).Cells(3).Value)
            Assert.Equal("C", dgv.Rows(3).Cells(2).Value)

            dgv.Rows(1).Cells(2).Value = "50"
            dgv.Rows(2).Cells(2).Value = "1.15"
            dgv.Rows(3).Cells(2).Value = "D"
            Wind.UserInput_GetFromForm(dgv, "METRIC")
        End Using
        ' 50 m/s / 0.44704 = 111.847 mph
        Assert.Equal(111.847, Wind.V, 3)
        Assert.Equal(1.15, Wind.Importance, 9)
        Assert.Equal("D", Wind.Exposure)
        ' The inputs as the report prints them, in metric: back to 50.00 m/s
        Using RTB As New RichTextBox
            Wind.UserInput.Output("METRIC").RTBAdd("METRIC", New MecaLibrary.MecaOutput.clsTOC_Collection, RTB)
            Assert.Contains(RTB.Lines, Function(l) l.Contains("Wind Speed") AndAlso l.TrimEnd().EndsWith("50.00 m/s"))
        End Using
    End Sub

    <Fact>
    Public Sub MetricOnlyPressureShowsInKpaInEnglishGrid()
        Dim Wind As New IxmeTo.Code_NBCC10.clsWind_NBCC10
        ' Defaults: q = 0.5 kPa, Iw = 1.25, exposure A
        Using dgv = LoadGrid(Wind.UserInput_Setup("ENGLISH"), "ENGLISH")
            Assert.Equal("0.500", dgv.Rows(1).Cells(2).Value)
            Assert.Equal("kPa", dgv.Rows(1).Cells(3).Value)
            dgv.Rows(1).Cells(2).Value = "0.65"
            dgv.Rows(4).Cells(2).Value = True
            Wind.UserInput_GetFromForm(dgv, "ENGLISH")
        End Using
        Assert.Equal(0.65, Wind.q, 9)
        Assert.Equal(1.25, Wind.Importance, 9)
        Assert.True(Wind.Override_Flex_Criteria)
    End Sub

    Private Shared Function AllText(c As Control) As String
        Dim s = c.Name & "=" & c.Text & vbLf
        For Each ch As Control In c.Controls : s &= AllText(ch) : Next
        Return s
    End Function

    <Fact>
    Public Sub WindConversionFormConvertsGustAndReturnPeriod()
        Using f As New IxmeTo.frmWindConversion
            FormDriver.Answer(Sub() f.Show(), Sub(d) Throw New Exception("dialog " & d.GetType.FullName & ": " & d.Text & " " & AllText(d)))
            ' Opens on ASCE 7-05 (3 s, 50 yr) to ASCE 7-10 Cat III & IV (3 s, 1700 yr), 100 mph:
            ' 100 * (0.36 + 0.1 ln(12 * 1700)) / (0.36 + 0.1 ln(600)) = 135.27
            Dim NewSpeed = FormDriver.Find(Of TextBox)(f, "txtNewSpeed")
            Assert.Equal("135.27", NewSpeed.Text)

            ' Custom: 3 s gust to 10 min mean, both 50 yr. Durst V3/V3600 = 1.525 and V600/V3600
            ' between 400 s (1.08) and 700 s (1.06): 1.0667; 100 / 1.525 * 1.0667 = 69.95
            FormDriver.Find(Of RadioButton)(f, "rdCustom").Checked = True
            FormDriver.Find(Of TextBox)(f, "txtNewRec").Text = "50"
            FormDriver.Find(Of TextBox)(f, "txtNewGust").Text = "600"
            Assert.Equal("69.95", NewSpeed.Text)
            ' Then to a 25 yr return period: 69.95 * (0.36 + 0.1 ln(300)) / (0.36 + 0.1 ln(600)) = 65.10, shown "#.##"
            FormDriver.Find(Of TextBox)(f, "txtNewRec").Text = "25"
            Assert.Equal("65.1", NewSpeed.Text)
        End Using
    End Sub
End Class
