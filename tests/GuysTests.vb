Imports MecaLibrary
Imports MecaLibrary.Module_Guys

''' <summary>
''' Guy wires: their length from the lug pin to the dead man, their pretension (set in the
''' editor as a share of the breaking strength, changed by the stack's thermal growth) and the
''' hardware picked from the catalogues for their load.
''' </summary>
Public Class GuysTests

    ''' <summary>
    ''' One guy set of three 1/2 in EXIWRC wires at 80 ft on the 100 ft stack of GeometryTests,
    ''' running to a dead-man set at 62.5 ft radius and grade (0 ft).
    ''' </summary>
    Private Shared Function NewGuys() As clsGuySys
        Dim Guys As New clsGuySys
        Dim DM As New clsDMSet
        DM.SetAll("Deadman Set #1", 1, New ArrayList From {62.5, 62.5, 62.5}, New ArrayList From {0.0, 0.0, 0.0}, New ArrayList From {0.0, 120.0, 240.0})
        Guys.DMSets.Add(DM)
        Dim G As New clsGuySet With {.Elev = 80, .Dia = 0.5, .Type_Guy = "EXIWRC", .DM_Num = 0, .Eff = 0.8, .StkEff = 1, .DeMEff = 0.8}
        G.GetWtAreaBS()
        G.Hardware.GuyTerm = "Spelter"
        G.Hardware.ShackleSize = "N/A"
        G.Hardware.Adj = "Turnbuckle"
        G.Hardware.AdjType = "Jaw-Jaw"
        G.Hardware.AdjSize = "2X24"
        G.Hardware.EndTerm = "Rope Clips"
        Guys.GuySets.Add(G)
        Return Guys
    End Function

    ''' <summary>
    ''' The guy-wire editor's pretension button: 10 % of the breaking strength shown for the
    ''' set, 1/2 in EXIWRC (13.3 tons = 26.6 kips), is 2.66 kips, written to the grid to one
    ''' decimal (2.7 kips) and kept in the guy set as shown.
    ''' </summary>
    <Fact>
    Public Sub PretensionIsShareOfBreakingStrength()
        Dim Guys = NewGuys()
        Assert.Equal(26.6, Guys.GuySets(0).BS, 6)
        Using GuyWire As New IxmeTo.frmGuyWire
            Dim Grid = FormDriver.Find(Of DataGridView)(GuyWire, "dgvGuyWireInfo")
            Grid.Rows.Add()
            Grid.Rows(0).Cells("dgvfBrStr").Value = MecaUnits.Unit_Force_Big.SendStrToForm(Guys.GuySets(0).BS, "ENGLISH", False, False)
            FormDriver.Answer(
                Sub() Call New IxmeTo.frmPretension().LaunchForm(Guys, "ENGLISH", GuyWire),
                Sub(f)
                    FormDriver.Find(Of TextBox)(f, "PT").Text = "10"
                    FormDriver.Find(Of Button)(f, "OK").PerformClick()
                End Sub)
            Assert.Equal("2.7", CStr(Grid.Rows(0).Cells("dgvfPreten").Value).Trim)
        End Using
        Assert.Equal(2.7, Guys.GuySets(0).Pretension, 6)
    End Sub

    ''' <summary>
    ''' Length of a guy, as the analysis of a guyed stack sets it up: from the pin of a single lug
    ''' (radius 2 ft + (0.5 in repad + 5.5 in to the hole)/12 = 2.5 ft) at 80 ft to the dead man at
    ''' 62.5 ft radius on grade: √(60² + 80²) = 100 ft = 1200 in.
    ''' </summary>
    <Fact>
    Public Sub GuyRunsFromLugPinToDeadMan()
        Dim R = GeometryTests.NewStack()
        R.Guys = NewGuys()
        With R.Guys.GuySets(0).GuyLug
            .GuyLugType = "Single"
            .RepadBandThickness = 0.5
            .DistFromODOfRepadToHole = 5.5
        End With
        R.SequenceAll(True, False, False)
        R.Guys.GuyPTandThermal(R.Diameters, R.Thickness, R.RisElems)
        For j As Integer = 0 To 2
            Assert.Equal(1200.0, R.Guys.GuySets(0).Len_PinToPin(j), 6)
        Next
    End Sub

    ''' <summary>
    ''' A hot stack grows and stretches its guys: at 570 °F against 70 °F installed, α = 6.5e-6,
    ''' the lug at 80 ft rises 6.5e-6·500·960 = 3.12 in, stretching a 1200 in guy rising 960 in by
    ''' 3.12·960/1200 = 2.496 in; with E·A = 13500·0.1 kips (a weightless user rope, no sag) the
    ''' tension grows by 1350·2.496/1200 = 2.808 kips, from 2 to 4.808 kips.
    ''' </summary>
    <Fact>
    Public Sub HotStackRaisesGuyPretension()
        Dim R = GeometryTests.NewStack()
        R.Guys = NewGuys()
        With R.Guys.GuySets(0)
            .Type_Guy = "USER_ROPE"
            .Area = 0.1
            .Wt = 0
            .Modulus = 13500
            .Pretension = 2
        End With
        R.Guys.DMSets(0).Radius(0) = 62
        R.Guys.DMSets(0).Radius(1) = 62
        R.Guys.DMSets(0).Radius(2) = 62
        R.Guys.Settings.Temp_Install = 70
        R.Guys.Settings.Temp_Stack = 570
        R.Guys.Settings.Alpha = 0.0000065
        R.SequenceAll(True, False, False)
        R.Guys.GuyPTandThermal(R.Diameters, R.Thickness, R.RisElems)
        Assert.Equal(1200.0, R.Guys.GuySets(0).Len_PinToPin(0), 6)
        Assert.Equal(4.808, R.Guys.GuySets(0).PT(0), 6)
    End Sub

    ''' <summary>
    ''' The hardware pick of the guy editors (auto-size turnbuckle): the smallest turnbuckle in
    ''' the catalogue whose working load carries the breaking strength over 3 for ASD,
    ''' 26600/3 = 8867 lb: 1 in × 12 in (10000 lb; 7/8 in carries 7200 lb only); over 2 for LRFD,
    ''' 13300 lb: 1-1/4 in × 12 in (15200 lb). A load above the catalogue gives the strongest and
    ''' says so.
    ''' </summary>
    <Fact>
    Public Sub TurnbucklePickIsSmallestCarryingTheLoad()
        Dim Guys = NewGuys()
        Dim TB As New clsTurnbuckle
        Assert.Equal("1X12", TB.CalculateAdjSize(Guys.GuySets(0).BS, Guys.Settings, True))
        Assert.False(TB.Isturnbuckle)
        Assert.Equal(10.0, TB.Work_Load, 6)
        Assert.Equal("1.25X12", New clsTurnbuckle().CalculateAdjSize(Guys.GuySets(0).BS, Guys.Settings, False))
        Dim Big As New clsTurnbuckle
        Assert.Equal("2.75X24", Big.CalculateAdjSize(300, Guys.Settings, True))
        Assert.True(Big.Isturnbuckle)
    End Sub
End Class
