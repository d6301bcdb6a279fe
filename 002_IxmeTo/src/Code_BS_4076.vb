' Runs two checks from BS 4076 on a steel stack model: a vortex-shedding check and a table of
' allowable compressive stress. The vortex class holds K and a town/open flag, which it exchanges
' with a grid and a text file under matching keys. Its Vortex method takes a model, a dynamic
' mode, wind data and damping data, and compares the critical Strouhal velocity with the wind
' speed. When needed, it runs a static solve under unit pressure on a cloned model to get the
' deflection used in C. It then sets Along_Factor and a PASS/FAIL status. The stress class refills
' Allowables with one entry per riser element, prints them as a table, and keeps the worse of two
' actual-stress results by ratio.
Imports System.Math
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaRTB
Imports MecaLibrary.Riser_Elements
Imports Code_Indian.Code_Indian
Imports Code_AISC.Code_AISC
Imports Code_AS1170
Imports Code_BSCP
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.MecaInput
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Meca_FEA

Partial Public Module Code_BS


    Partial Public Class clsVortex_BS4076

        ''' <summary>
        ''' Builds the input rows for this check: a title row, the K factor with its description,
        ''' and the town checkbox. The collection is also stored in Me.UserInput, so the keys "K"
        ''' and "In_Town" must match those used by the grid and file methods below.
        ''' </summary>
        Public Function UserInput_Setup() As clsUserInputCollection
            Dim objInput As New clsUserInputCollection
            Try

                With objInput
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)

                    Dim DescK As String = MultiLine(" Table 4 -Values Of K For different types Of construction",
                                                    " All Welded K = 3 5",
                                                    " Welded With flanged And bolted joints K = 3.0",
                                                    " Bolted riveted Or all riveted K= 2.5")

                    ' K is a multiplier in the C equation, so a higher K raises C and can move the
                    ' stack into a worse band.
                    .Add("K", "Factor based upon type Of construction", Me.K, "ENGLISH", Unit_None3, "DOUBLE", DescK)

                    Dim Desc As String = MultiLine(" Stack In Extensive Town Or IndustrialArea Or",
                                                 " Stack near sea, lake, flat country, Or On Exposed rounded summits")

                    ' The checkbox chooses which pair of C limits Vortex applies: 1.0 and 1.3 in
                    ' town, 0.9 and 1.2 in the open.
                    .AddCheckbox("In_Town", "Is Stack Located In Town?  ", Me.Located_In_Town, Desc)

                End With

                'save UserInput to class
                Me.UserInput = objInput

                Return objInput

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Reads both inputs back from the grid by the keys created in UserInput_Setup, so
        ''' UserInput must have been set up first.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                Me.K = UserInput.GetValFromDGV("K", Units, dgv)
                Me.Located_In_Town = UserInput.GetValFromDGV("In_Town", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Writes the current K and town flag into the grid rows under the same keys that
        ''' UserInput_Setup created.
        ''' </summary>
        Public Sub UserInput_SetValToForm(ByRef dgv As DataGridView, ByVal Units As String)

            Try
                UserInput.SetValToDGV("K", Me.K, Units, dgv)
                UserInput.SetValToDGV("In_Town", Me.Located_In_Town, Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' ReadOrWrite decides whether each LineIO call reads or writes. The last argument given to
        ''' LineIO is False for the town flag and 3.5 for K.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String)
            Try
                LineIO(objSR, objSW, ReadOrWrite, "VORTEX_BS4076.LOCATED_IN_TOWN", Me.Located_In_Town, False)
                LineIO(objSR, objSW, ReadOrWrite, "VORTEX_BS4076.K", Me.K, 3.5)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Copies only the two user inputs. The model, mode, wind and damping references, and
        ''' Along_Factor, are left at their defaults until Vortex sets them again.
        ''' </summary>
        Public Function Clone() As clsVortex_BS4076
            Dim NewVortex As New clsVortex_BS4076

            With NewVortex
                .Located_In_Town = Me.Located_In_Town
                .K = Me.K
            End With

            Return NewVortex
        End Function

        ''' <summary>
        ''' Model heights are stored in feet; multiplying by 0.304801 gives metres for the metric
        ''' formulas below.
        ''' </summary>
        Private Function StackHt() As Double

            StackHt = Me.FEA.RisElems.StackHt() * 0.304801

        End Function

        ''' <summary>
        ''' Sets the stored inputs, writes every intermediate value into the output, and decides
        ''' PASS or FAIL. As a side effect it sets Me.Along_Factor, which is 1.0 unless the result
        ''' falls in the middle C band without a damper. Calc_Vs writes its own lines into the same
        ''' output collection.
        ''' </summary>
        Public Function Vortex(ByVal _FEA As clsRisFEA, _
                               ByVal _DynMode As clsDynMode, _
                               ByVal _Wind As clsWind_BSCP3, _
                               ByVal _DampCriteria As clsDamp_Criteria, _
                               ByVal Units As String, _
                               ByRef TOC As clsTOC_Collection) _
                               As clsOutput_Collection

            Try

                Me.FEA = _FEA
                Me.DynMode = _DynMode
                Me.DeflCriteria = _DeflCriteria

                Me.Wind = _Wind
                Me.DampCriteria = _DampCriteria

                ' The deflection run needs a separate copy of the model so that the unit loads and
                ' the solve do not change the model held in Me.FEA.
                Dim FEA_Defl As New clsRisFEA
                FEA_Defl = Me.FEA.Clone

                Dim Output_Vortex As New clsOutput_Collection
                Dim Fatigue_Msg As String = ""
                ' Vortex can run before any form has been shown; building the inputs here keeps
                ' the UserInput.Output call below from acting on Nothing.
                If Me.UserInput Is Nothing Then
                    Me.UserInput_Setup()
                End If


                With Output_Vortex
                    .Add(Me.UserInput.Output(Units))

                    ' Avg_Weight_of_Range works in feet, so the metre height is converted back
                    ' with 3.2808. The range runs from the full height down to two thirds of it,
                    ' which is the top third. The average follows the corroded setting of the
                    ' model.
                    Dim W As Double = Me.FEA.RisMasses.Avg_Weight_of_Range(Me.StackHt * 3.280829131138021, (2 / 3) * Me.StackHt * 3.280829131138021, Me.FEA.Config.Corroded) * Unit_WtUni.Metric_Per_English
                    .Add("W", "Average uniform mass Of top 1/3 Of stack", W, "METRIC", Unit_WtUni, "METRIC")

                    Dim Dens As Double = Me.DampCriteria.Air_Dens * Unit_Density_Small.Metric_Per_English
                    .Add("Rho", "Air density", Dens, "METRIC", Unit_Density_Small, "METRIC")

                    ' The wind OD averaged over the top third is Dt in both Vcrit and C.
                    Dim Top_OD As Double = Me.FEA.RisElems.AvgOD("Top Third", "WindOD") * 0.304801
                    .Add("Dt", "Average OD Of top 1/3 Of stack", Top_OD, "METRIC", Unit_Len_Big, "METRIC")

                    Dim f As Double = Me.DynMode.Frequency
                    .Add("f", "Natural Frequency Of Mode # " & Me.DynMode.ModeNum.ToString, f, "NONE", Unit_Hz)

                    ' Example: Dt = 1.2 m and f = 1.5 Hz give Vcrit = 5 × 1.2 × 1.5 = 9 m/s.
                    Dim Vcrit As Double = 5 * Top_OD * f                                                            'Para B.3.1
                    .Add("Vcrit", "Critical Strouhal Velocity:  5 * Dt * f  {Para B.3.1}", Vcrit, "METRIC", Unit_Velocity, "METRIC")
                    ' The same Vcrit is listed a second time so that it also shows in English
                    ' units.
                    .Add("Vcrit", "Critical Strouhal Velocity:  5 * Dt * f  {Para B.3.1}", Vcrit, "METRIC", Unit_Velocity, "ENGLISH")

                    Dim Vs As Double = Me.Wind.Calc_Vs(Me.StackHt(), "METRIC", Output_Vortex)                 'Para B.3.1

                    .AddBlank()
                    '======================================================================================================================================
                    Dim Is_Damper_Used_AsString As Boolean
                    ' Only these four device strings count as vortex protection. Any other value,
                    ' including an empty string, leaves the flag False, and the flag decides the
                    ' result once C is above its upper limit.
                    Select Case Me.DampCriteria.Vortex_Device
                        Case "TMD", "TLD", "DampPad", "Strakes"
                            Is_Damper_Used_AsString = True
                        Case Else
                            Is_Damper_Used_AsString = False
                    End Select

                    Dim Is_Strakes_Used As Boolean = If(Me.DampCriteria.Vortex_Device = "Strakes", True, False)

                    ' A critical velocity above the design wind speed ends the check at PASS with
                    ' Along_Factor 1.0, and the deflection solve is skipped.
                    If Vcrit > Vs Then
                        .AddLine("Vcrit > Vs, Severe Oscillation Unlikely and no further Calculation Required")
                        Me.Along_Factor = 1.0
                        Fatigue_Msg = "PASS"
                    Else
                        .AddLine("Vcrit <= Vs, the tendency to oscillate may be estimated by C")
                        Dim FEA_1KN As New clsRisFEA
                        FEA_1KN = FEA_Defl.Clone
                        .AddBlank()
                        '================================================================================
                        Dim aUL As New clsMembJointLoad_Collection

                        Dim C, Dt As Double
                        Dim UnitLoad As Double
                        ' Adds one uniform load per element. It pairs the i-th riser element with
                        ' the i-th member of the cloned model, so the two lists must stay in the
                        ' same index order.
                        For icount As Integer = 0 To FEA_1KN.RisElems.Count - 1
                            Dim aElem As clsRisElem = Me.FEA.RisElems.Item(icount)
                            Dim Elev_Top As Double = aElem.Elev * 0.304801
                            Dim Elev_Bot As Double = Me.FEA.RisElems.ElBot(aElem) * 0.304801
                            Dim Member_Length As Double = Elev_Top - Elev_Bot

                            UnitLoad = 1000

                            Dim Diam As Double = aElem.WindOD * 0.304801
                            Dim WindLoad As Double
                            ' A pressure of 1000 N/m² (1 kN/m²) on the projected width gives a
                            ' line load in N/m. Example: a wind OD of 2 m gives 2000 N/m on that
                            ' member.
                            WindLoad = UnitLoad * Diam
                            aUL.AddMembUni_N_per_m("Unit Load 1 KN/m^2", FEA_1KN.Members(icount).Num, WindLoad, "Vortex")
                        Next
                        'Run Load creation here:
                        Dim Unit_Loads As Bluebit.MatrixLibrary.Vector = FEA_1KN.Create_Load_Vector(aUL, Direction_Vector(1, 0, 0), 1.0)
                        FEA_1KN.Loads = Unit_Loads

                        FEA_1KN.Solve_Linear()
                        Dim Defl As Double
                        Dim CurNodeNum As Integer
                        ' The maximum joint deflection is taken as inches and scaled by 1/12 to
                        ' feet, then by 0.304801 to metres, so that it has the same unit as Dt.
                        Defl = FEA_1KN.JointDefl.Max_Joint_Defl(1, CurNodeNum) * (1 / 12) * 0.304801
                        ' Clears the unit loads from the cloned model after the deflection has
                        ' been read.
                        FEA_1KN.Loads.Clear()

                        '==================================================
                        .Add("Defl", "Deflection resulting from 1 KN/m^2 applied to the stack", Defl, "METRIC", Unit_Len_Big3, "METRIC")


                        'Equation for C is based on Eq B.3.3 from BS 4076-1989 Appendix B
                        C = 0.6 + K * (10 * (Top_OD ^ 2) / W + 1.5 * Defl / Top_OD)                'Para B.3.3
                        ' Example: K = 3.5, Dt = 1.0 m, W = 200 and Defl = 0.04 m give 10/200 =
                        ' 0.05 and 1.5 × 0.04 = 0.06. Then C = 0.6 + 3.5 × 0.11 = 0.985, which
                        ' passes in town (below 1.0) and lands in the middle band in the open.
                        .Add("C", "0.6 + K * (10 * Dt^2 / W  + 1.5 * Defl / Dt)    {Para B.3.3", C, "NONE", Unit_None3)
                        .AddBlank()

                        '======================================================================================================================================
                        If Me.Located_In_Town Then
                            ' In town, C below 1.0 passes with no change to the wind loads.
                            If C < 1.0 Then
                                .AddLine("Since C < 1.0 & Stack in Urban Location --> Oscillations are Unlikely")
                                Me.Along_Factor = 1.0
                                Fatigue_Msg = "PASS"

                            ElseIf C >= 1.0 And C <= 1.3 Then
                                .AddLine("Since 1.0 < C < 1.3 & stack in urban area")
                                .AddLine("Multiply Wind Velocity by C when calculating wind loads")
                                .AddBlank()

                                Me.Along_Factor = C
                                Fatigue_Msg = "PASS"


                            Else
                                .AddLine("Since C > 1.3 And the stack Is in an Urban area")
                                .AddLine("Add A Damper Or Helical Strakes")
                                .AddBlank()

                                Me.Along_Factor = 1.0
                                If Is_Damper_Used_AsString = True Then
                                    .AddLine("--> Since a " & Me.DampCriteria.Vortex_Device & " Is used no further analysis Is required", Color.Green) 'additional/provided
                                    Fatigue_Msg = "PASS"
                                    Me.Along_Factor = 1.0
                                Else
                                    .AddLine("--> Since the stack Is Not fitted with a Damper Or Strakes the Vortex Shedding Is Failing", Color.Red) 'additional/provided 
                                    Fatigue_Msg = "FAIL"
                                    Me.Along_Factor = 1.0
                                End If

                            End If
                        Else                                                 'deserted and not in urban area

                            ' In the open the limits are lower, 0.9 and 1.2, than the 1.0 and 1.3
                            ' used in town.
                            If C < 0.9 Then
                                .AddLine("Since C < 0.9 And the stack Is in an Open area --> Oscillations are Unlikely")
                                .AddBlank()
                                Me.Along_Factor = 1.0
                                Fatigue_Msg = "PASS"


                            ElseIf C >= 0.9 And C <= 1.2 Then
                                .AddLine("Since 0.9 < C < 1.2 & stack Not in Urban Area")
                                .AddLine("Wind velocity to be multiplied by (C+.1) when calculating wind loads")
                                .AddBlank()

                                ' A fitted device keeps the factor at 1.0; without one the factor
                                ' is C + 0.1. With C = 0.985 that is 1.085.
                                If Is_Damper_Used_AsString = True Then
                                    .AddLine("--> Since a " & Me.DampCriteria.Vortex_Device & " Is used no further analysis Is required", Color.Green) 'additional/provided
                                    Fatigue_Msg = "PASS"
                                    Me.Along_Factor = 1.0
                                Else

                                    .AddLine("--> The Static Vortex Shedding Loads are the Along wind loads multiplied by (C+0.1) = " & FmtStr(C + 0.1, 1, 3), Color.Green)                       'calculation
                                    Fatigue_Msg = "PASS"
                                    Me.Along_Factor = C + 0.1
                                End If

                            Else                                                                        'C > 1.2
                                .AddLine("Since C > 1.2 And the stack Is in an Open area --> Use a Damper Or Helical Strakes")
                                .AddBlank()

                                If Is_Damper_Used_AsString = True Then
                                    .AddLine("--> Since a " & Me.DampCriteria.Vortex_Device & " Is used no further analysis Is required", Color.Green) 'additional/provided
                                    Fatigue_Msg = "PASS"
                                    Me.Along_Factor = 1.0
                                Else
                                    .AddLine("--> Since the stack Is Not fitted with a Damper Or Strakes the Vortex Shedding Is Failing", Color.Red)   'additional/provided
                                    Fatigue_Msg = "FAIL"
                                    Me.Along_Factor = 1.0
                                End If


                            End If
                        End If 'from Located_In_Town 
                    End If   'from Vcrit > Vs 
                    '======================================================================================================================================

                    .AddBlank()
                End With


                ' Wraps the body in a header whose status is Fatigue_Msg. The header needs the
                ' result, so it can only be built once all the branches above have run.
                Dim Output_Vortex_BS4076 As New clsOutput_Collection
                With Output_Vortex_BS4076
                    .AddHdr("Vortex Shedding per BS 4076", "Vortex Shedding Analysis per BS 4076 : 1989", "Ref Appendx B 'Wind-excited Oscillations'", Fatigue_Msg)
                    .AddBlank()
                    .Add(Output_Vortex)
                End With

                Return Output_Vortex_BS4076

            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class 'from clsVortex_BS4076




    Partial Public Class clsStress_BS4076
        Private _UserInput As New clsUserInputCollection                    'User Inputs                       (set in Sub Setup in Code_Indian.vb)
        Private _CodeName As String                                         'Code Name                         (set in constructor in Code_Indian.vb)
        Private _CodeDesc As String                                         'Code Desc                         (set in constructor in Code_Indian.vb)
        Private _Allowables As New Code_Indian.clsAllow_Indian_Collection 'Stress Allowables                 (set in Stress_BS4076 in Code_BS_417_Rev88)

        Property UserInput() As clsUserInputCollection                      'User Inputs                       (set in Sub Setup in Code_Indian.vb)
            Get
                Return _UserInput
            End Get
            Set(ByVal value As clsUserInputCollection)
                _UserInput = value
            End Set
        End Property
        Property CodeName() As String                                         'Code Name                         (set in constructor in Code_Indian.vb)
            Get
                Return _CodeName
            End Get
            Set(ByVal value As String)
                _CodeName = value
            End Set
        End Property
        Property CodeDesc() As String                                         'Code Desc                         (set in constructor in Code_Indian.vb)
            Get
                Return _CodeDesc
            End Get
            Set(ByVal value As String)
                _CodeDesc = value
            End Set
        End Property

        ''' <summary>
        ''' Holds one allowable entry per riser element, in element order, as filled by
        ''' Allow_Stress. The type comes from the Indian code classes.
        ''' </summary>
        Property Allowables() As Code_Indian.clsAllow_Indian_Collection
            Get
                Return _Allowables
            End Get
            Set(ByVal value As Code_Indian.clsAllow_Indian_Collection)
                _Allowables = value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new empty collection and does not store it in UserInput, because this check
        ''' takes no user inputs.
        ''' </summary>
        Public Function UserInput_Setup() As clsUserInputCollection
            Try
                Dim objInput As New clsUserInputCollection


                Return objInput


            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
        End Sub


        Public Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String)
        End Sub

        ''' <summary>
        ''' Computes the allowable compressive stress for every riser element, using corroded
        ''' thickness and the yield strength at the hot or cold state the model is set to. It
        ''' refills Allowables in element order and returns a table with the intermediate factors.
        ''' </summary>
        Public Function Allow_Stress(ByVal FEA As clsRisFEA, _
                                     ByVal Units As String, _
                                     ByRef TOC As clsTOC_Collection) _
                                     As clsOutput_Collection

            Dim Output_Stress_BS As New clsOutput_Collection
            Try

                With Output_Stress_BS
                    .AddHdr("Allowable Stress per BS 4076", "Allowable Stress Summary per BS 4076 : 1989", "Ref BS 4076 : 1989 'Specification for Steel Chimneys' Para 4.3.3", "NEUTRAL")

                    '****************************************allowable stress
                    Me.Allowables.Clear()

                    Dim Elevs As New ArrayList
                    Dim he_Ds As New ArrayList
                    Dim D_ts As New ArrayList
                    Dim A, B As New ArrayList
                    Dim Fyld_ksi As New ArrayList
                    Dim As_CompAllow As New ArrayList
                    Dim Ds As New ArrayList
                    Dim ts As New ArrayList
                    Dim he As New ArrayList

                    Dim Pt_Elev, Elev_Bot As Double
                    Dim OD_Met, t_Met, E, Fyld, he_Met As Double
                    Dim he_D As Double
                    Dim D_t As Double = 0.0

                    For iCount As Integer = 0 To FEA.RisElems.Count - 1
                        Dim aElem As clsRisElem = FEA.RisElems(iCount)
                        Pt_Elev = (aElem.Elev) * 0.304801
                        Elev_Bot = FEA.RisElems.ElBot(aElem) * 0.304801

                        'United Kingdom
                        OD_Met = aElem.OD * 0.304801
                        'COLLECT MATERIAL PROPS AT ELEV i.e. MAT ELEV
                        t_Met = aElem.Thick(FEA.Config.Corroded) * 25.4 / 1000
                        E = aElem.E(FEA.Config.Hot) * Unit_Stress.Metric_Per_English
                        Fyld = aElem.Fy(FEA.Config.Hot) * Unit_Stress.Metric_Per_English
                        he_Met = aElem.Leff * 0.304801

                        Dim Allow_BS4076 As New Code_Indian.clsAllow_Indian
                        With Allow_BS4076
                            .t = t_Met
                            ' OD minus one wall thickness is the mean of the outer and inner
                            ' diameters, the D that the slenderness ratios use.
                            .D = OD_Met - .t

                            'calc A factor
                            he_D = he_Met / .D
                            ' Below 21, A is 1. At 21 the formula gives about 1/(0.84 + 0.399²) ≈
                            ' 1.001, so A barely jumps at the limit. Example: he/D = 30 gives
                            ' 0.57² = 0.3249 and A = 1/1.1649 ≈ 0.858.
                            If he_D < 21.0 Then
                                .A = 1.0
                            Else
                                .A = 1.0 / (0.84 + (0.019 * he_Met / .D) ^ 2)
                            End If

                            D_t = .D / .t
                            'calc B factor
                            If D_t < 130.0 Then
                                .B = 1.0
                            Else
                                .B = 270.0 * (.t / .D) * (1.0 - 67.0 * (.t / .D))
                            End If

                            ' Example: Fyld = 250 with A = 0.858 and B = 0.898 gives 0.5 × 250 ×
                            ' 0.858 × 0.898 ≈ 96.3, in the same stress unit as Fyld.
                            .Allow = 0.5 * Fyld * .A * .B
                        End With

                        ' The table lists each element at its bottom elevation, shifted by the
                        ' reference elevation adjustment of the model.
                        Elevs.Add(Elev_Bot + FEA.RefElevs.Elev_Adj)
                        he_Ds.Add(he_D)
                        D_ts.Add(D_t)
                        A.Add(Allow_BS4076.A)
                        B.Add(Allow_BS4076.B)
                        ' Yield and allowable are divided by 1000 to suit the larger stress unit
                        ' of the table columns. The allowable stored in Allowables is not divided.
                        Fyld_ksi.Add(Fyld / 1000)
                        As_CompAllow.Add(Allow_BS4076.Allow / 1000)
                        he.Add(he_Met)
                        Ds.Add(Allow_BS4076.D)
                        ts.Add(Allow_BS4076.t)
                        Allowables.Add(Allow_BS4076)
                    Next

                    Dim T_Allow As New clsTableData
                    With T_Allow
                        ' All the lists are filled in one pass per element, so each table row
                        ' lines up across every column. Elevation and allowable are each added
                        ' twice so that they show in both metric and English units.
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elevs, "METRIC", "METRIC")
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elevs, "METRIC", "ENGLISH")

                        .Cols.AddCol("he", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, he, "METRIC", "METRIC")
                        .Cols.AddCol("D", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Ds, "METRIC", "METRIC")
                        .Cols.AddCol("t", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ts, "METRIC", "METRIC")
                        .Cols.AddCol("he/D", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, he_Ds, "METRIC", "METRIC")
                        .Cols.AddCol("D/t", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, D_ts, "METRIC", "METRIC")

                        .Cols.AddCol("Fy", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Fyld_ksi, "METRIC", "METRIC")
                        .Cols.AddCol("A", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, A, "METRIC", "METRIC")
                        .Cols.AddCol("B", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, B, "METRIC", "METRIC")
                        .Cols.AddCol("Allow", "Comp", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, As_CompAllow, "METRIC", "ENGLISH")
                        .Cols.AddCol("Allow", "Comp", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, As_CompAllow, "METRIC", "METRIC")

                        .SetAll("", "", "", 4)
                        .AddNote("")
                        .AddNote("D     = Mean Diameter (Corroded)      t     = Corroded Thickness of Stack Shell")
                        .AddNote("he    = Effective Ht for Buckling     Fyld  = Yield stress of Stack")
                        .AddNote("A     = 1 / [0.84 + (0.019*he/D)^2]   {he/D > 21}  -OR-  1 {he/D <= 21} ")
                        .AddNote("B     = 270 *(t/D) *(1-67*(t/D))      {D/t > 130}  -OR-  1 {D/t <= 130} ")
                        .AddNote("Allow = Allowable Compressive stress  (Para 4.3.3): 0.5 * Fyld * A * B")
                    End With
                    .AddTable(T_Allow)
                    .AddBlank()
                    .AddBlank()
                End With
                Return Output_Stress_BS
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Keeps whichever of the two results has the higher worst ratio and returns it.
        ''' OldActStress is also changed in place, because it is passed ByRef.
        ''' </summary>
        Public Function Find_Worst_Act_Stress(ByRef OldActStress As clsActual_Indian, ByVal NewActStress As clsActual_Indian) As clsActual_Indian

            Try

                Dim OldActDesc As String = Nothing
                Dim NewActDesc As String = Nothing
                ' The description strings are filled by WorstRatio but only the ratios are
                ' compared.
                Dim OldRatio As Double = OldActStress.WorstRatio(OldActDesc)
                Dim NewRatio As Double = NewActStress.WorstRatio(NewActDesc)

                'if New Ratio > Old Ratio, then swap
                If NewRatio > OldRatio Then
                    OldActStress = NewActStress.Clone
                End If

                Return OldActStress
            Catch ex As Exception
                Throw ex

            End Try

        End Function


    End Class 'from clsStress_BS4076
End Module
