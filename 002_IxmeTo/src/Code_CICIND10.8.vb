' Checks a stack shell for wind ovalling, following the CICIND 2010 paragraphs cited in its own
' header strings, and builds the report as one output collection. Each stiffening ring is checked
' first for spacing, required inertia and ring bending stress. If those checks fail, or there are
' no rings, every FEA element gets an unstiffened-shell ovalling stress check. A
' height-to-base-radius test then decides whether beam theory may be used. Per-row values go into
' parallel ArrayLists that become table columns. Calculations run in SI units, while the copies
' stored for the tables are converted to English units. The method reads the class fields
' Modified_Ir and Partial_SF_Wind, and writes Wind, Result_Oval_Static_ISStiffened and fo_list.
Imports MecaLibrary

Partial Public Module Code_CICIND10


    Partial Public Class clsStress_CICIND10

        ''' <summary>
        ''' Returns the assembled report. Column data is always supplied as "ENGLISH", and the Units
        ''' string chooses how each table is rendered. Any exception propagates to the caller.
        ''' </summary>
        Public Function Ovalling_Static(ByVal FEA As Meca_RisFEA.clsRisFEA, _
                                        ByVal RefElevs As Meca_RefElevs.clsRefElevs, _
                                        ByVal _Wind As clsWind_CICIND10, _
                                        ByVal Units As String, _
                                        ByRef TOC As MecaOutput.clsTOC_Collection) _
                                    As MecaOutput.clsOutput_Collection
            Try
                ' The parameter is stored in the Wind field before use, because the pressure calls
                ' and Wload5_List below are reached through that field.
                Wind = _Wind

                ' These hold the strings "PASS" or "FAIL" and start as PASS. Any single row over a
                ' unity of 1.0 sets FAIL, and nothing in the ring loop sets PASS again.
                Dim Result_Stiff, Result_Stress As String

                ' Parallel lists for Table1 and Table2, one entry per ring at the same index. Each
                ' must get exactly one Add per ring, or the table columns stop lining up.
                Dim Stiff_RingArr As New ArrayList
                Dim ElArr As New ArrayList
                Dim ElevArr As New ArrayList
                Dim Stiff_SpaceArr As New ArrayList
                Dim Act_Ir_ShellArr As New ArrayList
                Dim Reqd_Ir_ShellArr As New ArrayList
                Dim Thick_ShellArr As New ArrayList
                Dim LsmaxArr As New ArrayList
                Dim ODArr As New ArrayList
                Dim Bring_Arr As New ArrayList
                Dim LS_LsMaxArr As New ArrayList
                Dim Ir_Ratio_Arr As New ArrayList
                Dim Moment_Arr As New ArrayList
                Dim fb_Arr As New ArrayList
                Dim Sact_Arr As New ArrayList
                Dim Unity_Arr As New ArrayList
                Dim fk_Arr As New ArrayList
                Dim Pwind0_Av_Arr As New ArrayList
                Dim Pwind0_Arr As New ArrayList

                ' Wind_Pressures is called before Wload5_List is read. tmp_Arr is later indexed by
                ' ring position in the ring loop and by element position in the shell loop, and
                ' its values are converted with 47.88, which matches psf to Pa.
                Call Wind.Wind_Pressures()
                Dim tmp_Arr As ArrayList = Wind.Wload5_List

                Dim finished As Boolean = False

                ' The ring count alone decides whether the ring checks run at all.
                Dim Ring_count As Integer = FEA.RisStiffRings.Count

                Result_Stiff = "PASS"
                Result_Stress = "PASS"

                ' Every header, table and message line is appended to this one collection in
                ' report order.
                Dim Output1 As New MecaOutput.clsOutput_Collection

                ' With no rings, both ring tables and the stiffened verdict are skipped. Setting
                ' Result_Stiff to FAIL makes the test at Go_Subsequent enter the unstiffened-shell
                ' branch even though Result_Oval_Static_ISStiffened is not assigned on this path
                ' and may still hold an earlier value.
                If Ring_count = 0 Then
                    Result_Stiff = "FAIL"
                    GoTo Go_Subsequent
                End If

                For i = 0 To Ring_count - 1

                    ' The order of RisStiffRings gives the 1-based ring numbers in the tables and
                    ' the index into tmp_Arr.
                    Dim Stiff_Ring As Stiffening_Rings.clsRiserStiffeningRing = FEA.RisStiffRings(i)
                    With Stiff_Ring

                        Stiff_RingArr.Add((i + 1))
                        ' The displayed elevation is taken before the clamp below, so a ring below
                        ' zero shows its real elevation plus Elev_Adj.
                        ElevArr.Add(.Elevation + RefElevs.Elev_Adj)
                        ElArr.Add(.Stiff_Ring_ID)

                        ' A negative elevation is lifted to 0.0 so the element lookup is made at
                        ' the stack base. The assignment goes to the ring's own Elevation
                        ' property, not to a local copy of the value.
                        If .Elevation < 0.0 Then .Elevation = 0.0

                        ' The element that contains the ring supplies diameter, thickness and
                        ' material. FEA.Config selects the corroded thickness and the
                        ' hot-condition Fy and E.
                        Dim El As Riser_Elements.clsRisElem = FEA.RisElems.FindElem(.Elevation)
                        Dim Elev1 As Double = El.Elev
                        Dim Z1 As Double = FEA.RisElems.ElBot(El)
                        Dim OD As Double = El.OD
                        Dim Thick_C As Double = El.Thick(FEA.Config.Corroded)
                        Dim Fy_T As Double = El.Fy(FEA.Config.Hot)
                        Dim E_T As Double = El.E(FEA.Config.Hot)

                        ODArr.Add(OD)
                        Thick_ShellArr.Add(Thick_C)
                        Stiff_SpaceArr.Add(.Stiffener_Spacing)

                        ' Despite its name, R_ft holds the full diameter in metres (OD times
                        ' 0.3048). It is used as d in every Oval_ formula and in the moment
                        ' equation.
                        Dim R_ft As Double = OD * 0.3048
                        ' Thickness goes from inches to mm (times 25.4) and then to metres
                        ' (divided by 1000).
                        Dim t_in As Double = Thick_C * 25.4 / 1000.0
                        Dim Relev_m As Double = Elev1 * 0.3048

                        Dim Ls As Double = Oval_Static_Lmax(R_ft, t_in)
                        ' The metric result is converted back to English units so it can be
                        ' divided into Stiffener_Spacing, which is kept in English units.
                        Ls = Ls * MecaUnits.Unit_Elev.English_Per_Metric
                        LsmaxArr.Add(Ls)

                        ' For example, a spacing of 10 against Ls 12 gives 0.83 and passes, while
                        ' a spacing of 14 gives 1.17 and sets Result_Stiff to FAIL.
                        Dim LS_LsMax As Double = .Stiffener_Spacing / Ls
                        If LS_LsMax > 1.0 Then Result_Stiff = "FAIL"
                        LS_LsMaxArr.Add(LS_LsMax)

                        'Shell Unit Moment of inertia (Eqn 7.47)
                        Dim Iact As Double = .SectProp(True).Comb_Iy() 'Act Mom of Inertia of Shell + Ring
                        ' Iact comes from the combined ring-plus-shell section in English units,
                        ' the same units Ireqd is converted into below.
                        Act_Ir_ShellArr.Add(Iact)

                        Dim B_ring As Double
                        B_ring = .CICIND_Br_RingWidth() 'meters
                        ' Only the displayed copy is converted from metres to inches (mm times
                        ' 1/25.4). B_ring stays in metres for the formulas.
                        Bring_Arr.Add(B_ring * 1000.0 * 0.03937007874015748)

                        Dim E_psi As Double
                        ' Multiplying by 6894.76, the number of Pa per psi, makes E_psi a value in
                        ' pascals despite its name.
                        E_psi = E_T * 6894.76

                        ' Given metric inputs, the factor 1.0E+12 turns m^4 into mm^4, and
                        ' 2.4025E-06 (1/25.4^4) turns mm^4 into in^4, so Ireqd is compared with
                        ' Iact in the same units.
                        Dim Ireqd As Double = Oval_Ir(Relev_m, R_ft, B_ring, E_psi, t_in) * 1.0E+12 * 2.4025096100288307E-06
                        ' With Modified_Ir, rings set closer than LsMax get credit. For example, a
                        ' spacing of 6 against Ls 12 halves Ireqd.
                        If Modified_Ir Then Ireqd = Ireqd * .Stiffener_Spacing / Ls

                        Reqd_Ir_ShellArr.Add(Ireqd)

                        ' A ratio above 1.0 means the ring is too light. A zero Iact with a
                        ' positive Ireqd gives Double infinity rather than an exception, so the
                        ' ring still fails.
                        Dim Ratio1 As Double = Ireqd / Iact
                        If Ratio1 > 1.0 Then Result_Stiff = "FAIL"
                        Ir_Ratio_Arr.Add(Ratio1)

                        'Wind press (Eqn 6.1)
                        Dim Pwind0 As Double = Oval_Po(Relev_m)
                        ' Pwind0 is converted from Pa to psf for the po column only. It does not
                        ' feed the moment, which uses the Wload5_List pressure.
                        Pwind0_Arr.Add(Pwind0 * 0.0208854)

                        ' The list value is converted from psf to Pa for the moment. The stored
                        ' copy is divided back, so the w5 column shows the original psf.
                        Dim Pwind_Av As Double = tmp_Arr(i) * 47.88
                        Pwind0_Av_Arr.Add(Pwind_Av / 47.88)

                        'Ovalling Moment(Eqn 7.46)
                        Dim Moment As Double = 0.027 * Pwind_Av * (R_ft ^ 2) * (R_ft + 6.0 * B_ring) * (R_ft / t_in) ^ 0.5
                        ' When Modified_Ir is on, the moment gets the same Ls/LsMax scaling as
                        ' Ireqd.
                        If Modified_Ir Then Moment *= (.Stiffener_Spacing / Ls)
                        ' Only the table copy is converted. The unconverted moment is what feeds
                        ' fb.
                        Moment_Arr.Add(Moment * 0.2247191011235955 * 3.280839895013123)

                        'Shell Section Modulus
                        Dim Sact As Double = .SectProp(True).Comb_Sy() 'Act sec modulus of Shell + Ring
                        Sact_Arr.Add(Sact)

                        'modified bending stress (Eqn 7.45)
                        Dim fb As Double = Moment / (Sact * 16387.064 / 10.0 ^ 9)
                        ' Above, Sact in in^3 is turned into m^3 (16387.064 mm^3 per in^3, divided
                        ' by 1e9), so fb is in Pa. The stored copy is converted to psi and then
                        ' divided by 1000 for display.
                        fb_Arr.Add(fb * 0.000145038 / 1000.0)

                        'find the partial factor of safety
                        Call Setup_Partial_SF()
                        ' Setup_Partial_SF runs on every ring before Partial_SF_Wind is read.
                        ' Next, fy1 converts Fy_T from psi to Pa (6.89476 times 1000) and divides
                        ' by 1.1, so fb and fy1 share units.
                        Dim gamma As Double = Partial_SF_Wind

                        'allowable material stress (Eqn 7.25)
                        Dim fy1 As Double = Fy_T * 6.89476 * 1000.0 / 1.1

                        'ovalling unity  (Eqn 7.44)
                        Dim Unity As Double = fb * gamma / fy1
                        ' For example, Fy_T 36000 gives fy1 of about 225.6e6 Pa. With fb 150e6 Pa
                        ' and a gamma of 1.4, Unity is about 0.93 and passes.
                        Unity_Arr.Add(Unity)
                        ' fk is converted from Pa to MPa and then to ksi, which matches the scale
                        ' of the fb column.
                        fk_Arr.Add(fy1 * 0.000001 * 0.14513788098693758)

                        If Unity > 1.0 Then Result_Stress = "FAIL"
                    End With
                Next
                Call Output1.AddHdr("Ovaling Check Ring Spacing & Ir", _
                                    "Summary of Ovaling Check of Ring Spacing and Ir", _
                                    "Are Stiff Rings are Adequate to consider riser 'Stiffened' per CICIND 2010 Para 7.2.5.2", _
                                    Result_Stiff, HorizontalAlignment.Center, Nothing, 12.0, FontStyle.Bold)
                ' Table1 holds the geometry and the two stiffness ratios. Table2 repeats ring
                ' number, elevation, br and d so it can be read on its own.
                Dim Table1 As New MecaTables.clsTableData
                With Table1
                    Call .Cols.AddCol("Ring", "Num", MecaUnits.Unit_Integer, HorizontalAlignment.Center, HorizontalAlignment.Center, Stiff_RingArr, "ENGLISH", Units)
                    Call .Cols.AddCol("Elev", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElevArr, "ENGLISH", Units)
                    Call .Cols.AddCol("br", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Bring_Arr, "ENGLISH", Units)
                    Call .Cols.AddCol("d", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ODArr, "ENGLISH", Units)
                    Call .Cols.AddCol("t", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Thick_ShellArr, "ENGLISH", Units)
                    Call .Cols.AddCol("po", "", MecaUnits.Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, Pwind0_Arr, "ENGLISH", Units)
                    Call .Cols.AddCol("Ls", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Stiff_SpaceArr, "ENGLISH", Units)
                    Call .Cols.AddCol("LsMax", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, LsmaxArr, "ENGLISH", Units)
                    Call .Cols.AddCol("Iact", "", MecaUnits.Unit_Len_4, HorizontalAlignment.Right, HorizontalAlignment.Center, Act_Ir_ShellArr, "ENGLISH", Units)
                    Call .Cols.AddCol("Ireqd", "", MecaUnits.Unit_Len_4, HorizontalAlignment.Right, HorizontalAlignment.Center, Reqd_Ir_ShellArr, "ENGLISH", Units)
                    Call .Cols.AddCol("Unity", "Ls/LsMax", MecaUnits.Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, LS_LsMaxArr, "ENGLISH", Units)
                    Call .Cols.AddCol("Unity", "Ireqd/Iact", MecaUnits.Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Ir_Ratio_Arr, "ENGLISH", Units)
                    Call .SetAll("", "", "", 4, 87, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, False, True, False, HorizontalAlignment.Left, False)
                    Call .AddNote("d     = Outer Diameter of Stack          t     = Corroded Thickness of shell")
                    Call .AddNote("Ls    = 1/2 of dist each side of stiff   LsMax = Max allowed stiff spacing d*0.56*(d/t)^0.5")
                    Call .AddNote("Iact  = Act Mom of Inertia of Ring+Shell po    = Wind Press:0.5*Rho*[V(z)]^2")
                    Call .AddNote("br    = Width of Stiffening Ring")
                    ' The Ireqd note switches with Modified_Ir so the printed formula matches the
                    ' one used in the loop.
                    If Modified_Ir Then
                        Call .AddNote("Ireqd = Req'd Mom of Inertia of Ring+Shell: (Ls/Lsmax)*0.060*po*d^4*(d+6*br) / (E*t)")
                        Call .AddNote("        Modified Eqn 7.49 to take credit for rings spaced closer than LsMax")
                    Else
                        Call .AddNote("Ireqd = Req'd Mom of Inertia of Ring+Shell: 0.060*po*d^4*(d+6*br) / (E*t)  [7.49]")
                    End If
                End With
                Call Output1.AddTable(Table1, Nothing)

                ' This message depends only on spacing and inertia. Ring stress is reported
                ' separately after Table2.
                If Result_Stiff = "FAIL" Then
                    Call Output1.AddLine("** The stiffening and/or spacing is inadequate, please revise **", Drawing.Color.Red, HorizontalAlignment.Center, 12.0, FontStyle.Regular)
                Else
                    Call Output1.AddLine("** The stiffening rings are of adequate size and spacing **", Drawing.Color.Green, HorizontalAlignment.Center, 12.0, FontStyle.Regular)
                End If
                Call Output1.AddBlank()

                ' The Table2 header shows Result_Stress, which the ring loop set from the ovalling
                ' unity.
                Call Output1.AddHdr("Ovaling Check of Ring Stress", _
                                            "Summary of Ovaling Check of Stiffening Ring Stresses", _
                                            "Determine if Stiffening Ring Stress is Acceptable per CICIND 2010 Para 7.2.5.1", _
                                            Result_Stress, HorizontalAlignment.Center, Nothing, 12.0, FontStyle.Bold)
                Dim Table2 As New MecaTables.clsTableData
                With Table2
                    Call .Cols.AddCol("Ring", "Num", MecaUnits.Unit_Integer, HorizontalAlignment.Center, HorizontalAlignment.Center, Stiff_RingArr, "ENGLISH", Units)
                    Call .Cols.AddCol("Elev", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElevArr, "ENGLISH", Units)
                    Call .Cols.AddCol("br", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Bring_Arr, "ENGLISH", Units)
                    Call .Cols.AddCol("d", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ODArr, "ENGLISH", Units)
                    Call .Cols.AddCol("w5", "", MecaUnits.Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, Pwind0_Av_Arr, "ENGLISH", Units)
                    Call .Cols.AddCol("Sact", "", MecaUnits.Unit_Len_3, HorizontalAlignment.Right, HorizontalAlignment.Center, Sact_Arr, "ENGLISH", Units)
                    Call .Cols.AddCol("Mr", "", MecaUnits.Unit_Moment, HorizontalAlignment.Right, HorizontalAlignment.Center, Moment_Arr, "ENGLISH", Units)
                    Call .Cols.AddCol("fb", "", MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fb_Arr, "ENGLISH", Units)
                    Call .Cols.AddCol("fk", "", MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fk_Arr, "ENGLISH", Units)
                    Call .Cols.AddCol("Unity", "", MecaUnits.Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Unity_Arr, "ENGLISH", Units)
                    Call .SetAll("", "", "", 4, 87, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, False, True, False, HorizontalAlignment.Left, False)
                    Call .AddNote("fb   = Modified Bending Stress")
                    Call .AddNote("fk    = Fyld / 1.1                             Gamma= Partial Safety Factor " & Partial_SF_Wind.ToString)
                    Call .AddNote("Unity = Gamma*fb / fk                          For d, br and w5 see previous section")
                    If Modified_Ir Then
                        Call .AddNote("Mr    = Modified Bend Moment in ring per Eqn C3.5.10:  (Ls/LsMax)*0.027*po*d^2*(d+6*br)*(d/t)^0.5 ")
                    Else
                        Call .AddNote("Mr    = Modified Bend Moment in ring per Eqn C3.5.10:  (Ls/LsMax)*0.027*po*d^2*(d+6*br)*(d/t)^0.5 ")
                    End If
                End With
                Call Output1.AddTable(Table2, Nothing)

                ' The stack counts as stiffened only when both ring checks pass. The flag is kept
                ' in a class field, so it outlives this call and is read again at Go_Subsequent.
                If Result_Stiff = "FAIL" Or Result_Stress = "FAIL" Then
                    Call Output1.AddLine("** Since one or more failures, this stack is not considered to be 'Stiffened' **", Drawing.Color.Red, HorizontalAlignment.Center, 12.0, FontStyle.Regular)
                    Call Output1.AddLine("** The ovaling stresses 'fo' will be calculated and included in the stack analysis **", Drawing.Color.Red, HorizontalAlignment.Center, 12.0, FontStyle.Regular)
                    Result_Oval_Static_ISStiffened = False
                Else
                    Call Output1.AddLine("==> All checks Passed, stack is considered 'Stiffened' and No Further Checks Required <==", Drawing.Color.Green, HorizontalAlignment.Center, 12.0, FontStyle.Regular)
                    Result_Oval_Static_ISStiffened = True
                End If
                Call Output1.AddBlank()

' This label is reached by falling through after the ring tables, or directly by the GoTo when
' there are no rings.
Go_Subsequent:

                ' Testing Result_Stiff as well as the flag sends the zero-ring path into this
                ' branch whatever value the field held before.
                If Result_Stiff = "FAIL" Or Result_Oval_Static_ISStiffened = False Then
                    'Calc of static ovalling stresses in unstiffened shell
                    Dim Result As String
                    ' This result belongs to the shell check only. It does not change Result_Stiff
                    ' or Result_Stress.
                    Result = "PASS"

                    Dim Thick_ss_Arr As New ArrayList
                    Dim w5_3_ss_Arr As New ArrayList
                    Dim V5sec_ss_Arr As New ArrayList
                    Dim M_ss_Arr As New ArrayList
                    Dim Sact_ss_Arr As New ArrayList
                    Dim fo_MPa_Arr As New ArrayList
                    Dim fo_psi_Arr As New ArrayList
                    Dim fk_Arr_ss As New ArrayList
                    Dim Unity_Arr_ss As New ArrayList

                    'set them as clear
                    ElevArr.Clear()
                    ' ElevArr, Act_Ir_ShellArr and ODArr are emptied and refilled for Table3, so
                    ' their rows match elements instead of rings.
                    Act_Ir_ShellArr.Clear()
                    Unity_Arr_ss.Clear()
                    ODArr.Clear()

                    ' One row per FEA element, so Table3 and fo_list both hold one entry per
                    ' element in element order.
                    For j = 0 To FEA.RisElems.Count - 1

                        'This is done for 1'-0" intervals of stack - also see TECHA6-100-R4.htm

                        Dim REl As Riser_Elements.clsRisElem = FEA.RisElems(j)

                        'assign variables
                        Dim Elev As Double = REl.Elev
                        Dim Z1 As Double = FEA.RisElems.ElBot(REl)
                        Dim OD As Double = REl.OD 'assume min OD for stack
                        Dim Thick_C As Double = REl.Thick(FEA.Config.Corroded)
                        Dim E_T As Double = REl.E(FEA.Config.Hot)
                        Dim Fy_T As Double = REl.Fy(FEA.Config.Hot)

                        '(fo - Law of Plates Eqn 7.40) Ovalling Stress where (p0)o = wind press Eqn 6.1 [@ 5 sec gust here]
                        Dim OD_metric As Double = OD * MecaUnits.Unit_Elev.Metric_Per_English
                        ' Thickness is divided by 12 (inches to feet) and then scaled by the same
                        ' English-to-metric factor as OD, giving metres.
                        Dim Thick_C_metric As Double = Thick_C / 12 * MecaUnits.Unit_Elev.Metric_Per_English
                        Dim Relev_m As Double = Elev * MecaUnits.Unit_Elev.Metric_Per_English
                        ElevArr.Add(Elev + RefElevs.Elev_Adj)
                        ' The stored values go back to English units for display. The metric
                        ' values stay in the locals used by the formulas.
                        ODArr.Add(OD_metric * MecaUnits.Unit_Elev.English_Per_Metric)
                        Thick_ss_Arr.Add(Thick_C_metric * 12 * MecaUnits.Unit_Elev.English_Per_Metric)

                        ' from Eqn 6.2 (in m/s)
                        Dim V5sec As Double = Oval_V5sec(Relev_m)
                        ' V5sec is converted from m/s to mph for the table only. It does not enter
                        ' the stress calculation.
                        V5sec_ss_Arr.Add(V5sec * 2.23693)

                        ' (w5)o = 0.5*stag density*(Vm*1.4)^2 (in Pa)
                        Dim w5sec As Double = tmp_Arr(j)
                        ' The raw psf value is stored before the conversion below, so the w5sec
                        ' column shows the list value unchanged.
                        w5_3_ss_Arr.Add(w5sec)
                        ' Converts psf to Pa for the moment formula.
                        w5sec = w5sec * 47.88033746061843

                        'Stress from Eqn C3.3.10 not corrected for stiffener presence to keep ok for 1 ft sections (in N-m)
                        Dim M5_sect As Double = 0.08 * w5sec * (OD_metric ^ 2)
                        ' M5_sect is a moment per metre of shell, 0.08*w5*d^2. It is not scaled by
                        ' ring spacing, so every element is treated as unstiffened.
                        M_ss_Arr.Add(M5_sect * MecaUnits.Unit_Force.English_Per_Metric)

                        'per unit length Ir, Sr
                        Dim Iact As Double = (Thick_C_metric ^ 3) / 12 'per 1 m (Thick_C_metric in m)
                        ' Iact is the second moment of a one-metre-wide shell strip. Only the
                        ' stored copy is converted for the table.
                        Act_Ir_ShellArr.Add(Iact * 35.31466672148858 * 1728)

                        ' Dividing t^3/12 by t/2 gives t^2/6. For example, t = 0.01 m gives an
                        ' Sact of 1.667e-5.
                        Dim Sact As Double = Iact / (0.5 * Thick_C_metric)
                        Sact_ss_Arr.Add(Sact * 10.76391041670972 * 144)
                        ' M/Sact is in Pa. Dividing by 1000 and multiplying by 0.14514 (psi per
                        ' kPa) gives psi despite the name. For example, d 3 m, w5 1000 Pa and t
                        ' 0.01 m give M 720, 43.2e6 Pa, and about 6270 psi.
                        Dim fo_lpf_Nmm2 As Double = (M5_sect / Sact) / 1000.0 * 0.14513788098693758

                        fo_MPa_Arr.Add(fo_lpf_Nmm2)
                        ' The fo column receives the psi value divided by 1000, while fo_MPa_Arr
                        ' keeps psi.
                        fo_psi_Arr.Add(fo_lpf_Nmm2 / 1000)

                        'find the partial safety factor
                        Call Setup_Partial_SF()
                        Dim gamma As Double = Partial_SF_Wind

                        'Find the allowable stress (Eqn 6.1)
                        Dim fk_Mpa As Double = Fy_T / 1.1
                        ' fk stays in Fy_T's units, which the ring loop treats as psi, so fo/fk
                        ' compares psi with psi. For example, 6270 against 36000/1.1 = 32727 gives
                        ' 0.19.
                        Dim fo_fk_Unity As Double = fo_lpf_Nmm2 / fk_Mpa

                        Unity_Arr_ss.Add(fo_fk_Unity)
                        fk_Arr_ss.Add(fk_Mpa / 1000)

                        ' One element over 1.0 fails the whole shell check.
                        If fo_fk_Unity > 1.0 Then Result = "FAIL"

                    Next

                    ' The class field is emptied and then pointed at a shallow copy
                    ' (ArrayList.Clone) of the per-element fo values in psi. Later edits to
                    ' fo_MPa_Arr therefore do not reach it.
                    fo_list.Clear()
                    fo_list = fo_MPa_Arr.Clone

                    ' The status "NEUTRAL" gives the header no pass/fail mark. The verdict comes
                    ' in the colored lines after the table.
                    Call Output1.AddHdr("Ovaling Static Unstiffened Shell", _
                                        "CALCULATION OF STATIC OVALLING STRESSES IN SHELL", _
                                        "Check Unstiffened Shell Ovalling Stresses per CICIND 2010 Para 7.2.5.1", _
                                        "NEUTRAL", HorizontalAlignment.Center, Nothing, 12.0, FontStyle.Bold)
                    Dim Table3 As New MecaTables.clsTableData
                    With Table3
                        Call .Cols.AddCol("Elev", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElevArr, "ENGLISH", Units)
                        Call .Cols.AddCol("d", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ODArr, "ENGLISH", Units)
                        Call .Cols.AddCol("t", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Thick_ss_Arr, "ENGLISH", Units)
                        Call .Cols.AddCol(" V5sec ", "", MecaUnits.Unit_Velocity, HorizontalAlignment.Right, HorizontalAlignment.Center, V5sec_ss_Arr, "ENGLISH", Units)
                        Call .Cols.AddCol(" w5sec ", "", MecaUnits.Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, w5_3_ss_Arr, "ENGLISH", Units)
                        Call .Cols.AddCol(" Iact ", "", MecaUnits.Unit_Len_Small3, HorizontalAlignment.Right, HorizontalAlignment.Center, Act_Ir_ShellArr, "ENGLISH", Units)
                        Call .Cols.AddCol(" Sact ", "", MecaUnits.Unit_Len_Small2, HorizontalAlignment.Right, HorizontalAlignment.Center, Sact_ss_Arr, "ENGLISH", Units)
                        Call .Cols.AddCol(" M ", "", MecaUnits.Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, M_ss_Arr, "ENGLISH", Units)
                        Call .Cols.AddCol(" fo", "", MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fo_psi_Arr, "ENGLISH", Units)
                        Call .Cols.AddCol(" fk ", "", MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fk_Arr_ss, "ENGLISH", Units)
                        Call .Cols.AddCol("Unity", "fo/fk", MecaUnits.Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Unity_Arr_ss, "ENGLISH", Units)
                        Call .SetAll("", "", "", 4, 87, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, False, True, False, HorizontalAlignment.Left, False)
                        Call .AddNote("Iact  = Unit Shell Mom of Inertia: t^3/12    Sact  = Unit Shell Section Moduls:  t^2 / 6")
                        Call .AddNote("V5sec = Velocity for 5 sec gust: 1.4*V(z)    fk1    = Fyld / 1.1  (Eqn 6.1)")
                        Call .AddNote("w5sec = Wind Press: 0.5*Rho*[V5sec]^2        M     = Unit Moment on Shell: 0.08*w5sec*d^2")
                        Call .AddNote("fo    = Ovaling Stress: M / Sact, which will be used in the stack biaxial stress analysis")
                    End With
                    Call Output1.AddTable(Table3, Nothing)

                    ' L is the stack height in metres. R is half the OD of the element whose
                    ' bottom is at 0.0, also in metres.
                    Dim L As Double = FEA.RisElems.StackHt * 0.304801
                    Dim R As Double = (FEA.RisElems.FindElem_ElBot(0.0).OD / 2.0) * 0.304801
                    ' For example, L 60 m with R 1 m gives 60, which is above 50.
                    Dim Ratio As Double = (L / R)

                    If Result = "PASS" Then
                        Call Output1.AddLine("==> The stack was checked as an Unstiffened stack And found to be acceptable.   <==", Drawing.Color.Green, HorizontalAlignment.Center, 12.0, FontStyle.Regular)
                        Call Output1.AddLine("==> Any failures in the Ovalling Static Stiffening Ring check can be disregarded <==", Drawing.Color.Green, HorizontalAlignment.Center, 12.0, FontStyle.Regular)
                        Call Output1.AddBlank()

                        ' Output3 is built apart from Output1 because its header must show
                        ' Result_Stress, which is only decided inside this block. It is appended
                        ' after that header.
                        Dim Output3 As New MecaOutput.clsOutput_Collection
                        Call Output3.Add("L", "Overall height of Chimney", L, "METRIC", MecaUnits.Unit_Elev, "METRIC")
                        Call Output3.Add("R", "Radius of Chimney at base", R, "METRIC", MecaUnits.Unit_Len_Big, "METRIC")
                        Call Output3.Add("L/R", "Ratio of Height to Radius for Chimeny", Ratio, "NONE", MecaUnits.Unit_None2, Nothing)
                        Call Output3.AddBlank()

                        ' The test is strict, so a ratio of exactly 50 takes the branch where beam
                        ' theory is not accepted.
                        If Ratio > 50.0 Then
                            Call Output3.AddLine("Since L/R > 50 & Stack is Stiffened then Beam Theory can Be used", Drawing.Color.Green, HorizontalAlignment.Center, 12.0, FontStyle.Regular)
                            finished = True
                            Result_Stress = "PASS"
                        Else
                            Call Output3.AddLine("Since L/R < 50 & Stack is Un-Stiffened then Beam Theory Can't Be used", Drawing.Color.Red, HorizontalAlignment.Center, 12.0, FontStyle.Regular)
                            Call Output3.AddLine("Either peform a Finite Element Analysis of the Chimney or Add Stiffening Rings", Drawing.Color.Red, HorizontalAlignment.Center, 12.0, FontStyle.Regular)
                            Call Output3.AddBlank()

                            Call Output3.AddLine("Finite Element Analysis will lead to reduction in compression stress at the chimney base or", Drawing.Color.Red, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                            Call Output3.AddLine("immediately above changes in diameter, but will increase compression stresses elsewhere.", Drawing.Color.Red, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                            Call Output3.AddLine("Similarly, this will lead to increases in tensile stresses at the base and immediately above", Drawing.Color.Red, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                            Call Output3.AddLine("changes in chimney diameter, which will be important in deriving bolt tensions.  The increase", Drawing.Color.Red, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                            Call Output3.AddLine("in tensile stress in these regions is approximated in the table below:", Drawing.Color.Red, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                            Call Output3.AddBlank()

                            finished = False
                            Result_Stress = "FAIL"

                            Dim ElevArr3 As New ArrayList
                            Dim Lengtharr As New ArrayList
                            Dim Radiusarr As New ArrayList
                            Dim Ratioarr As New ArrayList
                            Dim Thickarr As New ArrayList

                            Dim Table3a As New MecaTables.clsTableData

                            ' Rows are added only where the diameter changes going up to the next
                            ' element, and for the topmost element.
                            For i = 0 To FEA.RisElems.Count - 1

                                Dim El As Riser_Elements.clsRisElem = FEA.RisElems(i)

                                Dim Elem_j As New Riser_Elements.clsRisElem
                                'get the next elem up
                                If i < FEA.RisElems.Count - 1 Then
                                    Elem_j = FEA.RisElems(i + 1)
                                Else
                                    Elem_j = Nothing
                                End If

                                ' Z2 is the element's bottom elevation in metres, used as the row
                                ' elevation.
                                Dim Z2 As Double = (FEA.RisElems.ElBot(El)) * 0.304801

                                Dim D1 As Double = (El.OD) * 0.304801
                                Dim D2 As Double = D1
                                If Elem_j IsNot Nothing Then D2 = (Elem_j.OD) * 0.304801

                                ' The last element has no element above it. D2 keeps the value of
                                ' D1 there, so the Is Nothing test is what adds its row.
                                If Not (D1 = D2) Or Elem_j Is Nothing Then
                                    Dim R1 As Double = D1 / 2
                                    ' thick_1 is in mm, and the formula divides it by 1000 to
                                    ' return to metres.
                                    Dim thick_1 As Double = El.Thick(FEA.Config.Corroded) * 25.4
                                    ' For example, R1 1.5 m, L 60 m and t 10 mm give 1 +
                                    ' 6*3.375/(3600*0.01) = 1.5625.
                                    Dim ratio1 As Double = (1.0 + 6.0 * (R1 ^ 3) / ((L ^ 2) * (thick_1 / 1000)))

                                    ElevArr3.Add(Z2)
                                    Thickarr.Add(thick_1)
                                    Radiusarr.Add(R1)
                                    Lengtharr.Add(L)
                                    Ratioarr.Add(ratio1)

                                End If
                            Next

                            With Table3a
                                Call .Cols.AddCol("Elev", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElevArr3, "METRIC", "METRIC")
                                Call .Cols.AddCol("L", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Lengtharr, "METRIC", "METRIC")
                                Call .Cols.AddCol("R", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Radiusarr, "METRIC", "METRIC")
                                Call .Cols.AddCol("t", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Thickarr, "METRIC", "METRIC")
                                Call .Cols.AddCol("Ratio", "", MecaUnits.Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Ratioarr, "METRIC", "METRIC")
                                Call .SetAll("", "Calculated Ratio of Tensile stress per Shell Theory / Tensile Stress per Beam Theory", "Ref Equation 8.1", 14, 75, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                                Call .AddNote("Ratio : Tensile Stress Per Shell Theory/Tensile Stress per Beam Theory")
                                Call .AddNote("        1+6*R^3 / (L^2 * (t/1000))    {Equation 8.1}")

                            End With

                            Call Output3.AddTable(Table3a, Nothing)

                        End If

                        ' This header is added only now, after Result_Stress has been set in the
                        ' branch above, so it shows the final beam-theory status.
                        Call Output1.AddHdr("Verify Beam Theory Acceptable", _
                                            "Verify that Beam Theory can be Used per Para 8.2", _
                                            "For unstiffened chimney need L/R > 50 to use Beam Theory", _
                                            Result_Stress, HorizontalAlignment.Center, Nothing, 12.0, FontStyle.Bold)
                        Call Output1.AddBlank()
                        Call Output1.Add(Output3)
                    Else
                        ' The shell check failed, but the L/R test still runs so the report states
                        ' whether beam theory applies.
                        Call Output1.AddLine("==> The stack was checked as an Unstiffened stack And found to FAIL               <==", Drawing.Color.Red, HorizontalAlignment.Center, 12.0, FontStyle.Regular)
                        Call Output1.AddLine("==> Please add stiffening rings to the stack to allow it be considered 'Stiffened'<==", Drawing.Color.Red, HorizontalAlignment.Center, 12.0, FontStyle.Regular)
                        Call Output1.AddBlank()

                        ' The test is strict here as well, so exactly 50 sets Result_Stress to
                        ' FAIL.
                        If Ratio > 50.0 Then
                            Result_Stress = "PASS"
                            Call Output1.AddHdr("Verify Beam Theory Can be Used", _
                                                    "Verify that Beam Theory can be Used per Para 8.2", _
                                                    "For unstiffened chimney need L/R > 50 to use Beam Theory", _
                                                    Result_Stress, HorizontalAlignment.Center, Nothing, 12.0, FontStyle.Bold)
                            Call Output1.AddBlank()
                            ' SendStrToForm formats the ratio for the caller's unit system before
                            ' it is placed in the sentence.
                            Call Output1.AddLine("The chimney is unstiffened and since L/r = " & MecaUnits.Unit_None2.SendStrToForm(Ratio, Units, False, False) & " >= 50 then Beam Theory is Acceptable.", Drawing.Color.Green, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                            Call Output1.AddLine("BribeLor uses beam theory and therefore it is am acceptable tool for this stack.", Drawing.Color.Green, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                        Else
                            Result_Stress = "FAIL"
                            Call Output1.AddHdr("Verify Beam Theory Can be Used", _
                                                   "Verify that Beam Theory can be Used per Para 8.2", _
                                                   "For unstiffened chimney need L/R > 50 to use Beam Theory", _
                                                   Result_Stress, HorizontalAlignment.Center, Nothing, 12.0, FontStyle.Bold)
                            Call Output1.AddBlank()
                            Call Output1.AddLine("The chimney is unstiffened and since L/r = " & MecaUnits.Unit_None2.SendStrToForm(Ratio, Units, False, False) & " < 50 then Shell Theory or Finite Element", Drawing.Color.Red, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                            Call Output1.AddLine("must be used.  BribeLor uses beam theory and it is not acceptable for this stack.", Drawing.Color.Red, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                            Call Output1.AddLine("Another option is to add stiffening rings so that the stack is considered 'Stiffened'.", Drawing.Color.Red, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                        End If

                    End If

                    Call Output1.AddBlank()

                Else
                    ' When the stack is stiffened, beam theory is accepted without computing L/R.
                    Result_Stress = "PASS"
                    Call Output1.AddHdr("Verify Beam Theory Can be Used", _
                                        "Verify that Beam Theory can be Used per Para 8.2", _
                                        "", _
                                        Result_Stress, HorizontalAlignment.Center, Nothing, 12.0, FontStyle.Bold)
                    Call Output1.AddBlank()
                    Call Output1.AddLine("Since the Chimney is considered to be Stiffend then Beam Theory can be used.", Drawing.Color.Green, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                    Call Output1.AddBlank()
                End If

                ' The returned collection holds the ring tables (unless there were no rings), then
                ' the shell table and beam-theory section when the stack is not stiffened.
                Return Output1

            Catch ex As Exception
                ' The caught exception is rethrown, so callers handle the failure themselves.
                Throw ex
            End Try

        End Function

    End Class 'clsStress_CICIND10

End Module
