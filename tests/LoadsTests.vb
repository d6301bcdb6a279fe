Imports MecaLibrary
Imports Bluebit.MatrixLibrary
Imports IxmeTo.Module_Codes

''' <summary>
''' Loads and load combinations as the analysis uses them: a design code's standard combinations
''' (through 001's Loads_Combo), the factored load matrix (Create_Load_Matrix, which grows the
''' matrix one column at a time) and the uniform loads given per foot and per metre.
''' </summary>
Public Class LoadsTests

    <Fact>
    Public Sub AISCWindCombinationsFactorThePrimaryLoads()
        Dim Risers As New BribeLor.Riser.clsRiser_Collection
        Risers.Add(New BribeLor.Riser.clsRiser)
        With Risers.Codes
            .Stress = Code_Stress_AISC360_10
            .Wind = Code_Wind_ASCE705
            .Seismic = Code_Seismic_None
            .Vortex = Code_Vortex_Disable
        End With
        Risers.Configs.Add(False, False, 0, 90, "Ice Weight")
        ' Two joints; dead 1000 lb and live 200 lb down, wind 500 lb along X, all at joint 1.
        Dim P As New Meca_Loading.clsLoadPrimary_Collection
        Dim D As New Vector(12) : D(1) = -1000
        Dim Lv As New Vector(12) : Lv(1) = -200
        Dim W As New Vector(12) : W(0) = 500
        P.Add("Dead", "Dead Load ", "Dead", D)
        P.Add("Live", "Live Load ", "Live", Lv)
        P.Add("Windx", "Wind x ", "Windx", W)

        Dim Combos = Risers.Loads_Combo(P)
        ' ASCE 7-05 ASD (section 2.4): D+W, D+0.75L+0.75W, 0.6D+W, numbered after the primaries.
        Assert.Equal(3, Combos.Count)
        Assert.True(Combos.ASD)
        Assert.Equal({4, 5, 6}, Combos.Cast(Of Meca_Loading.clsLoadCombo).Select(Function(c) c.Number).ToArray())

        Dim Joints As New Meca_FEA.clsJoint_Collection
        Joints.Add(1, 0, 1200, 0)
        Joints.Add(2, 0, 0, 0)
        Dim Info As New Meca_LoadInfo.clsLoadInfo_Collection
        Dim M As Matrix = Risers.Create_Load_Matrix(Joints, P, Combos, Info)
        Assert.Equal(12, M.Rows)
        Assert.Equal(6, M.Cols)
        Assert.Equal(6, Info.Count)
        ' The primary columns stay as the matrix grows.
        Assert.Equal(-1000, M(1, 0), 6)
        Assert.Equal(-200, M(1, 1), 6)
        Assert.Equal(500, M(0, 2), 6)
        ' D+W: (500, -1000); D+0.75L+0.75W: (375, -1150); 0.6D+W: (500, -600).
        Assert.Equal(500, M(0, 3), 4)
        Assert.Equal(-1000, M(1, 3), 4)
        Assert.Equal(375, M(0, 4), 4)
        Assert.Equal(-1150, M(1, 4), 4)
        Assert.Equal(500, M(0, 5), 4)
        Assert.Equal(-600, M(1, 5), 4)
    End Sub

    <Fact>
    Public Sub ShellWeightPerFootIsTheDeadLoad()
        ' The weight summary gives the shell per foot (AddMembUni_lb_per_ft); the model lumps it on
        ' the joints and the dead load is that mass downwards, as Loads_Primary takes it.
        ' Shell: 490 lb/ft3 * pi/4 (24^2 - 23^2)/144 ft2 = 125.609 lb/ft; 100 ft = 12560.9 lb,
        ' 5 ft members, so the top joint carries half a member: 314.02 lb.
        Dim Risers = FEATests.Cantilever()
        Dim R As BribeLor.Riser.clsRiser = Risers(0)
        R.CalcWeightSummary(Risers.TOC, Nothing, "Empty Weight", True, Risers.CheckOut)
        Dim Cfg As New Meca_FEA.clsConfig
        Cfg.SetAll(False, False, 0, 90, "Static")
        Dim FEA = Risers.FEA_Setup(Cfg, False, False)
        Dim Dead As Vector = FEA.Create_Mass_Load_Vector(MecaFunctions.Direction_Vector(0, -1, 0), 1)

        Dim wft As Double = 490 * Math.PI / 4 * (24.0 ^ 2 - 23.0 ^ 2) / 144
        Dim Sum As Double = 0
        For i As Integer = 1 To Dead.Length - 1 Step 6
            Sum += Dead(i)
        Next
        Assert.Equal(-wft * 100, Sum, 1)
        Assert.Equal(-wft * 5 / 2, Dead(1), 2)
    End Sub

    <Fact>
    Public Sub BS4076UnitLoadInNewtonsPerMetreGivesWL4Over8EI()
        ' BS 4076 App. B puts 1 kN/m2 on the stack (AddMembUni_N_per_m) and reports the deflection.
        ' w = 1000 N/m2 * 0.6096 m = 609.6 N/m = 3.4809 lb/in; wL^4/8EI = 3.4809 * 1200^4 /
        ' (8 * 7.3931e10) = 12.204 in = 0.30998 m (lumped loads: within 1%).
        Dim Risers = FEATests.Cantilever()
        Dim R As BribeLor.Riser.clsRiser = Risers(0)
        R.CalcWeightSummary(Risers.TOC, Nothing, "Empty Weight", True, Risers.CheckOut)
        Risers.Configs_NF.Add(False, False, 0, 90, "Static")
        Dim FEA = Risers.FEA_Setup_Col(Risers.Configs_NF, True, False)(0)
        FEA.Setup_Matricies(FEA.LoadsBC)
        FEA.Solve_Modes(1)
        ' A 50 m/s wind puts Vs above Vcrit = 5 Dt f (about 2 m/s), so the deflection is computed.
        Dim Wind As New IxmeTo.Code_BS.clsWind_BSCP3
        Wind.V = 50 : Wind.S1 = 1 : Wind.S3 = 1
        Dim Vortex As New IxmeTo.Code_BS.clsVortex_BS4076
        Dim Out = Vortex.Vortex(FEA, FEA.DynModes.MinFreqMode, Wind, R.Damp_Criteria, "METRIC", Risers.TOC)
        Dim Defl As Double = (From Ln As MecaOutput.clsOutputLine In Out Where Ln.Name = "Defl" Select CDbl(Ln.Value)).Single()

        Dim w As Double = 1000 * 2 * 0.304801 * 0.224809 / 39.3701
        Dim EI As Double = 29000000.0 * Math.PI / 64 * (24.0 ^ 4 - 23.0 ^ 4)
        Dim Closed As Double = w * 1200.0 ^ 4 / (8 * EI) * 0.0254
        Assert.InRange(Defl, Closed * 0.99, Closed * 1.01)
    End Sub
End Class
