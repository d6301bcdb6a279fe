''' <summary>
''' Units (issue 8): the unit objects as the editors and reports of the program use them. Values are
''' stored in English units (ft, lb, F, ksi ...) and shown in the unit system chosen.
''' </summary>
Public Class UnitsTests

    ' Opens the damper editor on the damper in the given units and hands the open form to Check.
    Private Shared Sub EditTld(ByVal TLD As IxmeTo.Module_Damping.clsTLD, ByVal Units As String, ByVal Check As Action(Of Form))
        Using f As New IxmeTo.frmTLD
            FormDriver.Answer(Sub() f.LaunchForm(TLD, 100, 0, 5, Units), Check)
        End Using
    End Sub

    Private Shared Function NewTld() As IxmeTo.Module_Damping.clsTLD
        Dim TLD As New IxmeTo.Module_Damping.clsTLD
        TLD.Top = 90 : TLD.Bot = 87 : TLD.Width = 3 : TLD.Weight_Steel = 1000 : TLD.Weight_Fluid = 500
        Return TLD
    End Function

    <Fact>
    Public Sub DamperEditorShowsMetricAndReadsTypedMetricBack()
        Dim TLD = NewTld()
        Dim Shown As New Dictionary(Of String, String)
        EditTld(TLD, "METRIC",
            Sub(f)
                For Each n In {"txtTop1", "txtBot1", "txtWidth1", "txtSteelWeight", "TopUnit", "WtUnit"}
                    Shown(n) = FormDriver.Find(Of Control)(f, n).Text
                Next
                FormDriver.Find(Of TextBox)(f, "txtTop1").Text = "30"
                FormDriver.Find(Of Button)(f, "btnOk").PerformClick()
            End Sub)
        ' Top 90 ft + Elev_Adj 5 = 95 ft = 95 * 0.3048 = 28.956 m; bottom 92 ft = 28.042 m;
        ' width 3 ft = 0.914 m; 1000 lb * 0.45359237 = 453.6 kg.
        Assert.Equal("28.956", Shown("txtTop1"))
        Assert.Equal("28.042", Shown("txtBot1"))
        Assert.Equal("0.914", Shown("txtWidth1"))
        Assert.Equal("453.6", Shown("txtSteelWeight"))
        Assert.Equal("m", Shown("TopUnit"))
        Assert.Equal("kg", Shown("WtUnit"))
        ' Typed 30 m = 98.425 ft, less Elev_Adj 5 = 93.425 ft; the others come back from their
        ' rounded texts: 28.042 m = 92.0013 ft - 5, 453.6 kg = 1000.017 lb.
        Assert.Equal(93.4252, TLD.Top, 3)
        Assert.Equal(87.0013, TLD.Bot, 3)
        Assert.Equal(1000.017, TLD.Weight_Steel, 2)
        Assert.Equal(500.0, TLD.Weight_Fluid, 0)
    End Sub

    <Fact>
    Public Sub DamperEditorRoundTripsEnglishUnchanged()
        Dim TLD = NewTld()
        Dim Top As String = "", Units As String = ""
        EditTld(TLD, "ENGLISH",
            Sub(f)
                Top = FormDriver.Find(Of TextBox)(f, "txtTop1").Text
                Units = FormDriver.Find(Of Label)(f, "TopUnit").Text & "," & FormDriver.Find(Of Label)(f, "WtUnit").Text
                FormDriver.Find(Of Button)(f, "btnOk").PerformClick()
            End Sub)
        Assert.Equal("95.000", Top)
        Assert.Equal("ft,lb", Units)
        Assert.Equal(90.0, TLD.Top, 9)
        Assert.Equal(87.0, TLD.Bot, 9)
        Assert.Equal(3.0, TLD.Width, 9)
        Assert.Equal(1000.0, TLD.Weight_Steel, 9)
    End Sub

    <Fact>
    Public Sub MaterialTablePrintsMetricLabelsAndOffsetTemperatures()
        Dim Matls As New IxmeTo.Riser_Material.clsRisMatl_Collection
        ' 100 ft, 490 lb/ft^3, hot 70 F / 36000 psi, cold -20 F / 38000 psi
        Matls.Add("SA-516 70", 100, 490, 70, 36000, 29000000.0, 20000, 0.0000065, -20, 38000, 29500000.0, 21000, 0.000006, 70000, 70000)
        Assert.Equal(30.48, Matls(0).Elevation_metric(), 9)

        Dim Text As String = ReportText(Matls.Generate_Output("METRIC", Nothing), "METRIC")
        ' Unit row: (m) (C) (MPa) (kg/m^3)
        Assert.Contains("(m)", Text)
        Assert.Contains("(C)", Text)
        Assert.Contains("(MPa)", Text)
        Assert.Contains("(kg/m^3)", Text)
        Assert.DoesNotContain("(ksi)", Text)
        ' 100 ft = 30.480 m; (70 - 32) * 5/9 = 21.1 C; (-20 - 32) * 5/9 = -28.9 C;
        ' 36 ksi * 6.894757 = 248.21 MPa; 490 lb/ft^3 * 16.018463 = 7849.0 kg/m^3
        For Each v In {"30.480", "21.1", "-28.9", "248.21", "7849.0"}
            Assert.Contains(v, Text)
        Next

        Text = ReportText(Matls.Generate_Output("ENGLISH", Nothing), "ENGLISH")
        For Each v In {"(ft)", "(F)", "(ksi)", "100.000", "70.0", "-20.0", "36.00"}
            Assert.Contains(v, Text)
        Next
    End Sub

    Private Shared Function ReportText(ByVal Output As MecaLibrary.MecaOutput.clsOutput_Collection, ByVal Units As String) As String
        Using RTB As New RichTextBox
            Output.RTBAdd(Units, New MecaLibrary.MecaOutput.clsTOC_Collection, RTB)
            Return RTB.Text
        End Using
    End Function
End Class
