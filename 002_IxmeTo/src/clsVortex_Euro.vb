Imports System.Data.OleDb
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MatProp
Imports MecaLibrary.Memb_Props
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Meca_General
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFunctions
Imports devDept.Geometry
Imports MecaLibrary


Partial Public Module Code_Euro
    ''' <summary>
    ''' Calculations are per Euro Code EN 1991-1-4:2005+A1:2010
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class clsVortex_Euro

        ''' <summary>
        ''' Calculate the Amax coefficient for range 10000<Re<1000000 - used for the simplified method
        ''' Ref Table E.6 on Pg 180
        ''' </summary>
        ''' <param name="Re">The Reynlds number</param>
        ''' <param name="Output"></param>
        ''' <returns>Kamax,KamaxE</returns>
        ''' <remarks></remarks>
        Private Function Calc_Kamax(ByVal Re As Double,
                                Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try


                Dim Kamax As Double

                ' Re exactly 100000 takes the first branch and 500000 takes the Else branch. Both
                ' interpolations meet at 0.5 at Re = 500000, so Kamax has no jump: 2 falling to
                ' 0.5, then rising to 1.
                If Re <= 100000 Then
                    Kamax = 2
                ElseIf Re >= 1000000 Then
                    Kamax = 1
                ElseIf Re > 100000 And Re < 500000 Then
                    ' Arguments are low Re, actual Re, high Re, then the table values at the low
                    ' and high ends.
                    Kamax = Interpolate_LogLin(100000.0, Re, 500000.0, 2, 0.5)
                Else
                    Kamax = Interpolate_LogLin(500000.0, Re, 1000000.0, 0.5, 1)
                End If

                ' When Output is Nothing the value is only returned. This lets the coefficient be
                ' recomputed without adding report lines.
                If Output IsNot Nothing Then
                    Output.Add("Kamax", "Constant From Table E.6", Kamax, "NONE", Unit_None3, Nothing)
                End If

                Return Kamax

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Calculate the Cc Coefficient
        ''' Ref Table E.6 on Pg 180
        ''' </summary>
        ''' <param name="Re">Reynolds Number</param>
        ''' <param name="Output"></param>
        ''' <returns>Cc</returns>
        ''' <remarks></remarks>
        Private Function Calc_Cc(ByVal Re As Double,
                            Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try


                Dim Cc As Double

                ' Same band edges as Calc_Kamax. Cc falls from 0.02 to 0.005 at Re = 500000, then
                ' rises to 0.01 at Re = 1000000, with no jump at either join.
                If Re <= 100000 Then
                    Cc = 0.02
                ElseIf Re >= 1000000 Then
                    Cc = 0.01
                ElseIf Re > 100000 And Re < 500000 Then
                    Cc = Interpolate_LogLin(100000.0, Re, 500000.0, 0.02, 0.005)
                Else
                    Cc = Interpolate_LogLin(500000.0, Re, 1000000.0, 0.005, 0.01)
                End If

                If Output IsNot Nothing Then
                    Output.Add("Cc", "Constant taken from Table E.6", Cc, "NONE", Unit_None3, Nothing)
                End If

                Return Cc

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Vortex calcs per Eurocode code, depending on simplified method flag use the appropriate calc
        ''' </summary>
        ''' <param name="_FEA">Riser FEA</param>
        ''' <param name="_DynMode">Dynamic mode info (mode # to use etc.)</param>
        ''' <param name="_DeflCriteria">Deflection Criteria</param>
        ''' <param name="_Wind">Wind Model</param>
        ''' <param name="_TyrsLife">Years of design life</param>
        ''' <param name="_DampCriteria">Damping Criteria</param>
        ''' <param name="_Units">Output Units</param>
        ''' <param name="_TOC">Output TOC</param>
        ''' <returns>Output just in case we are compiling calcs into a report</returns>
        ''' <remarks></remarks>
        Public Function Vortex_Select(_FEA As clsRisFEA, _DynMode As clsDynMode, _DeflCriteria As Module_Defl_Criteria.clsDefl_Criteria, _Wind As clsWind_Euro,
                                      _TyrsLife As Double, _DampCriteria As Damp_Criteria_Module.clsDamp_Criteria,
                                      _Units As String, ByRef _TOC As clsTOC_Collection) As clsOutput_Collection
            Dim Output As New clsOutput_Collection

            Try

                ' Simplified is a class member. True runs the E.1.5.3 approach, anything else runs
                ' the E.1.5.2 approach. Either may return Nothing.
                If Simplified Then
                    Output = Vortex_Method2(_FEA, _DynMode, _DeflCriteria, _Wind, _TyrsLife, _DampCriteria, _Units, _TOC)
                Else
                    'Only can use method1 and method 2 at the moment
                    Output = Vortex_Method1(_FEA, _DynMode, _DeflCriteria, _Wind, _TyrsLife, _DampCriteria, _Units, _TOC)
                End If

                Return Output

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Main calcs per Eurocode code
        ''' </summary>
        ''' <param name="_FEA">Riser FEA</param>
        ''' <param name="_DynMode">Dynamic mode</param>
        ''' <param name="_DeflCriteria">Deflect Criteria</param>
        ''' <param name="_Wind">Wind module</param>
        ''' <param name="_TyrsLife">design life</param>
        ''' <param name="_DampCriteria">Damping Criteria</param>
        ''' <param name="Units">output units</param>
        ''' <param name="TOC">output TOC</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Vortex_Method1(_FEA As clsRisFEA, _DynMode As clsDynMode, _DeflCriteria As Module_Defl_Criteria.clsDefl_Criteria, _Wind As clsWind_Euro,
                                      _TyrsLife As Double, _DampCriteria As Damp_Criteria_Module.clsDamp_Criteria,
                                      Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection


            '@@{
            'Page 82, C.2.1 Vortex Shedding 
            '(õ)	fluctuations  in  the wake generating oscillating forces perpendicular to the wind direction. 
            '(õ)	The main parameters of vortex shedding and consequent forces are shown in Figure C.2. 
            '(õ)	The amplitude of response 
            'depends on the mass per unit length, the damping and on the frequency. Large amplitudes only occur when 
            'the frequency of vortex shedding is close to the natural frequency of the structure or structural element. 
            '(õ)	For  the case of repetitive excitation the frequency of  the alternating  lateral  force Ft  is  f = St*V/b where  the  Strouhal  number  St  is 
            '    usually taken as 0.2  for circular cylinder. 
            '(õ)	Vortex  shedding can be ignored when Vcrit is >1.25 x 10 min . When both flexural and torsional modes may be excited, vortex shedding may 
            '    need to be analysed at several locations along the body.
            '(õ)	Where  vortex  shedding can be  important, occurring at values of Vcrit  less  than 1.25Vz,  care  should  be  taken  in its  evaluation because of  adverse effects 
            '    such as oscillations from upstream structures that lead to reduced critical values of Vcrit. 
            '(õ)	Care is required in the use of damping devices such as strakes that increase the wind speed to which Vcrit  relates 
            '@@}

            '@@{
            'Minimum CHECK 1 (c.2.1):	Vcrit =  St fn b/V>1.25  (no need to design for Vortex response)
            '@@}

            '@@{
            'Result Variables
            FEA = _FEA

            ' A missing mode returns Nothing before any class field is set. Callers, including
            ' Vortex_Select, must handle a Nothing result.
            If _DynMode Is Nothing Then
                Return Nothing
            Else
                If _DynMode IsNot Nothing Then
                    DynMode = _DynMode
                Else
                    DynMode = New clsDynMode(FEA.RisElems.Count)
                End If

                ' These fields must be set before the steps below, which reach Wind, FEA,
                ' DeflCriteria and DynMode through them.
                DeflCriteria = _DeflCriteria
                Wind = _Wind
                DampCriteria = _DampCriteria
                TyrsLife = _TyrsLife

                Try

                    ' Clear before adding, otherwise loads from an earlier call would add to this
                    ' run's loads.
                    VortexLoads.Clear()

                    ' @@{
                    ' Program Constants
                    Dim Output As New clsOutput_Collection
                    Dim sResults As String = ""

                    '# Table Const
                    Dim b As clsTableData


                    '#	Output Header
                    Output.AddHdr("    Vortex Shedding per Eurocode",
                                  "Vortex Shedding Analysis per Eurocode: EN 1991-1-4:2005+A1:2010",
                                  "Ref Para E.1.5.2 Approach 1 for calculation of cross wind amplitudes",
                                  "NEUTRAL", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
                    Output.AddBlank()

                    ' @@}

                    ' @@{
                    ' 1 :	Calc zg and Vm at zg
                    ' Calculate the Vm at the critical height
                    Dim Zcr As Double = Wind.Calc_Zcr(Output)
                    ' Vc here is the mean wind speed at the critical height. It is passed to
                    ' Calc_Clat in the loop and is not the critical velocity Vc_M1.
                    Dim Vc As Double = Wind.Calc_Vm(Zcr, Output)
                    Dim Bs_LogDec As Double = Calc_Bs_LogDec(Output)

                    'Get the total weight of a range 2 thirds - 1 the stack up a point 2 3rds upward
                    Dim WR_Elev As Double = FEA.RisElems.StackHt
                    ' Two thirds of the stack height. For example a 30 m stack gives 20 m.
                    Dim WR_Ht As Double = 0.6666666666666666 * WR_Elev
                    Dim Wr As Double = FEA.RisMasses.Avg_Weight_of_Range(WR_Elev, WR_Ht, FEA.Config.Corroded)
                    Dim ModeNum = DynMode.ModeNum
                    Dim ModeMax = DynMode.MaxMode_Y_Index()

                    ' @@}
                    ' @@{
                    ' 2,	Calc Cross Flow Vibration (Loads)


                    '2.a,  Get the the average diameter in the region of the node of max deflection, and freq of vibration
                    Dim B1 As Double = FEA.RisElems.AvgOD("Top Third", "WindOD") * 0.304801
                    Dim B2 As Double = FEA.RisElems(ModeMax).WindOD * 0.304801

                    'Deflection Check from E.1.3.1 - uses the growth diameter for the riser OD calc.
                    Dim Max_Vort_Defl As Double = DeflCriteria.MaxTipDefl_Vortex(B1, h())

                    '2.b, Calc St 
                    Dim kSt As Boolean = False
                    Dim St As Double = Calc_S(B1, Units, kSt, Output)
                    If kSt Then
                        ' Calc_S flags failure through kSt. The method then returns Nothing with
                        ' no report, after VortexLoads has already been cleared.
                        sResults = VortexResult_Fail
                        Return Nothing
                    End If

                    '2.c, Calc Vc for Mode1
                    Dim Vc_M1 As Double = Calc_Vc(B1, St, Units, Output)

                    'Output
                    Output.Add("b", "Diameter at Turbulence Zone (Mode # 1)", B1, Units, Unit_Len_Big, Nothing)
                    If ModeNum = 2 Then
                        Output.Add("b1", "Diameter at Turbulence Zone (Mode # 2)", B2, Units, Unit_Len_Big, Nothing)
                    End If

                    '2.d, Calc cross flow Mode1 frequency (average of the top 1/3 of the structure)

                    Dim f_Mode1 As Double = DynMode.Frequency
                    Output.Add("n", "Natural Frequency of Mode # " & DynMode.ModeNum.ToString, f_Mode1, Units, Unit_Hz, Nothing)

                    ' Check C.2.1: shedding is ignored when the critical speed exceeds 1.25 times
                    ' the wind speed at Zcr. For example Vc = 40 m/s against V = 30 m/s gives 37.5
                    ' < 40, so this exits. Results are stored with zero amplitude and the reason
                    ' text.
                    If Vc_M1 > 1.25 * Wind.Calc_V(Zcr, Nothing) Then
                        Output.AddBlank()
                        Output.AddLine("Since Vc > 1.25 * Vm, per section C.2.1 vortex shedding can be ignored.", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                        sResults = VortexResult_NotReqd
                        DynMode.SetResults(Bs_LogDec, 0, Max_Vort_Defl * Unit_Len_Big.English_Per_Metric, sResults,
                                     Vc_M1 * Unit_Velocity_Basic.English_Per_Metric * 0.682,
                                     Nothing, Nothing, 0, "Vc>1.25*Vm")
                        Return Output
                    End If

                    '2.e,  Calc Air Density
                    Dim AirDens = Wind.Calc_AirDensMetric(Output)

                    ' Calc Equivalent mass per unit length
                    '    Input is in <Slug/ft>   Output Needs to be in <kg/m>
                    Dim [me] As Double = DynMode.Me1 * Unit_WtUni.Metric_Per_English
                    Output.Add("me", "Equivalent mass per unit length", [me], "METRIC", Unit_WtUni, "METRIC")

                    '2.f, Calc Node and Antinodes 
                    Dim Nodes = Arraylist_Factor(DynMode.Find_Nodes(False), 0.304801)               ' Get the Node Data
                    Dim AntiNodes = Arraylist_Factor(DynMode.Find_AntiNodes(), 0.304801)       ' Get the AntiNode Data

                    Dim Nodes2 = Arraylist_Factor(DynMode.Find_Nodes(True), 0.304801)

                    Output.Add("Nodes", "Number of Nodes", Nodes.Count(), "NONE", Unit_Integer, Nothing)
                    Output.Add("AntiNodes", "Number of AntiNodes", AntiNodes.Count(), "NONE", Unit_Integer, Nothing)

                    '2.h, Create node table 
                    Output.AddBlank()

                    '!	Load Values into an output table
                    Dim TotNum = Nodes.Count() - 1        'this is the # of analysis nodes starting from 0
                    Dim Num As New ArrayList

                    For j = 0 To TotNum
                        Num.Add(j + 1)
                    Next

                    b = New clsTableData
                    With b
                        .Cols.AddCol("Num", "", Unit_Integer, HorizontalAlignment.Center, HorizontalAlignment.Center, Num, "ENGLISH", Units)
                        .Cols.AddCol("Node", "Elevation", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Nodes, "METRIC", "METRIC")
                        .Cols.AddCol("Anti-Node", "Elevation", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, AntiNodes, "METRIC", "METRIC")
                        .SetAll("    Nodes & Antinodes", "Summary of Nodes and Antinodes", "", 24, 85,
                    Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                        .AddNote("Nodes are where the laterial deflection is zero")
                        .AddNote("Anti-Nodes are the points between nodes where the deflection is maximum")
                    End With

                    'Add Table
                    Output.AddTable(b, Nothing)
                    Output.AddBlank()

                    '2.i, solve Correlation lengths
                    Dim ym As Double = 9.0E+99
                    ' Starting guess for the amplitude in metres, used to set up the correlation
                    ' lengths before the first pass.
                    Dim yf As Double = 0.1

                    CorrelationLengths.Setup(AntiNodes, yf, FEA.RisElems)
                    CorrelationLengths.Solve(Nothing)

                    Dim icnt As Integer
                    icnt = 20
                    Dim ii As Integer = 0

                    ' Fixed-point iteration on the amplitude. K, Kw and Clat depend on yf, and so
                    ' do the correlation lengths through Update_yf. yf is recomputed until two
                    ' passes differ by less than 0.01 or 20 passes have run. For example 0.10,
                    ' 0.12, 0.125 stops on the third pass (change 0.005). After 20 passes the last
                    ' yf is kept, whether or not it settled. Output is Nothing inside the loop so
                    ' the report shows only the final pass.
                    Do

                        Dim K As Double = Calc_K(Nodes2, AntiNodes, Nothing)
                        Dim KW As Double = Calc_Kw(yf, Nodes2, AntiNodes, Nothing)
                        Dim Clat As Double = Calc_Clat(AntiNodes, yf, Vc_M1, Vc, Nothing)
                        Dim yf1 As Double = Calc_yf(K, KW, Clat, "METRIC", Nothing)

                        ym = Math.Abs(yf - yf1)
                        yf = yf1

                        CorrelationLengths.Update_yf(yf)

                        'Output
                        ii += 1

                    Loop Until ym < 0.01 Or ii = icnt


                    ' Solved again with Output so the final correlation lengths are reported once.
                    CorrelationLengths.Solve(Output)
                    Output.AddBlank()

                    Dim Clat1 As Double = Calc_Clat(AntiNodes, yf, Vcrit, Vm, Output)
                    Dim KW2 As Double = Calc_Kw(yf, Nodes2, AntiNodes, Output)
                    Dim K2 As Double = Calc_K(Nodes2, AntiNodes, Output)
                    Output.AddBlank()
                    ' The reported amplitude is recomputed with the values printed above. This yf
                    ' is the one checked against the limit and used for the loads.
                    yf = Calc_yf(K2, KW2, Clat1, "METRIC", Output)

                    '2.k, Bandwidth Factor
                    Dim Eo As Double = 0.3
                    Output.Add("Eo", "Bandwidth factor:  0.3    {Eqn E.10}", Eo, "NONE", Unit_None3, Nothing)


                    '2.l, Count the cycles
                    Dim Ncycles As Double = Calc_NCycles(Eo, _TyrsLife, "METRIC", Output)

                    '2.m, Calc Generalized Forces from above

                    '#	Load Values into an output table
                    Dim Elev As New ArrayList
                    Dim Total As New ArrayList
                    Dim mtot As New ArrayList
                    Dim m As New ArrayList
                    Dim Ht As New ArrayList
                    Dim Fw As New ArrayList
                    Dim Phi As New ArrayList


                    ' The index ii is reused after the loop and reads RisElems,
                    ' NormalizedModeShapeList and FEA.Members at the same position. All three must
                    ' have the same count and order, or loads land on the wrong member.
                    For ii = 0 To FEA.RisElems.Count - 1

                        Dim RsEl As clsRisElem = FEA.RisElems.Item(ii)

                        Dim Elev1 As Double = RsEl.Elev * 0.304801

                        Dim ElevBot As Double = FEA.RisElems.ElBot(RsEl) * 0.304801
                        ' Element length comes from the element's top and bottom elevations. Fw
                        ' times this length gives the element's total force in the Total column.
                        Dim Htii As Double = Elev1 - ElevBot

                        Dim m1 As Double = FEA.RisMasses.Avg_Weight_of_RisElem(RsEl, FEA.RisElems, FEA.Config.Corroded) * Unit_WtUni.Metric_Per_English
                        Dim mtot1 As Double = m1 * Htii
                        Dim Phii As Double = DynMode.NormalizedModeShapeList.Item(ii)
                        ' Fw = m * (2*PI*n)^2 * Phi * yf in N/m. For example m = 100 kg/m, n = 1
                        ' Hz, Phi = 1 and yf = 0.05 m give 100 * 39.48 * 0.05 = 197 N/m.
                        Dim Fwii As Double = m1 * ((2 * Math.PI * f_Mode1) ^ 2) * Phii * yf
                        Dim Fw2 As Double = Fwii * Htii

                        ' Reported elevations include the base distance, while Htii does not.
                        Elev.Add(Elev1 + FEA.RefElevs.Base_Dist * 0.304801)
                        m.Add(m1)
                        mtot.Add(mtot1)
                        Ht.Add(Htii)
                        Phi.Add(Phii)
                        Fw.Add(Fwii)
                        Total.Add(Fw2)
                        ' VortexLoads holds lb/ft, so the metric Fw is converted here. One load is
                        ' added per element on each call, which is why the collection is cleared
                        ' first.
                        VortexLoads.AddMembUni_lb_per_ft("Vortex Loads", FEA.Members(ii).Num, Fwii * Unit_UniForce_lb_ft.English_Per_Metric, "Vortex")


                    Next

                    ' Clone Elev before "Total" is appended, so the second elevation column shows
                    ' a blank on the totals row. Every list gets one extra entry so all table
                    ' columns have the same row count.
                    Dim Elev1name As ArrayList = Elev.Clone
                    Elev.Add("Total")
                    Elev1name.Add("")
                    m.Add("")
                    Ht.Add("")
                    Phi.Add("")
                    Fw.Add("")

                    ' Totals are appended as the last row of the force and mass columns.
                    Total.Add(Arraylist_Summation(Total))
                    mtot.Add(Arraylist_Summation(mtot))

                    '#Load Values into an output table
                    b = New clsTableData
                    With b
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elev, "METRIC", "METRIC")
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elev1name, "METRIC", "ENGLISH")
                        .Cols.AddCol("mtot", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, mtot, "METRIC", "METRIC")
                        .Cols.AddCol("m", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, m, "METRIC", "METRIC")
                        .Cols.AddCol("Phi", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Phi, "ENGLISH", Units)
                        .Cols.AddCol("Ht", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Ht, "METRIC", "METRIC")
                        .Cols.AddCol("Fw", "Uniform", Unit_UniForce_lb_ft, HorizontalAlignment.Right, HorizontalAlignment.Center, Fw, "METRIC", "METRIC")
                        .Cols.AddCol("Fw", "Total", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Total, "METRIC", "ENGLISH")
                        .Cols.AddCol("Fw", "Total", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Total, "METRIC", "METRIC")

                        .SetAll("", "", "", 4, 85, Font_Normal, Font_Normal, True, True, True, True, False, HorizontalAlignment.Center, False)

                        .AddNote("Fw  = m * (2*PI*n)^2 * Phi * yf   {Eqn E.6}       m = Uniform mass    ")

                    End With

                    'Add Table
                    Output.AddTable(b, Nothing)
                    Output.AddBlank()

                    ' @@}

                    If DampCriteria.Vortex_Device = "Strakes" Then
                        sResults = "Strakes, No Vortex Chk"
                    Else
                        If yf > Max_Vort_Defl Then
                            sResults = "FAIL"
                        Else
                            sResults = "PASS"
                        End If
                    End If

                    ' Amplitude and limit are converted from metres to feet for storage. CLng
                    ' rounds the cycle count to the nearest whole number.
                    DynMode.SetResults(Bs_LogDec, yf * Unit_Len_Big.English_Per_Metric, Max_Vort_Defl * Unit_Len_Big.English_Per_Metric, sResults,
                                 Vc_M1 * Unit_Velocity_Basic.English_Per_Metric * 0.682,
                                 Fw, Fw, CLng(Ncycles), sResults)

                    Return Output

                Catch ex As Exception
                    Throw ex
                End Try

            End If
        End Function
        ''' <summary>
        ''' Simplified method from the Eurocode
        ''' </summary>
        ''' <param name="_FEA">FEA</param>
        ''' <param name="_DynMode">Dynamic mode</param>
        ''' <param name="_Defl_Criteria">Deflection -see if we violate</param>
        ''' <param name="_Wind">Wind model</param>
        ''' <param name="_TyrsLife">Design life years</param>
        ''' <param name="_DampCriteria">Damping info</param>
        ''' <param name="Units">OUtput units</param>
        ''' <param name="TOC">Output TOC</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Vortex_Method2(_FEA As clsRisFEA, _DynMode As clsDynMode, _Defl_Criteria As Module_Defl_Criteria.clsDefl_Criteria, _Wind As clsWind_Euro,
                                      _TyrsLife As Double, _DampCriteria As Damp_Criteria_Module.clsDamp_Criteria,
                                      Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            '@@{
            'Section C.2.1 Page 83 General Method

            'The main aim of this method is to provide an estimate of the maximum cross wind amplitude.The method generally provides the maximum 
            'amplitude at the position of the maximum mode shape and shall be used for circular cylinders. It may also be used for other sections with 
            'low structural damping. 
            '@@}

            ' @@{
            Dim sResults As String = "FAIL"


            ' Returns Nothing before any class field is set or VortexLoads is cleared.
            If _DynMode Is Nothing Then
                Return Nothing
            End If


            Try

                Dim Output As New clsOutput_Collection
                ' @@{
                ' Program Constants

                FEA = _FEA
                DynMode = _DynMode
                DeflCriteria = _Defl_Criteria
                Wind = _Wind
                ' Wind is given the structure here. Method1 does not set Wind.FEA.
                Wind.FEA = _FEA
                DampCriteria = _DampCriteria
                TyrsLife = _TyrsLife

                'Get Equivalent Mass per unit length
                Dim me1 As Double = DynMode.Calc_ReducedMass(True) * Unit_Wt.Metric_Per_English  '< Lb*s^2/ft^2 >   <Slug/ft2>  '< Kg/m >


                VortexLoads.Clear()


                Dim CsvResults As String = ""


                '#	Output Header
                Output.AddHdr("    Vortex Shedding per Eurocode",
                              "Vortex Shedding Analysis per Eurocode: EN 1991-1-4:2005+A1:2010",
                              "Ref Para E.1.5.3 Approach 2 for calculation of cross wind amplitudes, Valid only for Mode 1",
                              "NEUTRAL", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)

                '#	Output Header
                Output.AddBlank()

                ' @@{
                ' 1 :  Calc zg and Vm at zg
                ' Calculate the Vm at the critical height
                Dim Zcr As Double = Wind.Calc_Zcr(Output)
                ' Vm and Vcrit are stored in class fields rather than locals.
                Vm = Wind.Calc_Vm(Zcr, Output)
                Dim Bs_LogDec As Double = Calc_Bs_LogDec(Output)
                'Get the total weight of a range 2 thirds - 1 the stack up a point 2 3rds upward
                Dim WR_Elev As Double = FEA.RisElems.StackHt
                Dim WR_Ht As Double = 0.6666666666666666 * WR_Elev
                Dim Wr As Double = FEA.RisMasses.Avg_Weight_of_Range(WR_Elev, WR_Ht, FEA.Config.Corroded)
                Dim ModeNum = DynMode.ModeNum
                Dim ModeMax = DynMode.MaxMode_Y_Index()
                Dim B1 As Double = FEA.RisElems.AvgOD("Top Third", "WindOD") * 0.304801

                'Calc St 
                Dim kSt As Boolean = False
                Dim St As Double = Calc_S(B1, Units, kSt, Output)
                ' Same failure exit as Method1. Nothing is returned after VortexLoads has already
                ' been cleared.
                If kSt Then
                    CsvResults = VortexResult_Fail
                    Return Nothing
                End If
                'Calc Vc for Mode1
                Vcrit = Calc_Vc(B1, St, Units, Output)
                'Output
                Output.Add("b", "Average Outer Diameter of top 1/3 of stack", B1, Units, Unit_Len_Big, Nothing)

                'Calc cross flow Mode1 frequency (average of the top 1/3 of the structure)
                Dim f_Mode1 As Double = DynMode.Frequency
                Output.Add("n", "Natural Frequency of Mode # " & DynMode.ModeNum.ToString, f_Mode1, Units, Unit_Hz, Nothing)
                ' @@}

                ' @@{
                '!   Step 3:  Is this one required
                If Vcrit > 1.25 * Wind.Calc_V(Zcr, Nothing) Then
                    Output.AddBlank()
                    Output.AddLine("Since Vc > 1.25 * Vm, per section C.2.1 vortex shedding can be ignored.", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    CsvResults = VortexResult_NotReqd
                    Return Output
                End If
                ' @@}

                ' @@{
                '!	Calc Air Density
                Dim AirDens = Wind.Calc_AirDensMetric(Output)
                ' < Slugs/ft^3 >  <kg/m^3>
                Dim [me] As Double = DynMode.Me1 * Unit_WtUni.Metric_Per_English

                Output.Add("me", "Equivalent mass per unit length", [me], "METRIC", Unit_WtUni, "METRIC")           ' <Slug/ft>   < Kg/m >
                'Step 4: 
                'Step 5
                'Calcualte Sc
                Dim Sc As Double = Calc_Sc(B1, Units, Output)   ' <LbF.ft^2>   <Kg.m^2>

                'Step 6:  Calcualte Re
                Dim Re As Double = Wind.Calc_Re(Zcr, B1, Output)
                '5.
                '6.   Calc Re
                '     a,  Calc Re if Met
                '     b,  Calc Re if English
                'Step 7
                Output.AddBlank()
                Dim Cc As Double = Calc_Cc(Re, Output)
                Dim Kamax As Double = Calc_Kamax(Re, Output)

                '8.   Calc KaE
                Dim KaE As Double = Kamax
                Output.Add("Ka", "Convservatively assume equal to Kamax, per Eqn E.16 Note 4", KaE, "NONE", Unit_None3, Nothing)         '--> Ok

                '9.   Calc alE
                Dim aL As Double = 0.4
                Output.Add("aL", "Constant taken from Table E.6", aL, "NONE", Unit_None3, Nothing)         '--> Ok

                '10, Step 10
                Dim W1 As Double = (2 ^ 0.5) * (1 + 1.2 * Math.Atan(0.75 * (Sc / (4 * Math.PI * KaE) ^ 4)))

                '11,
                Dim C1 As Double = aL ^ 2 / 2 * (1 - Sc / (4 * Math.PI * KaE))

                Output.Add("c1", "Constant:  (aL^2 / 2) * (1 - Sc / (4 * PI * Ka))   {Eqn E.16}", C1, "NONE", Unit_Sci3, Nothing)         '--> Ok

                '12,, Step 12
                Dim C2 As Double = ((AirDens * (B1 ^ 2)) / [me]) * (aL ^ 2 / KaE) * (Cc ^ 2 / St ^ 4) * (B1 / h())

                Output.Add("c2", "Constant: (Rho*b^2/me)*(aL^2/Ka)*(Cc^2/St^4)*(b/h)  {Eqn E.16}", C2, "NONE", Unit_Sci3, Nothing)         '--> Ok

                '13,, Step 13
                Dim Sy As Double = (C1 + ((((C1 ^ 2) + C2) ^ (1 / 2)))) ^ (1 / 2) * B1

                'Step 14:
                Output.Add("Sy", "Std Deviation of Displ: (c1+(c1^2+c2)^0.5)^0.5 * b  {Eqn E.15}", Sy, "NONE", Unit_None4, Nothing)

                '14.   Calc ymax
                Dim ymax As Double = Sy * W1
                Output.Add("ymax", "Max Displacement:  Sy * kp", ymax, "METRIC", Unit_Len_Big, "METRIC")
                Output.AddBlank()

                ' @@}

                '!	Step 15:  Calculate bandwidth factor Eo

                'If unused use 0.15 per Para E.1.5.3 Note (7)
                Dim Eo As Double = 0.15
                Output.Add("Eo", "Bandwidth factor:  0.15   {Para E.1.5.3 Note (7)}", Eo, "NONE", Unit_None3, Nothing)         '--> Ok

                '!	Step 16:  Count the Cycles
                Dim Ncycles As Integer = CInt(Math.Truncate(Calc_NCycles(Eo, TyrsLife, "METRIC", Output)))

                '2.m, Calc Generalized Forces from above

                '	Load Values into an output table
                Dim Elev As New ArrayList
                Dim m As New ArrayList
                Dim Ht As New ArrayList
                Dim Fw As New ArrayList
                Dim Phi As New ArrayList
                Dim mtot As New ArrayList
                Dim Total As New ArrayList


                ' As in Method1, RisElems, NormalizedModeShapeList and FEA.Members must align by
                ' index.
                For i = 0 To FEA.RisElems.Count() - 1

                    Dim RsEl = FEA.RisElems.Item(i)

                    Dim Elev1 As Double = RsEl.Elev * 0.304801
                    Dim ElevBot As Double = FEA.RisElems.ElBot(RsEl) * 0.304801
                    Dim Htii As Double = Elev1 - ElevBot

                    Dim m1 As Double = FEA.RisMasses.Avg_Weight_of_RisElem(RsEl, FEA.RisElems, FEA.Config.Corroded) * Unit_WtUni.Metric_Per_English
                    Dim Phi1 As Double = DynMode.NormalizedModeShapeList.Item(i)
                    ' Same Eqn E.6 load as Method1, but scaled by ymax instead of yf.
                    Dim Fw1 As Double = m1 * ((2 * Math.PI * f_Mode1) ^ 2) * Phi1 * ymax
                    Dim mtot1 As Double = m1 * Htii
                    Dim Fw2 As Double = Fw1 * Htii

                    Elev.Add(Elev1 + FEA.RefElevs.Base_Dist * 0.304801)      ' Metric
                    m.Add(m1)           ' Metric
                    mtot.Add(mtot1)          ' Metric
                    Ht.Add(Htii)           ' Metric
                    Phi.Add(Phi1)
                    Fw.Add(Fw1)           ' Units["UniFc"] Metric
                    Total.Add(Fw2)
                    VortexLoads.AddMembUni_lb_per_ft("Vortex Loads", FEA.Members(i).Num, Fw1 * Unit_UniForce_lb_ft.English_Per_Metric, "Vortex")


                Next

                Total.Add(Arraylist_Summation(Total))
                mtot.Add(Arraylist_Summation(mtot))

                '!	Load Values into an output table
                Dim b = New clsTableData
                With b
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elev, "METRIC", "METRIC")
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elev, "METRIC", "ENGLISH")
                    .Cols.AddCol("mtot", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, mtot, "METRIC", "METRIC")
                    .Cols.AddCol("m", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, m, "METRIC", "METRIC")
                    .Cols.AddCol("Phi", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Phi, "ENGLISH", Units)
                    .Cols.AddCol("Ht", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Ht, "METRIC", "METRIC")
                    .Cols.AddCol("Fw", "Uniform", Unit_UniForce_lb_ft, HorizontalAlignment.Right, HorizontalAlignment.Center, Fw, "METRIC", "METRIC")
                    .Cols.AddCol("Fw", "Total", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Total, "METRIC", "ENGLISH")
                    .Cols.AddCol("Fw", "Total", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Total, "METRIC", "METRIC")

                    .SetAll("", "", "", 4, 85, Font_Normal, Font_Normal, True, True, True, True, False, HorizontalAlignment.Center, False)

                    .AddNote("Fw  = m * (2*PI*n)^2 * Phi * ymax   {Eqn E.6}       m = Uniform mass    ")

                End With

                'Add Table
                Output.AddTable(b, Nothing)
                Output.AddBlank()

                ' @@}

                Dim Max_Vort_Defl As Double = DeflCriteria.MaxTipDefl_Vortex(B1, h())

                DynMode.SetResults(Bs_LogDec, ymax * Unit_Len_Big.English_Per_Metric, Max_Vort_Defl * Unit_Len_Big.English_Per_Metric,
                     CsvResults, Vcrit * Unit_Velocity_Basic.English_Per_Metric * 0.682, Nothing, Nothing, CLng([me] * Unit_Wt.English_Per_Metric), CStr(Ncycles))

                Return Output


            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Calculates the total stack height in meters
        ''' </summary>
        Private Function h() As Double
            Return _FEA.RisElems.StackHt * 0.304801
        End Function

    End Class

    Partial Public Class clsCorrelationLength
        Private _yf As Double
        Private _RisElems As New clsRisElem_Collection
        Public Property yf() As Double
            Get
                Return _yf
            End Get
            Set(ByVal Value As Double)
                _yf = Value
            End Set
        End Property

    End Class
End Module
