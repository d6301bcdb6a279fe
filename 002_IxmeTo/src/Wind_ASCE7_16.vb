' Computes ASCE 7-16 wind pressures and loads on a stack modelled as a chain of riser elements,
' and builds the matching user inputs and load combinations. Calc_Wind_Press drives the run: it
' stores the FEA model, riser elements and base distance in class fields, then calls Calc_Ba,
' Calc_Ke, IsFlexible and the shared factor routines, writing each result into one output
' collection. For every riser element it turns the velocity pressure and gust factor into a
' uniform wind load on the matching FEA member and tabulates the results. UserInput_Setup fills
' the UserInput field that UserInput_GetFromForm later reads, so the two must run in that order.
' StdWindCombinations and StdSeismicCombinations add factored ASD or strength combinations to a
' caller's combination collection.
Option Explicit On
Imports MecaLibrary
Imports MecaLibrary.Constants
Imports MecaLibrary.MecaEnum
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaInput
Imports Microsoft.VisualBasic.Constants
Imports MecaLibrary.MembJointLoads


Partial Public Module Wind_ASCE7

    Partial Public Class clsWind_ASCE716

        ''' <summary>
        ''' Returns the aerodynamic damping ratio Ba, either the manual value from Damp_Criteria or
        ''' Cf·Dm·Rho·Vzmean/(4·π·ma·f) from the supplied dynamic mode and the stack's top third.
        ''' When Out is given, each intermediate value is added to it so the caller can print the
        ''' derivation.
        ''' </summary>
        Public Function Calc_Ba(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal DynMode As Meca_FEA.clsDynMode, ByVal Units As String, Optional ByRef Out As clsOutput_Collection = Nothing) As Double
            Dim Ba As Double
            Try

                If Damp_Criteria.Criteria_Aero = "MANUAL" Then
                    Ba = Damp_Criteria.Ba_Manual
                Else

                    ' A missing mode is replaced by a fresh clsDynMode so the Frequency and
                    ' AirDens reads below do not fail on Nothing.
                    If DynMode Is Nothing Then DynMode = New Meca_FEA.clsDynMode

                    Dim Freq As Double = DynMode.Frequency
                    Dim Rho As Double = DynMode.AirDens
                    If Out IsNot Nothing Then Out.Add("Rho", "Air Density", Rho, Units, Unit_Density_Small)

                    ' Mean wind diameter over the top third of the stack, which is the zone whose
                    ' properties drive the damping term.
                    Dim Dm As Double = FEA.RisElems.AvgOD("Top Third", "WindOD")
                    If Out IsNot Nothing Then Out.Add("Dm", "Average Diameter ", Dm, "ENGLISH", Unit_Len_Big)

                    ' Passing H() + Base_Dist as the elevation makes Calc_Shape_Factor_Round take
                    ' qz at the stack top above grade rather than at the stack height alone.
                    Dim Cf As Double = Calc_Shape_Factor_Round(Dm, H(), H() + Base_Dist)
                    If Out IsNot Nothing Then Out.Add("Cf", "Shape factor of Cylinder", Cf, "ENGLISH", Unit_None3)

                    Dim L As Double = FEA.RisElems.StackHt
                    ' Average weight between the full stack height L and 2L/3, i.e. the top third;
                    ' for L = 90 ft that is the range from 90 ft to 60 ft.
                    Dim ma As Double = FEA.Avg_Weight_of_Range(L, (2 * L / 3))
                    If Out IsNot Nothing Then Out.Add("ma", "Average mass of top 1/3 of stack", ma, Units, Unit_WtUni)

                    ' Vzmean is requested in English units with its first optional argument left
                    ' at its default. A zero frequency or zero mass in the denominator would give
                    ' an infinite or undefined Ba.
                    Ba = (Cf * Dm * DynMode.AirDens * Calc_Vzmean(, "ENGLISH")) / (4 * Math.PI * ma * Freq)

                    If Out IsNot Nothing Then Out.Add("Ba", "Aerodynamic Damping (Eqn 5-1): (Cf*Rho*Dm*Vzmean) / (4*PI*ma*f)", Ba, Units, Unit_None4)

                End If

                ' Both branches store the result in Damping_Aero, so other members reading that
                ' field see the latest value whichever path was taken.
                Damping_Aero = Ba
                Return Ba
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        ''' <summary>
        ''' Ground elevation factor Ke = e^(-0.0000362·Altitude), with Altitude taken in feet. At
        ''' 5000 ft this gives e^(-0.181) ≈ 0.834. At zero altitude it gives exactly 1.
        ''' </summary>
        Function Calc_Ke(Optional ByVal Units As String = "ENGLISH", Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Dim Ke As Double = Math.Exp(-0.0000362 * Altitude)
            ' A negative altitude would push the exponential above 1, so Ke is capped at 1 and
            ' never increases the wind load.
            If Ke > 1 Then Ke = 1
            If Output IsNot Nothing Then
                Output.Add("Zg", "Elevation above Sea Level", Altitude, "ENGLISH", Unit_Len_Big0)
                ' Only the label printed beside Ke depends on Units; the value added is the same
                ' in both cases.
                Select Case Units
                    Case "METRIC"
                        Output.Add("Ke", "Ground Elevation Factor: Ke = e^-(0.000119*Zg) {Table 26.9-1}", Ke, "ENGLISH", Unit_None3)
                    Case Else
                        Output.Add("Ke", "Ground Elevation Factor: Ke = e^-(0.0000362*Zg) {Table 26.9-1}", Ke, "ENGLISH", Unit_None3)
                End Select
            End If
            Return Ke
        End Function

        ''' <summary>
        ''' Builds the full wind report and the member wind loads for the given FEA model. Class
        ''' fields are set first, then the site and dynamic factors are written, then each riser
        ''' element gets a pressure, a uniform load and a total load. The load goes to WindLoads and
        ''' the row goes to two tables.
        ''' </summary>
        Function Calc_Wind_Press(ByVal _FEA As Meca_RisFEA.clsRisFEA, ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            Try
                ' These fields must be set before any helper runs, because Calc_Ba and
                ' Calc_Shape_Factor_Round read RisElems and Base_Dist from the class rather than
                ' from parameters.
                FEA = _FEA
                RisElems = _FEA.RisElems
                Base_Dist = FEA.RefElevs.Base_Dist
                ' Only the first dynamic mode is used for the damping calculation.
                Dim DynMode As Meca_FEA.clsDynMode = FEA.DynModes(0)

                Dim sOut As New clsOutput_Collection
                ' WindLoads belongs to the class, so it is cleared here to keep a repeated run
                ' from stacking a second set of member loads on the first.
                WindLoads.Clear()
                sOut.AddBlank()

                Dim Header_Notes = "ASCE 7-16 Wind Pressures"
                Dim Notes As String
                ' Only the header note depends on frequency here; the flexible or rigid line comes
                ' later from IsFlexible.
                If Nat_Freq > 1 Then
                    Notes = "The lowest nat freq for stack is > 1 Hz, so stack is not a flexible structure"
                Else
                    Notes = "Pressures calculated based upon lowest natural frequency"
                End If
                sOut.AddHdr(Header_Notes, Header_Notes, Notes, "NEUTRAL", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
                sOut.AddBlank()

                Dim L_List_Elev As New ArrayList
                Dim L_List_Kz As New ArrayList
                Dim L_List_Qz1 As New ArrayList
                Dim L_List_Ps As New ArrayList

                sOut.Add2Col("V:  Wind Speed           ", V, Unit_Velocity, "f:   Natural Frequency", Nat_Freq, Unit_Hz, "ENGLISH")
                sOut.Add2Col("Zg: Alt above Sea Level", Altitude, Unit_Len_Big, "Exp: Exposure Category", "  " & Exposure, Unit_String, "ENGLISH")
                sOut.Add2Col("D:  Structure Depth      ", D(), Unit_Len_Big, "b: Structure Width", D(), Unit_Len_Big, "ENGLISH")
                sOut.Add2Col("B:  Damping Coeff. (beta)   ", Beta(), Unit_None3, "Zmin:    Const from Table 6-2", Zmin(), Unit_None3, "ENGLISH")
                sOut.Add2Col("ATri:  Const from Table 6-2", Atri(), Unit_None3, "Btri:    Const from Table 6-2", Btri(), Unit_None3, "ENGLISH")
                sOut.Add2Col("Amean: Const from Table 6-2", Amean(), Unit_None3, "Bmean:   Const from Table 6-2", Bmean(), Unit_None3, "ENGLISH")
                sOut.Add2Col("C:     Const from Table 6-2", C(), Unit_None3, "Epsilon: Const from Table 6-2", Eps(), Unit_None3, "ENGLISH")
                sOut.Add2Col("Stack Elev Above Grade   ", Base_Dist, Unit_Elev, "Stack Enclosed to Elev", Encl_Elev, Unit_Elev, "ENGLISH")
                sOut.AddBlank()

                Dim LocSOut As New clsOutput_Collection
                ' Damping output is collected in its own collection and then appended, so its
                ' lines appear as one block after the input summary.
                Dim Ba As Double = Calc_Ba(FEA, DynMode, Units, LocSOut)
                sOut.Add(LocSOut)

                ' The factor routines each append their own lines to sOut, so their order here
                ' sets the order of the printed report.
                Dim Zmean As Double = Calc_Zmean(sOut, Units)
                Dim IZmean As Double = Calc_Izmean(sOut, Units)
                Dim Lzmean As Double = Calc_Lzmean(sOut, Units)
                Dim Q As Double = Calc_Q(sOut, Units)
                sOut.Add("Kd", "Directionality factor", Kd, Units, Unit_None3)
                sOut.Add("Kzt", "Terrain factor", Kzt, Units, Unit_None3)
                Dim Ke As Double = Calc_Ke(Units, sOut)

                Dim IsFlex As Boolean = IsFlexible(sOut)
                ' G is computed in English units because every pressure in the element loop below
                ' is in English units. Units only affects how the tables display values.
                Dim G As Double = Calc_G(sOut, "ENGLISH")

                ' Velocity pressure at the reference height uses only Ke and V. For V = 115 and Ke
                ' = 1 the result is 0.00256·13225 ≈ 33.86. Only the label depends on Units.
                Dim qzH As Double = 0.00256 * Ke * V ^ 2
                If Units = "ENGLISH" Then
                    sOut.Add("qz", "0.00256 * Kzt * Kd * Ke * V^2 ", qzH, Units, Unit_WindPress)
                Else
                    sOut.Add("qz", "0.613 * Kzt * Kd * Ke * V^2 ", qzH, "ENGLISH", Unit_WindPress)
                End If
                sOut.AddBlank()

                Dim L_List_Z As New ArrayList
                Dim L_List_Kz2 As New ArrayList
                Dim L_List_qz As New ArrayList
                Dim L_List_qz_Gh As New ArrayList
                Dim L_List_Area As New ArrayList
                Dim L_List_Load_Uni As New ArrayList
                Dim L_List_Load As New ArrayList
                Dim L_List_View As New ArrayList

                Dim L_List_MemNum As New ArrayList, L_List_DistMin_ft As New ArrayList, L_List_Press As New ArrayList, L_List_Load_Mem As New ArrayList

                ' List_Elev and WindPress are class-level lists, cleared here so each run
                ' tabulates only its own elements.
                List_Elev.Clear()
                WindPress.Clear()

                ' Walks the riser elements in index order. Element i is paired with
                ' FEA.Members.Item(i), so the two collections must have the same count and order.
                For i As Integer = 0 To RisElems.Count - 1
                    With RisElems.Item(i)
                        Dim GwAreaUni As Double = .WindAreas.Total
                        Dim Gh As Double = .Elev
                        ' Gh is the element's top elevation and Gw its bottom elevation. The
                        ' difference gives the element length used for the total load.
                        Dim Gw As Double = RisElems.ElBot(RisElems.Item(i))


                        ' Kz is evaluated at elevation above grade by adding the base distance,
                        ' and is only tabulated.
                        Dim Kzh As Double = Calc_Kz(Gh + FEA.RefElevs.Base_Dist)
                        List_Elev.Add(.Elev)
                        L_List_Kz2.Add(Kzh)
                        Dim qz_Elev As Double = Calc_qz(Gh, "ENGLISH")
                        L_List_qz.Add(qz_Elev)
                        ' Design pressure is qz times the gust factor from Calc_G.
                        Dim Ph As Double = qz_Elev * G
                        WindPress.Add(Ph)
                        L_List_Ps.Add(Gw)
                        L_List_Area.Add(.WindAreas.Total)
                        ' Multiplying pressure by the element's total wind area gives load per
                        ' unit length, which is applied as a uniform member load. For example, 25
                        ' psf on 4 ft of area gives 100 lb/ft, and over an element from 40 ft to
                        ' 50 ft the total load is 1000 lb.
                        Dim LoadW_Uni As Double = Ph * .WindAreas.Total
                        L_List_Load_Uni.Add(LoadW_Uni)
                        L_List_Load_Mem.Add(LoadW_Uni * (Gh - Gw))

                        Dim Memb1 As Integer = FEA.Members.Item(i).Num  ' Index used to refer to Members
                        WindLoads.AddMembUni_lb_per_ft("Wind Load Uniform", Memb1, LoadW_Uni, "Wind")
                    End With
                Next

                Dim WindPress_Table As New clsTableData
                With WindPress_Table
                    .Cols.AddCol("Elevation", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, List_Elev, "ENGLISH", Units)
                    .Cols.AddCol("Kz", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, L_List_Kz2, "ENGLISH", Units)
                    .Cols.AddCol("Qz", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, L_List_qz, "ENGLISH", Units)
                    .Cols.AddCol("Pressure", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, WindPress, "ENGLISH", Units)
                    .SetAll("    ", "", "", 15, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, False, True, True, HorizontalAlignment.Left, False)
                    .AddNote("Pressure = Qz * G")
                    .AddNote("Kz = 2.01 * (Elevation / Zg)^(2/Alpha)  [If Elevation > 15 ft (4.572 m)]")
                    .AddNote("Kz = 2.01 * (15 / Zg)^(2/Alpha)         [If Elevation <= 15 ft (4.572 m)]")
                End With
                sOut.AddTable(WindPress_Table)
                sOut.AddBlank()

                ' The total row is appended only after the first table has been added to sOut. The
                ' second table therefore ends with "Total", the summed wind area and the summed
                ' member load. Empty strings fill the columns that have no total.
                List_Elev.Add("Total")
                L_List_Ps.Add("")
                WindPress.Add("")
                L_List_Area.Add(Arraylist_Summation(L_List_Area))
                L_List_Load_Uni.Add("")
                L_List_Load_Mem.Add(Arraylist_Summation(L_List_Load_Mem))

                Dim WindPressOut As New clsTableData
                With WindPressOut
                    ' The top elevation column reuses List_Elev and the bottom elevation column
                    ' reuses L_List_Ps, which holds each element's bottom elevation.
                    .Cols.AddCol("Top", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, List_Elev, "ENGLISH", Units)
                    .Cols.AddCol("Bot", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_List_Ps, "ENGLISH", Units)
                    .Cols.AddCol("Wind", "Press", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, WindPress, "ENGLISH", Units)
                    .Cols.AddCol("Wind", "Area", Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, L_List_Area, "ENGLISH", Units)
                    .Cols.AddCol("Uniform", "Load", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, L_List_Load_Uni, "ENGLISH", Units)
                    .Cols.AddCol("Total", "Load", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, L_List_Load_Mem, "ENGLISH", Units)
                    .SetAll("Wind Loads", "Wind Loads Applied to Stack", "", 12, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, True, True, False, HorizontalAlignment.Center, False)
                End With

                sOut.AddTable(WindPressOut, )
                sOut.AddBlank()

                Return sOut

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Calculates the shape factor per ASCE 7-16, based upon the stack outer diameter per section 29.5 
        ''' </summary>
        ''' <param name="OD">Outside Diameter of the Stack (bigger than OD of lining)</param>
        ''' <param name="Ht">Total height of stack (bottom of rain cap to foundation).  If no height is entered then it will compute the stack height. [ft]</param>
        ''' <param name="Elev">Elevation of the foundation.  If the elevation is zero then it will use the stack height. [ft]</param>
        ''' <returns></returns>
        Function Calc_Shape_Factor_Round(ByVal OD As Double, Optional ByVal Ht As Double = 0, Optional Elev As Double = 0) As Double
            Dim Cf As Double
            Try
                ' A zero height or zero elevation is treated as not supplied and replaced with the
                ' full stack height.
                If Ht = 0 Then Ht = RisElems.StackHt()
                If Elev = 0 Then Elev = RisElems.StackHt()
                Dim H_over_OD As Double = Ht / OD
                ' qz is taken at Elev; Calc_Ba passes the top elevation above grade here.
                Dim qz As Double = Calc_qz(Elev)

                If OD * (qz ^ 0.5) > 2.5 Then   ' Eqn 29-4, page 276
                    If H_over_OD > 25 Then
                        Cf = 0.7
                    ElseIf H_over_OD <= 25 And H_over_OD > 7 Then
                        ' The bounds handed to Interpolate are the factor at H/OD = 7 and at H/OD
                        ' = 25 for this branch.
                        Interpolate(0.6, Cf, 0.7, 7, H_over_OD, 25)
                    Else
                        Interpolate(0.5, Cf, 0.6, 1, H_over_OD, 7)
                    End If
                Else
                    If H_over_OD > 25 Then
                        Cf = 1.2
                    ElseIf H_over_OD <= 25 And H_over_OD > 7 Then
                        Interpolate(0.8, Cf, 1.2, 7, H_over_OD, 25)
                    Else
                        Interpolate(0.7, Cf, 0.8, 1, H_over_OD, 7)
                    End If
                End If
                ' Formatting with "#.##" rounds Cf to two decimals before converting back. A value
                ' of 0.654 comes back as 0.65.
                Return CDbl(Format(Cf, "#.##"))
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Converts the design speed V to another gust duration and recurrence interval. V is
        ''' declared to the converter as a 3-second gust with a 50-year recurrence, matching the
        ''' note on the V input.
        ''' </summary>
        Function Wind_Convert(ByVal Gust_Seconds As Double, ByVal Recurrence As Double) As Double
            Dim WindSpeedCrive As New clsWindSpeed
            Try
                WindSpeedCrive.SetAll(V, 3, 50)  ' 3 = gust duration (secs)   50 = Recurrence of 50 years
                Wind_Convert = WindSpeedCrive.Convert_Wind_Speed(Gust_Seconds, Recurrence)
                Return Wind_Convert
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns True only when Nat_Freq is below 1 Hz. A frequency of exactly 1 Hz takes the
        ''' rigid branch. When Output is given, a matching sentence and a blank line are added to
        ''' it.
        ''' </summary>
        Private Function IsFlexible(Optional ByVal Output As clsOutput_Collection = Nothing) As Boolean
            Try
                If Nat_Freq < 1 Then
                    IsFlexible = True
                    If Output IsNot Nothing Then
                        Output.AddLine("Per ASCE 7, since f <= 1 Hz the structure is considered to be flexible.")
                        Output.AddBlank()
                    End If
                Else
                    IsFlexible = False
                    If Output IsNot Nothing Then
                        Output.AddLine("Per ASCE 7, since f > 1 Hz the structure is considered to be rigid.")
                        Output.AddBlank()
                    End If
                End If
                Return IsFlexible
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Builds the editable input rows for V, Exposure, Kd and altitude, seeded with the current
        ''' field values. The collection is also stored in UserInput, which UserInput_GetFromForm
        ''' needs, so this must run first.
        ''' </summary>
        Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection
            UserInput_Setup = New clsUserInputCollection
            Try
                With UserInput_Setup

                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)

                    .Add("V", "Design Wind Speed", V, "ENGLISH", Unit_Velocity, "DOUBLE", "Wind speed based upon 50 year return, 3 second gust")

                    Dim ExposureList As New ArrayList
                    ' The exposure drop-down limits the user to categories A through D.
                    ExposureList.Add("A") : ExposureList.Add("B") : ExposureList.Add("C") : ExposureList.Add("D")
                    Dim ExpNotes As String = "A = City Center, B = Urban or Suburban Area, C = Open Terrain, D = Open water"
                    .AddDropDown("Exposure", "Terrain Exposure", Exposure, ExposureList, ExpNotes)

                    Dim KdNotes As String = MultiLine("ASCE 7-10 Table 26.6-1 Recommends using a Kd of 0.95", "ASME STS-1 recommends using a Kd = 1.0", "It is worth noting that ASCE 7-16 Table 26.6-1 increased Kd to be 1.0", "and added a note that indicates 'Directionality factor Kd = 0.95 shall", "be permitted for round structures with nonaxisymmetric structural systems.")
                    ' Kd is left to the user, and the notes explain the choice between 0.95 and
                    ' 1.0.
                    .Add("Kd", "Wind Directionality Factor", Kd, "ENGLISH", Unit_None3, "DOUBLE", KdNotes)

                    Dim AltNotes As String = MultiLine("Enter the altitude above sea level for the structure.  This will reduce the ", "wind load by taking into account that the air is thinner at higher altitudes.", "If you want to be conservative, or if you aren't sure of the altitude, then ", "it is best to enter a value of zero (0), which will result in Ke = 1")
                    .Add("Zg", "Altitude Above Sea Level", Altitude, "ENGLISH", Unit_Len_Big0, "DOUBLE", AltNotes)

                End With

                UserInput = UserInput_Setup
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Reads the four inputs back from the grid by the keys used in UserInput_Setup ("V",
        ''' "Exposure", "Kd", "Zg"). Renaming a key in one method requires the same change in the
        ''' other.
        ''' </summary>
        Sub UserInput_GetFromForm(dgv As DataGridView, ByVal Units As String)
            Try
                V = UserInput.GetValFromDGV("V", Units, dgv)
                Exposure = UserInput.GetValFromDGV("Exposure", Units, dgv)
                Kd = UserInput.GetValFromDGV("Kd", Units, dgv)
                Altitude = UserInput.GetValFromDGV("Zg", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Copies only the four user inputs. FEA, RisElems, WindLoads and the other run state are
        ''' not carried into the copy.
        ''' </summary>
        Function Clone() As clsWind_ASCE716
            Clone = New clsWind_ASCE716
            With Clone
                .V = V
                .Exposure = Exposure
                .Kd = Kd
                .Altitude = Altitude
            End With
        End Function

        ''' <summary>
        ''' Adds the wind combinations for either the ASD set (Sec 2.4) or the strength set (Sec
        ''' 2.3). LoadFac is reused and cleared before each combination. Passing LoadFac.Clone keeps
        ''' later changes to LoadFac out of combinations already added.
        ''' </summary>
        Sub StdWindCombinations(ByRef Combos As Meca_Loading.clsLoadCombo_Collection, ByVal Stress_ASD As Boolean, ByVal SF As Single, ByVal IsGuyed As Boolean, ByVal Codes As clsCodes)
            Dim LoadFac As New Meca_Loading.clsLoadFac_Collection
            Try
                If Stress_ASD = True Then

                    Combos.Description.Add("  Based upon ASCE 7-16 for ASD Loads (Sec 2.4)")

                    LoadFac.Clear()
                    LoadFac.AddDead(1)
                    LoadFac.AddWind(0.6)
                    ' The two Boolean flags differ between combinations and are passed through to
                    ' AddGuyorSelf unchanged.
                    Combos.AddGuyorSelf("D+0.6*W", True, True, SF, LoadFac.Clone, IsGuyed)

                    LoadFac.Clear()
                    LoadFac.AddDead(1)
                    LoadFac.AddLive(0.75)
                    LoadFac.AddWind(0.45) ' 0.75*0.6=0.45  2.4.1-5
                    ' The wind factor combines the live-load companion factor 0.75 with the ASD
                    ' wind factor 0.6.
                    Combos.AddGuyorSelf("D+0.75*L+0.75*0.6*W", True, True, SF, LoadFac.Clone, IsGuyed)

                    LoadFac.Clear()
                    LoadFac.AddDead(0.6) ' 2.4.1-6a
                    LoadFac.AddWind(0.6) ' 2.4.1-6b
                    ' The reduced 0.6 dead load gives the combination where dead load resists wind
                    ' overturning.
                    Combos.AddGuyorSelf("0.6*D+0.6*W", True, False, SF, LoadFac.Clone, IsGuyed)
                Else
                    '---------- Strength Load Combinations - Non-Seismic

                    Combos.Description.Add("  Based upon ASCE 7-16 for Strength Loads (Sec 2.3)")

                    LoadFac.Clear()
                    LoadFac.AddDead(1.2)
                    LoadFac.AddWind(0.5)
                    Combos.AddGuyorSelf("1.2*D+0.5*W", True, False, SF, LoadFac.Clone, IsGuyed)

                    LoadFac.Clear()
                    LoadFac.AddDead(1.2)
                    LoadFac.AddLive(1)
                    LoadFac.AddWind(1)
                    Combos.AddGuyorSelf("1.2*D+L+W", True, False, SF, LoadFac.Clone, IsGuyed)

                    LoadFac.Clear()
                    LoadFac.AddDead(0.9)
                    LoadFac.AddWind(1)
                    Combos.AddGuyorSelf("0.9*D+W", True, False, SF, LoadFac.Clone, IsGuyed)

                    LoadFac.Clear()
                    LoadFac.AddDead(1)
                    LoadFac.AddWind(1)
                    ' Unfactored D+W is added with the flag pattern False, True, which differs
                    ' from the strength combinations above.
                    Combos.AddGuyorSelf("D+W", False, True, SF, LoadFac.Clone, IsGuyed)


                End If

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Adds seismic combinations only when a seismic code is selected; otherwise Combos is left
        ''' untouched. SF is passed by value, so the ASD adjustment below changes only the SF used
        ''' in this call.
        ''' </summary>
        Sub StdSeismicCombinations(ByRef Combos As Meca_Loading.clsLoadCombo_Collection, ByVal Stress_ASD As Boolean, ByVal SF As Single, ByVal IsGuyed As Boolean, ByVal Codes As clsCodes)
            Dim LoadFac As New Meca_Loading.clsLoadFac_Collection
            Try
                If Codes.Seismic <> "Code_Seismic_None" Then

                    'SF = 2/3 * ASCE
                    If Codes.SeismicBasis = "ASD" Then
                        ' When the seismic criteria are ASD-based, the stress factor is divided by
                        ' 1.5, for example 1.0 becomes 0.667. The description line reports the
                        ' adjusted value to three decimals.
                        SF = SF / 1.5
                        With Combos.Description
                            .Add("  Since ASCE 7-16 is based upon Strength loads for seismic and the seismic criteria selected")
                            .Add("  uses ASD loads, we adjust the Stress Factor by dividing it by 1.5.  SF = " & Format(SF, "#.###"))
                        End With
                    Else
                    End If

                    If Stress_ASD = True Then

                        Combos.Description.Add("  Based upon ASCE 7-16 for ASD Loads (Sec 2.4)")

                        LoadFac.Clear()
                        LoadFac.AddDead(1)
                        LoadFac.AddSeismic(0.7)
                        LoadFac.AddSeismicVer(1)
                        Combos.AddGuyorSelf("D + 0.7*(Eh+Ev)", True, True, SF, LoadFac.Clone, IsGuyed)

                        LoadFac.Clear()
                        LoadFac.AddDead(1)
                        LoadFac.AddLive(0.75)
                        ' The seismic factor 0.525 is 0.75·0.7, the live-load companion factor
                        ' times the ASD seismic factor.
                        LoadFac.AddSeismic(0.525)
                        Combos.AddGuyorSelf("D+0.75*L+0.75*0.7*(Eh+Ev)", True, True, SF, LoadFac.Clone, IsGuyed)

                        LoadFac.Clear()
                        LoadFac.AddDead(0.6)  ' 2.4.1-6a
                        LoadFac.AddSeismic(0.7)  ' 2.4.1-7
                        Combos.AddGuyorSelf("0.6*D+0.7*(Eh-Ev)", True, False, SF, LoadFac.Clone, IsGuyed)
                    Else

                        Combos.Description.Add("  Based upon ASCE 7-16 for Strength Loads (Sec 2.3)")

                        LoadFac.Clear()
                        LoadFac.AddDead(1.2)
                        LoadFac.AddLive(1.0)
                        LoadFac.AddSeismic(1.0)
                        LoadFac.AddSeismicVer(1.0)
                        Combos.AddGuyorSelf("1.2*D+1.0*L+1.0*(Eh+Ev)", True, False, SF, LoadFac.Clone, IsGuyed) ' 2.3.1-5

                        LoadFac.Clear()
                        LoadFac.AddDead(0.9) ' 2.3.1-7a
                        LoadFac.AddSeismic(1.0)
                        ' A vertical seismic factor of −1 makes the vertical component subtract,
                        ' giving the Eh−Ev case with the reduced 0.9 dead load.
                        LoadFac.AddSeismicVer(-1.0)
                        Combos.AddGuyorSelf("0.9*D+1.0*(Eh-Ev)", True, False, SF, LoadFac.Clone, IsGuyed)


                        LoadFac.Clear()
                        LoadFac.AddDead(1)
                        LoadFac.AddSeismic(0.7)
                        ' D+0.7·E is added with the flag pattern False, True, like the D+W
                        ' combination in the wind set.
                        Combos.AddGuyorSelf("D+0.7*(Eh-Ev)", False, True, SF, LoadFac.Clone, IsGuyed)

                    End If
                End If

            Catch ex As Exception
                Throw ex
            End Try

        End Sub


    End Class

End Module
