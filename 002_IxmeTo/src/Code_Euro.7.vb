' Checks a riser or chimney shell against European-code criteria in two parts. Ovalling_Static
' tests each stiffening ring for static wind ovalling, then decides whether beam theory may be
' used, and collects headers, tables and coloured lines into one output collection.
' clsStress_Elem_Euro holds one element's loads and settings and derives metric geometry, critical
' buckling stresses, slenderness and reduction factors through chains of small functions. Nothing
' is cached, so every derived value is recomputed from the current properties on each call.
' Callers fill the element with SetAll and set ps separately before reading results. Option Strict
' Off permits the late-bound Object arithmetic in _Lp and X.
Option Strict Off
Option Explicit On
Imports System.Math
Imports MecaLibrary

Partial Public Module Code_Euro

    Partial Public Class clsStress_Euro

        ''' <summary>
        ''' Builds the ring summary table when rings exist, then the beam-theory section, and
        ''' returns them as one collection. Ring data are tabulated in "ENGLISH" units and shown in
        ''' the caller's Units.
        ''' </summary>
        Public Function Ovalling_Static(FEA As Meca_RisFEA.clsRisFEA, RefElevs As Meca_RefElevs.clsRefElevs,
                                        List_Wind As ArrayList, Units As String,
                                        ByRef TOC As MecaOutput.clsTOC_Collection) _
                                        As MecaOutput.clsOutput_Collection

            Dim _LoadCase As Integer

            Try
                Dim Status As String
                Dim Col_RingNum As New ArrayList()
                Dim Col_RingID As New ArrayList()
                Dim Col_Elev As New ArrayList()
                Dim Col_Ls As New ArrayList()
                Dim Col_Sact As New ArrayList()
                Dim Col_Depth As New ArrayList()
                Dim Col_t As New ArrayList()
                Dim Col_Fy As New ArrayList()
                Dim Col_Unity As New ArrayList()
                Dim Col_E As New ArrayList()
                Dim Col_d As New ArrayList()
                Dim Col_we As New ArrayList()
                Dim Col_rm As New ArrayList()
                Dim Col_Sreqd As New ArrayList()
                Dim Col_Wind As New ArrayList()
                Dim Col_My As New ArrayList()

                ' Stiffened starts True and is cleared when there are no rings or any ring fails.
                ' It alone selects which beam-theory branch runs later.
                Dim Stiffened As Boolean = True
                Dim Num_Rings = FEA.RisStiffRings.Count()
                Status = "PASS"
                Dim BeamTheory_OK As Boolean

                Dim Output As New MecaOutput.clsOutput_Collection()

                ' With no rings there is no ring table, and the riser goes straight to the
                ' beam-theory check as unstiffened.
                If Num_Rings = 0 Then
                    Stiffened = False
                    Status = "FAIL"
                Else
                    For RingNum = 0 To Num_Rings - 1

                        Dim RingLoadNum = RingNum + 1
                        Dim StiffRing = FEA.RisStiffRings(RingNum)
                        Dim SR As Stiffening_Rings.clsRiserStiffeningRing = StiffRing

                        ' Each iteration appends one entry to every list that Tbl1 shows, so index
                        ' i in each list describes the same ring.
                        Col_RingNum.Add(RingNum + 1)
                        ' The displayed elevation includes Elev_Adj and is recorded before the
                        ' clamp below, so the table shows the unclamped value.
                        Col_Elev.Add(SR.Elevation + RefElevs.Elev_Adj)
                        Col_RingID.Add(SR.Stiff_Ring_ID)

                        ' Negative ring elevations are clamped to zero so the element lookup
                        ' receives a non-negative elevation.
                        If SR.Elevation < 0 Then SR.Elevation = 0

                        ' The element found here supplies diameter, thickness and material, and
                        ' its Elev is later used to find the matching wind value.
                        Dim FEA_El = FEA.RisElems.FindElem(SR.Elevation)
                        Dim ElBot = FEA_El.Elev
                        Dim ElBot_Bot = FEA.RisElems.ElBot(FEA_El)

                        Dim d As Double = FEA_El.OD
                        Dim t As Double = FEA_El.Thick(FEA.Config.Corroded)

                        ' Dividing thickness by 12 puts it in the same length unit as OD, so rm is
                        ' the mean radius; d=10 and t=0.5 give rm=(10-0.0417)/2=4.979.
                        Dim rm As Double = (d - t / 12.0) / 2.0
                        Col_rm.Add(rm)

                        Dim fy = FEA_El.Fy(FEA.Config.Hot)
                        Dim E = FEA_El.E(FEA.Config.Hot)

                        If SR.Elevation = 0 Then _LoadCase -= 1
                        Col_d.Add(d)
                        Col_t.Add(t)

                        Col_Ls.Add(SR.Stiffener_Spacing)

                        ' Setup_Rectangles runs before SectProp(True) is read; keep that order if
                        ' this block is changed.
                        SR.Setup_Rectangles(True, "ENGLISH")
                        Dim Sact As Double = 0
                        Sact = SR.SectProp(True).Comb_Sy
                        Col_Sact.Add(Sact)

                        Dim We As Double = SR.Effective_Shell_Width
                        Col_we.Add(We * 12.0)

                        ' Yield is divided by 1.1 before use, matching the "Fy / 1.1" table note.
                        Dim fy_hot = fy / 1.1
                        ' List_Wind must be indexed in the same order as FEA.RisElems; an index
                        ' past its end throws, and the Catch rethrows it.
                        Dim Index = FEA.RisElems.FindIndex(ElBot)
                        Dim wind As Double = CDbl(List_Wind(Index))
                        Col_Wind.Add(wind)
                        ' For example, rm=5, wind=0.02 and Ls=10 give My=0.5*25*0.02*10=2.5.
                        Dim My As Double = 0.5 * rm ^ 2.0 * wind * SR.Stiffener_Spacing
                        Col_My.Add(My)

                        ' Continuing the example, fy=33 gives fy_hot=30 and Sreqd=12*2.5/30=1.0;
                        ' with Sact=2 the unity is 0.5.
                        Dim Sreqd As Double = 12.0 * My / fy_hot
                        Col_Sreqd.Add(Sreqd)

                        ' An Sact of zero with a positive Sreqd yields Infinity, which then fails
                        ' the check below.
                        Dim unity As Double = Sreqd / Sact
                        ' One ring above 1.0 marks the whole riser unstiffened, while a unity of
                        ' exactly 1.0 passes.
                        If unity > 1.0 Then
                            Stiffened = False
                            Status = "FAIL"
                        End If
                        Col_Unity.Add(unity)
                        SR = Nothing
                    Next

                    ' Status here reflects only the ring checks; it is reassigned by the
                    ' beam-theory section that follows.
                    Output.AddHdr("Stiffening Ring Summary",
                                  "Summary of Stiffening Ring Check for Static Ovalling",
                                  "Are Stiff Rings are Adequate to consider riser 'Stiffened'",
                                  Status, HorizontalAlignment.Center)

                    Dim Tbl1 As New MecaTables.clsTableData()

                    With Tbl1

                        .Cols.AddCol("Ring", "Num", Unit_Integer, HorizontalAlignment.Center, HorizontalAlignment.Center, Col_RingNum, "ENGLISH", Units)
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_Elev, "ENGLISH", Units)
                        .Cols.AddCol("d", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_d, "ENGLISH", Units)
                        .Cols.AddCol("t", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_t, "ENGLISH", Units)
                        .Cols.AddCol("rm", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_rm, "ENGLISH", Units)
                        .Cols.AddCol("we", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_Wind, "ENGLISH", Units)

                        .Cols.AddCol("Ls", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_Ls, "ENGLISH", Units)
                        .Cols.AddCol("My", "", Unit_Moment, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_My, "ENGLISH", Units)
                        .Cols.AddCol("Sact", "", Unit_Len_3, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_Sact, "ENGLISH", Units)
                        .Cols.AddCol("Sreqd", "", Unit_Len_3, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_Sreqd, "ENGLISH", Units)
                        .Cols.AddCol("Unity", "Sreqd/Sact", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_Unity, "ENGLISH", Units)

                        .SetAll("", "", "", 4, 87, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, False, True, False, HorizontalAlignment.Left, False)

                    End With

                    Tbl1.AddNote("d     = Outer Diameter of Stack         t     = Corroded Thickness of shell")
                    Tbl1.AddNote("Ls    = 1/2 of dist each side of stiff  Sact  = Act Sec Modulus of Ring+Shell")
                    Tbl1.AddNote("My    = Moment:  0.5*rm^2*we*Ls         we    = Wind Press at Elevation")
                    Tbl1.AddNote("Sreqd = My / (Fy / 1.1)                 ")

                    Output.AddTable(Tbl1)
                End If

                'Verify Beam Theory can be used
                Dim L = FEA.RisElems.StackHt * 0.304801
                Dim rm_Base = (FEA.RisElems.FindElem_ElBot(0).OD / 2) * 0.304801
                Dim t_Base = (FEA.RisElems.FindElem_ElBot(0).Thk / 12) * 0.304801
                Dim LR = L / rm_Base
                ' For example, rm_Base=2 and t_Base=0.01 give LRmin=0.14*200+10=38, so a height of
                ' L=60 (LR=30) fails.
                Dim LRmin = 0.14 * rm_Base / t_Base + 10

                ' Only an unstiffened riser is tested; a stiffened one passes directly in the Else
                ' branch.
                If Stiffened = False Then
                    Dim Output2 As New MecaOutput.clsOutput_Collection()
                    Output2.Add("L", "Overall height of Chimney", L, "METRIC", Unit_Elev, "METRIC")
                    Output2.Add("rm", "Radius of Chimney at base", rm_Base, "METRIC", Unit_Len_Big, "METRIC")
                    Output2.Add("LR", "Ratio of Height to Radius for Chimeny: L / rm", LR, "NONE", Unit_None2)
                    Output2.Add("LRmin", "Minimum Ratio fof L/rm to ignore shell bending: 0.14*rm/t + 10", LRmin, "METRIC", Unit_None2)
                    Output2.AddBlank()

                    ' LR equal to LRmin counts as acceptable.
                    If LR >= LRmin Then
                        Output2.AddLine("Since L/R >= LRmin then Beam Theory can Be used [EN 1993-3-2 5.1]",
                                        Color.Green, HorizontalAlignment.Center)
                        BeamTheory_OK = True
                        Status = "PASS"
                    Else
                        Output2.AddLine("Since LR < LRmin & Stack is Un-Stiffened then Beam Theory Can't Be used",
                                        Color.Red, HorizontalAlignment.Center)


                        Output2.AddLine("Either peform a Finite Element Analysis of the Chimney or Add Stiffening Rings",
                                        Color.Red, HorizontalAlignment.Center)

                        Output2.AddBlank()

                        Output2.AddLine("Finite Element Analysis will lead to reduction in compression stress at the chimney base or",
                                        Color.Red, HorizontalAlignment.Left)
                        Output2.AddLine("immediately above changes in diameter, but will increase compression stresses elsewhere.",
                                        Color.Red, HorizontalAlignment.Left)
                        Output2.AddLine("Similarly, this will lead to increases in tensile stresses at the base and immediately above",
                                        Color.Red, HorizontalAlignment.Left)
                        Output2.AddLine("changes in chimney diameter, which will be important in deriving bolt tensions.  The increase",
                                        Color.Red, HorizontalAlignment.Left)
                        Output2.AddLine("in tensile stress in these regions is approximated in the table below (Ref CICIND 2010):",
                                        Color.Red, HorizontalAlignment.Left)
                        Output2.AddBlank()

                        BeamTheory_OK = False
                        ' This overwrites the ring status, so the header below reports the
                        ' beam-theory result.
                        Status = "FAIL"

                        Dim Col_Elev2 As New ArrayList()
                        Dim Col_R As New ArrayList()
                        Dim Col_L As New ArrayList()
                        Dim Col_Ratio As New ArrayList()
                        Dim Col_thk As New ArrayList()

                        ' Walks the elements in order, comparing each with the next one. A row is
                        ' added wherever the diameter changes and for the last element.
                        For El = 0 To FEA.RisElems.Count - 1

                            'Get Upper and Lower Riser ELements
                            Dim Up As Riser_Elements.clsRisElem = FEA.RisElems(El)
                            Dim Down As New Riser_Elements.clsRisElem()
                            If El < FEA.RisElems.Count - 1 Then
                                Down = FEA.RisElems(El + 1)
                            Else
                                Down = Nothing
                            End If

                            Dim Elevation1 = Up.Elev * 0.304801
                            Dim Elevation2 = FEA.RisElems.ElBot(Up) * 0.304801

                            Dim OD1 = Up.OD * 0.304801
                            ' The last element has no Down, so it is compared with itself; the
                            ' Down Is Nothing test is what adds its row.
                            Dim OD2 = If(Down IsNot Nothing, Down.OD, Up.OD) * 0.304801

                            If OD1 <> OD2 Or Down Is Nothing Then

                                Dim R = OD1 / 2
                                ' Thickness is scaled by 25.4 for the metric column, and the ratio
                                ' divides it by 1000 again alongside R and L.
                                Dim thk = Up.Thick(FEA.Config.Corroded) * 25.4
                                ' For example, R=2, L=60 and thk=10 give
                                ' 1+6*8/(3600*0.01)=1+1.333=2.333.
                                Dim ratio = 1 + 6 * R ^ 3 / (L ^ 2 * (thk / 1000))

                                Col_Elev2.Add(Elevation2)
                                Col_thk.Add(thk)
                                Col_R.Add(R)
                                ' L is the same overall height on every row.
                                Col_L.Add(L)
                                Col_Ratio.Add(ratio)

                            End If

                        Next

                        Dim Tbl4 As New MecaTables.clsTableData()
                        With Tbl4
                            .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_Elev2, "METRIC", "METRIC")
                            .Cols.AddCol("L", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_L, "METRIC", "METRIC")
                            .Cols.AddCol("R", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_R, "METRIC", "METRIC")
                            .Cols.AddCol("t", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_thk, "METRIC", "METRIC")
                            .Cols.AddCol("Ratio", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Col_Ratio, "METRIC", "METRIC")

                            .SetAll("", "Calculated Ratio of Tensile stress per Shell Theory / Tensile Stress per Beam Theory",
                                "Ref Equation 8.1", 14, 75, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                            .AddNote("Ratio : Tensile Stress Per Shell Theory/Tensile Stress per Beam Theory")
                            .AddNote("        1+6*R^3 / (L^2 * (t/1000))    {CICIND 2010 Equation 8.1}")
                        End With


                        Output2.AddTable(Tbl4)

                    End If

                    ' The header carries the beam-theory Status set above, and Output2 follows it
                    ' as the body.
                    Output.AddHdr("Verify Beam Theory Acceptable",
                                  "Verify that Beam Theory can be Used per EN 1993-3-2 [5.1]",
                                  "For unstiffened chimney need LR >= LRmin to use Beam Theory",
                                  Status, HorizontalAlignment.Center)

                    Output.AddBlank()
                    Output.Add(Output2)


                Else
                    ' A stiffened riser always passes this check, and no ratio table is produced.
                    Status = "PASS"
                    Output.AddHdr("Verify Beam Theory Can be Used",
                                  "Verify that Beam Theory can be Used per EN 1993-3-2 [5.1]",
                                  "", Status, HorizontalAlignment.Center)
                    Output.AddBlank()
                    Output.AddLine("Since the Chimney is considered to be Stiffend then Beam Theory can be used.",
                            Color.Green, HorizontalAlignment.Center)
                    Output.AddBlank()
                End If

                Return Output

            Catch ex As Exception
                ' Any failure during either stage is passed on to the caller, and no partial
                ' output is returned.
                Throw ex
            End Try
        End Function


    End Class


    Partial Public Class clsStress_Elem_Euro

        ''' <summary>
        ''' Holds the per-element inputs for buckling checks. Every derived function reads these
        ''' properties live, so changing a property changes all later results.
        ''' </summary>
        Sub New()
            MyBase.New()
        End Sub

#Region "Property:  Set/Get"

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '  PUT STATEMENTS
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        'Property: Elev_Bot (aka Basemat Elevation)
        Public Property ElBot As Double

        'Property:  LoadNum
        Public Property LoadNum As Integer

        'Property:  FEA Riser Element and Row Col
        Public Property RisElem As New Riser_Elements.clsRisElem

        'Property:  Corroded
        Public Property Corroded As Boolean

        'Property:  Hot
        Public Property Hot As Boolean

        'Property:  Fab_Class
        Public Property Fab_Class As String

        'Property:  Gama_M1
        Public Property Gama_M1 As Double

        'Property:  Vertical
        Public Property Vertical As Double

        'Property:  Moment
        Public Property Moment As Double

        'Property:  Torsion
        Public Property Torsion As Double

        'Property:  Max Value of wind pressure distributiuon
        Public Property qw_max As Double

        'Property:  Wind Skin Friction
        Public Property qs As Double

        'Property:  ps
        Public Property ps As Double = 0

        'Property:  temp plus pressure
        Public Property pg As Double

        'Property:  Axial Case (Cx,b case)
        Public Property Case_Axial As Integer

        'Property:  Circ Case (Cq case)
        Public Property Case_Circ As Integer

#End Region

#Region "Sub: SetAll"

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'SUB:  SetAll
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Public Sub SetAll(_ElBot As Double, _LoadNum As Integer, _RisElem As Riser_Elements.clsRisElem, _
                          _Corroded As Boolean, _Hot As Boolean, _Fab_Class As String, _
                          _Gama_M1 As Double, _Vertical As Double, _Moment As Double, _
                          _Torsion As Double, _qw_max As Double, _qs As Double, _pg As Double, _
                          _Case_Axial As Integer, _Case_Circ As Integer)

            ' SetAll assigns every property except ps, which keeps its current value (0 by
            ' default) and must be set on its own.
            ElBot = _ElBot
            LoadNum = _LoadNum
            RisElem = _RisElem
            Corroded = _Corroded
            Hot = _Hot
            Fab_Class = _Fab_Class
            Gama_M1 = _Gama_M1
            Vertical = _Vertical
            Moment = _Moment
            Torsion = _Torsion
            qw_max = _qw_max
            qs = _qs
            pg = _pg
            Case_Axial = _Case_Axial
            Case_Circ = _Case_Circ

        End Sub

#End Region

#Region "Sub: Clone"

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'Sub:  Clone
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Public Function Clone() As Code_Euro.clsStress_Elem_Euro

            ' Copies all values including ps. RisElem is a class, so the clone shares the same
            ' element instance rather than a copy.
            Dim R As New clsStress_Elem_Euro
            R.ElBot = ElBot
            R.LoadNum = LoadNum
            R.RisElem = RisElem
            R.Corroded = Corroded
            R.Hot = Hot
            R.Fab_Class = Fab_Class
            R.Gama_M1 = Gama_M1
            R.Vertical = Vertical
            R.Moment = Moment
            R.Torsion = Torsion
            R.qw_max = qw_max
            R.qs = qs
            R.ps = ps
            R.pg = pg
            R.Case_Axial = Case_Axial
            R.Case_Circ = Case_Circ

            Return R

        End Function

#End Region

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'READ ONLY PROPERTIES
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

#Region "Functions: Basic Inputs (i.e convert .NET from Eng to Metric Units"

        ''' <summary>
        ''' d, t and l all use the Unit_Len_Big factor; t first divides thickness by 12 so it shares
        ''' OD's unit.
        ''' </summary>
        Public Function d() As Double
            Dim R = RisElem.OD * Unit_Len_Big.Metric_Per_English
            Return R
        End Function

        Public Function t() As Double
            Dim R = RisElem.Thick(Corroded) / 12.0 * Unit_Len_Big.Metric_Per_English
            Return R
        End Function

        Public Function l() As Double
            Dim R = RisElem.Leff * Unit_Len_Big.Metric_Per_English
            Return R
        End Function

        ''' <summary>
        ''' E and fyk are converted with their own unit factors and then multiplied by 1000.
        ''' </summary>
        Public Function E() As Double
            Dim R = RisElem.E(Hot)
            R = R * Unit_Stress_Big.Metric_Per_English * 1000.0
            Return R
        End Function

        Public Function fyk() As Double
            Dim R = RisElem.Fy(Hot)
            R = R * Unit_Stress.Metric_Per_English * 1000
            Return R
        End Function

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

#End Region

#Region "Functions:  Dimensionless Imperfection (Table 8.1)"


        ''' <summary>
        ''' Fab_Class "A" maps to 40 and "B" to 25; any other value, including Nothing, falls to the
        ''' lowest class value of 16.
        ''' </summary>
        Public Function Q() As Double
            Select Case Fab_Class
                Case "A"
                    Return 40.0
                Case "B"
                    Return 25.0
                Case Else
                    Return 16.0
            End Select
        End Function

        ''' <summary>
        ''' aq and at map the fabrication class in the same way: 0.75, 0.65, or 0.5 otherwise.
        ''' </summary>
        Public Function aq() As Double
            Select Case Fab_Class
                Case "A"
                    Return 0.75
                Case "B"
                    Return 0.65
                Case Else
                    Return 0.5
            End Select
        End Function

        Public Function at() As Double
            Select Case Fab_Class
                Case "A"
                    Return 0.75
                Case "B"
                    Return 0.65
                Case Else
                    Return 0.5
            End Select
        End Function

#End Region

#Region "Functions:  Geometry and Buckling Parameters"

        Public Function r() As Double
            Return d() / 2.0
        End Function

        Public Function w() As Double
            ' w = l / sqrt(r*t); for example, l=10, r=2 and t=0.02 give 10/0.2=50.
            Dim Result As Double = l() / (r() * t()) ^ 0.5
            Return Result
        End Function

        ''' <summary>
        ''' Case_Axial 1, 2 and 3 give 6, 3 and 1; any other value also gives 1.
        ''' </summary>
        Public Function Cxb() As Double
            Select Case Case_Axial
                Case 1
                    Return 6.0
                Case 2
                    Return 3.0
                Case 3
                    Return 1.0
                Case Else
                    Return 1.0
            End Select
        End Function

        ''' <summary>
        ''' Case 5 and unknown cases return 0, which makes w/Cq in s_qRcr an infinite value.
        ''' </summary>
        Public Function Cq() As Double
            Select Case Case_Circ
                Case 1
                    Return 1.5
                Case 2
                    Return 1.25
                Case 3
                    Return 1.0
                Case 4
                    Return 0.6
                Case 5
                    Return 0.0
                Case Else
                    Return 0.0
            End Select
        End Function

        Public Function Cqs() As Double
            Select Case Case_Circ
                Case 1
                    ' Each case adds w-dependent terms to its base Cq; for example, case 1 with
                    ' w=10 gives 1.5+0.1-0.005=1.595.
                    Return 1.5 + 10.0 / w() ^ 2.0 - 5.0 / w() ^ 3.0
                Case 2
                    Return 1.25 + 8.0 / w() ^ 2.0 - 4.0 / w() ^ 3.0
                Case 3
                    Return 1.0 + 3.0 / w() ^ 1.35
                Case 4
                    Return 0.6 + 1.0 / w() ^ 2.0 - 0.3 / w() ^ 3.0
                Case 5
                    Return 0.0
                Case Else
                    Return 0.0
            End Select
        End Function

        Public Function A() As Double
            Return RisElem.Area(Corroded) / 144.0 * 0.09290364960099999
        End Function

        Public Function S() As Double
            Return RisElem.SecMod(Corroded) / 1728.0 * 0.0283171253020344
        End Function

        Public Function I() As Double
            Return RisElem.MomOfInertia(Corroded) / 20736.0 * 0.008631088109185387
        End Function

        ''' <summary>
        ''' Uses the same conversion as S() inline, so the bending stress is Moment / S().
        ''' </summary>
        Public Function f_xEM() As Double
            Dim Result As Double
            Dim SecMod As Double = RisElem.SecMod(Corroded) / 1728.0 * 0.0283171253020344
            Result = Moment / SecMod
            Return Result
        End Function

        ''' <summary>
        ''' Axial stress is Vertical / A(). f_xEd below sums the axial and bending parts.
        ''' </summary>
        Public Function f_xEN() As Double
            Dim Area As Double = RisElem.Area(Corroded) / 144.0 * 0.09290364960099999
            Return Vertical / Area
        End Function

        Public Function f_xEd() As Double
            Return f_xEN() + f_xEM()
        End Function

        ''' <summary>
        ''' Branches are tested in order, so short shells (w&lt;=1.7) never reach the long-shell
        ''' test. For example, w=1 gives 1.36-1.83+2.07=1.60.
        ''' </summary>
        Public Function Cx() As Double
            Dim Result As Double
            If w() <= 1.7 Then
                Result = 1.36 - 1.83 / w() + 2.07 / w() ^ 2.0
            ElseIf w() > 0.5 * r() / t() Then
                ' For example, r/t=100, w=60 (above 50) and Cxb=6 give
                ' Cxn=1+0.0333*(1-1.2)=0.9933, which is above the 0.6 floor.
                Dim Cxb_Val As Double = Cxb()
                Dim Cxn As Double = 1.0 + 0.2 / Cxb_Val * (1.0 - 2.0 * w() * t() / r())
                Dim Cx_Min As Double = 0.6
                Result = Max(Cxn, Cx_Min)
                ' When r/t<=150, w<=6r/t and E/fyk is between 500 and 1000, the result is replaced
                ' by 0.6+0.4*f_xEM/f_xEd, whatever Max returned.
                If r() / t() <= 150.0 And w() <= 6.0 * r() / t() Then
                    If E() / fyk() >= 500.0 And E() / fyk() <= 1000.0 Then Result = 0.6 + 0.4 * f_xEM() / f_xEd()
                End If
            Else
                Result = 1.0
            End If
            Return Result
        End Function

        ''' <summary>
        ''' Meridional critical stress = 0.605*E*Cx*t/r, so it grows with thickness and falls with
        ''' radius.
        ''' </summary>
        Public Function s_xRcr() As Double
            Return 0.605 * E() * Cx() * t() / r()
        End Function

        Public Function Dwk() As Double
            Dim Q_Val As Double = Q()
            Dim r_Val As Double = r()
            Dim t_Val As Double = t()
            ' Dwk=(1/Q)*sqrt(r/t)*t; for example, Q=16, r/t=100 and t=0.01 give 0.00625.
            Return 1.0 / Q() * (r() / t()) ^ 0.5 * t()
        End Function

        Public Function ax() As Double
            ' With Dwk/t=0.625, 0.625^1.44 is about 0.508, so ax is about 0.62/(1+0.970)=0.315.
            Return 0.62 / (1.0 + 1.91 * (Dwk() / t()) ^ 1.44)
        End Function

        ''' <summary>
        ''' B=0.6 and n=1 are constants here and feed every reduction curve below.
        ''' </summary>
        Public Function B() As Double
            Return 0.6
        End Function

        Public Function n() As Double
            Return 1.0
        End Function

        ''' <summary>
        ''' Defaults to 0.2 and uses the same condition as the Cx override, raising Lxo up to 0.3 as
        ''' bending dominates f_xEd.
        ''' </summary>
        Public Function Lxo() As Double
            Dim Result As Double = 0.2
            If r() / t() <= 150.0 And w() <= 6.0 * r() / t() Then
                If E() / fyk() >= 500.0 And E() / fyk() <= 1000.0 Then Result = 0.2 + 0.1 * f_xEM() / f_xEd()
            End If
            Return Result
        End Function

        Public Function Check_Meridional_Buckling() As Boolean
            ' False means r/t lies below 0.03*E/fyk; with E/fyk=1000 the threshold is r/t=30.
            If r() / t() < 0.03 * E() / fyk() Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Function s_qRcr() As Double
            ' Branches are tested in order: the first bounds w/Cq, the second checks w/Ct<20, and
            ' anything else uses the long-shell expression.
            If 20.0 <= w() / Cq() And w() / Cq() <= 1.63 * r() / t() Then
                Return 0.92 * E() * (Ct() / w()) * (t() / r())
            ElseIf w() / Ct() < 20.0 Then
                Return 0.92 * E() * (Cqs() / w()) * (t() / r())
            Else
                Dim E_Val As Double = E()
                Dim t_Val As Double = t()
                Dim r_Val As Double = r()
                Dim Cqs_Val As Double = Cqs()
                Dim w_Val As Double = w()
                Return E() * (t() / r()) ^ 2.0 * (0.275 + 2.03 * (Cqs() / w() * (r() / t())) ^ 4.0)
            End If
        End Function

        Public Function Lqo() As Double
            Return 0.4
        End Function

        Public Function Check_Circ_Buckling() As Boolean
            ' For example, E/fyk=1000 gives a limit of 0.23*31.6=7.27 on r/t.
            If r() / t() <= 0.23 * (E() / fyk()) ^ 0.5 Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Function kw() As Double
            ' The value is clamped to the range 0.65 to 1.0; for example, Ct/w*r/t=100 gives
            ' 0.46*(1+0.1*10)=0.92, which is left unchanged.
            Dim Result As Double = 0.46 * (1.0 + 0.1 * (Ct() / w() * (r() / t())) ^ 0.5)
            If Result < 0.65 Then
                Result = 0.65
            ElseIf Result > 1.0 Then
                Result = 1.0
            End If
            Return Result
        End Function

        Public Function qeq() As Double
            ' The equivalent pressure scales qw_max by kw.
            Return kw() * qw_max
        End Function

        Public Function f_qEd() As Double
            Dim qeq_Val As Double = qeq()
            Dim qs_Val As Double = qs
            Dim r_Val As Double = r()
            Dim t_Val As Double = t()
            ' Circumferential stress = (qeq+qs)*(r/t)*1000.
            Return (qeq() + qs) * (r() / t()) * 1000.0
        End Function

        Public Function Lto() As Double
            Return 0.4
        End Function

        Public Function Ct() As Double
            ' Ct is 1 between w=10 and 8.7r/t; for example, w=5 gives sqrt(1+42/125)=1.156, and
            ' longer shells use (1/3)*sqrt(w*t/r).
            If 10.0 <= w() And w() <= 8.7 * r() / t() Then
                Return 1.0
            ElseIf w() < 10.0 Then
                Return (1.0 + 42.0 / w() ^ 3.0) ^ 0.5
            Else
                Return 1.0 / 3.0 * (w() * t() / r()) ^ 0.5
            End If
        End Function

        Public Function t_xqRcr() As Double
            ' Shear critical stress = 0.75*E*Ct*sqrt(1/w)*t/r.
            Return 0.75 * E() * Ct() * (1.0 / w()) ^ 0.5 * (t() / r())
        End Function

        Public Function Check_Shear_Buckling() As Boolean
            ' For example, E/fyk=1000 gives a limit of 0.16*1000^0.67, about 16.3, on r/t.
            If r() / t() <= 0.16 * (E() / fyk()) ^ 0.67 Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Function psb() As Double
            ' With the default ps=0, psb is 0 and axpe reduces to ax.
            Return ps / s_xRcr() * (r() / t())
        End Function

        Public Function axpe() As Double
            Return ax() + (1.0 - ax()) * (psb() / (psb() + 0.3 / ax() ^ 0.5))
        End Function

        Public Function pgb() As Double
            ' pgb scales pg by r/t over s_xRcr in the same way that psb scales ps.
            Return pg / s_xRcr() * (r() / t())
        End Function

        Public Function axpp() As Double
            ' Rt = 0.0025*r/t, so r/t=100 gives Rt=0.25.
            Dim Rt As Double = 0.0025 * (r() / t())
            Return (1.0 - (pgb() / Lxo() ^ 2.0) ^ 2.0) * (1.0 - 1.0 / (1.12 + s_xRcr() ^ 1.5)) * (s_xRcr() ^ 2.0 + 1.21 * Lxo() ^ 2.0 / (Rt * (Rt + 1.0)))
        End Function

        Public Function f_xqEd() As Double
            ' Torsional shear = Torsion*r/J, with J taken directly from the element without the
            ' unit scaling used for A, S and I.
            Return Torsion * r() / RisElem.PolarMomofInertia(Corroded)
        End Function

#End Region

#Region "Functions:  Slenderness and Reduction Factors"

        Public Function _Lp(a As Object, B As Object) As Double
            ' B of 1 divides by zero. With a=0.5 and B=0.6, Lp = sqrt(1.25) = 1.118.
            Return (a / (1 - B)) ^ 0.5
        End Function

        ''' <summary>
        ''' Returns 1 up to Lo, a/L^2 from Lp on, and a power interpolation in between. For example,
        ''' a=0.5, B=0.6, Lo=0.4, L=0.8 and n=1 give 1-0.6*(0.4/0.718)=0.666.
        ''' </summary>
        Public Function X(L As Object, Lo As Object, a As Object, B As Object, n As Object) As Double
            Dim Lp As Double = _Lp(a, B)
            If L <= Lo Then
                Return 1.0
            ElseIf L >= Lp Then
                Return a / L ^ 2
            Else
                Return 1 - B * ((L - Lo) / (Lp - Lo)) ^ n
            End If
        End Function

        Public Function Lx() As Double
            ' Lx and Lq are square roots of fyk over the critical stress; Lt divides fyk/sqrt(3)
            ' by t_xqRcr without a root.
            Return (fyk() / s_xRcr()) ^ 0.5
        End Function

        Public Function Lq() As Double
            Return (fyk() / s_qRcr()) ^ 0.5
        End Function

        Public Function Lt() As Double
            Return fyk() / Sqrt(3.0) / t_xqRcr()
        End Function

        Public Function Lpx() As Double
            ' Lpx, Lpq and Lpt all use B=0.6, so each is sqrt(a/0.4) for its own a.
            Return _Lp(ax(), B())
        End Function

        Public Function Lpq() As Double
            Return _Lp(aq(), B())
        End Function

        Public Function Lpt() As Double
            Return _Lp(at(), B())
        End Function

        Public Function Xx() As Double
            ' Xx and Xt feed their slenderness, plateau limit and a value into X with B=0.6 and
            ' n=1.
            Return X(Lx(), Lxo(), ax(), B(), n())
        End Function

        Public Function Xt() As Double
            Return X(Lt(), Lto(), at(), B(), n())
        End Function

#End Region
    End Class

End Module
