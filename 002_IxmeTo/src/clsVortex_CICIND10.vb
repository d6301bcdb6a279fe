' Works out vortex shedding results for one vibration mode of a stack using the CICIND reduced
' formulation, and writes them into report output. Kao looks up an aerodynamic factor in two
' dimensions, by reduced velocity Vr and turbulence intensity Iv. Vzero scans that curve for the
' velocities where it crosses Kao_line, and the fatigue methods turn those crossings into a cycle
' count. Vortex_Reduced is the entry point: it must assign FEA, DynMode, DeflCriteria, Wind and
' DampCriteria before anything else runs, because Bs, Fat_Nn and the load loop read those fields
' through the instance. It then builds the member loads and report tables and stores the summary
' through DynMode.SetResults.
Imports Bluebit.MatrixLibrary
Imports MecaLibrary
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MembJointLoads

Partial Public Module Code_CICIND10

    Partial Public Class clsVortex_CICIND10



        ''' <summary>
        ''' Interpolates in two passes: first down the Vr rows for every Kao column, then across the
        ''' Iv columns at that Vr. Returns 0 when Vr lies outside the table.
        ''' </summary>
        Public Function Kao(ByVal Vr As Double, ByVal Iv As Double) As Double
            Kao_Setup()

            ' Any intensity above 0.4 is clamped to 0.4 and so uses the top column. Because of
            ' this, only a negative Iv can fail the range test further down.
            If Iv > 0.4 Then Iv = 0.4

            ' The valid range runs from row 0 to row 121 of Vr_table, so this test assumes the
            ' table has at least 122 rows.
            If (Vr < Vr_table(0, 0)) Or (Vr > Vr_table(121, 0)) Then
                Return (0)
            Else
                Dim i As Integer
                Dim j As Integer

                ' Holds one value per Iv column, each interpolated at the requested Vr, ready for
                ' the second pass.
                Dim Row_Vals As New Matrix

                Row_Vals.Rows = 1 : Row_Vals.Cols = Iv_table.Cols

                For j = 0 To Kao_table.Cols - 1
                    For i = 0 To Vr_table.Rows - 2
                        Dim x1, x2, y1, y2 As Double

                        x1 = Vr_table(i, 0)
                        x2 = Vr_table(i + 1, 0)

                        ' The first bracket found wins. When Vr equals a table value exactly, the
                        ' lower interval is used.
                        If (Vr >= x1) And (Vr <= x2) Then
                            y1 = Kao_table(i, j)
                            y2 = Kao_table(i + 1, j)
                            Row_Vals(0, j) = Interpolate_LinLin(x1, Vr, x2, y1, y2)

                            Exit For
                        End If
                    Next
                Next

                If (Iv < 0.0) Or (Iv > 0.4) Then
                    Return (0)
                Else
                    ' Uses the same bracket search across the Iv values in row 0. If no bracket
                    ' matches, the function result keeps its default of 0.
                    For j = 0 To Iv_table.Cols - 1
                        Dim x1, x2, y1, y2 As Double


                        x1 = Iv_table(0, j)
                        x2 = Iv_table(0, j + 1)

                        If (Iv >= x1) And (Iv <= x2) Then
                            y1 = Row_Vals(0, j)
                            y2 = Row_Vals(0, j + 1)
                            Kao = Interpolate_LinLin(x1, Iv, x2, y1, y2)

                            Exit For
                        End If
                    Next
                End If
            End If

            Return Kao

        End Function

        ''' <summary>
        ''' Scans Vr from 0.5 to 2.0 in steps of 0.01, about 150 steps with two Kao calls each. Kao
        ''' is evaluated at the top-of-stack intensity, and the scan finds where the curve crosses
        ''' Line. The Kao axis is passed as x and Vr as y, so the interpolation solves for Vr.
        ''' </summary>
        Function Vzero(ByVal Line As Double) As Vector
            Dim Lower, Upper As Double
            Dim Vr_Steps As Double

            Vr_Steps = 0.01

            For Vr = 0.5 To 2.0 Step Vr_Steps
                Dim x1, x2, y1, y2 As Double

                x1 = Vr : x2 = Vr + Vr_Steps
                y1 = Kao(x1, Iv_top) : y2 = Kao(x2, Iv_top)

                ' This is a rising crossing. A later rising crossing overwrites an earlier one.
                If (y1 <= Line) And (y2 >= Line) Then Lower = Interpolate_LinLin(y1, Line, y2, x1, x2)
                ' A falling crossing counts only at Vr >= 1.0. Example: Kao(1.20) = 0.30,
                ' Kao(1.21) = 0.25 and Line = 0.28 give a fraction of 0.02 / 0.05 = 0.4, so Upper
                ' = 1.204.
                If (y1 >= Line) And (Vr >= 1.0) And (y2 <= Line) Then Upper = Interpolate_LinLin(y1, Line, y2, x1, x2)
            Next

            ' Element 0 is the lower crossing and element 1 the upper. Either stays 0 when no
            ' crossing of that kind is found.
            Dim ans As New Vector : ans(0) = Lower : ans(1) = Upper

            Return ans

        End Function

        ''' <summary>
        ''' Each call repeats the full scan, so Fat_V1 and Fat_V2 together run it twice.
        ''' </summary>
        Function Vzero_Lwr(ByVal Line As Double) As Double
            Dim ans As Double = Vzero(Line)(0)

            Return ans

        End Function
        Function Vzero_Upr(ByVal Line As Double) As Double
            Dim ans As Double = Vzero(Line)(1)

            Return ans

        End Function

        ''' <summary>
        ''' Example: Scn = 10 and Ka_max_n = 2 give 10 / 25.13 = 0.398.
        ''' </summary>
        Function Kao_line() As Double
            Dim Line As Double = (Scn() / ((4.0 * Math.PI) * Ka_max_n()))

            Return Line

        End Function

        ''' <summary>
        ''' Takes the damping entry for the current mode number, so DampCriteria and DynMode must
        ''' already be assigned.
        ''' </summary>
        Function Bs() As Double
            Dim Bs_Val As Double = DampCriteria.Bs(DynMode.ModeNum)

            Return Bs_Val
        End Function

        ''' <summary>
        ''' Fat_Nn divides by the square of this value, so a zero wind speed at h makes the
        ''' exponents non-finite.
        ''' </summary>
        Function Fat_V0() As Double
            Dim V0 As Double = (V(h()) * 0.2)

            Return V0

        End Function

        ''' <summary>
        ''' Converts the lower reduced-velocity crossing into a wind speed by scaling with Vcr.
        ''' </summary>
        Function Fat_V1() As Double
            '2013-04-23 - Lower Veff factor'
            Dim V1 As Double = Vzero_Lwr(Kao_line) * Vcr

            Return V1

        End Function

        Function Fat_V2() As Double
            '2013-04-23 - Lower Veff factor'
            Dim V2 As Double = Vzero_Upr(Kao_line) * Vcr

            Return V2

        End Function

        ''' <summary>
        ''' Example: TyrsLife = 20, fn = 0.5, V1/V0 = 1 and V2/V0 = 2 give exp(-1) - exp(-4) =
        ''' 0.3496. Then N = 31,500,000 × 20 × 0.5 × 0.3496 ≈ 1.10e8.
        ''' </summary>
        Function Fat_Nn(ByVal TyrsLife As Double) As Double
            Dim V0 As Double, V1 As Double, V2 As Double

            V0 = Fat_V0() : V1 = Fat_V1() : V2 = Fat_V2()
            Dim Nn As Double = (((31500000.0 * TyrsLife) * fn) * (Math.Exp(-1.0 * (V1 ^ 2.0 / V0 ^ 2.0)) - Math.Exp(-1.0 * (V2 ^ 2.0 / V0 ^ 2))))

            ' Sets a floor of 200 cycles per year. When both crossings are 0 the exponent
            ' difference is 0, and N becomes 200 × TyrsLife, for example 4000 for 20 years.
            If (Nn < (200.0 * TyrsLife)) Then Nn = 200.0 * TyrsLife

            Return Nn

        End Function

        Function d1() As Double

            Return d_avg()

        End Function

        ''' <summary>
        ''' Each row stores the same speed in three scaled forms, in parallel lists that get one
        ''' entry per row. The rows are Vb, then Vct only when Full, then Vtop, Vlimit and Vcr.
        ''' </summary>
        Public Function Velocity_Table(ByVal Full As Boolean) As clsOutput_Collection

            Dim Output As New clsOutput_Collection

            Dim Vel_c As Double 'Base Velocity - Conversion Factor'

            Dim Hdr_c, Imp_c, Imp_b, Met_c As New ArrayList

            Hdr_c.Add("Vb:     Basic Wind speed (10 min mean @ 10 m above grade)")
            ' Met_c holds the converted speed, Imp_c holds it times 22/15, and Imp_b holds Imp_c
            ' times 0.304801.
            Vel_c = Wind.Vb * MecaUnits.Unit_Velocity.English_Per_Metric
            Imp_c.Add(Vel_c * 22.0 / 15.0)
            Imp_b.Add(Vel_c * (22.0 / 15.0) * 0.304801)
            Met_c.Add(Vel_c)

            If Full = True Then
                Hdr_c.Add("Vct:     Speed @ top to produce Vcr at Zcr: Vcr/k(Zcr)") 'Vortex Critical Top
                Vel_c = Wind.Calc_Vb(Vcr) * MecaUnits.Unit_Velocity.English_Per_Metric
                Imp_c.Add(Vel_c * 22.0 / 15.0)
                Imp_b.Add(Vel_c * (22.0 / 15.0) * 0.304801)
                Met_c.Add(Vel_c)
            End If

            Hdr_c.Add("Vtop:   Wind Speed at Top of Stack: k(z)*kt*Vb {Eqn 7.1}")
            Vel_c = Wind.V(h) * MecaUnits.Unit_Velocity.English_Per_Metric
            Imp_c.Add(Vel_c * 22.0 / 15.0)
            Imp_b.Add(Vel_c * (22.0 / 15.0) * 0.304801)
            Met_c.Add(Vel_c)

            Hdr_c.Add("Vlimit: Limit to Ignore Vortex Shedding: 1.25*Vtop {Eqn 7.27}")
            Vel_c = Vlimit * MecaUnits.Unit_Velocity.English_Per_Metric
            Imp_c.Add(Vel_c * 22.0 / 15.0)
            Imp_b.Add(Vel_c * (22.0 / 15.0) * 0.304801)
            Met_c.Add(Vel_c)

            Hdr_c.Add("Vcr:     Critical Wind Speed: fn*d1/St {Eqn 7.25}")
            Vel_c = Vcr * MecaUnits.Unit_Velocity.English_Per_Metric
            Imp_c.Add(Vel_c * 22.0 / 15.0)
            Imp_b.Add(Vel_c * (22.0 / 15.0) * 0.304801)
            Met_c.Add(Vel_c)

            Dim Table As New clsTableData


            With Table
                ' The third column is filled from Met_c and the fourth from Imp_b, whatever their
                ' headings say. Every list must have the same count as Hdr_c.
                .Cols.AddCol("Wind Velocity", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Left, Hdr_c, "ENGLISH", "ENGLISH")
                .Cols.AddCol("Imperial", "", MecaUnits.Unit_Velocity_Basic, HorizontalAlignment.Right, HorizontalAlignment.Center, Imp_c, "ENGLISH", "ENGLISH")
                .Cols.AddCol("Imperial", "", MecaUnits.Unit_Velocity, HorizontalAlignment.Right, HorizontalAlignment.Center, Met_c, "ENGLISH", "ENGLISH")
                .Cols.AddCol("Metric", "", MecaUnits.Unit_Velocity_Basic, HorizontalAlignment.Right, HorizontalAlignment.Center, Imp_b, "METRIC", "METRIC")

                .SetAll("", "WInd Velocities", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, False, True, False, HorizontalAlignment.Center, False)
            End With

            Output.AddTable(Table)
            Output.AddBlank()

            Return Output


        End Function


        ''' <summary>
        ''' Performs vortex shedding calculations based on CICIND
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function Vortex_Reduced(ByVal _FEA As Meca_RisFEA.clsRisFEA, ByVal _DynMode As Meca_FEA.clsDynMode, ByVal _Defl_Criteria As Module_Defl_Criteria.clsDefl_Criteria, _
                                    ByVal _Wind As clsWind_CICIND10, ByVal _RefElevs As Meca_RefElevs.clsRefElevs, ByVal _TyrsLife As Double, ByVal _DampCriteria As Damp_Criteria_Module.clsDamp_Criteria, ByVal Units As String, _
                                    ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            Dim Status As String = "FAIL"

            ' These fields are assigned first because Bs, Fat_Nn, Force_n and the other calls
            ' below read them from the instance.
            Me.FEA = _FEA
            Me.DynMode = _DynMode
            Me.DeflCriteria = _Defl_Criteria
            Me.Wind = _Wind
            ' The wind object gets the same FEA model, so its V(h) and Calc_Vb work from the same
            ' structure.
            Wind.FEA = _FEA
            Me.DampCriteria = _DampCriteria

            Setup_Lists()

            Dim Output As New clsOutput_Collection

            ' Computed before any branch, so the reduced mass is reported and stored even when
            ' vortex shedding is skipped.
            Dim ReducedMass As Double = DynMode.Calc_ReducedMass(True) * MecaUnits.Unit_Wt.Metric_Per_English

            Dim Dy_avg As Double = d_avg()

            ' Both load sets are cleared so that a repeated call does not stack loads from an
            ' earlier run.
            FatigueLoads.Clear() : StaticLoads.Clear()
            Dim ForceList As New ArrayList
            Dim ForceTot As Double = 0.0

            ' For each riser element, adds a uniform vortex load to FatigueLoads. It also records
            ' force × element length, converted, in ForceList.
            For i = 0 To FEA.RisElems.Count - 1
                Dim RisElem As Riser_Elements.clsRisElem = FEA.RisElems(i)

                Dim q As Double = RisElem.WtUni(FEA.Config.Corroded)

                Dim Force As Double = Force_n(i) * MecaUnits.Unit_UniForce_lb_ft.English_Per_Metric
                FatigueLoads.AddMembUni_lb_per_ft("Vortex Fatigue Load", RisElem.MembNum, Force, "Vortex Fatigue")
                Dim FTot_Elev As Double = Force * FEA.RisElems.RisLen(RisElem)
                ForceList.Add(FTot_Elev * MecaUnits.Unit_Force.English_Per_Metric)
                ForceTot += Force * FEA.RisElems.RisLen(RisElem)

            Next

            ' The grand total is appended last, so ForceList ends with RisElems.Count + 1 entries.
            ForceList.Add(ForceTot * MecaUnits.Unit_Force.English_Per_Metric)

            ' StaticLoads starts as a clone of the fatigue loads. Both are emptied again in the
            ' strakes and Vcr > Vlimit branches.
            StaticLoads = FatigueLoads.Clone


            Output.AddHdr("   Vortex Shedding Loads per CICIND 2010", "Vortex Shedding Loads per CICIND 2010", "Ref CICIND 2010 'Model Code for Steel Chimneys' Reduced Formulations per Para 7.2.4", "NEUTRAL", HorizontalAlignment.Center, Nothing, 12.0, FontStyle.Bold)
            Output.AddBlank()

            If Units = "ENGLISH" Then
                Output.AddLine("Note: This analysis will show mostly metric units to be consistent with the CICIND formulas.", Nothing, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                Output.AddBlank()
            End If

            Output.Add("h", "Overall Height of Stack", h, "METRIC", MecaUnits.Unit_Elev2, "METRIC")
            Output.Add("fn", "Natural Frequency of Mode under Consderation  ", fn, Units, MecaUnits.Unit_Hz)
            Output.Add("f1", "Natural Frequency of first Mode ", f1, Units, MecaUnits.Unit_Hz)
            Output.Add("d1", "Average outside diameter of top one third of stack", Dy_avg, "METRIC", MecaUnits.Unit_Elev, "METRIC")
            Output.Add(Velocity_Table(False))

            ' The Strouhal wording depends on the vibration group. For a group with A/d below 3,
            ' only the warning is printed and no St line appears.
            If MatchStr(VibGroup, "SINGLE") Then
                Output.Add("St", "Strouhal Number for a Single Stack (Eqn 7.24)", St, Units, MecaUnits.Unit_None3)
            ElseIf MatchStr(VibGroup, "Group") Then
                Output.Add("A", "Horizontal Spacing Identical Stacks", VibSpacing, "METRIC", MecaUnits.Unit_Elev, "METRIC")
                Output.Add("A/d", "Ratio of stack spacing to stack diameter", VibSpacing / Dy_avg, Units, MecaUnits.Unit_None3)
                If VibSpacing / d_avg < 3 Then
                    Output.AddBlank()
                    Output.AddLine("--> Warning!  The Group Stack Spacing to Avg Diameter Ratio (" & FmtStr(VibSpacing / Dy_avg, 3, 1) & ") is less than 3.  ", Nothing, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                    Output.AddLine("    Consequently, This design falls outside of the CICIND code.", Nothing, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                    Output.AddBlank()
                ElseIf VibSpacing / Dy_avg < 15 Then
                    Output.Add("St", "Strouhal Number (A/D<15): 0.016 + (1/300) * (A/D-3)", St, Units, MecaUnits.Unit_None3)
                Else
                    Output.Add("St", "Strouhal Number for Multiple Stacks (A/D>=15): 0.2", St, Units, MecaUnits.Unit_None3)
                End If

            ElseIf MatchStr(VibGroup, "Custom") Then
                Output.Add("St", "A custom value for the Strouhal Number was specified", St, Units, MecaUnits.Unit_None3)

            End If

            Output.Add("Re", "Reynolds Number: 6.67*10^4 * Vcr * d1", Ren_Str, Units, MecaUnits.Unit_String)
            Output.Add("Iv(h)", "Turbulence Intensity: c*(z/10)^-b if z<zmin -> z=zmin (Eqn 7.3)", Iv(h), Units, MecaUnits.Unit_None3)
            Output.Add("Cln", "RMS Lift Coefficient  (Eqn 7.41)", Cln, Units, MecaUnits.Unit_None3)
            Output.Add("Bv", "Width of Lift Spectrum: 0.1+Iv (but <= 0.35)", Bv, Units, MecaUnits.Unit_None3)
            Output.Add("Mon", "Equiv mass per unit length  (Eqn 7.35)", Mon, "METRIC", MecaUnits.Unit_WtUni, "METRIC")
            Output.Add("pa", "Air Density", AirDens, "METRIC", MecaUnits.Unit_Density_Small, "METRIC")
            Output.Add("Int1", "Integral of un^2 dz from 0 to h", Integral_un_squared(), Units, MecaUnits.Unit_None2)
            Output.Add("Can", "Factor (Eqn 7.39)", Can, Units, MecaUnits.Unit_Sci2)
            Output.Add("Kamax", "Factor (Eqn 7.37)", Ka_max_n, Units, MecaUnits.Unit_None3)
            Output.Add("Kan", "Aerodynamic damping parameter (Eqn 7.36)", Kan, Units, MecaUnits.Unit_None3)
            Output.Add("Bs", "Structural Damping Ratio ", Bs, Units, MecaUnits.Unit_None4)
            Output.Add("Scn", "Scruton Number:  4*PI*Mon*Bs / (pa * d1^2)   (Eqn 7.34)", Scn, Units, MecaUnits.Unit_None3)
            Output.Add("aln", "0.4*f1 / fn   (Eqn 7.33)", aln, Units, MecaUnits.Unit_None3)
            Output.Add("c1n", "0.5 * aln^2 * (1-Scn / (4*PI*Kan))   (Eqn 7.31)", c1n, Units, MecaUnits.Unit_Sci2)
            Output.Add("c2n", "aln^2 * Can / Kan   (Eqn 7.32)", c2n, Units, MecaUnits.Unit_Sci2)
            Output.Add("Kpn", "Peak: (2)^0.5*(1+1.2*arctan(0.75*(Sc/(4*PI*Kan))^4) (Eqn 7.30)", Kpn, Units, MecaUnits.Unit_None3)
            Output.Add("Syn", "Std Deviation of Defl: d1*(c1n+(c1n^2+c2n)^0.5)^0.5 (Eqn 7.29)", Sigma_yn, "METRIC", MecaUnits.Unit_Elev, "METRIC")

            Output.AddBlank()

            Output.Add("Mred", "Reduced Mass at top of Stack", ReducedMass, "METRIC", MecaUnits.Unit_Wt, "METRIC")
            Output.Add("Mred", "Reduced Mass at top of Stack", ReducedMass, "METRIC", MecaUnits.Unit_Wt, "ENGLISH")

            ' Peak acceleration as displacement × (2π fn)². Example: Syn = 0.05 m and fn = 0.5 Hz
            ' give 0.05 × π² ≈ 0.49 m/s².
            Dim acc As Double = Sigma_yn() * (2.0 * Math.PI * fn) ^ 2.0

            Output.Add("Acc", "Acceleration at Top of Stack", acc, "METRIC", MecaUnits.Unit_Accel, "METRIC")

            Dim Yn_Max_Val As Double
            Dim Max_Defl As Double

            Dim Defl_Status As String = "FAIL"

            ' Diameter and height are both scaled by the same factor before the allowed tip
            ' deflection is looked up.
            Max_Defl = DeflCriteria.MaxTipDefl_Vortex(Dy_avg * 3.280829131138021, h * 3.280829131138021)

            ' Strakes take priority over the velocity test. Both bypass branches set PASS, a zero
            ' peak deflection and empty load sets.
            If DampCriteria.Vortex_Device = "Strakes" Then
                Output.AddBlank()
                Output.AddLine("Note: No further vortex shedding analysis is performed since strakes are used.", Drawing.Color.Green, HorizontalAlignment.Left)
                Output.AddLine("      It is up to the designer to determine if strakes are an acceptable ", Drawing.Color.Green, HorizontalAlignment.Left)
                Output.AddLine("      solution.  Please note, strakes should not be used where there are ", Drawing.Color.Green, HorizontalAlignment.Left)
                Output.AddLine("      possible interference effects from adjacent structures.", Drawing.Color.Green, HorizontalAlignment.Left)
                Output.AddBlank()
                Defl_Status = "PASS"
                Yn_Max_Val = 0.0

                StaticLoads.Clear()
                FatigueLoads.Clear()
            ElseIf Vcr() > Vlimit() Then
                Output.AddBlank()
                Output.AddLine("  Since Vcr > Vlimit, per section 7.2.4.1 vortex shedding can be ignored.", Nothing, HorizontalAlignment.Left)
                Defl_Status = "PASS"
                Yn_Max_Val = 0.0

                StaticLoads.Clear()
                FatigueLoads.Clear()
            Else

                'Static Loads Are No Longer Used Here - removed from list below
                'FatigueLoads are added instead to the calc
                'Part of changes to CICIND for 2013 Standards


                Yn_Max_Val = yn_max()
                ' The peak is reported twice, once as metric and once converted to English.
                Output.Add("Ymax", "Max Value of:  Kpn * Syn * un(z)", Yn_Max_Val, "METRIC", MecaUnits.Unit_Len_Big, "METRIC")
                Output.Add("Ymax", "Max Value of:  Kpn * Syn * un(z)", Yn_Max_Val, "METRIC", MecaUnits.Unit_Len_Big, "ENGLISH")

                Dim Table As New clsTableData
                Dim BlankText As New RichTextBox

                With Table
                    ' Every column is fed a clone of its list. The lists run per elevation and are
                    ' expected to have matching lengths.
                    .Cols.AddCol("z", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs.Clone, "METRIC", "METRIC")
                    .Cols.AddCol("z", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs.Clone, "METRIC", "ENGLISH")
                    .Cols.AddCol("un(z)", "", MecaUnits.Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, un_list.Clone, "NONE", "NONE")
                    .Cols.AddCol("yn(z)", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, yn_list.Clone, "METRIC", "METRIC")
                    .Cols.AddCol("m(z)", "", MecaUnits.Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, m_list.Clone, "METRIC", "METRIC")
                    .Cols.AddCol("Fn(z)", "", MecaUnits.Unit_UniForce_lb_ft, HorizontalAlignment.Right, HorizontalAlignment.Center, Fn_list.Clone, "METRIC", "METRIC")

                    .Cols.AddCol("Ftot(z)", "", MecaUnits.Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Fn_Tot_list.Clone, "METRIC", "ENGLISH")
                    .Cols.AddCol("Ftot(z)", "", MecaUnits.Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Fn_Tot_list.Clone, "METRIC", "METRIC")

                    ' English runs get a third Ftot column, shown in English units.
                    If Units = "ENGLISH" Then .Cols.AddCol("Ftot(z)", "", MecaUnits.Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Fn_Tot_list.Clone, "METRIC", "ENGLISH")


                    .SetAll("   Vortex Shedding Loading Calculations", "Vortex Shedding Loading Calculations", "", 4, 86, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, True, True, False, HorizontalAlignment.Center, False)
                    .AddNote("z      = Elevation above base of stack")
                    .AddNote("un(z)  = Mode shape for stack")
                    .AddNote("yn(z)  = Estimated Deflection of Stack:  Kpn * Syn * un(z)  (Eqn 7.28)")
                    .AddNote("m(z)   = Average mass per unit length")
                    .AddNote("Fn(z)  = Inertial force per unit length: (2*PI*fn)^2 * m(z) * yn(z)")
                    .AddNote("Ftot(z)= Total Force For Beam Element: Fn(z)*(z1-z2), z1 current elev, z2 next elev")
                End With


                Output.AddBlank()
                Output.AddTable(Table)
                Output.AddBlank()

            End If

            ' Runs in every branch. ForceList fills both force slots and is built before the
            ' branching, so it keeps its values even where the load sets were cleared. The reduced
            ' mass is rounded to Long, and Vcr is scaled by 0.682 after conversion.
            DynMode.SetResults(Bs(), Yn_Max_Val * MecaUnits.Unit_Len_Big.English_Per_Metric, Max_Defl * MecaUnits.Unit_Len_Big.English_Per_Metric, Defl_Status, Vcr() * MecaUnits.Unit_Velocity_Basic.English_Per_Metric * 0.682, ForceList, ForceList, CLng(ReducedMass * MecaUnits.Unit_Wt.English_Per_Metric), Fat_Nn(_TyrsLife))

            Return Output


        End Function
    End Class

End Module
