' Runs the full CICIND 2010 vortex-shedding check for one stack mode and returns a formatted
' report. Vortex_Full copies its inputs into class fields and builds a chain of Full_* matrices.
' In those matrices each row is an elevation and each column a multiple of the critical velocity.
' The loop then turns each element's Fn, taken at the governing column, into uniform fatigue
' loads. Strakes or Vcr > Vlimit skip the detailed tables; otherwise every matrix is printed. The
' end writes damping, deflection, allowable deflection, status, velocity and reduced mass back
' into the DynMode object.
Imports System.Drawing
Imports System.Windows.Forms
Imports MecaLibrary
Imports MecaLibrary.MecaRTB
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.ReportGraphic
Imports Bluebit.MatrixLibrary.MathTools
Imports IxmeTo.Code_StructEng
Imports System.Math
Imports MecaLibrary.Riser_Elements

Partial Public Module Code_CICIND10

    Partial Public Class clsVortex_CICIND10
        ''' <summary>
        ''' The inputs are stored in class fields instead of being passed along, because the
        ''' Setup_Full_* steps and helpers such as Vcr(), d1() and Bs() read these fields. Each call
        ''' therefore overwrites the state left by the previous run.
        ''' </summary>
        Public Function Vortex_Full(ByVal _FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, ByVal _DynMode As clsDynMode, ByVal _Defl_Criteria As Module_Defl_Criteria.clsDefl_Criteria, ByVal _Wind As Code_CICIND10.clsWind_CICIND10, ByVal _RefElevs As Meca_RefElevs.clsRefElevs, ByVal _TyrsLife As Double, ByVal _DampCriteria As Damp_Criteria_Module.clsDamp_Criteria, ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            FEA = _FEA
            DynMode = _DynMode
            DeflCriteria = _Defl_Criteria
            Wind = _Wind
            ' Wind is given the same FEA model so that its own calculations, such as Calc_Zcr and
            ' Calc_Vb, work on the stack being analysed.
            Wind.FEA = _FEA
            DampCriteria = _DampCriteria

            ' Setup_Lists runs before any matrix setup, since the rows loop later indexes
            ' FEA.RisElems against the same Rows count that the matrices use.
            Setup_Lists()
            Dim Report As New clsOutput_Collection
            Dim Mred As Double
            ' Without a dynamic mode the reduced mass falls back to zero. The result is converted
            ' to metric here, then reported in both unit systems and converted back to English for
            ' SetResults.
            If DynMode Is Nothing = False Then
                Mred = DynMode.Calc_ReducedMass(True) * Unit_Wt.Metric_Per_English
            Else
                Mred = 0

            End If

            ' FatigueLoads and StaticLoads are fields that persist between calls, so they are
            ' emptied first. Otherwise a second run would add duplicate vortex loads on top of the
            ' earlier ones.
            FatigueLoads.Clear()
            StaticLoads.Clear()

            Dim alist_fatigue As New ArrayList
            ' Zcr is found from the dynamic mode and is only reported further down; the Full_*
            ' matrices are built by the setup calls below.
            Dim Zcr As Double = Wind.Calc_Zcr(DynMode) 'Elevation of mid-point where vortex shedding occurs
            Dim Zcr_row As Integer = Calc_Zcr_row()


            ' The setup steps run in a fixed sequence: velocity factors, matrices, velocities,
            ' reduced velocities, turbulence, damping, frequencies, coefficients, deflections and
            ' forces. The loop below reads Full_Fn at Full_yn_max_col, so all of these must finish
            ' first.
            Setup_Full_Fac()
            Setup_Full_Matricies()
            Setup_Full_Vb()
            Setup_Full_V()
            Setup_Full_Bz()

            Setup_Full_Vr()
            Setup_Full_Iv()
            Setup_Full_Kao()
            Setup_Full_Kan()

            Setup_Full_Karn_num()
            Setup_Full_Karn_den()
            Setup_Full_Karn()

            Setup_Full_fs()
            Setup_Full_Integral_gn()
            Setup_Full_Can()
            Setup_Full_c1n()
            Setup_Full_c2n()
            Setup_Full_kpn()

            Setup_Full_yn()
            Setup_Full_yn_max()
            Setup_Full_Fn()

            Dim fatigue_force_total As New ArrayList

            Dim defl_vortex As Double
            Dim defl_allow As Double
            ' Each element gets one entry in alist_fatigue, with zero for zero-length elements, so
            ' that list lines up with the rows of the deflection table. fatigue_force_total only
            ' gains an entry for elements with positive length.
            For i = 0 To Rows - 1
                Dim RisElem As clsRisElem = FEA.RisElems(i)
                Dim ElemLen = FEA.RisElems.RisLen(RisElem)
                If ElemLen > 0 Then
                    ' Fn comes from the column of the velocity factor that produced the largest
                    ' deflection, so the fatigue loads reflect the governing wind speed rather
                    ' than an envelope of all columns.
                    Dim Fn As Double = Full_Fn(i, Full_yn_max_col)
                    alist_fatigue.Add(Fn)
                    ' Load per unit length times element length gives the force on that element.
                    ' The 0.304801 factor scales the length so the product is on the kN basis
                    ' shown in the Fntot column.
                    fatigue_force_total.Add(Fn * ElemLen * 0.304801)
                    ' The same Fn is also registered as a uniform member load, converted from
                    ' metric to lb/ft, under the "Vortex Fatigue" case.
                    FatigueLoads.AddMembUni_lb_per_ft("Vortex Fatigue Load", RisElem.MembNum, Fn * Unit_UniForce_lb_ft.English_Per_Metric, "Vortex Fatigue")
                Else
                    Dim Fn As Double = 0
                    alist_fatigue.Add(0)
                End If
            Next

            ' The sum is appended as the last entry, so the Fntot column ends with a total-force
            ' row after the per-element values.
            fatigue_force_total.Add(Arraylist_Summation(fatigue_force_total)) 'Calc Total Drag Force in kN

            'Check status of vortex shedding
            Dim status As String = "FAIL"
            If DampCriteria.Vortex_Device = "Strakes" Then
                defl_vortex = 0
            ElseIf Vcr() > Vlimit() Then
                defl_vortex = 0
                status = "PASS"
            Else
                ' This provisional deflection is replaced with yn_max() inside the full-analysis
                ' branch further down. It stands as the final value only if that branch is not
                ' taken.
                defl_vortex = Full_yn_max_val
            End If

            Report.AddBlank()
            Report.AddHdr("   Vortex Shedding Loads per CICIND 2010", "Vortex Shedding Loads per CICIND 2010 Commentary 3", "Ref CICIND 2010 'Model Code for Steel Chimneys' Commentary 3", "NEUTRAL", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
            Report.AddBlank()
            ' The metric-only note is printed just for English runs. Many rows below force
            ' "METRIC" units regardless of the Units argument.
            If Units = "ENGLISH" Then
                Report.AddLine("Note: This analysis will show mostly metric units to be consistent with the CICIND formulas.", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                Report.AddBlank()
            End If

            Report.Add("h", "Overall Height of Stack", h(), "METRIC", Unit_Elev2, "METRIC") 'm
            Report.Add("fn", "Natural Frequency of Mode under Consderation  ", fn(), Units, Unit_Hz) 'Hz
            Report.Add("f1", "Natural Frequency of first Mode ", f1(), Units, Unit_Hz) 'Hz
            Report.Add("d1", "Average outside diameter of top one third of stack", d1(), "METRIC", Unit_Elev) 'm
            Report.AddBlank()
            Report.Add(Velocity_Table(True))
            ' The Strouhal value depends on the group setting. A spacing-to-diameter ratio below 3
            ' prints a warning and no St row. From 3 up to 15 the label documents 0.016 +
            ' (A/D−3)/300, so a ratio of 9 gives 0.016 + 6/300 = 0.036. At 15 or more the label
            ' documents 0.2.
            If MatchStr(VibGroup, "SINGLE") Then
                Report.Add("St", "Strouhal Number for a Single Stack (Eqn 7.24)", St(), Units, Unit_None3)
            ElseIf MatchStr(VibGroup, "Group") Then
                Report.Add("A", "Horizontal Spacing Identical Stacks", VibSpacing, "METRIC", Unit_Elev)
                Report.Add("A/d", "Ratio of stack spacing to stack diameter", VibSpacing / d1(), Units, Unit_None3)
                If VibSpacing / d_avg() < 3 Then
                    Report.AddBlank()
                    Report.AddLine("--> Warning!  The Group Stack Spacing to Avg Diameter Ratio (" & MecaRTB.FmtStr((VibSpacing / d1()), 3, 1) & ") is less than 3.  ", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Report.AddLine("    Consequently, This design falls outside of the CICIND code.", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Report.AddBlank()
                ElseIf VibSpacing / d1() < 15 Then
                    Report.Add("St", "Strouhal Number (A/D<15): 0.016 + (1/300) * (A/D-3)", St(), Units, Unit_None3)
                Else
                    Report.Add("St", "Strouhal Number for Multiple Stacks (A/D>=15): 0.2", St(), Units, Unit_None3)
                End If
            ElseIf MatchStr(VibGroup, "Custom") Then
                Report.Add("St", "A custom value for the Strouhal Number was specified", St(), Units, Unit_None3)
            End If
            Report.Add("Re", "Reynolds Number: 6.67*10^4 * Vcr * d1", Ren_Str(), Units, Unit_String)
            Report.Add("Iv(h)", "Turbulence Intensity: c*(z/10)^-b if z<zmin -> z=zmin (Eqn 7.3)", Iv(h()), Units, Unit_None3) 'Unitless
            Report.Add("Cln", "RMS Lift Coefficient  (Eqn 7.41)", Cln(), Units, Unit_None3)
            Report.Add("Bv", "Width of Lift Spectrum: 0.1+Iv (but <= 0.35)", Bv(), Units, Unit_None3)
            Report.Add("Mon", "Equiv mass per unit length  (Eqn 7.35)", Mon(), "METRIC", Unit_WtUni, "METRIC") 'kN/m
            Report.Add("pa", "Air Density", AirDens(), "METRIC", Unit_Density_Small, "METRIC")
            Report.Add("Int1", "Integral of un^2 dz from 0 to h", Integral_un_squared(), Units, Unit_None2)
            Report.Add("Kamax", "Factor (Eqn 7.37)", Ka_max_n(), Units, Unit_None3)
            Report.Add("Bs", "Structural Damping Ratio ", Bs(), Units, Unit_None4)
            Report.Add("Scn", "Scruton Number:  4*PI*Mon*Bs / (pa * d1^2)   (Eqn 7.34)", Scn(), Units, Unit_None3)
            Report.Add("aln", "0.4*f1 / fn   (Eqn 7.33)", aln(), Units, Unit_None3)
            Report.Add("Zcr", "Elevation of mid-point where vortex shedding occurs", Zcr, "METRIC", Unit_Elev, "METRIC") 'm
            ' Calc_Vb converts the critical velocity at Zcr into the top-of-stack wind speed that
            ' would produce it, using the wind profile held by Wind.
            Report.Add("Vc", "Wind speed @ Top to produce Vcr at Zcr:   Vcr / k(Zcr)", Wind.Calc_Vb(Vcr()), "METRIC", Unit_Velocity, "METRIC") 'm/s
            Report.AddBlank()
            ' Kao_line is the horizontal level later intersected with the Fig C3.3.4 curve by
            ' Vzero_Lwr and Vzero_Upr, so the same value feeds both the report row and those
            ' searches.
            Report.Add("Kao_z", "Horiz Line on Fig C3.3.4: Scn / (4*PI*Ka_max)", Kao_line(), Units, Unit_None2)
            Report.Add("Mred", "Reduced Mass at top of Stack", Mred, "METRIC", Unit_Wt, "METRIC") 'kN
            Report.Add("Mred", "Reduced Mass at top of Stack", Mred, "METRIC", Unit_Wt, "ENGLISH") 'kN
            Report.AddBlank()

            'Peforfm full cicind formulation fatigue analysis

            If DampCriteria.Vortex_Device = "Strakes" Then 'If strakes are specified, then no vortex shedding is performed.
                Report.AddLine("Note: No further vortex shedding analysis is performed since strakes are used.", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                Report.AddLine("      It is up to the designer to determine if strakes are an acceptable ", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                Report.AddLine("      solution.  Please note, strakes should not be used where there are ", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                Report.AddLine("      possible interference effects from adjacent structures.", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                Report.AddBlank()
                defl_vortex = 0

            ElseIf Vcr() > Vlimit() Then ''Equivalent to 2.4.1 Vortex shedding ignored
                defl_vortex = 0
                Report.AddBlank()
                Report.AddLine("  Since Vcr > Vlimit, per section 7.2.4.1 vortex shedding can be ignored.", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                Report.AddBlank()
                ' When vortex shedding can be ignored, the fatigue loads added in the element loop
                ' are discarded again. That leaves no vortex load cases for this run.
                StaticLoads.Clear()
                FatigueLoads.Clear()
                status = "PASS"

            Else

                Vlwr = Vzero_Lwr(Kao_line)
                Vupr = Vzero_Upr(Kao_line)
                ' Both bounds returning zero is treated as "no intersection". The report still
                ' continues with all tables, only without Vlwr and Vupr rows.
                If Vlwr = 0 And Vupr = 0 Then
                    Report.AddBlank()
                    Report.AddLine("It was determined per Fig C3.3.4 that the line Kao_z never intersects", Color.Red, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Report.AddLine("the curve, therefore it is not possible to find Vlwr & Vupr.  It Is", Color.Red, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Report.AddLine("recommended to also run the reduced formulations to make sure the ", Color.Red, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Report.AddLine("the results are somewhat consistent with teh full formulations. ", Color.Red, HorizontalAlignment.Left, 12, FontStyle.Regular)

                Else
                    Report.Add("Vlwr", "Lower Reduced Velocity which intersects Kao_z", Vlwr, "METRIC", Unit_Velocity) 'm/s
                    Report.Add("Vupr", "Upper Reduced Velocity which intersects Kao_z", Vupr, "METRIC", Unit_Velocity) 'm/s
                End If


                Report.AddBlank()

                ' The acceleration is the harmonic amplitude ω²·y with ω = 2π·fn. For example, fn
                ' = 1 Hz and Sigma_yn = 0.05 m give (6.283)² × 0.05 ≈ 1.97 m/s².
                Dim Acc As Double = Sigma_yn() * ((2 * PI * fn()) ^ 2) 'm/s/s
                Report.Add("Acc", "Acceleration at Top of Stack", Acc, "METRIC", Unit_Accel, "METRIC") 'm/s/s

                Report.AddBlank()
                Report.Add("yn_max", "Max standard deviation of the maximal deflection (Eqn C3.3.12)", Full_yn_max_val, "METRIC", Unit_Elev, "METRIC") 'm
                Report.Add("yn_max", "Max standard deviation of the maximal deflection (Eqn C3.3.12)", Full_yn_max_val, "METRIC", Unit_Elev, "ENGLISH") 'm
                ' Row 0 of Full_F holds the velocity factor for each column. Formatting the
                ' governing column's factor gives a label such as "1.20* Vc".
                Dim max_vel_str As String = Format(Full_F(0, Full_yn_max_col), "0.00") & "* Vc"
                Report.Add("Vc_max", "Top Wind velocity that produces the largest defl: " & max_vel_str, Full_V(Full_yn_max_row, Full_yn_max_col), "METRIC", Unit_Velocity)
                ' Zelevs is measured from the stack base. Adding the base distance, converted from
                ' English to metric, reports the governing elevation relative to the reference
                ' datum instead.
                Report.Add("z_max", "Elevation that produces the largest deflection", Zelevs(Full_yn_max_row) + _RefElevs.Base_Dist * Unit_Elev.Metric_Per_English, Units, Unit_Elev2)
                Report.AddBlank()

                ' In the full branch the final tip deflection comes from yn_max(), not the
                ' Full_yn_max_val used in the provisional check above.
                defl_vortex = yn_max()

                ' Most columns are clones, so the table does not share list objects with the
                ' fields that later runs will overwrite. Fn and Fntot use the local lists built in
                ' the element loop.
                Dim defl_vortex_tbl As New clsTableData
                With defl_vortex_tbl
                    .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs.Clone, "METRIC", "METRIC") 'METRIC
                    .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs.Clone, "METRIC", "ENGLISH")
                    .Cols.AddCol("un(z)", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, un_list.Clone, "NONE", "NONE")
                    .Cols.AddCol("m(z)", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, m_list.Clone, "METRIC", "METRIC") 'kN
                    .Cols.AddCol("B(z)", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, MatColtoAList(Full_Bz, 0), "NONE", "NONE")
                    .Cols.AddCol("Iv(z)", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, MatColtoAList(Full_Iv, 0), "NONE", "NONE") 'unitless
                    .Cols.AddCol("yn(z)", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, MatColtoAList(Full_yn, Full_yn_max_col), "METRIC", "METRIC") 'm
                    .Cols.AddCol("Fn(z)", "", Unit_UniForce_lb_ft, HorizontalAlignment.Right, HorizontalAlignment.Center, alist_fatigue, "METRIC", Units) 'kN/m
                    .Cols.AddCol("Fntot", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, fatigue_force_total, "METRIC", "ENGLISH") 'kN
                    .Cols.AddCol("Fntot", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, fatigue_force_total, "METRIC", "METRIC") 'kN
                    .SetAll("   Vortex Shedding Deflections", "Vortex Shedding Deflections", "", 4, 85, Font_Normal, Font_Normal, True, True, True, True)
                    .AddNote("z      = Elevation above base of stack")
                    .AddNote("un(z)  = Mode shape for stack")
                    .AddNote("yn(z)  = Estimated Deflection of Stack:  Kpn * Syn * un(z)  (Eqn 7.28)")
                    .AddNote("m(z)   = Average mass per unit length")
                    .AddNote("B(z)   = Width of the lift spectrum (Eqn C3.3.4)")
                    .AddNote("Iv(z)  = Turbulence intensity (Eqn 7.3)")
                End With

                Report.AddTable(defl_vortex_tbl)
                Report.AddBlank()

                ' Every column in this table and the following ones corresponds to one velocity
                ' factor. The header is taken from row 0 of Full_F, so the column count follows
                ' the Cols field set during setup.
                Dim V_table As New clsTableData
                With V_table
                    .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs.Clone, "METRIC", "METRIC") 'METRIC
                    For i = 0 To Cols - 1
                        Dim max_vel_str2 As String = Format(Full_F(0, i), "0.00")
                        Dim V_list As ArrayList = MatColtoAList(Full_V, i)
                        .Cols.AddCol(max_vel_str2, "*Vcr", Unit_Velocity, HorizontalAlignment.Right, HorizontalAlignment.Center, V_list.Clone, "METRIC", "METRIC")  'm/s
                    Next
                    .SetAll("   V: Wind Velocities", "V: Wind Velocities", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True)
                    .AddNote("Determine velocities (V) that will achieve 'Factor * Vcr' at the elevation Zcr. ")
                End With
                Report.AddBlank()
                Report.AddTable(V_table)

                Dim Vr_table As New clsTableData
                With Vr_table
                    ' The Vr and Kao tables read elevations from Zelevs_ft, converted from English
                    ' to metric. The other tables use the metric Zelevs directly.
                    .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs_ft.Clone, "ENGLISH", "METRIC") 'METRIC
                    For i = 0 To Cols - 1
                        Dim max_vel_str2 As String = Format(Full_F(0, i), "0.00")
                        Dim Vr_list As ArrayList = MatColtoAList(Full_Vr, i)
                        .Cols.AddCol(max_vel_str2, "*Vcr", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Vr_list.Clone, "NONE", "NONE")  'unitesless
                    Next
                    .SetAll("   Vr: Reduced Velocities", "Vr: Reduced Velocities", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True)
                    .AddNote("Vr     = Reduced velocity:  V / Vcr")
                End With
                Report.AddBlank()
                Report.AddTable(Vr_table)

                Dim Kao_table As New clsTableData
                With Kao_table
                    .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs_ft.Clone, "ENGLISH", "METRIC") 'METRIC
                    For i = 0 To Cols - 1
                        Dim max_vel_str2 As String = Format(Full_F(0, i), "0.00")
                        Dim Kao_list As ArrayList = MatColtoAList(Full_Kao, i)
                        .Cols.AddCol(max_vel_str2, "*Vcr", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Kao_list.Clone, "NONE", "NONE")  'unitesless
                    Next
                    .SetAll("   Kao: Turbulence Mean Aero Damp", "Kao: Turbulence Mean Aerodynamic Damping Parameter per Figure C3.3.4", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True)
                    .AddNote("If Vr<Vlwr or Vr>Vupr then Kao = 0, since Kao is negative in Fig C3.3.4")
                End With
                Report.AddBlank()
                Report.AddTable(Kao_table)

                Dim Kan_table As New clsTableData
                With Kan_table
                    .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs.Clone, "METRIC", "METRIC") 'METRIC
                    For i = 0 To Cols - 1
                        Dim max_vel_str2 As String = Format(Full_F(0, i), "0.00")
                        Dim Kan_list As ArrayList = MatColtoAList(Full_Kan, i)
                        .Cols.AddCol(max_vel_str2, "*Vcr", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Kan_list.Clone, "NONE", "NONE")  'unitesless
                    Next
                    .SetAll("   Kan: Aerodynamic Damping", "Kan: Aerodynamic Damping Parameter per Eqn C3.3.20", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True)
                End With
                Report.AddBlank()
                Report.AddTable(Kan_table)

                Dim Full_fs_tbl As New clsTableData  'No rounding off digits
                With Full_fs_tbl
                    .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs.Clone, "METRIC", "METRIC") 'METRIC
                    For i = 0 To Cols - 1
                        Dim max_vel_str2 As String = Format(Full_F(0, i), "0.00")
                        Dim fs_list As ArrayList = MatColtoAList(Full_fs, i)
                        .Cols.AddCol(max_vel_str2, "*Vcr", Unit_Hz, HorizontalAlignment.Right, HorizontalAlignment.Center, fs_list.Clone, "NONE", "NONE")
                    Next
                    .SetAll("   fs: Shedding frequencies", "fs: Shedding frequencies per Eqn 7.24:  Vc * d / St", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True)
                End With
                Report.AddBlank()
                Report.AddTable(Full_fs_tbl)

                ' Karn, Can, C1n, C2n and Kpn are read from row 0 of their matrices, one value per
                ' velocity factor. That is why this table is transposed, with velocities as rows.
                Dim Param_tbl As New clsTableData  'No rounding off digits
                With Param_tbl
                    Dim V_col_title As New ArrayList
                    For i = 0 To Cols - 1
                        V_col_title.Add(Format(Full_F(0, i), "0.00") & " * Vcr")
                    Next
                    .Cols.AddCol("Velocity", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, V_col_title, "NONE", "NONE")
                    .Cols.AddCol("Karn", "Eqn C3.3.5", Unit_None4, HorizontalAlignment.Right, HorizontalAlignment.Center, MatRowtoAList(Full_Karn, 0), "NONE", "NONE")  'Unitless
                    .Cols.AddCol("Can", "Eqn C3.3.9", Unit_Sci2, HorizontalAlignment.Right, HorizontalAlignment.Center, MatRowtoAList(Full_Can, 0), "NONE", "NONE")  'Unitless
                    .Cols.AddCol("C1n", "Eqn C3.3.13", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, MatRowtoAList(Full_c1n, 0), "NONE", "NONE")  'Unitless
                    .Cols.AddCol("C2n", "Eqn C3.3.14", Unit_Sci2, HorizontalAlignment.Right, HorizontalAlignment.Center, MatRowtoAList(Full_c2n, 0), "NONE", "NONE")  'Unitless
                    .Cols.AddCol("Kpn", "Eqn C3.3.11", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, MatRowtoAList(Full_Kpn, 0), "NONE", "NONE")  'Unitless
                    .SetAll("   Vortex Shedding Parameters", "Parameters Calculated for Vortex Shedding Analysis", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True)
                    .AddNote("All values are dimensionless except Can which has the units of sq meters.")
                End With
                Report.AddBlank()
                Report.AddTable(Param_tbl)


                Dim yn_tbl As New clsTableData  'No rounding off digits
                With yn_tbl
                    .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs.Clone, "METRIC", "METRIC") 'METRIC
                    For i = 0 To Cols - 1
                        Dim max_vel_str2 As String = Format(Full_F(0, i), "0.00")
                        Dim yn_list As ArrayList = MatColtoAList(Full_yn, i)
                        .Cols.AddCol(max_vel_str2, "* Vcr", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, yn_list.Clone, "METRIC", "METRIC")
                    Next
                    .SetAll("   yn: Standard deviation", "yn: Standard deviation in meters of the maximal deflection per Eqn C3.3.12", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True)
                    .AddNote("All values are in units of meters.")
                End With
                Report.AddBlank()
                Report.AddTable(yn_tbl)
                Report.AddBlank()

            End If
            ' Diameter and height are converted from metres to feet before the allowable tip
            ' deflection is looked up. This runs for every path, including strakes and ignored
            ' shedding.
            defl_allow = DeflCriteria.MaxTipDefl_Vortex(d1() * 3.280829131138021, h() * 3.280829131138021)
            ' The computed deflection is converted to English units to match the allowable value.
            ' Results are stored on the dynamic mode whichever branch produced them.
            DynMode.SetResults(Bs(), defl_vortex * Unit_Len_Big.English_Per_Metric, defl_allow, status, Vcr() * Unit_Velocity_Basic.English_Per_Metric * 0.682, Nothing, Nothing, Mred * Unit_Wt.English_Per_Metric, 0)

            Return Report

        End Function

    End Class

End Module
