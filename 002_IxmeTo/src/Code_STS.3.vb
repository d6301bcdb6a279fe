' Runs a vortex-shedding check for one vibration mode of a stack and returns the report as an
' output collection. Wind speeds, the critical shedding speed and damping are derived first. The
' code then either skips the check (strakes fitted, or Vc above 1.2·Vzcr) or computes amplitudes,
' a deflection pass/fail and per-element static and fatigue equivalent uniform loads. Those loads
' go into the class-level StaticLoads and FatigueLoads collections, which are cleared on entry.
' The summary is stored on DynMode through SetResults. Variable mode evaluates the band between
' elements z1 and z2; otherwise the band runs from the top of the stack down to two thirds of its
' height.
Imports MecaLibrary
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.MecaMatl
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MembJointLoads
Imports Bluebit.MatrixLibrary
Imports MecaLibrary.MecaFunctions
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics
Partial Public Module Code_STS
    Partial Public Class clsVortex_STS16

        ''' <summary>
        ''' z1 and z2 are indexes into DynMode.RisElems, and both are read even when Variable is
        ''' False. When omitted they default to 0, so RisElems must hold at least one element.
        ''' Variable_Results is filled only in Variable mode and only when it is supplied. The
        ''' report is built in Output and returned from every normal exit.
        ''' </summary>
        Public Function Vortex(ByRef FEA As clsRisFEA, ByRef DynMode As clsDynMode, _
                               ByVal _Wind_ASCE705 As clsWind_ASCE705, _
                               ByVal Defl_Criteria As clsDefl_Criteria, _
                               ByVal _Damp_Criteria As clsDamp_Criteria, _
                               ByVal Units As String, _
                               ByRef TOC_orig As clsTOC_Collection, _
                               Optional ByVal Variable As Boolean = False, _
                               Optional ByVal z1 As Integer = Nothing, _
                               Optional ByVal z2 As Integer = Nothing, _
                               Optional ByRef Variable_Results As clsVariable_STS = Nothing) As clsOutput_Collection

            Dim TOC = New clsTOC_Collection
            Dim Output = New clsOutput_Collection
            Try
                ' Damp_Criteria and Wind_ASCE705 are class members, assigned here before any Calc_
                ' helper on this class is called.
                Damp_Criteria = _Damp_Criteria
                ' The load collections start empty on each call. Only the full-calculation branch
                ' adds loads, so after the strake or Vc > 1.2·Vzcr exits they stay empty.
                StaticLoads.Clear()
                FatigueLoads.Clear()
                Wind_ASCE705 = _Wind_ASCE705
                Output.AddBlank()

                ' These two reads run before the Variable test, so invalid z1 or z2 indexes fail
                ' here in both modes.
                Dim z_top As Double = DynMode.RisElems(z1).Elev
                Dim z_bot As Double = DynMode.RisElems(z2).Elev
                If Variable Then
                    z_top = DynMode.RisElems(z1).Elev
                    z_bot = DynMode.RisElems(z2).Elev

                    Output.Add("z1", "Upper limit producing max response", z_top, "ENGLISH", Unit_Elev, Nothing)
                    Output.Add("z2", "Lower limit producing max response", z_bot, "ENGLISH", Unit_Elev, Nothing)
                Else
                    ' Non-variable band: with a stack height of 90, z_top = 90 and z_bot = 2/3 ·
                    ' 90 = 60, which is the top third used for D below.
                    z_top = DynMode.RisElems.StackHt()
                    z_bot = 2 / 3 * z_top
                End If

                Dim H = Calc_H(DynMode, Output, Units)

                'Basic Design Wind Speed
                Dim V = Calc_V_mph(Output, Units)

                'Importance Factor
                Dim I = Calc_I(Output, Units)

                'critical wind velocity reference height
                Dim Zcr As Double
                If Variable Then
                    Zcr = Calc_Zcr_Variable(z_top, z_bot, Output, Units)
                Else
                    Zcr = Calc_Zcr(DynMode, Output, Units)
                End If

                'reference height for mode shape
                Dim Zm = Calc_Zm(DynMode, FEA, Nothing, "ENGLISH")
                Dim Zb = Calc_Zb(DynMode, Output, Units)

                'reference design wind speed
                Dim Vr = Calc_Vr_mph(Nothing, Units)
                Dim Vzcr = Calc_Vzcr(DynMode, Zcr, Nothing, Units)
                Dim Vupr = Calc_Vupr(DynMode, Zcr, Nothing, Units)

                Output.AddBlank()

                ' With strakes, the shedding analysis is skipped entirely: only the disclaimer is
                ' written and the mode's deflection is zeroed.
                If Damp_Criteria.Vortex_Device = "Strakes" Then
                    Output.AddBlank()
                    Output.Add(Damp_Criteria.Strake_Disclaimer)
                    Output.AddBlank()
                    DynMode.Deflection = 0
                Else
                    ' Inside this With block, leading-dot members refer to DynMode.
                    With DynMode

                        'natural frequency
                        Dim n1 = .Frequency
                        Output.Add("n", "Natural Frequency For Mode # " & StrInt(.ModeNum), _
                                   .Frequency, "ENGLISH", Unit_Hz, Nothing)

                        Dim Bs = Damp_Criteria.Calc_Bs(.ModeNum, Output, Units)

                        'logarithmic decrement consistent with ANSI BTH1-2008 C.5.2.1
                        Dim Beta = Damp_Criteria.Calc_Beta_Log_Dec(.ModeNum, Output, Units)

                        'average stack diameter from top to bottom (Variable)
                        'average stack diameter from the top to 1/3 of the height
                        Dim D As Double
                        ' In Variable mode D averages "WindOD" over the z1..z2 band; otherwise it
                        ' averages over the top third of the stack.
                        If Variable Then
                            D = .RisElems.AvgODRange(z_top, z_bot, "WindOD")
                            If Double.IsNaN(D) Then Stop
                            Output.Add("D", "Average stack diameter from z1 to z2", D, "ENGLISH", Unit_Len_Big, Nothing)
                        Else
                            D = .RisElems.AvgOD("Top Third", "WindOD")
                            Output.Add("D", "Average Outer Diameter Of top 1/3 Of Stack", D, "ENGLISH", Unit_Len_Big, Nothing)
                        End If

                        'Strouhal number per BTH1-2008 Appendix L
                        Dim S = Calc_S(D, Output, Units)

                        'critical wind speed
                        Dim Vc = Calc_Vc_fps(.Frequency, D, S, Nothing, Units)

                        'build Wind table
                        Dim Wind_Col1 = New System.Collections.ArrayList
                        Dim Wind_Col2 = New System.Collections.ArrayList
                        Dim Wind_Col3 = New System.Collections.ArrayList
                        Dim Wind_Col4 = New System.Collections.ArrayList

                        ' Each row holds the label, ft/s, m/s and mph. mph values are converted
                        ' with 22/15, and ft/s to m/s uses 0.304801. Example: V = 115 mph gives
                        ' 115·22/15 = 168.67 ft/s and 168.67·0.304801 ≈ 51.41 m/s.
                        Wind_Col1.Add("V:    Design Wind Speed: 50 yr, 3 sec Gust & 10 m")
                        Wind_Col2.Add(V * 22 / 15)
                        Wind_Col3.Add(V * 1.4666666666666666 * 0.304801)
                        Wind_Col4.Add(V)

                        Wind_Col1.Add("Vr:   Reference Design Speed: V*(I)^0.5")
                        Wind_Col2.Add(Vr * 22 / 15)
                        Wind_Col3.Add(Vr * 1.4666666666666666 * 0.304801)
                        Wind_Col4.Add(Vr)

                        Wind_Col1.Add("Vzcr: Mean Hourly Speed at Zcr: b*(Zcr/33)^Alpha*Vr")
                        ' Vzcr is already in ft/s, so it is stored directly and converted to mph
                        ' with 15/22.
                        Wind_Col2.Add(Vzcr)
                        Wind_Col3.Add(Vzcr * 0.304801)
                        Wind_Col4.Add(Vzcr * 15 / 22)

                        Wind_Col1.Add("Vupr: Upr Limit for Vortex Shedding: 1.2*Vzcr")
                        Wind_Col2.Add(Vupr * 22 / 15)
                        Wind_Col3.Add(Vupr * 1.4666666666666666 * 0.304801)
                        Wind_Col4.Add(Vupr)

                        Wind_Col1.Add("Vc:   Critical Wind Speed: n*D/S")
                        ' Vc is in ft/s like Vzcr; for example 100 ft/s shows as 100·15/22 ≈ 68.18
                        ' mph.
                        Wind_Col2.Add(Vc)
                        Wind_Col3.Add(Vc * 0.304801)
                        Wind_Col4.Add(Vc * 15 / 22)

                        Dim t_Wind As New clsTableData
                        With t_Wind
                            .Cols.AddCol("Wind Velocity", "", Unit_String, _
                                         HorizontalAlignment.Left, HorizontalAlignment.Left, _
                                         Wind_Col1, "ENGLISH", "ENGLISH")
                            .Cols.AddCol("Imperial", "", Unit_Velocity_Basic, _
                                         HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                         Wind_Col2, "ENGLISH", "ENGLISH")
                            ' The mph list (Wind_Col4) is added as the second Imperial column,
                            ' ahead of the metric column built from Wind_Col3.
                            .Cols.AddCol("Imperial", "", Unit_Velocity, _
                                         HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                         Wind_Col4, "ENGLISH", "ENGLISH")
                            .Cols.AddCol("Metric", "", Unit_Velocity_Basic, _
                                         HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                         Wind_Col3, "METRIC", "METRIC")

                            .SetAll("", "Wind Velocities", "", 4, 85, Font_Normal, Font_Normal, True, False, False, _
                                    True, False, HorizontalAlignment.Center, False)
                        End With
                        Output.AddTable(t_Wind, Nothing)
                        Output.AddBlank()

                        'mass of effective mode shape
                        Dim Me_out = .Calc_Me_Out(Output, Units, UseAvgPhi)
                        Dim Mr = .Calc_ReducedMass_Out(UseAvgPhi, Output, Units)

                        'calc number of cycles until buffeting failure
                        Dim NumCyclesToFailure As Long = Calc_NumCycles(n1, Vc, Vzcr, I, "ENGLISH", Output)

                        ' Starts as "FAIL". It becomes "PASS" in the early exit, "" when no
                        ' deflection limit is set, or follows the deflection ratio.
                        Dim Final_Defl_Result = "FAIL"

                        ' Air density and Bs are stored on DynMode immediately before Calc_Sc is
                        ' called on that same object.
                        .AirDens = Damp_Criteria.Air_Dens
                        .Bs = Bs
                        Dim Sc = .Calc_Sc(Output, Units)

                        Output.AddBlank()
                        ' Example: with Vzcr = 80 ft/s, the threshold is 96. Vc = 100 takes this
                        ' early return and Vc = 90 continues below.
                        If Vc > 1.2 * Vzcr Then
                            Sc = .Calc_Sc(Nothing, "ENGLISH")
                            Output.AddBlank()
                            Output.AddLine("Since Vc > 1.2 * Vzcr, per section 5.2.2 vortex shedding can be ignored", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                            Output.AddBlank()

                            Final_Defl_Result = "PASS"

                            Dim DeflMax = Defl_Criteria.MaxTipDefl_Vortex_Output(D, H, "ENGLISH", Output)
                            ' In this branch the deflection is recorded as 0.0 and the tip limit
                            ' is passed multiplied by 12. The critical speed is stored in mph
                            ' (Vc·15/22), no load lists are passed, the cycle count is 0 and the
                            ' result reason is "Vc>1.2*Vzcr".
                            DynMode.SetResults(Bs, 0.0, 12 * DeflMax, Final_Defl_Result, 0.6818181818181818 * Vc, Nothing, Nothing, 0, "Vc>1.2*Vzcr")
                            ' Returning here skips the deflection and load calculation, and
                            ' DynMode.SetResults has already been called.
                            Return Output
                        Else

                            Dim C1 As Double
                            ' Example with Vzcr = 80: Vc = 70 gives C1 = 1.0, while Vc = 90 gives
                            ' (80/90)^2 ≈ 0.790. When Vc equals Vzcr, the Else path also yields
                            ' 1.0.
                            If Vc < Vzcr Then
                                C1 = 1.0
                                Output.Add("Factor", _
                                "Since Vc < Vzcr use 1.0", _
                                C1, "ENGLISH", Unit_None2, Nothing)

                            Else
                                C1 = (Vzcr / Vc) ^ 2
                                Output.Add("Factor", _
                                "Vzcr < Vc < 1.2 * Vzcr forces factored by (Vzcr/Vc)^2 & fatigue can be ignored", _
                                C1, "ENGLISH", Unit_None3, Nothing)

                                'the fatigue check can be eliminated for vc > vzcr because the high inertial
                                'forces alleviate the vortex shedding.

                            End If


                            Dim R As Double
                            If Variable Then
                                'The DF for vortex shedding is specified in the
                                '1st bullet item of BTH1 4.2.3
                                R = Calc_R(DynMode, z_top, z_bot, Output, Units)
                            Else
                                R = 1.0
                                Output.Add("R", _
                                "Constant Of 1.0 For Parallel Stack", _
                                R, "ENGLISH", Unit_None2, Nothing)
                            End If
                            Output.AddBlank()

                            Dim Cm As Double
                            If Variable Then
                                'This is done to max the moment
                                Cm = Calc_Cm_Variable(DynMode, z_top, z_bot, Output, Units)
                            Else
                                Cm = Calc_Cm(DynMode, UseAvgPhi, Output, Units)
                            End If

                            ' C3 holds the result of Calc_C1, and C4 holds the result of Calc_C2
                            ' from R. C4 feeds Calc_A2 and is saved in Variable_Results.
                            Dim C3 = Calc_C1(D, Output, Units)

                            Dim C4 = Calc_C2(R, Output, Units)

                            Dim Mr_avg = Calc_Mr(DynMode, D, Output, Units)

                            Dim Lambda = Calc_Lambda(DynMode, D, Output, Units)

                            Output.AddBlank()

                            '6.15.	Correction factors:
                            Dim A1 = Calc_A1(D, DynMode, Me_out, Output, Units)
                            Dim A2 = Calc_A2(DynMode, C4, Mr_avg, Output, Units)
                            ' This Am is computed without output and is the value used for the
                            ' acceleration, ah, as_ and DeflMax. The same call is repeated further
                            ' down with Output only so that it appears in the report.
                            Dim Am = Calc_Am(D, A1, A2, Nothing, "ENGLISH")

                            Dim Accel = Calc_Accel(Am, .Frequency, Output, Units)

                            Output.AddBlank()

                            'Calculate factor for max static equivalent design load and deflection
                            Dim Stmp As Double
                            ' Stmp is handed to Calc_ghat and later passed into
                            ' Variable_Results.SetAll.
                            Dim ghat = Calc_ghat(DynMode, D, Bs, R, Stmp, Output, Units)

                            'Calculate factor for fatigue
                            Dim gs = Calc_gs(DynMode, D, Bs, R, Output, Units)

                            Output.AddBlank()
                            Dim ah As Double
                            Dim as_ As Double

                            Dim am_in_out = Calc_Am(D, A1, A2, Output, Units)


                            'Max value amplitude for static equiv design loads
                            ah = ghat * Am
                            Output.Add("ah", "Max value amplitude for static equiv design loads:" & _
                                       "   gh * am", ah, "ENGLISH", Unit_Len_Big, Nothing)

                            'Max value amplitude for static equiv fatigue loads
                            as_ = gs * Am
                            Output.Add("as", "Max value amplitude for static" & _
                                       " equiv fatigue loads:" & _
                                       "  gs * am", as_, "ENGLISH", Unit_Len_Big, Nothing)

                            Output.AddBlank()


                            Output.AddLine("Vortex Shedding Deflections:", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                            Dim DeflMax As Double
                            Dim DeflLimit As Double
                            Dim DeflRatio As Double
                            ' With no limit, DeflLimit stays 0 and no ratio is formed, so nothing
                            ' is divided by a zero limit. The result string is left empty.
                            If Defl_Criteria.Vortex_Criteria = Defl_Limit_None Then
                                Output.AddLine("No deflection limit has been specified", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                                DeflMax = Am
                                DeflLimit = 0
                                Final_Defl_Result = ""
                            Else
                                'Calc actual total deflection
                                DeflMax = Am
                                Output.Add("DeflMax", "Maximum Deflection due to Vortex Shedding", DeflMax, "ENGLISH", Unit_Len_Big, Nothing)

                                DeflLimit = Defl_Criteria.MaxTipDefl_Vortex_Output(D, H, "ENGLISH", Output)

                                ' Example: DeflMax = 2.0 and DeflLimit = 2.5 give a ratio of 0.8,
                                ' which is a PASS. A ratio of exactly 1.0 also passes, because
                                ' only values above 1.0 fail.
                                DeflRatio = DeflMax / DeflLimit
                                Output.Add("DeflRatio", "Deflection Ratio:  DeflMax / DeflLimit", DeflRatio, "NONE", Unit_Unity, Nothing)

                                If DeflRatio > 1.0 Then
                                    Final_Defl_Result = "FAIL"
                                Else
                                    Final_Defl_Result = "PASS"
                                End If
                            End If

                            ' These are parallel lists with one entry per element, plus a final
                            ' "Total" row, and they become the columns of the equivalent loads
                            ' table.
                            Dim Arb_Staatic_Force = New System.Collections.ArrayList
                            Dim Arb_Fatig_Force = New System.Collections.ArrayList
                            Dim Arb_Staatic_LoadCut = New System.Collections.ArrayList
                            Dim Arb_Fatig_LoadCut = New System.Collections.ArrayList

                            Dim Arb_Elev1 = New System.Collections.ArrayList
                            Dim Arb_Elev2 = New System.Collections.ArrayList
                            Dim Arb_Phi = New System.Collections.ArrayList
                            Dim Arb_MassUni = New System.Collections.ArrayList
                            Dim Arb_effMass = New System.Collections.ArrayList

                            Dim Static_Total As Double = 0
                            Dim Fatigue_Total As Double = 0
                            ' The loop also reads NormalizedModeShapeList at idx + 1, so the
                            ' mode-shape list must hold one more entry than RisElems has elements.
                            Dim Na As Integer = .RisElems.Count - 1
                            For idx = 0 To Na
                                With .RisElems
                                    Dim RisElem = .Item(idx)

                                    Dim PhiA = CDbl(DynMode.NormalizedModeShapeList.Item(idx))
                                    Dim PhiB = CDbl(DynMode.NormalizedModeShapeList.Item(idx + 1))
                                    Dim Phi1 As Double
                                    ' With averaging, Phi1 is the mean of the values at the
                                    ' element's two ends, for example (0.8 + 1.0)/2 = 0.9. Without
                                    ' it, Phi1 takes only the entry at idx.
                                    If UseAvgPhi Then
                                        Phi1 = (PhiA + PhiB) / 2 'Average Normal Mode Shape Values Per Element 
                                    Else
                                        Phi1 = PhiA
                                    End If
                                    Dim MassUni = CDbl(FEA.RisMasses.Avg_Weight_of_RisElem(RisElem, DynMode.RisElems, FEA.Config.Corroded)) '/ "unit" Avg Weight Per Element (lb/in)
                                    ' effMass is the unit weight times the element's length from
                                    ' its bottom elevation to its top elevation. It is tabulated
                                    ' and summed but does not enter the forces.
                                    Dim effMass = MassUni * (RisElem.Elev - .ElBot(RisElem))

                                    Arb_effMass.Add(effMass)
                                    ' Uniform load = C1 · ah · ω² · Phi · m / 32.2, with ω =
                                    ' 2π·n1. Example: C1 = 1, ah = 0.5, n1 = 1 Hz, Phi1 = 1,
                                    ' MassUni = 10 gives 0.5 · 39.48 · 10 / 32.2 ≈ 6.13.
                                    Dim Force_Static_Uni = C1 * ah * (2 * Math.PI * n1) ^ 2 * Phi1 * MassUni / 32.2
                                    Dim Force_Fatig_Uni = C1 * as_ * (2 * Math.PI * n1) ^ 2 * Phi1 * MassUni / 32.2
                                    ' This is the same band as the C1 factor's Else case. Fatigue
                                    ' is zeroed only strictly between Vzcr and 1.2·Vzcr, so at Vc
                                    ' = Vzcr the fatigue load is kept.
                                    If Vc > Vzcr And Vc < 1.2 * Vzcr Then
                                        Force_Fatig_Uni = 0
                                    End If

                                    Arb_Elev1.Add(RisElem.Elev)
                                    Arb_Elev2.Add(.ElBot(RisElem))
                                    Arb_Phi.Add(Phi1)
                                    Arb_Staatic_Force.Add(Force_Static_Uni)
                                    Arb_Fatig_Force.Add(Force_Fatig_Uni)
                                    Arb_MassUni.Add(MassUni)

                                    ' The element force is the uniform load times RisLen. The
                                    ' totals accumulate these element forces, not the uniform
                                    ' values.
                                    Dim uf_force1 = Force_Static_Uni * (.RisLen(RisElem))
                                    Dim uf_force2 = Force_Fatig_Uni * (.RisLen(RisElem))
                                    Arb_Staatic_LoadCut.Add(uf_force1)
                                    Arb_Fatig_LoadCut.Add(uf_force2)

                                    Static_Total = Static_Total + uf_force1
                                    Fatigue_Total = Fatigue_Total + uf_force2
                                    ' Members are numbered from 1, so element idx is member idx +
                                    ' 1 in the load collections.
                                    StaticLoads.AddMembUni_lb_per_ft("Vortex Static Loads", idx + 1, Force_Static_Uni, "Vortex")
                                    FatigueLoads.AddMembUni_lb_per_ft("Vortex Fatigue Loads", idx + 1, Force_Fatig_Uni, "Vortex")

                                End With

                            Next
                            ' Each column receives a filler or total entry so that all lists keep
                            ' equal length and the "Total" row lines up.
                            Arb_Elev1.Add("Total")
                            Arb_Elev2.Add("")
                            Arb_Phi.Add("")
                            Arb_MassUni.Add("")
                            Arb_Staatic_Force.Add("")
                            Arb_Fatig_Force.Add("")
                            Arb_Staatic_LoadCut.Add(Static_Total)
                            Arb_Fatig_LoadCut.Add(Fatigue_Total)
                            ' The sum is taken before the Add, so the total row covers only the
                            ' element rows.
                            Arb_effMass.Add(Arraylist_Summation(Arb_effMass))

                            Dim F_Static_Data = New clsTableData
                            With F_Static_Data
                                .Cols.AddCol("Top", "Elev", Unit_Elev2, _
                                HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                Arb_Elev1, "ENGLISH", Units)
                                .Cols.AddCol("Bot", "Elev", Unit_Elev2, _
                                HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                Arb_Elev2, "ENGLISH", Units)
                                .Cols.AddCol("Avg", "Phi", Unit_None3, _
                                HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                Arb_Phi, "ENGLISH", Units)
                                .Cols.AddCol("mtot", "", Unit_Wt, _
                                HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                Arb_effMass, "ENGLISH", Units)
                                .Cols.AddCol("m(z)", "", Unit_WtUni, _
                                HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                Arb_MassUni, "ENGLISH", Units)
                                .Cols.AddCol("Static Uni", "Loads", Unit_UniForce_lb_ft, _
                                HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                Arb_Staatic_Force, "ENGLISH", Units)
                                .Cols.AddCol("Static", "Loads", Unit_Force, _
                                HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                Arb_Staatic_LoadCut, "ENGLISH", Units)
                                .Cols.AddCol("Fatigue Uni", "Loads", Unit_UniForce_lb_ft, _
                                HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                Arb_Fatig_Force, "ENGLISH", Units)
                                .Cols.AddCol("Fatigue", "Loads", Unit_Force, _
                                HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                Arb_Fatig_LoadCut, "ENGLISH", Units)
                                .SetAll("", "Vortex Shedding Equivalent Loads", "", 4, 85, Font_Normal, Font_Normal, True, True, True, True, False, HorizontalAlignment.Center, False)
                                .AddNote("Avg Phi       = Average normalized mode shape for the element")
                                .AddNote("Static Uni    = Factor * ah * (2*3.14159*n1)^2 * Phi(z) * m(z) / gc")
                                .AddNote("Fatigue Uni   = Factor * as * (2*3.14159*n1)^2 * Phi(z) * m(z) / gc")
                                .AddNote("Static Loads  = Static Uni  * (Top Elev - Bot Elev")
                                .AddNote("Fatigue Loads = Fatigue Uni * (Top Elev - Bot Elev")
                                ' This uses the same condition as the fatigue zeroing in the loop,
                                ' so the note appears exactly when the fatigue loads are 0.
                                If Vc > Vzcr And Vc < 1.2 * Vzcr Then .AddNote("Since Vzcr < Vc < Vzcr then Per 5.2.2(a)(2) fatigue can be ignored, so Fatigue Loads = 0")
                            End With
                            Output.AddBlank()
                            Output.AddTable(F_Static_Data, Nothing)
                            Output.AddBlank()

                            ' The element force lists (with their total rows), the cycle count and
                            ' the result are stored on DynMode. The critical speed is stored in
                            ' mph, as in the early-exit call.
                            .SetResults(Bs, DeflMax, DeflLimit, Final_Defl_Result, 0.6818181818181818 * Vc, Arb_Staatic_LoadCut, Arb_Fatig_LoadCut, NumCyclesToFailure, Final_Defl_Result)

                            ' Only the Variable run that was given a results object records the
                            ' band and the intermediate factors for later comparison.
                            If Variable And Variable_Results IsNot Nothing Then
                                Variable_Results.SetAll(z1, z2, z_top, z_bot, D, Mr_avg, Stmp, C4, Lambda, R, Cm, Am, ghat, ah)
                            End If

                        End If
                    End With
                End If

                ' The strake branch and the full-calculation branch both end here.
                Return Output

            Catch ex As Exception
                Throw ex
            End Try

        End Function

    End Class
End Module
