' Computes Eurocode wind loading on a riser or stack model and records the inputs for the vortex
' check that uses it. Calc_Wind_Press drives the wind side: it stores the model, the damping
' criteria and the unit system on the instance, then runs three passes over the riser elements.
' The first pass gets roughness, orography and mean velocity, the second gets turbulence, peak
' pressure and member loads, and the third gets shape factors. Each result is written both into
' output tables and back onto the model. clsVortex_Euro holds vortex settings with defaults, a
' partial clone and keyed file read/write.
Imports System.Data.OleDb
Imports System.IO
Imports Damp_Criteria_Module
Imports Module_Defl_Criteria
Imports Bluebit.MatrixLibrary
Imports MecaLibrary
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFileIO

Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Geometry
Imports MecaLibrary.MecaInput

Partial Public Module Code_Euro

    Partial Public Class clsWind_Euro

#Region "clsWind_EURO"
        'Fields

#End Region

#Region "Output"
#Region "Define Alpha, Zmin, Iv, qp"

        ''' <summary>
        ''' Below Zmin the turbulence is frozen at its Zmin value because the mean velocity is taken
        ''' at Zmin rather than at Elev. For example, with Sv = 5 and Vm(Zmin) = 20, Iv is 0.25 for
        ''' every elevation under Zmin.
        ''' </summary>
        Public Function Calc_Iv(ByVal Elev As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                If Elev < Calc_Zmin() Then
                    Calc_Iv = Calc_Sv / Calc_Vm(Calc_Zmin)
                    If Output IsNot Nothing Then
                        ' The low branch omits the trailing "METRIC" argument that the other
                        ' branch passes, so the two report lines are added with different argument
                        ' lists.
                        Output.Add("Iv", "Vm(Zmin)  ", Calc_Iv, "METRIC", Unit_None3)
                    End If
                Else
                    Calc_Iv = Calc_Sv / Calc_Vm(Elev)
                    If Output IsNot Nothing Then
                        Output.Add("Iv", "Sv / Vm(Z)  ", Calc_Iv, "METRIC", Unit_None3, "METRIC")
                    End If
                End If
                ' The result is kept in the function-name variable so that the Output lines above
                ' can report it before it is returned.
                Return Calc_Iv
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Peak velocity pressure is built directly from mean velocity and turbulence rather than
        ''' from Ce * qb. For example, with Iv = 0.2, Rho = 1.25 and Vm = 25 m/s, the result is (1 +
        ''' 1.4) * 0.5 * 1.25 * 625 = 937.5.
        ''' </summary>
        Public Function Calc_qp(ByVal Elev As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double

            Try

                ' Air density comes from a metric helper, so qp is in metric pressure units
                ' whenever Vm is in m/s.
                Dim RhoAir As Double = Calc_AirDensMetric                        ' N * s^2 / m^4
                Dim Vm_Z As Double = Calc_Vm(Elev)                      ' m / s
                ' Calc_Iv is called without Output here, so its lines appear only when the caller
                ' asks Calc_Iv for them directly.
                Dim Iv_Z As Double = Calc_Iv(Elev)                      ' Unitless

                'Vel Press = .5 * (Air Density) * (V^2)
                Calc_qp = (1 + 7 * Iv_Z) * 0.5 * RhoAir * (Vm_Z ^ 2)

                ' Only the final qp is reported. Intermediate Vm and Iv values are not added to
                ' Output by this call.
                If Output IsNot Nothing Then
                    Output.Add("qp", "(1 + 7 * Iv(Z) * 0.5 * Rho * Vm(Z)  {Eqn 4.10} ", Calc_qp, "METRIC", Unit_WindPress, "METRIC")
                End If

                Return Calc_qp

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' The exposure coefficient is the ratio of peak pressure at Elev to the base pressure. For
        ''' example, qp = 900 and qb = 400 give Ce = 2.25. The value is returned through the
        ''' function name, since there is no Return statement.
        ''' </summary>
        Public Function Calc_Ce(ByVal Elev As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double 'Exposure Coefficient

            Try

                ' qb must be nonzero, or the division yields infinity or NaN rather than an
                ' exception.
                Calc_Ce = Calc_qp(Elev) / Calc_qb

                If Output IsNot Nothing Then
                    Output.Add("Ce", "qp(Z) / qb  {Eqn 4.9} ", Calc_Ce, "METRIC", Unit_WindPress, "METRIC")
                End If

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' The pressure is peak pressure times size factor times dynamic factor, then divided by
        ''' the constant 47.882 before it is returned and reported.
        ''' </summary>
        Public Function Calc_Press(ByVal Elev As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double  'Wind Pressure @ Location

            Try

                ' qp is computed silently, and only the final pressure goes to Output.
                Dim qp As Double = Calc_qp(Elev)

                Calc_Press = qp * Calc_Cs * Calc_Cd / 47.882

                If Output IsNot Nothing Then
                    Output.Add("Press", "qp(Z) * Cs * Cd  {Eqn 5.3} ", Calc_Press, "METRIC", Unit_WindPress, "METRIC")
                End If

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' The Reynolds number uses the same velocity as Calc_V, derived from qp at the given
        ''' elevation. OD must already be in metres. For example, OD = 0.5 m and V = 30 m/s give 0.5
        ''' * 30 / 0.000015 = 1.0e6.
        ''' </summary>
        Public Function Calc_Re(ByVal Elev As Double, ByVal OD As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double 'Provides only average minimum of Recrit

            ' This local is used only for the report line. The calculation below calls Calc_V
            ' again and gets the same value.
            Dim V As Double = Calc_V(Elev) '# Equal to Critical Velocity # mps 
            Const Air_Visc As Double = 0.000015 ' m ^ 2 / s

            Calc_Re = OD * Calc_V(Elev) / Air_Visc

            If Output IsNot Nothing Then
                Output.Add("d", "Diameter used for Reynolds Number Calculation", OD, "METRIC", Unit_Len_Big, "METRIC")
                Output.Add("V", "V used for Reynolds Number Calculation", V, "METRIC", Unit_Velocity, "METRIC")
                ' This line passes the instance Units field instead of "METRIC", unlike the two
                ' lines above it.
                Output.Add("Re", "Reynolds Number: d * V / 0.000015  {Eqn 7.15} ", Calc_Re, Units, Unit_Sci2)
            End If

            Return Calc_Re

        End Function

        ''' <summary>
        ''' Velocity is recovered from peak pressure as sqrt(2 * qp / Rho), the inverse of qp = 0.5
        ''' * Rho * V^2. For example, qp = 600 and Rho = 1.25 give sqrt(960), about 30.98 m/s.
        ''' </summary>
        Public Function Calc_V(ByVal Elev As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Dim q As Double = 2
            'V = Sqrt((coeff * Stats_qp(z=Zcr)) / AirDens), where coeff of 2 is inserted because when qp or AirDens is used in calcs, it is generally multiplied by 0.5 so remove half by temporarily doubling value for calc.

            Calc_V = (q * Calc_qp(Elev) / Calc_AirDensMetric) ^ 0.5

            ' The one-line If keeps reporting optional. The value is returned through the function
            ' name.
            If Output IsNot Nothing Then Output.Add("V", "(2 * qp(Z) / Rho  {Eqn 5.3} ", Calc_V, "METRIC", Unit_Velocity, "METRIC")

        End Function
        ''' <summary>
        ''' The reference height sits five sixths of the way up the stack, plus its base offset, and
        ''' is then scaled by 0.304801. For example, StackHt = 120 and Base_Dist = 6 give 106, then
        ''' about 32.31.
        ''' </summary>
        Public Function Calc_Zcr(Optional ByRef Output As clsOutput_Collection = Nothing) As Double

            'ZCr = 5 / 6 * Stack Height + Dist From Grade to Base Of Stack
            Calc_Zcr = (5 / 6 * (FEA.RisElems.StackHt)) + FEA.RefElevs.Base_Dist
            ' The 0.304801 scaling is applied after the sum, so both StackHt and Base_Dist must be
            ' in the same unscaled unit.
            Calc_Zcr = Calc_Zcr * 0.304801

            If Output IsNot Nothing Then Output.Add("Zcr", "(5/6) * Stack Ht + Dist from Grade To Base Of Stack ", Calc_Zcr, "METRIC", Unit_Elev2, "METRIC")

        End Function
#End Region

        ''' <summary>
        ''' This is the main entry point. It must be called before anything that reads WindLoads,
        ''' WindPress or WindAreas.Cf_Riser on the elements, because it clears those and refills
        ''' them. It returns the report and leaves the loads on the instance. TOC is accepted but is
        ''' not referenced in the body.
        ''' </summary>
        Public Function Calc_Wind_Press(ByVal _FEA As Meca_RisFEA.clsRisFEA, ByVal _DampCriteria As clsDamp_Criteria, ByVal _Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            Dim Output As New clsOutput_Collection
            Try

                ' The assignments below set shared instance state that the Calc_ helpers read.
                ' They must therefore come before any of those helpers are called.
                With Me
                    .FEA = _FEA
                    ' The dynamic mode used is the model's lowest-frequency mode, taken from the
                    ' FEA that was just assigned.
                    .DynMode = Me.FEA.DynModes.MinFreqMode
                    .DampCriteria = _DampCriteria
                    .Units = _Units

                    ' Clearing first stops a repeated call from stacking a second set of wind
                    ' member loads on top of the first.
                    .WindLoads.Clear()

                    'Start Up Title and Other Checks
                    Dim Title As String = "Wind Loads per Eurocode - EN 1991-1-4:2005(E)"
                    Dim SubTitle = ""
                    Output.AddHdr("Wind Loads per EN 1991-1-4:2005", Title, SubTitle)

                    'Add User input Values to output
                    Output.AddBlank()
                    ' User input is created lazily in the chosen units, then its own report is
                    ' merged into this output.
                    If .UserInput Is Nothing Then Call .UserInput_Setup(.Units)
                    Output.Add(.UserInput.Output(.Units))
                    Output.AddBlank()

                    Dim Table_Wind As New clsTableData
                    ' The orography table is fed from the Co_Elev and Co instance lists, which
                    ' must be filled before this call.
                    With Table_Wind
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Co_Elev, "ENGLISH")
                        .Cols.AddCol("Co", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Co)
                        .SetAll("", "Orography Factors {Ref Para 4.3.1}", "", 40, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                    End With
                    Output.AddTable(Table_Wind)
                    Output.AddBlank()

                    ' Calling these helpers with Output both computes each site constant and
                    ' writes its derivation into the report in this order.
                    Dim H As Double = .Calc_H(Output)                       ' Building Height m
                    Dim b As Double = .Calc_b(Output)                       ' Building lateral dim m
                    Dim Vm_Z_Stack As Double

                    Dim Vb As Double = .Calc_Vb(Output)                     ' Assumed m / s
                    Dim Zo As Double = .Calc_Zo(Output)                     ' Terrain Roughness Height m
                    Dim Zmin As Double = .Calc_Zmin(Output)                 ' Distance Below Zmin, constants Kr and Vm are used
                    Dim Kr As Double = .Calc_Kr(Output)                     ' Terrain Factor
                    Dim Co_Z As Double

                    'All lists to be filled with in loops below
                    'List of Riser Properties in Pressure Calcs 
                    Dim Za As New ArrayList                                                                          'Elevations 
                    Dim CrZ As New ArrayList                                                                        'Roughness Factor
                    Dim CoZ As New ArrayList                                                                        'Orography Factor
                    Dim VmZ As New ArrayList                                                                        'Mean Velocity
                    Dim IvZ As New ArrayList                                                                        'Turbulence
                    Dim qpZ As New ArrayList                                                                        'Peak Press
                    Dim CeZ As New ArrayList                                                                        'Exposure Coeff

                    ' First pass: for each riser element it takes the elevation above grade
                    ' (element Elev plus Base_Dist, scaled by 0.304801) and records roughness,
                    ' orography and mean velocity at that height. It fills one list entry per
                    ' element, in element order.
                    For pt = 0 To .FEA.RisElems.Count - 1
                        Dim Riser_Elem = .FEA.RisElems(pt)
                        Dim Ela As Double = (Riser_Elem.Elev + .FEA.RefElevs.Base_Dist) * 0.304801
                        Za.Add(Ela)

                        Dim Cra As Double = .Calc_Cr(Ela)
                        CrZ.Add(Cra)
                        Co_Z = .Calc_Co(Ela)
                        CoZ.Add(Co_Z)
                        Vm_Z_Stack = .Calc_Vm(Ela)
                        VmZ.Add(Vm_Z_Stack)
                    Next

                    ' Sv is requested here only for its report line. The returned value is not
                    ' reused, because Calc_Iv obtains Sv itself.
                    Dim _Sv As Double = .Calc_Sv(Output)                                                            'Standard Value of Longitudinal Turbulence

                    Output.AddBlank()
                    Dim Cs As Double                                                ' Size factor
                    Dim Cd As Double                                                ' Dynamic factor
                    ' Cs and Cd are declared without values and passed in so that Calc_CsCd can
                    ' supply both factors. They are used for every element force below.
                    .Calc_CsCd(Cs, Cd, Output)
                    Dim qb As Double = .Calc_qb(Output)                             ' Base Vel Press

                    Output.AddBlank()

                    Dim Af As New ArrayList                                                                          'Projected Area Of Element
                    Dim Total_Af As New ArrayList                                                                          'Projected Area Of Element
                    Dim F_Wind As New ArrayList

                    ' WindPress is refilled with one entry per element, in the same order as
                    ' RisElems.
                    .WindPress.Clear()
                    ' Second pass: gives each element a height Ha (from the bottom of the element
                    ' to its Elev), peak pressure at its top elevation, a projected area and a
                    ' resulting force.
                    For pt = 0 To .FEA.RisElems.Count - 1

                        Dim Riser_Elem = .FEA.RisElems(pt)
                        Dim Ela As Double = (Riser_Elem.Elev + .FEA.RefElevs.Base_Dist) * 0.304801
                        Dim ElBota As Double = (.FEA.RisElems.ElBot(Riser_Elem) + .FEA.RefElevs.Base_Dist) * 0.304801
                        ' Ha is the element's own vertical length. A zero-length element would
                        ' make the per-length load below divide by zero.
                        Dim Ha As Double = Ela - ElBota

                        Dim Iv_Z = .Calc_Iv(Ela)                       ' Turbulence
                        IvZ.Add(Iv_Z)

                        Dim qpa As Double = .Calc_qp(Ela)
                        ' The table lists qp divided by 1000, while the force below uses the
                        ' undivided qpa.
                        qpZ.Add(qpa / 1000)
                        ' The English pressure stored on the instance is the metric qp times the
                        ' unit's English_Per_Metric factor, divided by 1000.
                        .WindPress.Add(qpa * Unit_WindPress.English_Per_Metric / 1000)

                        Dim Cea As Double = .Calc_Ce(Ela)
                        CeZ.Add(Cea)

                        Dim Area As Double
                        ' WindAreas.Total is a projected width per unit length, scaled like the
                        ' elevations. Multiplying it by Ha gives the element's area.
                        Area = Riser_Elem.WindAreas.Total * 0.304801

                        Dim ATot As Double = Area * Ha ' m^2

                        Af.Add(Area)
                        Total_Af.Add(ATot)

                        ' The force is qp * Cs * Cd * area. For example, qpa = 900, Cs = Cd = 1,
                        ' width 0.6 and Ha = 3 give area 1.8 and a force of 1620.
                        Dim Force As Double = qpa * Cs * Cd * ATot

                        F_Wind.Add(Force)

                        ' The element force is spread back over its length (Force / Ha) and
                        ' converted for a per-length member load. Members(pt) is paired with
                        ' RisElems(pt) by index, so both collections must share the same order and
                        ' count.
                        .WindLoads.AddMembUni_lb_per_ft("Wind Load", .FEA.Members(pt).Num, Force * 0.22480851934364907 / (Ha * 3.280829131138021), "Wind")

                    Next

                    ' Every list gets one extra row so that each lines up with the "Total" row
                    ' added to Za later. Only the area and force columns get real sums.
                    CrZ.Add("") 'z
                    CoZ.Add("")
                    VmZ.Add("")
                    IvZ.Add("")
                    qpZ.Add("")
                    CeZ.Add("")
                    Af.Add("")
                    ' The sum is computed before it is appended, so it covers only the element
                    ' rows.
                    Total_Af.Add(Arraylist_Summation(Total_Af))
                    F_Wind.Add(Arraylist_Summation(F_Wind))


                    'List of Riser Shape Factor Properties 
                    Dim Vel As New ArrayList                                            'Average Line Velocity
                    Dim Re As New ArrayList                                             'Reynolds #
                    Dim Lambda As New ArrayList
                    Dim Pl As New ArrayList                                             'Effective Length End Effect Factor
                    Dim Cfo As New ArrayList                                            'Force coefficient without free-ed effects
                    Dim Cf As New ArrayList                                             'Riser Shape Factor
                    Dim OD As New ArrayList

                    ' Third pass: shape factors. It reads elevations back from Za, which still
                    ' holds only numbers at this point because "Total" is appended after this
                    ' loop.
                    For pt = 0 To .FEA.RisElems.Count - 1
                        'For each element (each rod alloc = 1 element including rigid links)
                        Dim Riser_Elem = .FEA.RisElems(pt)

                        'Calculate values at h(element segment) 
                        Dim Ela As Double = CDbl(Za(pt))                                                                  'Elevation at a (meters)
                        Dim ODa As Double = .FEA.RisElems(pt).OD * 0.304801                        'Segment a OD Diameter (meters)
                        OD.Add(ODa)
                        Dim Va As Double = .Calc_V(Ela)                                                         'Velocity at Segment a (meters)
                        Vel.Add(Va)
                        Dim Rea As Double = .Calc_Re(Ela, ODa)                                                             'Reynolds Number Elevation a
                        Re.Add(Rea)
                        ' Slenderness uses the overall height H from Calc_H for every element,
                        ' with the element's own diameter.
                        Dim Lambdaa As Double = .Calc_Lambda(H, ODa)                        'Length / Dia Effective Height Elev a (unitless) 
                        Lambda.Add(Lambdaa)
                        Dim Cfoa As Double = .Calc_Cfo(ODa, Ela)                                                'Cfo as in Figure 7.28 EN-1991-1-4:2005(E)
                        Cfo.Add(Cfoa)
                        Dim Pla As Double = .Calc_Pl(Lambdaa)                                                   'Pressure EndEffect
                        Pl.Add(Pla)
                        ' The shape factor is the base force coefficient times the end-effect
                        ' factor. For example, Cfo = 0.7 and Pl = 0.9 give 0.63.
                        Dim Cfa As Double = Cfoa * Pla                                                            'Riser Shape Factor
                        Cf.Add(Cfa)
                        ' The shape factor is written back onto the element, so the model carries
                        ' it after this call.
                        Riser_Elem.WindAreas.Cf_Riser = Cfa

                    Next

                    'List of Riser Properties in Pressure Calcs 
                    Dim Riser_Prop As New clsTableData
                    With Riser_Prop

                        .Cols.AddCol("Z", "", Unit_Len_Big2, HorizontalAlignment.Right, HorizontalAlignment.Center, Za, "METRIC")
                        .Cols.AddCol("D", "", Unit_Len_Big2, HorizontalAlignment.Right, HorizontalAlignment.Center, OD, "METRIC")
                        .Cols.AddCol("V", "", Unit_Velocity, HorizontalAlignment.Right, HorizontalAlignment.Center, Vel, "METRIC")
                        .Cols.AddCol("Re", "", Unit_Sci2, HorizontalAlignment.Right, HorizontalAlignment.Center, Re, "METRIC")
                        ' The dimensionless columns from here on also pass the instance Units
                        ' setting, unlike the velocity and Reynolds columns above.
                        .Cols.AddCol("Lambda", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Lambda, "ENGLISH", Units)
                        .Cols.AddCol("Pl", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Pl, "ENGLISH", Units)
                        .Cols.AddCol("Cfo", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Cfo, "ENGLISH", Units)
                        .Cols.AddCol("Cf", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Cf, "ENGLISH", Units)
                        .SetAll("   Shape Factors", "Calculate Riser Shape Factors", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                        .AddNote("Re     = Reynolds Num: D*V / v {Eqn 7.15}         | v  = Air Viscosity: 15*10^-6 m^2/s")
                        .AddNote("Lambda = Eff Slenderness Ratio {Table 7.16}       | Pl = End Effect Factor {Fig 7.36}")
                        .AddNote("Cfo    = Force coeff w/o Free-end Flow {Fig 7.28} | Cf = Force coefficient {Eqn 7.19}")

                    End With
                    Output.AddTable(Riser_Prop)
                    Output.AddBlank()

                    ' The clone is taken before "Total" is added. Z_Insert therefore ends with a
                    ' blank where Za ends with the label, while the other columns keep matching
                    ' row counts.
                    Dim Z_Insert As ArrayList = CType(Za.Clone, ArrayList)
                    Za.Add("Total")
                    Z_Insert.Add("")

                    Dim Table_Press As New clsTableData
                    With Table_Press
                        .Cols.AddCol("Z", "", Unit_Len_Big2, HorizontalAlignment.Right, HorizontalAlignment.Center, Za, "METRIC")
                        ' The same elevations are bound to a second Z column with an extra
                        ' "ENGLISH" argument, alongside the plain metric column.
                        .Cols.AddCol("Z", "", Unit_Len_Big2, HorizontalAlignment.Right, HorizontalAlignment.Center, Z_Insert, "METRIC", "ENGLISH")
                        .Cols.AddCol("Cr", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, CrZ)
                        .Cols.AddCol("Co", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, CoZ)
                        .Cols.AddCol("Vm", "", Unit_Velocity, HorizontalAlignment.Right, HorizontalAlignment.Center, VmZ)
                        .Cols.AddCol("Iv", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, IvZ)
                        .Cols.AddCol("Ce", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, CeZ)
                        .Cols.AddCol("Linear", "Area", Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, Af)
                        .Cols.AddCol("Total", "Area", Unit_Len_Big_2, HorizontalAlignment.Right, HorizontalAlignment.Center, Total_Af)
                        .Cols.AddCol("qp", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, qpZ)
                        ' The force list is bound twice, once with METRIC and ENGLISH arguments
                        ' and once without, mirroring the paired Z columns.
                        .Cols.AddCol("Fw", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, F_Wind, "METRIC", "ENGLISH")
                        .Cols.AddCol("Fw", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, F_Wind)
                        .SetAll("   Wind Pressures and Forces", "Wind Pressures and Forces", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, True, True, False, HorizontalAlignment.Center, False)
                        .AddNote("Cr = Roughness: kr * ln(z/zo) {Eqn 4.4}      |  Co = Orography factor {Sec 4.3.1}")
                        .AddNote("Vm = Mean Velocity: Cr(z)*Co(z)*Vb {Eqn 4.3} |  Iv = Turbulence: Sv/Vm(z) {Eqn 4.7}")
                        .AddNote("Ce = Exposure: qp(z) / qb {Eqn 4.9}          |  qp  = Peak Vel Press: Ce(z)*qb {Eqn 4.8}")
                        .AddNote("Fw  = Force: qp*CsCd*(Total Area) {Eqn 5.3}")
                    End With
                    Output.AddTable(Table_Press)
                    Output.AddBlank()

                End With

                ' The report collection is returned. The computed loads and pressures remain on
                ' the instance in WindLoads and WindPress.
                Return Output

            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region 'End Output Region

    End Class

    Partial Public Class clsVortex_Euro

#Region "clsVortex"

        'Fields
        Private _CodeName As String
        ''' <summary>
        ''' The settings fields below are the only ones that Clone and FileIO carry. The model,
        ''' wind, criteria and load objects are not copied or saved.
        ''' </summary>
        Private _CodeDesc As String
        ''' <summary>
        ''' Group starts as "Single". Defaults and FileIO use the same value as their fallback.
        ''' </summary>
        Private _Group As String = "Single"
        Private _Spacing As Double
        Private _Custom_S As Double
        Private _Simplified As Boolean
        ''' <summary>
        ''' These collaborator objects are created fresh with each instance, so a new or cloned
        ''' instance never shares them with another one.
        ''' </summary>
        Private _FEA As New Meca_RisFEA.clsRisFEA
        Private _Wind As New clsWind_Euro
        Private _DampCriteria As New clsDamp_Criteria
        Private _DynMode As New Meca_FEA.clsDynMode
        Private _VortexLoads As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
        Private _DeflCriteria As New clsDefl_Criteria
        ''' <summary>
        ''' Assigning Nothing to a Double leaves it at 0.
        ''' </summary>
        Private _TYrsLife As Double = Nothing
        ''' <summary>
        ''' The mode count set in Defaults is 2. It is also the fallback used when the file has no
        ''' value for it.
        ''' </summary>
        Private _NumOfModes_Vortex As Integer
        Private _Vcrit As Double
        Private _Vm As Double
        ''' <summary>
        ''' Correlation lengths start as an empty collection and are not touched by Clone or FileIO.
        ''' </summary>
        Private _CorrelationLengths As New clsCorrelationLength_Collection
        Private _UserInput As clsUserInputCollection

        'Properties
        Public Property CodeName As String
            Get
                Return _CodeName
            End Get
            Set(value As String)
                _CodeName = value
            End Set
        End Property
        Public Property CodeDesc As String
            Get
                Return _CodeDesc
            End Get
            Set(value As String)
                _CodeDesc = value
            End Set
        End Property
        Public Property Group As String
            Get
                Return _Group
            End Get
            Set(value As String)
                _Group = value
            End Set
        End Property
        Public Property Spacing As Double
            Get
                Return _Spacing
            End Get
            Set(value As Double)
                _Spacing = value
            End Set
        End Property
        Public Property Custom_S As Double
            Get
                Return _Custom_S
            End Get
            Set(value As Double)
                _Custom_S = value
            End Set
        End Property
        Public Property UserInput As clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(value As clsUserInputCollection)
                _UserInput = value
            End Set
        End Property
        Public Property FEA As Meca_RisFEA.clsRisFEA
            Get
                Return _FEA
            End Get
            Set(value As Meca_RisFEA.clsRisFEA)
                _FEA = value
            End Set
        End Property
        Public Property DampCriteria As clsDamp_Criteria
            Get
                Return _DampCriteria
            End Get
            Set(value As clsDamp_Criteria)
                _DampCriteria = value
            End Set
        End Property
        Public Property DynMode As Meca_FEA.clsDynMode
            Get
                Return _DynMode
            End Get
            Set(value As Meca_FEA.clsDynMode)
                _DynMode = value
            End Set
        End Property
        Public Property DeflCriteria As clsDefl_Criteria
            Get
                Return _DeflCriteria
            End Get
            Set(value As clsDefl_Criteria)
                _DeflCriteria = value
            End Set
        End Property
        Public Property VortexLoads As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _VortexLoads
            End Get
            Set(value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
                _VortexLoads = value
            End Set
        End Property
        Public Property Wind As clsWind_Euro
            Get
                Return _Wind
            End Get
            Set(value As clsWind_Euro)
                _Wind = value
            End Set
        End Property
        Public Property CorrelationLengths As clsCorrelationLength_Collection
            Get
                Return _CorrelationLengths
            End Get
            Set(value As clsCorrelationLength_Collection)
                _CorrelationLengths = value
            End Set
        End Property
        Public Property TyrsLife As Double
            Get
                Return _TYrsLife
            End Get
            Set(value As Double)
                _TYrsLife = value
            End Set
        End Property
        Public Property Simplified As Boolean
            Get
                Return _Simplified
            End Get
            Set(value As Boolean)
                _Simplified = value
            End Set
        End Property
        Public Property Vcrit As Double
            Get
                Return _Vcrit
            End Get
            Set(value As Double)
                _Vcrit = value
            End Set
        End Property
        Public Property Vm As Double
            Get
                Return _Vm
            End Get
            Set(value As Double)
                _Vm = value
            End Set
        End Property
        Public Property NumOfModes_Vortex As Integer
            Get
                Return _NumOfModes_Vortex
            End Get
            Set(value As Integer)
                _NumOfModes_Vortex = value
            End Set
        End Property

        'General Subs
        Public Sub SetAll(ByVal _Group As String, _
                          ByVal _Spacing As Double, _
                          ByVal _Custom_S As Double)
            ' Only these three settings are changed. Simplified and the mode count keep whatever
            ' values they already have.
            Group = _Group
            Spacing = _Spacing
            Custom_S = _Custom_S
        End Sub
        Public Sub New()
            ' Defaults runs in the constructor, so every instance starts from the same five
            ' settings.
            Defaults()
        End Sub
        Public Sub Defaults()
            Group = "Single"
            ' Assigning Nothing to a Double sets Spacing to 0, which matches the FileIO fallback.
            Spacing = Nothing
            Custom_S = 0.2
            Simplified = False
            NumOfModes_Vortex = 2
        End Sub
        ''' <summary>
        ''' Copies only the five scalar settings. The clone keeps its own newly created FEA, Wind,
        ''' criteria and load objects instead of the originals.
        ''' </summary>
        Public Function Clone() As clsVortex_Euro
            Dim Vortex_New As New clsVortex_Euro
            With Vortex_New
                .Group = Me.Group
                .Spacing = Me.Spacing
                .Custom_S = Me.Custom_S
                .Simplified = Me.Simplified
                .NumOfModes_Vortex = Me.NumOfModes_Vortex
            End With
            Return Vortex_New
        End Function
        ''' <summary>
        ''' The same keyed sequence serves both reading and writing, so the key order and key text
        ''' must stay identical in both directions. Each trailing argument is the fallback value.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)
            Try
                LineIO(objSR, objSW, ReadOrWrite, "VORTEX_EURO.GROUP", Group, "Single")
                LineIO(objSR, objSW, ReadOrWrite, "VORTEX_EURO.SPACING", Spacing, 0)
                LineIO(objSR, objSW, ReadOrWrite, "VORTEX_EURO.CUSTOM_S", Custom_S, 0.2)
                ' This key is mixed case, unlike its neighbours, so it must be matched exactly as
                ' written.
                LineIO(objSR, objSW, ReadOrWrite, "VORTEX_EURO.Simplified", Simplified, False)
                LineIO(objSR, objSW, ReadOrWrite, "VORTEX_EURO.NUMOFMODES_VORTEX", NumOfModes_Vortex, 2)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

#End Region

    End Class

End Module
