Imports MecaLibrary
Imports [Select].Pdf

Partial Public Module Wind_ASCE7
    Partial Public Class clsWind_ASCE710

        ''' <summary>
        ''' Stack height, used by Zmean, Q and the shape factor in Calc_Ba.
        ''' </summary>
        Private Function H() As Double
            Dim RisElem As Riser_Elements.clsRisElem
            'Purpose:    To calculate the stack height 

            'Define Variables
            Dim Hght As Double = 0.0
            Dim Hied As Double

            Try
                'Returns the elev of the first riser element
                For Each RisElem In RisElems
                    ' Only the first element is examined. An empty collection returns 0, and so
                    ' does a negative first elevation, since Hght starts at 0 and only rises.
                    If RisElem.Elev > Hght Then Hght = RisElem.Elev
                    Hied = Hght
                    Exit For
                Next

                Return Hght

            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function D() As Double
            Dim Diameter As Double
            'Calculate the equivalent diameter or length of the longer side, of a buildingorother structure, 
            'whichever is smaller, where D is the depth of the building normal to the wind direction in question 
            'and b is the breadth of the building parallel to the wind direction in question.

            'Instantiate the stack elements if empty
            If RisElems Is Nothing Then RisElems = New Riser_Elements.clsRisElem_Collection
            ' RisElems is created empty when missing so that AvgOD can be called. The same D is
            ' reported as both depth and width.
            Diameter = RisElems.AvgOD("Whole Stack", "OD")

            Return Diameter
        End Function


        Private Function Calc_Zmean(Optional ByRef Output As MecaOutput.clsOutput_Collection = Nothing, Optional Units As String = "ENGLISH") As Double
            Try

                ' Zmean is the larger of Zmin and 0.6 * H. For example, H 100 gives 60, so a Zmin
                ' of 30 yields 60. Zmin and H are re-evaluated on each call.
                If (Zmin() > 0.6 * H()) Then
                    Calc_Zmean = Zmin()
                    If Output IsNot Nothing Then Output.Add("Zmean", "Equal to Zmin", Calc_Zmean, Units, Unit_None3)
                Else
                    Calc_Zmean = 0.6 * H()
                    If Output IsNot Nothing Then Output.Add("Zmean", "0.6 * H", Calc_Zmean, Units, Unit_None3)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function Calc_qz(Elev As Double, Optional Units As String = "ENGLISH", Optional output As MecaOutput.clsOutput_Collection = Nothing) As Double
            'Calculate qz, wind velocity pressure, for the elevation provided.  The net force coefficients are dependent on the velocity pressure at height "Elev" 
            '
            'ASCE 7-10 Eqn 27.3-1:   qz = 0.00256 * Kz * Kzt * Kd * V^2 * I   (psf)  or qz = 0.613 * Kz * Kzt * Kd * V^2 * I (Pa)
            'where:
            '   qz = Wind velocity pressure at height z
            '   Kz = Velocity Pressure Exposure Coefficient at Elevation "Elev"
            '   Kzt = Topographic Factor at Elevation "Elev"
            '   Kd = Wind Directionality Factor
            '   V = Basic Wind Speed from ASCE 7-10 Figures 26.5-1A, 26.5-1B, 26.5-1C
            '   I = Importance Factor ASCE 7-10 Table 1.5-2.  This is assumed to be included in the basic wind speed V selected from ASCE 7-10 Figures 26.5-1A, 26.5-1B, 26.5-1C
            '   NOTE: Assuming I = Table 26.6.4

            'The net force coefficients are dependent on the velocity pressure at Elev calculated by Eqn 27.3-1
            'Define Variables

            Try
                Dim Qz As Double

                ' Worked example: Kz 1.0, Kzt 1.0 and V 115 give 0.00256 * 13225 = 33.86.
                Qz = 0.00256 * Calc_Kz(Elev) * Kzt * V ^ 2

                If Units = "ENGLISH" Then
                    If output IsNot Nothing Then output.Add("qz", "0.00256 * Kzt * Kd * V^2 * I", Qz, Units, Unit_WindPress)
                Else
                    ' Both branches store the value under ENGLISH units. Units here only selects
                    ' the formula text shown.
                    If output IsNot Nothing Then output.Add("qz", "0.613 * Kzt * Kd * V^2 * I", Qz, "ENGLISH", Unit_WindPress)
                End If

                Return Qz

            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function Calc_Q(Optional ByRef Output As MecaOutput.clsOutput_Collection = Nothing, Optional Units As String = "ENGLISH") As Double
            Try
                'Circular Structure ASCE 7-10 Eqn 26.11-9.  Calc Gust Factor from Eqn 26.11-6
                ' Q = Sqrt(1 / (1 + 0.63 * ((b + h) / Lz-Mean) ^ 0.63))   (Eqn 27.11-6)
                'where:
                '   b = D = Depth of structure normal to wind direction
                '   h = H = height of structure above grade; and  
                '   Lz-Mean = Integral length scale factor of turbulence at mean height, from Eqn 26.11-16

                'Define Variables
                Dim Q As Double
                Dim Lzmean As Double


                Lzmean = Calc_Lzmean()
                ' Worked example: D 4, H 100 and Lzmean 400 give (104/400)^0.63 = 0.428, then 1/(1
                ' + 0.27) = 0.788, so Q = 0.888. Lzmean must be positive for a meaningful Q.
                Q = Math.Sqrt(1 / (1 + 0.63 * ((Me.D + H) / Lzmean) ^ 0.63))

                If Output IsNot Nothing Then Output.Add("Q", "Sqrt(1/(1+.63*((b+h)/Lzmean)^.63))", Q, Units, Unit_None3)

                Return Q

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the aerodynamic damping ratio and always stores it in Damping_Aero. Out, when
        ''' given, receives each intermediate value.
        ''' </summary>
        Public Function Calc_Ba(FEA As Meca_RisFEA.clsRisFEA, DynMode As Meca_FEA.clsDynMode, Units As String, Optional ByRef Out As MecaOutput.clsOutput_Collection = Nothing) As Double
            Try
                Dim F_structural As Double
                Dim Cf As Double
                Dim Dm As Double
                Dim RHO As Double
                Dim ma As Double
                Dim Ba As Double

                'ASCE 7-10 requires damping ratio in Riser Response analysis.  We assume that all of the 
                'damping is aerodynamic and invoke Eqn 5-1 in Comm 5 of ASCE 7-10 to calc damping ratio.
                'Based upon ASCE 7-10, ASME STS-1 Eqn 3-1.  Appendix E Pg 78.  
                'Eqn 3-1 is for round structures, could use Eqn 5-1 for non-round.Also check Commentary
                'Section 3.2 for definitions of variables.

                ' Eqn 5-1:   Beta_aero = (Cf * Rho * D * Vzmean) / (4 * PI * ma * fn) 

                'Where:
                'Cf = Shape factor of structure type, ASCE 7-10 Table 29.5-1  Assume all stacks are Cylinders
                'Rho = Average mass density of Air for a lifetime wind direction N-S or S-N
                'D = Average diameter of stack at top 1/3 of stack
                'Vzm = Design wind speed at the centroidal elev of upper 1/3 of structure, Ref  Chapter 26 ASCE 7-10 
                'ma = Average mass of top 1/3 of stack.  Assumes included) Use of full cross seectional area of stack;
                'No reduction for internal framing and openings.  Assumes only external loads applied in Dynamic Analysis.
                'ma = Average mass of top 1/3 of stack.  Assume AreasC * t * 0.2883 lb/in3
                'fn = Lowest natural frequency of stack

                'If Damp_Criteria.Criteria_Aero is Manual input, use it
                If Damp_Criteria.Criteria_Aero = "MANUAL" Then
                    ' The manual value bypasses Eqn 5-1 entirely and writes no output rows, but it
                    ' is still stored in Damping_Aero below.
                    Calc_Ba = Damp_Criteria.Ba_Manual
                Else
                    'Assign Variables
                    If DynMode Is Nothing Then DynMode = New Meca_FEA.clsDynMode
                    ' A missing mode is replaced by a new instance, so that instance's default
                    ' Frequency and AirDens feed the formula.
                    F_structural = DynMode.Frequency
                    RHO = DynMode.AirDens

                    If Out IsNot Nothing Then Out.Add("Rho", "Air Density", RHO, Units, Unit_Density_Small)

                    'Calculate Dm as the average stack diameter of the top 1/3 of the stack
                    Dm = FEA.RisElems.AvgOD("Top Third", "WindOD")
                    If Out IsNot Nothing Then Out.Add("Dm", "Average Diameter ", Dm, "ENGLISH", Unit_Len_Big)

                    'Calculate Cf the shape factor which depends on the diameter (Dm) (which changes with height) and
                    'height of structure and assume it is a Cylinder, Eqn Fig 29.5-1.  Critical, since function of 
                    'average/max diameters.  Thus, easy for user to change these parameters, but not Cf.
                    Cf = Calc_Shape_Factor_Round(Dm, H, H + Base_Dist)
                    If Out IsNot Nothing Then Out.Add("Cf", "Shape factor of Cylinder", Cf, "ENGLISH", Unit_None3)

                    'Calculate ma.  Avg Mass of stack over the Top 1/3 of the Stack.
                    Dim X1 As Double = FEA.RisElems.StackHt()
                    ' The range runs from the full stack height down to two thirds of it. For
                    ' example, a 90 ft stack gives 90 and 60, which is the top third.
                    Dim X2 As Double = 2 * X1 / 3
                    ma = FEA.Avg_Weight_of_Range(X1, X2)
                    If Out IsNot Nothing Then Out.Add("ma", "Average mass of top 1/3 of stack", ma, Units, Unit_WtUni)

                    'Calculate Vzmean.  For this we simply use the function Calc_Vzmean
                    'which is used in the Wind Pressures also.  Since Wind area is TOTAL projected area,
                    'this calc is based upon z = 0.6 * H.
                    Dim test As Double = Cf * Dm * DynMode.AirDens

                    'Calculate Beta = (Cf * Rho * D * Vzmean) / (4 * PI * ma * fn) 
                    Ba = (test * Calc_Vzmean()) / (4 * Math.PI * ma * F_structural)
                    ' Worked example: Cf 0.7, Rho 0.0024, Dm 5, Vzmean 100, ma 50 and f 0.5 give
                    ' 0.84 / 314.16 = 0.00267. A zero ma or frequency gives Infinity or NaN rather
                    ' than an error, since this is Double division.
                    If Out IsNot Nothing Then Out.Add("Ba", "Aerodynamic Damping (Eqn 5-1): (Cf*Rho*Dm*Vzmean) / (4*PI*ma*f)", Ba, Units, Unit_None4)

                    Calc_Ba = Ba

                End If

                'Set the instance property Damping_Aero
                Damping_Aero = Calc_Ba

                Return Calc_Ba
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Inside this method the name _FEA is the parameter, which hides the field of the same
        ''' name. The method returns the report rows and also refills WindLoads, List_Elev and
        ''' WindPress on the instance.
        ''' </summary>
        Public Function Calc_Wind_Press(_FEA As Meca_RisFEA.clsRisFEA, Units As String, ByRef TOC As MecaOutput.clsTOC_Collection) As MecaOutput.clsOutput_Collection
            'Define Variables
            Dim DynMode As Meca_FEA.clsDynMode 'The lowest frequency dynamic mode 
            Dim Elev As Double
            Dim Bot As Double
            Dim Load As Double
            Dim Press As Double
            Dim kz As Double
            Dim G As Double
            Dim Qz As Double
            Dim count As Integer
            Dim Ba As Double
            Dim Out As MecaOutput.clsOutput_Collection
            Dim WindProjArea As Double

            Dim RisElem As Riser_Elements.clsRisElem

            Try
                'Set the instance properties used by the wind calculations.
                'Also have to get Wind Areas for the stack, beacuse the amount of wind load is based
                'upon the wind area, not diameter of the Member.
                FEA = _FEA
                RisElems = _FEA.RisElems
                ' DynModes(0) is taken as the lowest mode, so the FEA must hold at least one
                ' dynamic mode before this runs.
                DynMode = FEA.DynModes(0)

                Base_Dist = FEA.RefElevs.Base_Dist
                Out = New MecaOutput.clsOutput_Collection
                'Clear the WindLoads to allow new ones to be set
                WindLoads.Clear()

                'Create Header
                Out.AddBlank()
                Dim GenHdr As String = "ASCE 7-10 Wind Pressures"
                Dim GenComment As String

                If Nat_Freq > 1 Then
                    GenComment = "The lowest nat freq for stack is > 1 Hz, so stack is not a flexible structure"
                Else
                    GenComment = "Pressures calculated based upon lowest natural frequency"
                End If

                Out.AddHdr(GenHdr, GenHdr, GenComment)
                Out.AddBlank()

                Out.Add2Col("V:  Wind Speed           ", V, Unit_Velocity, "f:   Natural Frequency", Nat_Freq, Unit_Hz)
                Out.Add2Col("   ", "", Unit_String, "Exp: Exposure Category", "  " & Exposure, Unit_String)
                Out.Add2Col("D:  Structure Depth      ", Me.D, Unit_Len_Big, "b: Structure Width", Me.D, Unit_Len_Big)
                Out.Add2Col("B:  Damping Coeff. (beta)   ", Me.Beta, Unit_None3, "Zmin:    Const from Table 6-2", Me.Zmin, Unit_None3)
                Out.Add2Col("ATri:  Const from Table 6-2", Me.Atri, Unit_None3, "Btri:    Const from Table 6-2", Me.Btri, Unit_None3)
                Out.Add2Col("Amean: Const from Table 6-2", Me.Amean, Unit_None3, "Bmean:   Const from Table 6-2", Me.Bmean, Unit_None3)
                Out.Add2Col("C:     Const from Table 6-2", Me.C, Unit_None3, "Epsilon: Const from Table 6-2", Me.Eps, Unit_None3)
                Out.Add2Col("Stack Elev Above Grade   ", Base_Dist, Unit_Elev, "Stack Enclosed to Elev", Encl_Elev, Unit_Elev)
                Out.AddBlank()

                Dim Ba_out As New MecaOutput.clsOutput_Collection
                Ba = Calc_Ba(FEA, DynMode, Units, Ba_out)
                Out.Add(Ba_out)
                Dim Zmean As Double = Calc_Zmean(Out, Units)
                Dim Izmean As Double = Calc_Izmean(Out, Units)
                Dim Lzmean As Double = Calc_Lzmean(Out, Units)
                Dim Q_gust As Double = Calc_Q(Out, Units)
                Out.Add("Kd", "Directionality factor", Kd, Units, Unit_None3)
                Out.Add("Kzt", "Terrain factor", Kzt, Units, Unit_None3)

                Dim FLEXIBLE As Boolean = IsFlexible(Out)
                G = Calc_G(Out)
                Qz = 0.00256 * V ^ 2

                If Units = "ENGLISH" Then
                    Out.Add("qz", "0.00256 * Kzt * Kd * V^2 ", Qz, Units, Unit_WindPress)
                Else
                    Out.Add("qz", "0.613 * Kzt * Kd * V^2 ", Qz, "ENGLISH", Unit_WindPress)
                End If

                Out.AddBlank()

                Dim List_KZ As New ArrayList
                Dim List_QZ As New ArrayList
                Dim List_Bot_Elev As New ArrayList
                Dim List_Area As New ArrayList
                Dim List_Uld As New ArrayList
                Dim List_Force As New ArrayList

                ' List_Elev and WindPress belong to the instance, not this call, so they are
                ' cleared here. Otherwise a second call would append to the previous rows and the
                ' old Total row.
                List_Elev.Clear()
                WindPress.Clear()

                For count = 0 To RisElems.Count - 1
                    RisElem = RisElems.Item(count)
                    WindProjArea = RisElem.WindAreas.Total()
                    Elev = RisElem.Elev
                    Bot = RisElems.ElBot(RisElem)  'Returns Elev Bot of Riser Element
                    KZ = Calc_Kz(Elev + FEA.RefElevs.Base_Dist)
                    List_Elev.Add(RisElem.Elev)
                    List_KZ.Add(KZ)
                    Press = Calc_qz(Elev)
                    List_QZ.Add(Press)
                    ' Every element uses the single gust factor G computed above for the whole
                    ' stack.
                    Press = Press * G
                    WindPress.Add(Press)
                    List_Bot_Elev.Add(Bot)
                    List_Area.Add(RisElem.WindAreas.Total())
                    Load = Press * RisElem.WindAreas.Total
                    List_Uld.Add(Load)
                    ' Total force on an element is its uniform load times its length. For example,
                    ' a load of 40 from Bot 40 to Elev 50 gives 400.
                    List_Force.Add(Load * (Elev - Bot))
                    ' The member at each index gets the load of the element at the same index, so
                    ' FEA.Members must hold at least as many items as RisElems.
                    Dim Member_Number As Integer = FEA.Members.Item(count).Num
                    ' Units is a key and added to Description
                    WindLoads.AddMembUni_lb_per_ft("Wind Load Uniform", Member_Number, Load, "Wind")
                Next

                Dim Table1 As New MecaTables.clsTableData
                With Table1
                    .Cols.AddCol("Elevation", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, List_Elev, "ENGLISH", Units)
                    .Cols.AddCol("Kz", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, List_KZ, "ENGLISH", Units)
                    .Cols.AddCol("Qz", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, List_QZ, "ENGLISH", Units)
                    .Cols.AddCol("Pressure", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, WindPress, "ENGLISH", Units)
                    .SetAll("    ", "", "", 15, 85, Font_Normal, Font_Normal, True, False, False, True, True, HorizontalAlignment.Left, False)
                    .AddNote("Pressure = Qz * G")
                    .AddNote("Kz = 2.01 * (Elevation / Zg)^(2/Alpha)  [If Elevation > 15 ft (4.572 m)]")
                    .AddNote("Kz = 2.01 * (15 / Zg)^(2/Alpha)         [If Elevation <= 15 ft (4.572 m)]")
                End With
                Out.AddTable(Table1)
                Out.AddBlank()

                'Add Total row to Uniform and Bottom Table.
                List_Elev.Add("Total")
                List_Bot_Elev.Add("")
                WindPress.Add("")
                ' Each sum is evaluated before its own Add runs, so the total covers only the
                ' element rows.
                List_Area.Add(Arraylist_Summation(List_Area))
                List_Uld.Add("")
                List_Force.Add(Arraylist_Summation(List_Force))

                'Create the wind loads table
                Dim Table2 As New MecaTables.clsTableData
                With Table2
                    .Cols.AddCol("Top", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, List_Elev, "ENGLISH", Units)
                    .Cols.AddCol("Bot", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, List_Bot_Elev, "ENGLISH", Units)
                    .Cols.AddCol("Wind", "Press", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, WindPress, "ENGLISH", Units)
                    .Cols.AddCol("Wind", "Area", Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, List_Area, "ENGLISH", Units)
                    .Cols.AddCol("Uniform", "Load", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, List_Uld, "ENGLISH", Units)
                    .Cols.AddCol("Total", "Load", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, List_Force, "ENGLISH", Units)
                    .SetAll("Wind Loads", "Wind Loads Applied to Stack", "", 12, 85, Font_Normal, Font_Normal, True, True, True, True, False, HorizontalAlignment.Center, False)
                End With
                Out.AddTable(Table2)
                Out.AddBlank()

                'Return the table of wind loads calculated
                Return Out

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function Calc_Shape_Factor_Round(OD As Double, Optional Ht As Double = 0, Optional Elev As Double = 0) As Double
            'ASCE 7-10 Fig 29.5-1  Round.   We assume vertical cylinder to determine Cf in Commentary ASCE 7-10
            'Wind and Seismic Effects 29.5.1 Wind, Along-Wind Direction. 
            'The values given in Fig. 29.5-1 were found by considering the inward and outward force on the cross section 
            'and adding these forces vectorially to obtain a net force in the along wind direction. 

            'Define Variables
            Dim Aspect_Ratio As Double
            Dim qz As Double

            'Assign Variables
            Dim Shape_Factor As Double

            Try
                'Calc some values needed to get tha shape factor
                If Ht = 0 Then Ht = RisElems.StackHt()
                ' Zero counts as not supplied for Ht and Elev, and both fall back to the stack
                ' height. Calc_Ba passes H + Base_Dist as Elev, so qz is taken at the top above
                ' grade.
                If Elev = 0 Then Elev = RisElems.StackHt()

                ' Example: Ht 100 over OD 4 gives 25, which lands in the 7 to 25 band, not the >
                ' 25 one. An OD of zero with a positive Ht gives an infinite ratio, which lands in
                ' the > 25 band.
                Aspect_Ratio = Ht / OD
                ' Example for the check below: OD 4 with qz 25 gives 4 * 5 = 20, above 2.5, so the
                ' lower Cf range of 0.5 to 0.7 applies.
                qz = Calc_qz(Elev)
                'Per comments in Pg 393 of ASCE 7-10, if D * sqrt(qz) (psf) greater than 2.5, we need to interpolate for Cf
                'per Fig 29.5-1.  Also note conversion factor when using V(m/s) to qz (N/m2).
                If OD * qz ^ 0.5 > 2.5 Then
                    'Cf requires interpolation
                    If (Aspect_Ratio > 25) Then
                        Shape_Factor = 0.7
                    ElseIf (Aspect_Ratio <= 25) And (Aspect_Ratio > 7) Then
                        MecaFunctions.Interpolate(0.6, Shape_Factor, 0.7, 7, Aspect_Ratio, 25)
                    Else '(Aspect_Ratio <= 7) 
                        MecaFunctions.Interpolate(0.5, Shape_Factor, 0.6, 1, Aspect_Ratio, 7)
                    End If

                Else
                    ' A product of 2.5 or less, including an OD of zero, uses this higher range of
                    ' 0.7 to 1.2. The bands meet at ratios 7 and 25.
                    If (Aspect_Ratio > 25) Then
                        Shape_Factor = 1.2
                    ElseIf (Aspect_Ratio <= 25) And (Aspect_Ratio > 7) Then
                        MecaFunctions.Interpolate(0.8, Shape_Factor, 1.2, 7, Aspect_Ratio, 25)
                    Else '(Aspect_Ratio <= 7) 
                        MecaFunctions.Interpolate(0.7, Shape_Factor, 0.8, 1, Aspect_Ratio, 7)
                    End If

                End If

                Return Shape_Factor

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function Wind_Convert(Gust_Seconds As Double, Recurrence As Double) As Double
            'Convert the base wind speed from that at the height above ground Elev to a 3 second gust wind speed.
            'The 3 second gust wind speed follows ASCE 7-10, Fig 26.5-1B

            'Define Variables
            Dim vcalc As New Module_Wind.clsWindSpeed

            Try
                'Convert the wind speed for height above ground Elev
                vcalc.SetAll(V, 3, 50)
                ' V is read on every call and treated as a 3 second, 50 year gust, so the result
                ' follows the current V.
                Wind_Convert = vcalc.Convert_Wind_Speed(Gust_Seconds, Recurrence)
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function IsFlexible(Optional Output As MecaOutput.clsOutput_Collection = Nothing) As Boolean
            'This function checks if the structure is a flexible or rigid structure according to what is stated in ASCE 7-10 Section 26.2.
            'ASCE 7-10 states:
            '   Rigid Structure - shall be considered as a structure whose fundamental frequency is greater than or equal to 1 Hz.
            '   Flexible (or Dynamically Sensitive) Structure - shall be defined as a structure whose fundamental frequency is less than 1 Hz.
            ' Note if f < 0.25 Hz, should be a Dynamic Analysis.
            Try
                ' The test is strictly less than 1, so exactly 1 Hz returns False and counts as
                ' rigid.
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
            Catch ex As Exception
                Throw
            End Try
        End Function


        Public Function UserInput_Setup(Units As String) As MecaInput.clsUserInputCollection
            Dim Inputs As New MecaInput.clsUserInputCollection
            Try
                With Inputs
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)
                    .Add("V", "Design Wind Speed", V, "ENGLISH", Unit_Velocity, , "Wind speed based upon 50 year return, 3 second gust")
                    Dim List As New ArrayList()
                    List.Add("A")
                    List.Add("B")
                    List.Add("C")
                    List.Add("D")
                    Dim Tip As String = "A = City Center, B = Urban or Suburban Area, C = Open Terrain, D = Open water"
                    .AddDropDown("Exposure", "Terrain Exposure", Exposure, List, Tip)

                    Dim tooltip As String = MultiLine("ASCE 7-10 Table 26.6-1 Recommends using a Kd of 0.95",
                                                      "ASME STS-1 recommends using a Kd = 1.0",
                                                      "It is worth noting that ASCE 7-10 Table 26.6-1 increased Kd to be 1.0",
                                                      "and added a note that indicates 'Directionality factor Kd = 0.95 shall",
                                                      "be permitted for round structures with nonaxisymmetric structural systems.")
                    .Add("Kd", "Wind Directionality Factor", Kd, "ENGLISH", Unit_None3, , tooltip)
                End With
                ' The collection is kept in UserInput because UserInput_GetFromForm reads from it,
                ' so Setup must run first.
                UserInput = Inputs
                'Return the UserInput data
                Return Inputs

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Sub UserInput_GetFromForm(dgv As DataGridView, Units As String)
            Try
                'Assume that the Inputs are already populated
                V = UserInput.GetValFromDGV("V", Units, dgv)
                Exposure = UserInput.GetValFromDGV("Exposure", Units, dgv)
                Kd = UserInput.GetValFromDGV("Kd", Units, dgv)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Function Clone() As clsWind_ASCE710
            ' Only V, Exposure and Kd are carried over. FEA, RisElems, loads and all other members
            ' start as in a new instance.
            Dim W As New clsWind_ASCE710
            With W
                .V = V
                .Exposure = Exposure
                .Kd = Kd
            End With
            Return W
        End Function

        Public Sub StdWindCombinations(ByRef Combos As Meca_Loading.clsLoadCombo_Collection, Stress_ASD As Boolean, SF As Single, IsGuyed As Boolean, Codes As Module_Codes.clsCodes)
            Dim LoadFacs As New Meca_Loading.clsLoadFac_Collection
            Try
                'Set the load combinations based upon user input and Codes
                If Stress_ASD Then 'Bases stresses on ASD
                    'ASCE 7-10 Sec 2.4  ASD Loads
                    Combos.Description.Add("  Based upon ASCE 7-10 for ASD Loads (Sec 2.4)")
                    'Dead + Wind
                    LoadFacs.Clear()
                    LoadFacs.AddDead(1.0)
                    LoadFacs.AddWind(0.6)
                    ' LoadFacs is cleared and refilled for every combination, so each combination
                    ' is given LoadFacs.Clone rather than the shared collection.
                    Combos.AddGuyorSelf("D+0.6*W", True, True, SF, LoadFacs.Clone, IsGuyed)

                    'Dead + .75 Live + .75*0.6*Wind
                    LoadFacs.Clear()
                    LoadFacs.AddDead(1.0)
                    LoadFacs.AddLive(0.75)
                    ' 0.75 * 0.6 puts a factor of 0.45 on wind.
                    LoadFacs.AddWind(0.75 * 0.6)
                    Combos.AddGuyorSelf("D+0.75*L+0.75*0.6*W", True, True, SF, LoadFacs.Clone, IsGuyed)

                    '0.6 Dead + 0.6 Wind
                    LoadFacs.Clear()
                    LoadFacs.AddDead(0.6)
                    LoadFacs.AddWind(0.6)
                    Combos.AddGuyorSelf("0.6*D+0.6*W", True, False, SF, LoadFacs.Clone, IsGuyed)

                Else
                    'ASCE 7-10 Sec 2.3 Strength Loads
                    Combos.Description.Add("  Based upon ASCE 7-10 for Strength Loads (Sec 2.3)")
                    LoadFacs.Clear()
                    LoadFacs.AddDead(1.2)
                    LoadFacs.AddWind(0.5)
                    Combos.AddGuyorSelf("1.2*D+0.5*W", True, False, SF, LoadFacs.Clone, IsGuyed)

                    LoadFacs.Clear()
                    LoadFacs.AddDead(1.2)
                    LoadFacs.AddLive(1.0)
                    LoadFacs.AddWind(1.0)
                    Combos.AddGuyorSelf("1.2*D+L+W", True, False, SF, LoadFacs.Clone, IsGuyed)

                    LoadFacs.Clear()
                    LoadFacs.AddDead(0.9)
                    LoadFacs.AddWind(1.0)
                    Combos.AddGuyorSelf("0.9*D+W", True, False, SF, LoadFacs.Clone, IsGuyed)

                    LoadFacs.Clear()
                    LoadFacs.AddDead(1.0)
                    LoadFacs.AddWind(1.0)
                    Combos.AddGuyorSelf("D+W", False, True, SF, LoadFacs.Clone, IsGuyed)

                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub StdSeismicCombinations(ByRef Combos As Meca_Loading.clsLoadCombo_Collection, Stress_ASD As Boolean, SF As Single, IsGuyed As Boolean, Codes As Module_Codes.clsCodes)
            Dim LoadFacs As New Meca_Loading.clsLoadFac_Collection
            Try

                ' With Code_Seismic_None, no combinations or description lines are added.
                If Not Codes.Seismic = "Code_Seismic_None" Then

                    'ASCE 7-10 seismic loads are strength level loads.  When the seismic criteria
                    'selected uses ASD loads, the Stress Factor is divided by 1.5.
                    If Codes.SeismicBasis = "ASD" Then
                        ' SF is passed by value, so the reduction applies only to the combinations
                        ' built in this call. For example, 1.33 becomes 0.887.
                        SF = SF / 1.5
                        With Combos.Description
                            .Add("  Since ASCE 7-10 is based upon Strength loads for seismic and the seismic criteria selected")
                            .Add("  uses ASD loads, we adjust the Stress Factor by dividing it by 1.5.  SF = " & Format(SF, "#.###"))
                        End With
                    Else

                    End If

                    If Stress_ASD Then 'Bases stresses on ASD
                        'Treat Seismic as strength, increase the factors by 1.33, then combine with 1.2D + 0.5L...
                        'To get overall factors of D+0.7S, D+0.75L+0.75*0.7*S 
                        'do not reduce Seismic load based upon Duty Cycle ASCE 7-10, 26.9-4, since ASD loads.
                        Combos.Description.Add("  Based upon ASCE 7-10 for ASD Loads (Sec 2.4)")

                        'ASCE 7-10 Sec 2.4  ASD Loads
                        'Dead + Seismic,  0.7 Vert
                        LoadFacs.Clear()
                        LoadFacs.AddDead(1.0)
                        LoadFacs.AddSeismic(0.7)
                        LoadFacs.AddSeismicVer(1)
                        Combos.AddGuyorSelf("D + 0.7*(Eh+Ev)", True, True, SF, LoadFacs.Clone, IsGuyed)

                        'Dead + Live + Seismic per Commentary ASCE 7-10 Chapter 3 Pg 59
                        LoadFacs.Clear()
                        LoadFacs.AddDead(1.0)
                        LoadFacs.AddLive(0.75)
                        ' 0.75 * 0.7 puts a factor of 0.525 on the horizontal seismic load.
                        LoadFacs.AddSeismic(0.75 * 0.7)
                        Combos.AddGuyorSelf("D+0.75*L+0.75*0.7*(Eh+Ev)", True, True, SF, LoadFacs.Clone, IsGuyed)

                        'Uplift Combination, ASCE 7-10 Eqn 9-7.
                        LoadFacs.Clear()
                        LoadFacs.AddDead(0.6)
                        LoadFacs.AddSeismic(0.7)
                        Combos.AddGuyorSelf("0.6*D+0.7*(Eh-Ev)", True, False, SF, LoadFacs.Clone, IsGuyed)
                    Else
                        'Per Commentary 3.1 of ASCE 7-10 we treat the E load as Strength level Loads
                        Combos.Description.Add("  Based upon ASCE 7-10 for Strength Loads (Sec 2.3)")
                        LoadFacs.Clear()
                        LoadFacs.AddDead(1.2)
                        LoadFacs.AddLive(1.0)
                        LoadFacs.AddSeismic(1.0)
                        LoadFacs.AddSeismicVer(1.0)
                        Combos.AddGuyorSelf("1.2*D+1.0*L+1.0*(Eh+Ev)", True, False, SF, LoadFacs.Clone, IsGuyed)
                        LoadFacs.Clear()
                        LoadFacs.AddDead(0.9)
                        LoadFacs.AddSeismic(1.0)
                        ' The negative vertical factor gives this combination the Eh - Ev sign.
                        LoadFacs.AddSeismicVer(-1.0)
                        Combos.AddGuyorSelf("0.9*D+1.0*(Eh-Ev)", True, False, SF, LoadFacs.Clone, IsGuyed)

                        LoadFacs.Clear()
                        LoadFacs.AddDead(1.0)
                        LoadFacs.AddSeismic(0.7)
                        Combos.AddGuyorSelf("D+0.7*(Eh-Ev)", False, True, SF, LoadFacs.Clone, IsGuyed)
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub


    End Class


End Module
