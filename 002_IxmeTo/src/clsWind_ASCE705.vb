' Turns the riser model's wind inputs into per-element wind loads and a printed report of how they
' were derived. Calc_Wind_Press uses the gust-factor route: velocity pressure at each element's
' height times G gives a pressure, which times the element's wind area gives a uniform load.
' Calc_Wind_Press_STS takes two passes. It first applies a reduced mean load to the FEA model and
' solves it for the base moment, then adds a fluctuating load that grows with elevation. Both
' methods first store FEA, RisElems and Base_Dist on the instance, then clear and refill the
' shared WindLoads, List_Elev and WindPress, so each run replaces the previous one's results.
' StdWindCombinations separately builds the ASD or strength load combinations that include the
' wind case.
Imports MecaLibrary
Imports Bluebit.MatrixLibrary

Partial Public Module Wind_ASCE7

    ''' <summary>Class for calculating ASCE 7-05 wind loads</summary>
    Partial Public Class clsWind_ASCE705

#Region " Variables "

#End Region 'Variables

#Region "Methods"

        ''' <summary>
        ''' Builds the gust-factor wind report and fills WindLoads with one uniform load per riser
        ''' element, keyed by the FEA member number at the same index. The returned collection
        ''' carries every header line, factor and table in the order they are added below.
        ''' </summary>
        Public Function Calc_Wind_Press(ByVal _FEA As Meca_RisFEA.clsRisFEA, ByVal Units As String, ByRef TOC As MecaOutput.clsTOC_Collection) As MecaOutput.clsOutput_Collection

            ' These three assignments come before the Try block and before any helper call, so
            ' every calculation below works on the model passed in rather than on one left over
            ' from an earlier run.
            Me.FEA = _FEA                       'Set the reference to the Analysis input object
            Me.RisElems = FEA.RisElems          'Set the reference to the riser elements in the analysis
            Me.Base_Dist = FEA.RefElevs.Base_Dist

            Try
                Dim Output As New MecaOutput.clsOutput_Collection
                ' The element loop below adds one load per element, so clearing first keeps a
                ' repeat call from stacking a second set of loads on the first.
                Me.WindLoads.Clear()        'Clear out any loads thay may have been left behind

                Dim I As Double = Importance_Factor()
                Output.AddBlank()

                'Add the header for this output
                Dim Title1 As String = "ASCE 7-05 Wind Pressures"
                Dim Title2 As String

                ' Only the subtitle depends on this test; whether the stack counts as flexible for
                ' the gust factor is decided later by IsFlexible.
                If Me.Nat_Freq > 1 Then
                    Title2 = "The lowest nat freq for stack is > 1 Hz, so stack is not a flexible structure"
                Else
                    Title2 = "Pressures calculated based upon lowest natural frequency"
                End If

                Output.AddHdr(Title1, Title1, Title2, "NEUTRAL", Windows.Forms.HorizontalAlignment.Center, Nothing, 12, Drawing.FontStyle.Bold)
                Output.AddBlank()

                ' Only reports the two speeds; Me.V is read here as already holding the converted
                ' value, and V_Input as the speed the user typed.
                If Me.Entered_ASCE710_Speed Then
                    Output.AddLine("Wind speed basis is ASCE 7-16, so speed must be converted to equivalent speed for ASCE 7-05", Nothing, Windows.Forms.HorizontalAlignment.Left, 12, Drawing.FontStyle.Regular)
                    Output.Add("V7_10", "ASCE 7-16 Wind Speed Entered, Ultimate Design", Me.V_Input, "ENGLISH", MecaUnits.Unit_Velocity, Nothing)
                    Output.Add("V7_05", "ASCE 7-05 Equivalent Speed per Eqn 4-5:  V7_10 / (1.6 * I)^0.5", Me.V, "ENGLISH", MecaUnits.Unit_Velocity, Nothing)
                    Output.AddBlank()
                End If

                Dim List_Pressures As New ArrayList
                Dim List_Widths As New ArrayList
                Dim List_DQ As New ArrayList
                Dim List_Area As New ArrayList

                ' Each Add2Col call prints one report row with two labelled values side by side.
                ' D() fills both the depth and the width fields, so the report always shows the
                ' two as equal.
                Output.Add2Col("V:  Wind Speed           ", V(), MecaUnits.Unit_Velocity,
                               "f:   Natural Frequency", Me.Nat_Freq, MecaUnits.Unit_Hz, "ENGLISH", Nothing)
                Output.Add2Col("C:  Structure Category   ", Me.Category, MecaUnits.Unit_String,
                               "Exp: Exposure Category", "  " & Me.Exposure, MecaUnits.Unit_String, "ENGLISH", Nothing)
                Output.Add2Col("I:  Importance Factor    ", I, MecaUnits.Unit_None2,
                               "H: Structure Height", H(), MecaUnits.Unit_Elev, "ENGLISH", Nothing)
                Output.Add2Col("D:  Structure Depth      ", D(), MecaUnits.Unit_Len_Big,
                               "b: Structure Width", D(), MecaUnits.Unit_Len_Big, "ENGLISH", Nothing)

                Output.Add2Col("B: Damping Coeff. (beta)   ", Beta(), MecaUnits.Unit_None3,
                               "Zmin:    Const from Table 6-2", Zmin(), MecaUnits.Unit_None3, "ENGLISH", Nothing)
                Output.Add2Col("ATri:  Const from Table 6-2", Atri(), MecaUnits.Unit_None3,
                               "Btri:    Const from Table 6-2", Btri(), MecaUnits.Unit_None3, "ENGLISH", Nothing)
                Output.Add2Col("Amean: Const from Table 6-2", Amean(), MecaUnits.Unit_None3,
                               "Bmean:   Const from Table 6-2", Bmean(), MecaUnits.Unit_None3, "ENGLISH", Nothing)
                Output.Add2Col("C:     Const from Table 6-2", C(), MecaUnits.Unit_None3,
                               "Epsilon: Const from Table 6-2", Eps(), MecaUnits.Unit_None3, "ENGLISH", Nothing)
                Output.Add2Col("Stack Elev Above Grade   ", Base_Dist, MecaUnits.Unit_Elev,
                               "Stack Enclosed to Elev", Encl_Elev, MecaUnits.Unit_Elev, "ENGLISH", Nothing)

                Output.AddBlank()

                Dim bar_output As New MecaOutput.clsOutput_Collection
                ' Calc_Ba writes into its own collection, which is then appended whole, so its
                ' lines appear here, ahead of the mean-height and turbulence results.
                Dim ba As Double = Calc_Ba(FEA, DynMode, Units, bar_output)
                Output.Add(bar_output)

                ' Each of these helpers appends its own lines to Output as it runs, so the order
                ' of the calls fixes the order of those sections in the report.
                Dim Zmean As Double = Calc_Zmean(Output, Units)        'Mean height
                Dim IzBar As Double = Calc_Izmean(Output, Units)       'Mean turbulence intensity
                Dim Lzmean As Double = Calc_Lzmean(Output, Units)      'Mean integral scale of turbulence
                Dim Q As Double = Calc_Q(Output, Units)                'Background response factor

                'Add the Kt and Kd factors to the output list (for summary table at end)
                Output.Add("Kd", "Directionality factor", Kd, Units, MecaUnits.Unit_None3, Nothing)
                Output.Add("Kzt", "Terrain factor", Kzt, Units, MecaUnits.Unit_None3, Nothing)

                'Check to make sure the riser is a flexible riser; if not, G is equal to 0.85
                Dim Flex As Boolean = IsFlexible(Output)

                'Calculate the gust factor G
                Dim G As Double = Calc_G(Output, "ENGLISH")

                'Velocity pressure at 10 m (in ft)
                Dim qz As Double = Calc_qz(32.80829131138021, "ENGLISH", Nothing)
                ' The value is always computed and stored in English units; only the formula text
                ' follows Units, so that a metric report shows the metric coefficient beside the
                ' converted value.
                If Units = "ENGLISH" Then
                    Output.Add("qz", "0.00256 * Kzt * Kd * V^2 * I (@ 10 m)", qz, "ENGLISH", MecaUnits.Unit_WindPress, Nothing)
                Else
                    Output.Add("qz", "0.613 * Kzt * Kd * V^2 * I (@ 10 m)", qz, "ENGLISH", MecaUnits.Unit_WindPress, Nothing)
                End If

                Output.AddBlank()

                Dim List_z As New ArrayList
                Dim List_Kz As New ArrayList
                Dim List_Qz As New ArrayList
                Dim List_DelQz As New ArrayList
                Dim List_Press As New ArrayList
                Dim List_Widths2 As New ArrayList
                Dim List_Area2 As New ArrayList
                Dim List_ElBot As New ArrayList
                Dim List_UniLoad_lb_per_in As New ArrayList
                Dim List_LoadLen As New ArrayList
                Dim List_sum As New ArrayList

                ' List_Elev and WindPress are class fields shared with the STS method. They are
                ' cleared here and, after the first table, receive a "Total" row and a blank
                ' string, so after this method returns they hold a mix of numbers and strings.
                List_Elev.Clear()
                WindPress.Clear()

                ' One pass per riser element, in RisElems order. Example: top Elev 40 ft and
                ' Base_Dist 10 ft give Kz and qz at 50 ft. With qz = 20 psf and G = 0.85, Press =
                ' 17 psf. A wind area of 3 then gives delqz = 51 lb/ft, and a bottom elevation of
                ' 30 ft gives a total of 51 × 10 = 510 lb.
                For ElemIdx As Integer = 0 To RisElems.Count - 1
                    Dim RisElem As Riser_Elements.clsRisElem = RisElems(ElemIdx)
                    Dim Area As Double = RisElem.WindAreas.Total()                        'Get the wind area for any diameter changes
                    Dim Elevation As Double = RisElem.Elev
                    ' The bottom elevation is used only to get the element's height, Elevation
                    ' minus Elev_Bot, which turns the uniform load into a total force.
                    Dim Elev_Bot As Double = RisElems.ElBot(RisElem)  'first get the elevation of the bottom of the next lower element

                    'Calculate the velocity pressure exposure coefficient Kz at the top of the element
                    Dim Kz As Double = Calc_Kz(Elevation + FEA.RefElevs.Base_Dist)

                    ' The table lists the model elevation without Base_Dist, while Kz and qz above
                    ' are evaluated at height above grade.
                    List_Elev.Add(RisElem.Elev)
                    List_Kz.Add(Kz)

                    'qz
                    'Calculate qz at each elevation because it depends on Kz
                    'Calc_qz also uses the top elevation of the element when determining Kz
                    Dim _qz As Double = Calc_qz(Elevation + FEA.RefElevs.Base_Dist, "ENGLISH", Nothing)

                    'Add qz to list
                    List_Qz.Add(_qz)

                    'Calc the pressure for use later in Along Wind Analysis
                    Dim Press As Double = _qz * G

                    ' WindPress keeps one numeric pressure per element, in the same order as
                    ' RisElems, until the total row is added after the loop.
                    WindPress.Add(Press)

                    List_ElBot.Add(Elev_Bot)

                    List_Area.Add(RisElem.WindAreas.Total())
                    ' Pressure times the element's total wind area gives a load per unit length,
                    ' reported in the Uniform Load column and applied as lb/ft.
                    Dim delqz As Double = Press * RisElem.WindAreas.Total()

                    List_DelQz.Add(delqz)
                    ' Uniform load times element height gives the element's total force; these
                    ' entries are summed for the total row.
                    List_DQ.Add(delqz * (Elevation - Elev_Bot))

                    ' Relies on FEA.Members listing the members in the same order as RisElems and
                    ' having at least as many entries; otherwise the wrong member gets the load or
                    ' the index fails.
                    Dim membnum As Integer = FEA.Members(ElemIdx).Num
                    WindLoads.AddMembUni_lb_per_ft("Wind Load Uniform", membnum, delqz, "Wind")
                Next

                ' The first table shows Kz, qz and pressure per element. Every column is stored in
                ' English units and converted to the report's Units for display.
                Dim Data As New MecaTables.clsTableData
                With Data.Cols
                    .AddCol("Elevation", "", MecaUnits.Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_Elev, "ENGLISH", Units)
                    .AddCol("Kz", "", MecaUnits.Unit_None3, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_Kz, "ENGLISH", Units)
                    .AddCol("qz", "", MecaUnits.Unit_WindPress, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_Qz, "ENGLISH", Units)
                    .AddCol("Pressure", "", MecaUnits.Unit_WindPress, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, WindPress, "ENGLISH", Units)
                End With
                With Data
                    .SetAll("    ", "", "", 15, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, False, True, True, Windows.Forms.HorizontalAlignment.Left, False)

                    If Units = "ENGLISH" Then
                        .AddNote("qz = 0.00256 * Kzt * Kz * Kd * V^2 * I  [Eqn 6-15]")
                    Else
                        .AddNote("qz = 0.613 * Kzt * Kz * Kd * V^2 * I  [Eqn 6-15]")
                    End If
                    .AddNote("Kz = 2.01 * (Elevation / Zg)^(2/Alpha)  [If Elevation > 15 ft (4.572 m)]")
                    .AddNote("Kz = 2.01 * (15 / Zg)^(2/Alpha)         [If Elevation <= 15 ft (4.572 m)]")
                    .AddNote("Pressure = qz * G")

                End With
                Output.AddTable(Data, Nothing)

                Output.AddBlank()
                ' Adds the total row to both tables' source lists. The summations are evaluated
                ' before their Add calls, while List_Area and List_DQ still hold only numbers; DQ
                ' values of 510, 400 and 300 give 1210. Blank strings keep the other columns the
                ' same length as List_Elev.
                List_Elev.Add("Total")
                List_ElBot.Add("")
                WindPress.Add("")
                List_Area.Add(MecaFunctions.Arraylist_Summation(List_Area))
                List_DelQz.Add("")
                List_DQ.Add(MecaFunctions.Arraylist_Summation(List_DQ))

                ' The second table lists each element's top and bottom elevation, pressure, area,
                ' uniform load and total load, with the total row added above as its last line.
                Dim Data2 As New MecaTables.clsTableData
                With Data2.Cols
                    .AddCol("Top", "Elev", MecaUnits.Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_Elev, "ENGLISH", Units)
                    .AddCol("Bot", "Elev", MecaUnits.Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_ElBot, "ENGLISH", Units)
                    .AddCol("Wind", "Press", MecaUnits.Unit_WindPress, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, WindPress, "ENGLISH", Units)
                    .AddCol("Wind", "Area", MecaUnits.Unit_WindArea, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_Area, "ENGLISH", Units)
                    .AddCol("Uniform", "Load", MecaUnits.Unit_WtUni, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_DelQz, "ENGLISH", Units)
                    .AddCol("Total", "Load", MecaUnits.Unit_Force, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_DQ, "ENGLISH", Units)
                End With
                With Data2
                    .SetAll("Wind Loads", "Wind Loads Applied to Stack", "", 12, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, True, True, False, Windows.Forms.HorizontalAlignment.Center, False)

                End With
                Output.AddTable(Data2, Nothing)
                Output.AddBlank()

                Return Output

            Catch ex As Exception
                ' Any failure goes to the caller, and no partial report is returned from this
                ' method.
                Throw (ex)

            End Try


        End Function

        ''' <summary>
        ''' Builds the two-part wind load report. It first applies a mean load, velocity pressure
        ''' times area divided by (1 + 6.8·IzBar), to the FEA model and solves it, taking the base
        ''' moment from the one support. Then it adds to each element a fluctuating load
        ''' proportional to its elevation, and stores the sum, wm + wd, in WindLoads.
        ''' </summary>
        Public Function Calc_Wind_Press_STS(ByVal _FEA As Meca_RisFEA.clsRisFEA, ByVal Units As String, ByRef TOC As MecaOutput.clsTOC_Collection) As MecaOutput.clsOutput_Collection

            ' Output is created outside the Try block, so the early return after the restraint
            ' check can hand back the report built up to that point.
            Dim Output As New MecaOutput.clsOutput_Collection

            Me.FEA = _FEA                       'Set the reference to the Analysis input object
            Me.RisElems = FEA.RisElems          'Set the reference to the riser elements in the analysis
            Me.Base_Dist = FEA.RefElevs.Base_Dist

            Try
                Me.WindLoads.Clear()        'Clear out any loads thay may have been left behind

                ' The importance factor is reported below and multiplies the reference velocity
                ' pressure printed after the gust factor.
                Dim I As Double = Importance_Factor()

                'Add the header for this output
                Dim Title1 As String = "Wind Loads per ASME STS-1-2016"
                Dim Title2 As String = "Pressures calculated based upon lowest natural frequency"
                Output.AddBlank()
                Output.AddHdr(Title1, Title1, Title2, "NEUTRAL", Windows.Forms.HorizontalAlignment.Center, Nothing, 12, Drawing.FontStyle.Bold)
                Output.AddBlank()

                If Me.Entered_ASCE710_Speed Then
                    Output.AddLine("Wind speed basis is ASCE 7-16, so speed must be converted to equivalent speed for ASCE 7-05", Nothing, Windows.Forms.HorizontalAlignment.Left, 12, Drawing.FontStyle.Regular)
                    Output.Add("V7_10", "ASCE 7-10 Wind Speed Entered, Ultimate Design", Me.V_Input, "ENGLISH", MecaUnits.Unit_Velocity, Nothing)
                    Output.Add("V7_05", "ASCE 7-05 Equivalent Speed per Eqn 4-5:  V7_10 / (1.6 * I)^0.5", Me.V, "ENGLISH", MecaUnits.Unit_Velocity, Nothing)
                    Output.AddBlank()
                End If

                Output.Add2Col("V:     Wind Speed           ", V(), MecaUnits.Unit_Velocity,
                               "f:       Natural Frequency", Me.Nat_Freq, MecaUnits.Unit_Hz, "ENGLISH", Nothing)
                Output.Add2Col("C:     Structure Category   ", Me.Category, MecaUnits.Unit_String,
                               "Exp:     Exposure Category", "  " & Me.Exposure, MecaUnits.Unit_String, "ENGLISH", Nothing)
                Output.Add2Col("I:     Importance Factor    ", I, MecaUnits.Unit_None2,
                               "H:       Structure Height", H(), MecaUnits.Unit_Elev, "ENGLISH", Nothing)
                Output.Add2Col("D:     Structure Depth      ", D(), MecaUnits.Unit_Len_Big,
                               "b:       Structure Width", D(), MecaUnits.Unit_Len_Big, "ENGLISH", Nothing)

                Output.AddBlank()

                ' Calc_Ba and Calc_Bs append their lines straight into Output, so they appear
                ' between the basic inputs and the table constants.
                Dim Ba As Double = Calc_Ba(FEA, DynMode, Units, Output)
                Dim Bs As Double = Damp_Criteria.Calc_Bs(DynMode.ModeNum, Output, Units)

                Output.AddBlank()

                Output.Add2Col("B:     Damping Coeff. (beta)  ", Beta(), MecaUnits.Unit_None3,
                               "Zmin:    Const from Table 6-2", Zmin(), MecaUnits.Unit_None3, "ENGLISH", Nothing)
                Output.Add2Col("ATri:  Const from Table 6-2", Atri(), MecaUnits.Unit_None3,
                               "Btri:    Const from Table 6-2", Btri(), MecaUnits.Unit_None3, "ENGLISH", Nothing)
                Output.Add2Col("Amean: Const from Table 6-2", Amean(), MecaUnits.Unit_None3,
                               "Bmean:   Const from Table 6-2", Bmean(), MecaUnits.Unit_None3, "ENGLISH", Nothing)
                Output.Add2Col("C:     Const from Table 6-2", C(), MecaUnits.Unit_None3,
                               "Epsilon: Const from Table 6-2", Eps(), MecaUnits.Unit_None3, "ENGLISH", Nothing)
                Output.Add2Col("ElAdj: Stack Elev Above Grade  ", Me.Base_Dist, MecaUnits.Unit_Elev,
                               "BDist:   Stack Enclosed Elev", Encl_Elev, MecaUnits.Unit_Elev, "ENGLISH", Nothing)

                Output.AddBlank()

                Dim Zmean As Double = Calc_Zmean(Output, Units)        'Mean height
                Dim IzBar As Double = Calc_Izmean(Output, Units)       'Mean turbulence intensity
                Dim Lzmean As Double = Calc_Lzmean(Output, Units)      'Mean integral scale of turbulence
                Dim Q As Double = Calc_Q(Output, Units)                'Background response factor

                'Add the Kt and Kd factors to the output list (for summary table at end)
                Output.Add("Kd", "Directionality factor", Kd, Units, MecaUnits.Unit_None3, Nothing)
                Output.Add("Kzt", "Terrain factor", Kzt, Units, MecaUnits.Unit_None3, Nothing)

                'Check to make sure the riser is a flexible riser; if not, G is equal to 0.85
                Dim Flex As Boolean = IsFlexible(Output)

                'Calculate the gust factor G
                Dim G As Double = Calc_G(Output, Units)

                'Calc the velocity pressure at the ref area
                'This is also calculated within Calc_qz, but not output, so output here
                Dim qz As Double = 0.00256 * I * V() ^ 2                                      'ASCE Eqn 6-15
                ' In the English branch the value is tagged with Units; the metric branch tags the
                ' same English-unit value as "ENGLISH" and shows the metric formula text.
                If Units = "ENGLISH" Then
                    Output.Add("qz", "0.00256 * Kzt * Kd * V^2 * I", qz, Units, MecaUnits.Unit_WindPress, Nothing)
                Else
                    Output.Add("qz", "0.613 * Kzt * Kd * V^2 * I", qz, "ENGLISH", MecaUnits.Unit_WindPress, Nothing)
                End If

                Dim List_Kz As New ArrayList
                Dim List_Qz As New ArrayList
                Dim List_DelQz As New ArrayList
                Dim List_q As New ArrayList
                Dim List_Press As New ArrayList
                Dim List_Load_uniform As New ArrayList
                Dim List_qd As New ArrayList
                Dim List_qm As New ArrayList
                Dim List_Load_total As New ArrayList

                ' A load vector with six entries per joint; Apply_Memb_Uni_Force adds each
                ' element's distributed load into it during the first pass.
                Dim Cf As New Bluebit.MatrixLibrary.Vector
                Cf.Resize(FEA.Joints.Count * 6)

                List_Elev.Clear()
                WindPress.Clear()
                Dim Wind_Total_STS As Double = 0

                ' First pass: mean loads. Kz includes Base_Dist but is only listed; qz is taken at
                ' the bare model elevation. Example: Area 3, qz 20 and IzBar 0.2 give a divisor of
                ' 1 + 1.36 = 2.36, so Feq is about 25.4 lb/ft, applied along the global X
                ' direction as about 2.12 lb/in.
                For ElemIdx As Integer = 0 To RisElems.Count - 1
                    Dim RisElem As Riser_Elements.clsRisElem = RisElems(ElemIdx)
                    Dim Area As Double = RisElem.WindAreas.Total()                        'Get the wind area for any diameter changes
                    Dim Elevation As Double = RisElem.Elev

                    'Calculate the velocity pressure exposure coefficient Kz
                    Dim Kz As Double = Calc_Kz(Elevation + FEA.RefElevs.Base_Dist)                   'Eq. 6-5 or 6-6

                    List_Elev.Add(RisElem.Elev)
                    List_Kz.Add(Kz)

                    'qz
                    'Calculate qz at each elevation because it depends on Kz
                    'Don't add the base dist (Z Adj)when determining Kz (Kh)
                    Dim _qz As Double = Calc_qz(Elevation, "ENGLISH", Nothing)
                    List_Qz.Add(_qz)

                    'Shilling 2.04 equation 1.  Note: w/o 6.8*Iz has units of psf, whereas inclusion of this leads to units of pound force * lf (h +12) for the pressure
                    Dim Feq As Double = (Area * _qz) / (1 + 6.8 * IzBar)
                    List_Load_uniform.Add(Feq)

                    'Apply the distributed wind loads to the model, converting from lb/ft to lb/in
                    FEA.Apply_Memb_Uni_Force(ElemIdx, MecaLibrary.MecaFunctions.Direction_Vector(1, 0, 0), Cf, (Feq / 12))
                Next

                ' The assembled vector becomes the model's load vector, and LoadsBC gets a
                ' separate copy, before the linear solve that produces the reactions.
                FEA.Loads = Cf
                FEA.LoadsBC = Cf.Clone
                FEA.Solve_Linear()

                ' The overturning moment is taken from a single support, so the method goes on
                ' only when exactly one reaction exists. Otherwise it shows a message and returns
                ' the report so far; WindLoads stays empty because it was cleared and the second
                ' pass never ran.
                If FEA.Reactions.Count = 1 Then
                    ' STSMo is a class field. The later divisions by 12 and by 12000 treat it as
                    ' lb-in, giving lb-ft in the load formula and kip-ft in the table note.
                    STSMo = Math.Abs(FEA.Reactions(0).Mz)
                Else
                    MsgBox("There is more than one restraint in this model, and so we can not apply wind loads following the STS method.")
                    Return Output
                End If

                ' Second pass: fluctuating loads. Example: z = 50, STSMo/12 = 20000, G = 0.9,
                ' IzBar = 0.2 and H() = 100 give G·2.36 − 1 = 1.124, so qmz_Bar = 3 × 50 × 20000 ×
                ' 1.124 / 10^6 ≈ 3.37 lb/ft. The load is zero at z = 0 and grows linearly with
                ' height.
                For ElemIdx As Integer = 0 To RisElems.Count - 1
                    Dim RisElem As Riser_Elements.clsRisElem = RisElems(ElemIdx)
                    Dim Area As Double = RisElem.WindAreas.Total()                        'Get the wind area for any diameter changes
                    Dim Elevation As Double = RisElem.Elev

                    'Shilling 2.04 equation 2 and 3
                    Dim z As Double = Elevation
                    Dim qmz_Bar As Double = 3 * z * (STSMo / 12) * (G * (1 + 6.8 * IzBar) - 1) / (H() ^ 3)
                    List_qd.Add(qmz_Bar)
                    Dim Fmz_Bar As Double = CDbl(List_Load_uniform(ElemIdx))
                    ' The w column is the mean load from the first pass plus the fluctuating load
                    ' just added for the same index, so both lists must stay aligned with
                    ' RisElems.
                    List_qm.Add(List_Load_uniform(ElemIdx) + List_qd(ElemIdx))

                    ' In this method WindPress receives each element's qz rather than qz times G,
                    ' so its contents differ from those left by Calc_Wind_Press.
                    WindPress.Add(List_Qz(ElemIdx))
                    Dim Load_Uniform As Double = qmz_Bar + Fmz_Bar

                    'Additional Uniform Load
                    Me.WindLoads.AddMembUni_lb_per_ft("Wind Load Uniform", FEA.Members(ElemIdx).Num, Load_Uniform, "Wind")

                    ' Element length times the combined uniform load gives its total force; the
                    ' running sum fills the total row.
                    Dim Length As Double = RisElems.RisLen(RisElem)
                    Dim Total_well As Double = Load_Uniform * Length
                    List_Load_total.Add(Total_well)
                    Wind_Total_STS += Total_well

                Next


                'Add total row
                List_Elev.Add("Total")
                ' Blank strings pad every other column so that all lists keep the same length as
                ' List_Elev once "Total" is added.
                List_Kz.Add("")
                List_Qz.Add("")
                List_Load_uniform.Add("")
                List_qd.Add("")
                List_qm.Add("")

                ' Only the total-force column carries a value in the total row.
                List_Load_total.Add(Wind_Total_STS)


                Dim Data As New MecaTables.clsTableData

                With Data.Cols
                    .AddCol("z", "", MecaUnits.Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_Elev, "ENGLISH", Units)
                    .AddCol("Kz", "", MecaUnits.Unit_None3, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_Kz, "ENGLISH", Units)
                    .AddCol("Qz", "", MecaUnits.Unit_WindPress, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_Qz, "ENGLISH", Units)
                    .AddCol("wm", "", MecaUnits.Unit_UniForce_lb_ft, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_Load_uniform, "ENGLISH", Units)
                    .AddCol("wd", "", MecaUnits.Unit_UniForce_lb_ft, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_qd, "ENGLISH", Units)
                    .AddCol("w", "", MecaUnits.Unit_UniForce_lb_ft, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_qm, "ENGLISH", Units)
                    .AddCol("Total", "Force", MecaUnits.Unit_Force, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, List_Load_total, "ENGLISH", Units)
                End With
                With Data
                    .SetAll("    ", "", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, False, True, False, Windows.Forms.HorizontalAlignment.Left, False)
                    .AddNote("DQ = D*Qz^0.5")
                    .AddNote("Kz = 2.01 * (Elevation / Zg)^(2/Alpha)  [If Elevation > 15 ft (4.572 m)]")
                    .AddNote("Kz = 2.01 * (15 / Zg)^(2/Alpha)         [If Elevation <= 15 ft (4.572 m)]")
                    .AddNote("Qz = qz * Kz * Kzt   (Kzt = 1.0)")
                    .AddNote("wm = Mean Along wind load on stack: Cf*qz*Kz*D / (1+6.8*Izbar)")
                    ' The note converts the stored base moment to the large moment unit for
                    ' display, using the factor of 12000 described above.
                    .AddNote("Mo = Moment due to Mean Along Wind Load = " & MecaUnits.Unit_Moment_Big.SendStrToForm(STSMo / 12000, Units, True, False))
                    .AddNote("wd = Fluctuating Along Wind Load: (3*Z*Mo/h^3)*((Gf*(1+6.8*Izbar))-1)")
                    .AddNote("w  = wm + wd")
                End With
                Output.AddTable(Data, Nothing)
                Output.AddBlank()


                Return Output

            Catch ex As Exception
                Throw (ex)

            End Try


        End Function


        ''' <summary>
        ''' Adds the standard wind load combinations to Combos. The ASD branch adds three
        ''' combinations; the strength branch adds three factored ones plus an unfactored D+W
        ''' combination for deflections. SF and IsGuyed are passed unchanged to every AddGuyorSelf
        ''' call.
        ''' </summary>
        Public Overloads Sub StdWindCombinations(ByRef Combos As Meca_Loading.clsLoadCombo_Collection, ByVal Stress_ASD As Boolean, ByVal SF As Single, ByVal IsGuyed As Boolean, ByVal Codes As Module_Codes.clsCodes)

            Dim LoadFac As New Meca_Loading.clsLoadFac_Collection
            Try
                ' Stress_ASD selects the combination set and the description line added to Combos.
                If Stress_ASD Then
                    With Combos.Description
                        .Add("  Based upon ASCE 7-05 for ASD Loads (Section 2.4)")
                    End With
                    'Dead load plus wind
                    LoadFac.Clear()
                    LoadFac.AddDead(1.0F)
                    LoadFac.AddWind(1.0F)
                    ' Each combination gets its own clone of the factors before LoadFac is cleared
                    ' and refilled for the next one.
                    Combos.AddGuyorSelf("D+W", True, True, SF, LoadFac.Clone(), IsGuyed)

                    'Dead, Live, Wind
                    LoadFac.Clear()
                    LoadFac.AddDead(1.0F)
                    LoadFac.AddLive(0.75F)
                    LoadFac.AddWind(0.75F)
                    Combos.AddGuyorSelf("D+0.75*L+0.75*W", True, True, SF, LoadFac.Clone(), IsGuyed)

                    'Reduced dead load plus wind
                    LoadFac.Clear()
                    LoadFac.AddDead(0.6F)
                    LoadFac.AddWind(1.0F)
                    ' This combination passes False as its third flag, unlike the two ASD
                    ' combinations above.
                    Combos.AddGuyorSelf("0.6*D+W", True, False, SF, LoadFac.Clone(), IsGuyed)
                Else                            'Strength loads
                    With Combos.Description
                        .Add("  Based upon ASCE 7-05 for Strength Loads (Section 2.3)")
                    End With

                    LoadFac.Clear()
                    LoadFac.AddDead(1.2F)
                    LoadFac.AddWind(0.8F)
                    ' All three factored strength combinations pass the same flag pair, True and
                    ' False.
                    Combos.AddGuyorSelf("1.2*D+0.8*W", True, False, SF, LoadFac.Clone(), IsGuyed)

                    LoadFac.Clear()
                    LoadFac.AddDead(1.2F)
                    LoadFac.AddLive(1.0F)
                    LoadFac.AddWind(1.6F)
                    Combos.AddGuyorSelf("1.2*D+1.0*L+1.6*W", True, False, SF, LoadFac.Clone(), IsGuyed)

                    LoadFac.Clear()
                    LoadFac.AddDead(0.9F)
                    LoadFac.AddWind(1.6F)
                    Combos.AddGuyorSelf("0.9*D+1.6*W", True, False, SF, LoadFac.Clone(), IsGuyed)

                    'Add combination for deflections
                    LoadFac.Clear()
                    LoadFac.AddDead(1.0F)
                    LoadFac.AddWind(1.0F)
                    ' Unlike the factored strength combinations, this one passes False then True,
                    ' the same flag pair as the first two ASD combinations.
                    Combos.AddGuyorSelf("D+W", False, True, SF, LoadFac.Clone(), IsGuyed)
                End If
            Catch ex As Exception
                ' An exception partway through leaves any combinations already added in Combos and
                ' passes the error to the caller.
                Throw (ex)
            End Try
        End Sub

#End Region 'Methods

    End Class 'clsWind_ASCE705


End Module 'Wind_ASCE7
