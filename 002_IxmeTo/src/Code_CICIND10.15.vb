Imports Bluebit.MatrixLibrary
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaGeneral
Imports IxmeTo.CICIND_Category

Imports MecaLibrary

Partial Public Module Code_CICIND10

    Partial Public Class clsFatigue_CICIND10

        '

        ''' <summary>
        ''' Returns the Miner sum at elevation index zi for column kk. It weights Mz by the
        ''' wind-speed density 2V/V0^2 * exp(-V^2/V0^2) over each Full_Vrange bin, then scales by
        ''' the cycle count. If Full_Vrange has fewer than two entries, the loop never runs and the
        ''' result is 0.
        ''' </summary>
        Public Function _Mfull(ByVal zi As Integer, ByVal kk As Integer) As Double
            'Ref: CICIND 2010 Commentary, C4.3.3 Page 111
            'Returns the Sum of the Normal Stresses due to Vortex shedding crosswind loading on Cylinder.
            '  Mfull is the Miner Sum averaged over 5 Bins
            ' ***Very similar to _Mred***

            'initialize 
            Dim Mfull As Double = 0.0

            'Ref CICIND Commentary 4.12
            Const Hz_Conv As Double = 31500000.0         'number of seconds in a year
            '
            Dim InOut_Const As Double = Hz_Conv * TyrsLife * (Vortex.fn())
            '
            Dim Mz As Double = _Mfull_sub(zi, kk) 'First, get the Mz from Table 8.1 (different for inside vs outside)


            'Implements Eqn 4.9
            For jj As Integer = 0 To Vortex.Full_Vrange.Count - 2

                ' The loop stops at Count - 2 because each pass also reads entry jj + 1. Each
                ' bin's density is taken at its lower speed V_i and multiplied by the bin width.
                ' For example, V_i = 10, V_i1 = 12 and V0 = 8 give (20/64) * exp(-1.5625) * 2 =
                ' 0.131 * Mz.
                Dim V_i As Double = Vortex.Full_Vrange(jj)
                Dim V_i1 As Double = Vortex.Full_Vrange(jj + 1)
                '
                Dim V_Rms As Double = Fat_V0()
                '
                Mfull = Mfull + ((2 * V_i / (V_Rms ^ 2)) * (Math.Exp((V_i ^ 2) / -(V_Rms ^ 2))) * (Mz) _
                                    * (V_i1 - V_i))

            Next

            ' The cycle constant is the same for every bin, so it is applied once after the sum.
            ' For example, 31,500,000 * T 50 yrs * fn 0.4 Hz = 630,000,000.
            Mfull = Mfull * InOut_Const

            Return Mfull

        End Function

        ''' <summary>
        ''' Rebuilds every per-elevation list from FEA.RisElems. The clears keep a repeated call
        ''' from appending onto the previous run. Every list gets exactly one entry per element, in
        ''' the same order, so index zi means the same element in all of them. FEA and DynMode must
        ''' be set before this runs.
        ''' </summary>
        Private Sub Setup_Lists()

            un_list.Clear()
            d_list.Clear()
            t_list.Clear()
            m_list.Clear()
            Zelevs.Clear()
            Zelevs_ft.Clear()
            Fyt_list.Clear()
            FatCat_List.Clear()
            I_List.Clear()

            Dim ind As Integer

            For zi As Integer = 0 To FEA.RisElems.Count - 1

                '
                Dim el As Riser_Elements.clsRisElem = FEA.RisElems(zi)

                Dim ElTop As Double = el.Elev
                Dim ELbot As Double = FEA.RisElems.ElBot(el)
                '
                Zelevs.Add(ElTop * Unit_Elev.Metric_Per_English)
                Zelevs_ft.Add(el.Elev)  '...then for ENGLISH units
                '
                un_list.Add(DynMode.NormalizedModeShapeList.Item(zi))
                '
                d_list.Add(el.WindOD * Unit_Len_Big.Metric_Per_English)
                '
                t_list.Add(el.Thick(FEA.Config.Corroded))
                '
                Fyt_list.Add((el.Fy(FEA.Config.Hot) * Unit_Stress.Metric_Per_English) / 1000.0)     'in units of MPa, not kPa
                '
                Dim moive As Double = el.MomOfInertia(FEA.Config.Corroded)

                ' Scales the raw moment of inertia down to m^4. For example, moive = 10,000 gives
                ' 10,000 * 416231.4256 / 10^12 = 4.16e-3.
                I_List.Add((moive * 416231.4255999999) / (10 ^ 12))     'in units of (m)^4


                '(1) Get the mass at a given Elev  (so m is a function of z)
                Dim m As Double = FEA.RisMasses.Avg_Weight_of_RisElem(el, FEA.RisElems, FEA.Config.Corroded) * Unit_WtUni.Metric_Per_English
                'all other values are per unit length
                m_list.Add(m)

                ' The category is looked up at the element's top elevation in raw, unconverted
                ' units, not at the metric value stored in Zelevs.
                Dim Cat_El As Double = CICIND_Cat.FindCat(ElTop)

                FatCat_List.Add(Cat_El)
            Next
            'Add one more row to the end...
            ind = d_list.Count - 1

            Zelevs.Add(0)
            Zelevs_ft.Add(0)

            un_list.Add(0)
            d_list.Add(d_list.Item(ind))
            t_list.Add(t_list.Item(ind))
            Fyt_list.Add(Fyt_list.Item(ind))
            I_List.Add(I_List.Item(ind))

            m_list.Add(m_list.Item(ind))
            FatCat_List.Add(FatCat_List.Item(ind))

        End Sub

        Private Function Wind() As clsWind_CICIND10
            ' Wind is read through Vortex, so Vortex has to be assigned before any call here.
            Wind = Vortex.Wind
        End Function

        ''' <summary>
        ''' Writes the summary (reduced) fatigue report. It passes only if every Miner value in
        ''' Fat_Mn_List is at most 1.0.
        ''' </summary>
        Public Function Fatigue_Reduced(ByVal _FEA As Meca_RisFEA.clsRisFEA, _
                                        ByVal _Vortex As clsVortex_CICIND10, _
                                        ByRef WorstRisStresses As Module_WorstRisStress.clsWorstRisStress_Collection, _
                                        ByVal DynMode_Vortex As Meca_FEA.clsDynMode, _
                                        ByVal Units As String, ByRef TOC As clsTOC_Collection _
                                        ) As clsOutput_Collection
            'FUNCTION:  This function calculates and writes the fatigue report as per Ref Eqn (8.12) of CICIND 2010 Model Code
            '           for Steel Chimneys
            ' 
            'INPUT: The variables pass in the function are given from the Vortex Tab
            '
            'OUTPUT: This function writes the fatigue text for the REDUCED report only
            '

            Dim functionReturnValue As clsOutput_Collection = New clsOutput_Collection()

            Try

                ' A zero deflection leaves the Try at once and returns an empty collection. A
                ' negative value still goes on, unlike Fatigue_Full, which runs only when
                ' deflection is above zero.
                If DynMode_Vortex.Deflection = 0 Then Exit Try

                '
                'set local variables
                FEA = _FEA
                ' These fields have to be set before Setup_Lists, which reads FEA and DynMode, and
                ' before the Fat_* and Wind calls below.
                Vortex = _Vortex
                DynMode = DynMode_Vortex
                Setup_Lists()

                '(1) Step 1;  Get the Miner Number Mn for the stack (need to loop over all Elevs on the Tower)
                Dim Mn_Vals As ArrayList = Fat_Mn_List().Clone
                ' A value of exactly 1.0 still passes. The first value above 1.0 decides FAIL and
                ' ends the scan. An empty list reports PASS.
                Dim Fatigue_Is_OK As String = "PASS"
                '
                For zi As Integer = 0 To Mn_Vals.Count - 1
                    '
                    Dim Mn_zi As Double = Mn_Vals(zi)
                    If Mn_zi > 1.0 Then
                        Fatigue_Is_OK = "FAIL"
                        Exit For
                    End If
                Next

                '
                '(1) Add the heading that also tell us if this calculation is "PASS" (Mn<=1) or "FAIL" (Mn>1)
                functionReturnValue.AddBlank()
                ' The fourth argument carries the PASS/FAIL word into the heading, so the scan
                ' above has to finish before the heading is added.
                functionReturnValue.AddHdr("Fatigue Analysis per CICIND 2010", _
                                 "Fatigue Analysis", _
                                  "Ref CICIND 2010 'Model Code for Steel Chimneys' (Para 8.5.2)", _
                                  Fatigue_Is_OK, _
                                  HorizontalAlignment.Center, Color.Empty, 12.0, FontStyle.Bold)

                functionReturnValue.AddBlank()

                'Note regarding cics units
                If Units = "ENGLISH" Then
                    ' Only this note changes for ENGLISH runs. The values below are still passed
                    ' Units, except the air density, which is fixed to METRIC.
                    functionReturnValue.AddLine("Note: This analysis will show mostly metric units to be consistent with the " & _
                        "CICIND formulas.", _
                        Color.Empty, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                    functionReturnValue.AddBlank()
                End If

                'Basic Wind Speed Vb
                functionReturnValue.Add("Vb", _
                                  "Basic Wind Speed, 10 min mean wind speed @ 10 m above grade", _
                                  Wind().Vb, Units, Unit_Velocity)


                'Step #2: get the wind speed at the top of the stack
                functionReturnValue.Add("Vh", "Wind Speed at top of Stack", Wind.V(h()), Units, Unit_Velocity)

                'Tyrs
                functionReturnValue.Add("T", "Fatigue Life of Chimney (Entered by User)", TyrsLife, Units, Unit_Years)

                'fn
                functionReturnValue.Add("fn", "Frequency of Structure", Vortex.fn(), Units, Unit_Hz)

                'd1
                functionReturnValue.Add("d1", "Average diameter", Vortex.d1(), Units, Unit_Len_Big)


                'st
                functionReturnValue.Add("St", "Strouhal Number", Vortex.St(), Units, Unit_None3)

                'Vcr
                functionReturnValue.Add("Vcr", "Critical Wind Speed: fn * d / St ", Vortex.Vcr(), Units, Unit_Velocity)

                'Mon
                functionReturnValue.Add("Mon", "Equiv mass per unit length  (Eqn 7.35)", Vortex.Mon(), Units, Unit_WtUni)

                'pa
                functionReturnValue.Add("pa", "Air Density", Vortex.AirDens, "METRIC", Unit_Density_Small, "METRIC")

                'Bs
                functionReturnValue.Add("Bs", "Structural Damping Ratio ", Vortex.Bs, Units, Unit_None4)

                'Scn
                functionReturnValue.Add("Scn", "Scruton Number:  4*PI*Mon*Bs / (pa * d1^2)   (Eqn 7.34)", Vortex.Scn, Units, Unit_None2)

                'Kao
                functionReturnValue.Add("<Ka0>", "Kao for Upr/Lwr limits for cross-wind vib:  Scn / (4*PI*Kan)", Vortex.Kao_line(), Units, Unit_None2)

                'V0
                functionReturnValue.Add("V0", "Std Dev of Wind Distribution Function: 0.2*Vh  (Eqn 8.14)", Fat_V0(), Units, Unit_Velocity)

                'V1 Lower Limit
                functionReturnValue.Add("V1", "Lower Limit for cross wind vib:  Use <Kao> & Fig C3.3.4", Fat_V1(), Units, Unit_Velocity)

                'V2 Upper Limit
                functionReturnValue.Add("V2", "Upper Limit for cross wind vib:  Use <Kao> & Fig C3.3.4", Fat_V2(), Units, Unit_Velocity)

                'Nn
                functionReturnValue.Add("Nn", "Cycles: 3.15*10^7*T*fn*[exp(-V1^2/V0^2)-Exp(-V2^2/V0^2)] (8.13)", _
                                  Fat_Nn(), Units, Unit_Sci2)

                '
                ' 2.  Now dimension the TableData object to hold all the input data
                Dim td As New clsTableData
                '
                Dim txt_table As New RichTextBox

                Dim San_list As ArrayList = Fat_San_List.Clone              'dims a list
                '
                With td
                    ' Columns come from lists built in Setup_Lists, plus San_list and Mn_Vals.
                    ' Rows line up by index, so the lists are expected to be the same length.
                    .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs.Clone, "METRIC", "METRIC")
                    .Cols.AddCol("FatCat", "", Unit_None0, HorizontalAlignment.Right, HorizontalAlignment.Center, FatCat_List, "NONE", "NONE")
                    .Cols.AddCol("Fyt", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Fyt_list.Clone, "METRIC", "METRIC")
                    .Cols.AddCol(" un ", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, un_list.Clone, "NONE", "NONE")
                    .Cols.AddCol("  d  ", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, d_list.Clone, "METRIC", "METRIC")
                    .Cols.AddCol("  m   ", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, m_list.Clone, "METRIC", "METRIC")
                    .Cols.AddCol("   I   ", "m^4", Unit_Sci2, HorizontalAlignment.Right, HorizontalAlignment.Center, I_List.Clone, "METRIC", "METRIC")
                    .Cols.AddCol("  San  ", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, San_list, "METRIC", "METRIC")
                    .Cols.AddCol("  Mn  ", "", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Mn_Vals, "NONE", "NONE")
                    '
                    .SetAll("Fatigue Analysis Summary", "Fatigue Analysis Summary", "Partial Safety Factor = " + Partial_SF_Fatigue.ToString, _
                            4, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)

                    .AddNote("z      = Elevation above base of stack")
                    .AddNote("FatCat = Fatigue Detail Category per Figure 8.4")
                    .AddNote("Fyt    = Yield Stress of Material")
                    .AddNote("un     = Mode shape at elevation under consideration")
                    .AddNote("d      = Diameter of stack an elevation under consideration")
                    .AddNote("m      = Mass per unit length")
                    .AddNote("I      = Moment of Inertia of Stack and elevation under consderation.")
                    .AddNote("San    = Standard deviation of the cross-wind stress per Eqn 8.16")
                    .AddNote("Mn     = Palmgren-Miner sum for the mode (>1 is a failure)  (Eqn 8.15)")

                End With

                '
                'Add the blank, table and blank!
                functionReturnValue.AddBlank()

                functionReturnValue.AddTable(td, Nothing)

                functionReturnValue.AddBlank()

            Catch ex As Exception
                Throw ex
            End Try

            Return functionReturnValue

        End Function

        ''' <summary>
        ''' Writes the full fatigue report: parameters, then Syn, San and Mn tables with one column
        ''' per Full_F value. Nothing is added unless deflection is above zero, in which case an
        ''' empty collection is returned.
        ''' </summary>
        Public Function Fatigue_Full(ByVal _FEA As Meca_RisFEA.clsRisFEA, _
                                     ByVal _Vortex As clsVortex_CICIND10, _
                                     ByVal DynMode_Vortex As Meca_FEA.clsDynMode, ByVal Units As String, ByRef TOC As clsTOC_Collection _
                                     ) As clsOutput_Collection
            'FUNCTION:  This function calculates and writes the fatigue report as per Ref Eqn (8.12) of CICIND 2010 Model Code
            '           for Steel Chimneys
            ' 
            'INPUT: The variables pass in the function are given from the Vortex Tab
            '
            'OUTPUT: This function writes the fatigue text for the FULL report
            '

            'initialize 
            Dim functionReturnValue As clsOutput_Collection = New clsOutput_Collection()
            ' Starts as FAIL but is only written into the heading after Full_Mz_Val has been
            ' compared below.
            Dim Fatigue_Is_OK As String = "FAIL"




            'first, set the local variables based on the passed variables
            FEA = _FEA
            Vortex = _Vortex    'this is shared with vortex results
            DynMode = DynMode_Vortex

            Try

                ' These setup calls keep this order. _Mfull reads Vortex.Full_Vrange, so the range
                ' has to be set up before any Miner sum is taken, and the maximum is found only
                ' after Setup_Full_Mz.
                If DynMode_Vortex.Deflection > 0 Then

                    'Setup list objects...
                    Setup_Lists()

                    'Then, set the important matricies
                    Setup_Full_Matricies()

                    'Next, calculate the Stds on syn, san, and ultimately on Mz
                    Setup_Full_Syn()
                    Setup_Full_San()

                    'Now, do the Sums
                    Setup_Full_a()
                    Vortex.Setup_Full_Vrange()

                    'There are two final forms of Mn, (1) a rather ugly 4 loop "matrix" equation and
                    '   (2) a simplified form whereby you calculate just one Mz at each elev that works for all vals of k...
                    Setup_Full_Mz()
                    'Lastly, get the max value of Mn over all the elevations...one if it is >1, then PASS/FAIL here
                    Setup_Full_Mz_max()


                    ' Same rule as the reduced report: a value of exactly 1.0 passes.
                    If Full_Mz_Val > 1.0 Then
                        Fatigue_Is_OK = "FAIL"
                    Else
                        Fatigue_Is_OK = "PASS"
                    End If

                    '=================================================================================================
                    '=================================================================================================

                    'Raw out the main items for the full rpt
                    '(1) first, print the heading for the full rpt
                    '
                    '(1) Add the heading that also tell us if this calculation is "PASS" (Mn<=1) or "FAIL" (Mn>1)
                    functionReturnValue.AddBlank()
                    functionReturnValue.AddHdr("Fatigue Analysis per CICIND 2010", _
                                     "Fatigue Analysis", _
                                      "Ref CICIND 2010 'Model Code for Steel Chimneys' (Commentary 4)", _
                                      Fatigue_Is_OK, _
                                      HorizontalAlignment.Center, Color.Empty, 12.0, FontStyle.Bold)

                    functionReturnValue.AddBlank()

                    'Note regarding cics units
                    If Units = "ENGLISH" Then
                        functionReturnValue.AddLine("Note:  This analysis will show mostly metric units to be consistent with the " & _
                                            "CICIND formulas.", _
                                            Color.Empty, HorizontalAlignment.Left, 12.0, FontStyle.Regular)
                        functionReturnValue.AddBlank()
                    End If


                    'Basic Wind Speed Vb
                    functionReturnValue.Add("Vb", _
                                      "Basic Wind Speed, 10 min mean wind speed @ 10 m above grade", _
                                      Wind.Vb, "METRIC", Unit_Velocity, "METRIC")

                    'Tyrs
                    functionReturnValue.Add("T", "Fatigue Life of Chimney (Entered by User)", TyrsLife, Units, Unit_Years)

                    'fn
                    functionReturnValue.Add("fn", "Frequency of Structure", Vortex.fn(), Units, Unit_Hz)

                    'Mode
                    functionReturnValue.Add("Mode", "Mode Number", Vortex.DynMode.ModeNum, Units, Unit_Integer)

                    'd1
                    functionReturnValue.Add("d1", "Average diameter", Vortex.d1(), "METRIC", Unit_Len_Big, "METRIC")


                    'st
                    functionReturnValue.Add("St", "Strouhal Number", Vortex.St(), Units, Unit_None3)

                    'Vcr
                    functionReturnValue.Add("Vcr", "Critical Wind Speed: fn * d / St ", Vortex.Vcr(), "METRIC", Unit_Velocity, "METRIC")

                    'Mon
                    functionReturnValue.Add("Mon", "Equiv mass per unit length  (Eqn 7.35)", Vortex.Mon(), "METRIC", Unit_UniForce_lb_ft, "METRIC")

                    'pa
                    functionReturnValue.Add("pa", "Air Density", DynMode.AirDens, Units, Unit_Density_Small)

                    'Bs
                    functionReturnValue.Add("Bs", "Structural Damping Ratio ", DynMode.Bs, Units, Unit_None4)

                    'Scn
                    functionReturnValue.Add("Scn", "Scruton Number:  4*PI*Mon*Bs / (pa * d1^2)   (Eqn 7.34)", Vortex.Scn, Units, Unit_None2)


                    'Kao
                    functionReturnValue.Add("Kao_z", "Kao for Upr/Lwr limits for cross-wind vib:  Scn / (4*PI*Kan)", Vortex.Kao_line(), Units, Unit_None2)

                    'V0
                    functionReturnValue.Add("V0", "Std Dev of Wind Distribution Function: 0.2*Vh  (Eqn 8.14)", Fat_V0(), "METRIC", Unit_Velocity_Basic, "METRIC")

                    'V1 Lower Limit
                    functionReturnValue.Add("V1", "Lower Limit for cross wind vib:  Use Kao and Fig C3.3.4", Fat_V1(), "METRIC", Unit_Velocity_Basic, "METRIC")

                    'V2 Upper Limit
                    functionReturnValue.Add("V2", "Upper Limit for cross wind vib:  Use Kao and Fig C3.3.4", Fat_V2(), "METRIC", Unit_Velocity_Basic, "METRIC")

                    'Nn
                    functionReturnValue.Add("Nn", "Cycles: 3.15*10^7*T*fn*[exp(-V1^2/V0^2)-Exp(-V2^2/V0^2)] (8.13)", _
                                      Fat_Nn(), Units, Unit_Sci2)

                    '
                    'create the Fatigue Analysis Params n' Data table
                    Dim td As New clsTableData
                    Dim txt_table As New RichTextBox

                    With td
                        .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs.Clone, "METRIC", "METRIC")
                        ' The same metric elevations appear a second time, output as ENGLISH, so
                        ' both units are shown side by side.
                        .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs.Clone, "METRIC", "ENGLISH")
                        .Cols.AddCol("FatCat", "", Unit_None0, HorizontalAlignment.Right, HorizontalAlignment.Center, FatCat_List, "NONE", "NONE")
                        .Cols.AddCol("Fyt", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Fyt_list, "METRIC", "METRIC")
                        .Cols.AddCol("un", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, un_list.Clone, "NONE", "NONE")
                        .Cols.AddCol("d", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, d_list.Clone, "METRIC", "METRIC")
                        .Cols.AddCol("m", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, m_list.Clone, "METRIC", "METRIC")
                        .Cols.AddCol("I", "m^4", Unit_Sci2, HorizontalAlignment.Right, HorizontalAlignment.Center, I_List.Clone, "METRIC", Units)

                        .SetAll("   Fatigue Analysis Parameters", "Fatigue Analysis Parameters", "", _
                                4, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)

                        .AddNote("z      = Elevation above base of stack         | Fyt    = Yield Stress of Material")
                        .AddNote("FatCat = Fatigue Detail Category {Figure 8.4}  | m      = Mass per unit length")
                        .AddNote("un     = Normalized Mode Shape                 | d      = Outer Diameter of Stack")
                        .AddNote("I      = Moment of Inertia of Stack ")

                    End With

                    '
                    'Add the blank, table and blank!
                    functionReturnValue.AddBlank()

                    functionReturnValue.AddTable(td, Nothing)

                    functionReturnValue.AddBlank()
                    'Done creating the Fatigue Analysis Params Summary table

                    'create the Std Deviation of Deflection (syn)
                    Dim td2 As New clsTableData

                    With td2
                        'use a for loop for all the syn, sans. and Mns
                        '
                        For k As Integer = 0 To Cols - 1
                            '
                            Dim ColHdr As String = Format(Vortex.Full_F(0, k), "0.00")
                            Dim Syn_Mat_List As ArrayList = MatColtoAList(Full_Syn, k, 1.0)
                            '
                            .Cols.AddCol(ColHdr, "*Vcr", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Syn_Mat_List.Clone, "METRIC", Units)
                        Next

                        .SetAll("   Std Deviation Defl (Syn)", "Syn (m): Standard Deviation of Deflection in meters (Eqn C3.3.10)", "", _
                                4, 83, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Center, False)

                    End With

                    '
                    'Add the blank, table and blank!
                    functionReturnValue.AddBlank()
                    functionReturnValue.AddTable(td2, Nothing)

                    functionReturnValue.AddBlank()



                    'San Table
                    Dim td3 As New clsTableData

                    With td3
                        'use a for loop for all the syn, sans. and Mns
                        .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs_ft.Clone, "ENGLISH", Units)
                        '
                        For k As Integer = 0 To Cols - 1
                            '
                            Dim ColHdr As String = Format(Vortex.Full_F(0, k), "0.00")
                            Dim San_Mat_List As ArrayList = MatColtoAList(Full_San, k, 1.0)
                            '
                            .Cols.AddCol(ColHdr, "*Vcr", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, San_Mat_List.Clone, "METRIC", Units)
                            '
                        Next
                        '
                        .SetAll("   Std Deviation Stress (San)", "San (MPa): Standard deviation of stress (Eqn C4.8)", "", _
                                4, 85, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Center, False)

                    End With

                    '
                    'Add the blank, table and blank!
                    functionReturnValue.AddBlank()
                    '
                    functionReturnValue.AddTable(td3, Nothing)

                    functionReturnValue.AddBlank()
                    '
                    '=============================================
                    'done with the San Table, Now do the Miner Number Mn
                    Dim td4 As New clsTableData

                    With td4
                        'use a for loop for all the syn, sans. and Mns
                        .Cols.AddCol("z", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs_ft.Clone, "ENGLISH", Units)
                        '
                        For k As Integer = 0 To Cols - 1
                            '
                            Dim ColHdr As String = Format(Vortex.Full_F(0, k), "0.00")
                            '
                            Dim Mn_Mat_List As ArrayList = MatColtoAList(Full_Mz, k, 1.0)
                            '
                            If Full_Mz_Val > 10.0 Then
                                '
                                .Cols.AddCol(ColHdr, "*Vcr", Unit_Unity0, HorizontalAlignment.Right, HorizontalAlignment.Center, Mn_Mat_List.Clone, "NONE", "NONE")
                                '
                            Else
                                '
                                .Cols.AddCol(ColHdr, "*Vcr", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Mn_Mat_List.Clone, "NONE", "NONE")
                            End If
                            '
                        Next
                        '
                        .SetAll("   Miner Number (Mn)", "Mn: Partial Palmgren-Miner Sum for Mode " + Trim(Str(DynMode.ModeNum)) + " (Eqn C4.7)", "Partial Safety Factor = " + Partial_SF_Fatigue.ToString, _
                                4, 85, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Center, False)

                    End With

                    '
                    'Add the blank, table and blank!
                    functionReturnValue.AddBlank()
                    '

                    functionReturnValue.AddTable(td4, Nothing)
                    functionReturnValue.AddBlank()


                End If
                '

            Catch ex As Exception
                Throw ex
            End Try

            Return functionReturnValue

        End Function

        ''' <summary>
        ''' Copies only the user inputs: category, category table, life and safety factor. FEA,
        ''' Vortex, DynMode, the lists and the matrices are left unset in the new instance, so a
        ''' report method has to be called on it before any results exist.
        ''' </summary>
        Friend Function Clone() As clsFatigue_CICIND10
            'this is to create another instance in the code
            Dim func_fatig As New clsFatigue_CICIND10
            '
            With func_fatig
                .Category = Category
                .CICIND_Cat = CICIND_Cat
                .TyrsLife = TyrsLife
                '
                .Partial_SF_Fatigue = Partial_SF_Fatigue
            End With
            '===========================================================================
            'finalize
            Return func_fatig
            '===========================================================================

        End Function

        ''' <summary>
        ''' Also stores the result in Category, so a later Clone carries it over.
        ''' </summary>
        Public Function Find_Category(ByVal TopElev As Double) As Double
            'Returns the Category, given the elevation of the parent tower
            Category = CICIND_Cat.FindCat(TopElev)
            Return Category
        End Function

    End Class

    ''' <summary>
    ''' Holds five Single-precision values. Nothing is computed here and none are validated.
    ''' </summary>
    Public Class clsAllow_CICIND10
        'variables
        Private _AlphaN As Single
        Private _AlphaB As Single
        Private _Scr As Single
        Private _fk As Single
        Private _Fyld As Single

        'Default Constructor
        Public Sub New()
            'nothing to initialize
        End Sub
        Public Property AlphaN() As Single
            Get
                Return _AlphaN
            End Get
            Set(value As Single)
                _AlphaN = value
            End Set
        End Property

        Public Property AlphaB() As Single
            Get
                Return _AlphaB
            End Get
            Set(value As Single)
                _AlphaB = value
            End Set
        End Property

        Public Property Scr() As Single
            Get
                Return _Scr
            End Get
            Set(value As Single)
                _Scr = value
            End Set
        End Property

        Public Property fk() As Single
            Get
                Return _fk
            End Get
            Set(value As Single)
                _fk = value
            End Set
        End Property

        Public Property Fyld() As Single
            Get
                Return _Fyld
            End Get
            Set(value As Single)
                _Fyld = value
            End Set
        End Property

        ''' <summary>
        ''' The parameters share the names of the private fields and hide them, so the assignments
        ''' have to go through the properties. Writing "_AlphaN = _AlphaN" would only reassign the
        ''' parameter.
        ''' </summary>
        Public Sub SetAll(ByVal _AlphaN As Single, ByVal _AlphaB As Single, ByVal _Scr As Single, ByVal _fk As Single, ByVal _Fyld As Single)
            AlphaN = _AlphaN
            AlphaB = _AlphaB
            Scr = _Scr
            fk = _fk
            Fyld = _Fyld
        End Sub        'SetAll

    End Class

    Public Class clsAllow_CICIND10_Collection
        Inherits CollectionBase

        ' Indexer
        Public Default ReadOnly Property Item(ByVal Index As Integer) As clsAllow_CICIND10
            Get
                ' An index at or past Count returns Nothing instead of throwing. A negative index
                ' still reaches List(Index) and throws.
                If List.Count > 0 And Index <= List.Count - 1 Then Return DirectCast(List(Index), clsAllow_CICIND10) Else Return Nothing
            End Get
        End Property

        Public Sub Add(ByVal AlphaN As Single, ByVal AlphaB As Single, ByVal Scr As Single, ByVal fk As Single, ByVal Fyld As Single)
            'Creates a clsAllow_CICIND10
            Dim pAllowable As New clsAllow_CICIND10
            '
            With pAllowable
                '
                .SetAll(AlphaN, AlphaB, Scr, fk, Fyld)

            End With

            ' Each call adds a new instance, so calling it twice with the same values gives two
            ' separate entries.
            List.Add(pAllowable)
        End Sub

        Public Sub Add(ByVal Allowable As clsAllow_CICIND10)
            ' Stores the passed instance itself, so later changes to it show in the collection.
            ' CollectionBase rejects Nothing with ArgumentNullException.
            List.Add(Allowable)
        End Sub

    End Class

    Partial Public Class clsActual_CICIND10

        Public Property ElBot() As Double
        Public Property Shear() As Double
        Public Property Moment() As Double
        Public Property Vertical() As Double

        'The following are the actuals
        Public Property fn() As Double
        Public Property fb() As Double
        Public Property fo() As Double
        Public Property fx() As Double
        Public Property fy() As Double

        Public Property tau() As Double
        Public Property Alpha() As Double
        Public Property Lambda() As Double
        Public Property Sk() As Double

        'public properties
        Public Property Case1() As Double
        Public Property Case2() As Double
        Public Property Case3() As Double
        Public Property LoadIndex As Integer

    End Class

End Module
