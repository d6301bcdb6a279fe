Imports MecaLibrary

Public Module UBC97

    Public Class clsEQ_UBC97
        Public Property UserInput As MecaInput.clsUserInputCollection
        Public Property CodeName As String
        Public Property CodeDesc As String
        ''' <summary>
        ''' Held as text; Seismic's zone lookup compares it against "1", "2A", "2B", "3" and "4".
        ''' </summary>
        Public Property Zone As String                         ' 0,1,2A,2B,3,4
        Public Property r As Double                             ' R factor
        ''' <summary>
        ''' Seismic finds this by its position in "ABC", so only a single letter A, B or C selects
        ''' near-source factors there.
        ''' </summary>
        Public Property Source As String                       ' A,B,C  (Seismic source type in seismic zone 4)
        Public Property I As Double                             ' Importance factor
        ''' <summary>
        ''' Seismic maps A to E onto rows 1 to 5 of its Ca/Cv tables.
        ''' </summary>
        Public Property Soil As String                         ' A,B,C,D,E  (Site class)
        ''' <summary>
        ''' Read only when the zone factor reaches 0.4; the band edges at 2, 5, 10 and 15 pick the
        ''' near-source factors.
        ''' </summary>
        Public Property Distance As Double                     ' Closest distance to seismic activity
        ''' <summary>
        ''' Cleared and refilled by each Seismic call, with one uniform load per element and an
        ''' optional top joint load.
        ''' </summary>
        Public Property SeismicLoads As New MembJointLoads.clsMembJointLoad_Collection
        ''' <summary>
        ''' Replaced by the model passed to Seismic; Calc_Ta reads its dynamic modes.
        ''' </summary>
        Public Property FEA As New Meca_RisFEA.clsRisFEA
        Public Property Fac_Live As Double                    ' Fraction of Live load to consider as seismic mass (0-1)
        Public Property Fac_Oper As Double                    ' Fraction of Operating load to consider as seismic mass (0-1)

        ''' <summary>
        ''' Starts from Defaults, so a new object has zone 4 values and zero mass factors until they
        ''' are set.
        ''' </summary>
        Public Sub New()
            Call Defaults()
        End Sub

        ''' <summary>
        ''' Fac_Live and Fac_Oper are not touched here and stay 0 on a new object; Zone = 4 is
        ''' stored as the text "4".
        ''' </summary>
        Sub Defaults()
            Zone = 4
            r = 3
            Source = "A"
            I = 1.25
            Soil = "D"
            Distance = 0
        End Sub

        ''' <summary>
        ''' Copies only the eight input values. The copy gets its own empty SeismicLoads and FEA
        ''' from the property initializers and no UserInput, so Seismic results and grid setup are
        ''' not shared with the source object.
        ''' </summary>
        Function Clone() As clsEQ_UBC97
            Clone = New clsEQ_UBC97
            With Clone
                .Zone = Zone
                .r = r
                .Source = Source
                .I = I
                .Soil = Soil
                .Distance = Distance
                .Fac_Live = Val(Fac_Live)
                .Fac_Oper = Val(Fac_Oper)
            End With
        End Function

        ''' <summary>
        ''' Sets the six code inputs in one call; the two mass factors keep their current values.
        ''' </summary>
        Sub SetAll(_Zone As String, _r As Double,
                   _Source_Type As String, _I As Double, _SoilType As String, _Distance As Double)
            Zone = _Zone
            r = _r
            Source = _Source_Type
            I = _I
            Soil = _SoilType
            Distance = _Distance
        End Sub
        ''' <summary>
        ''' One routine serves both directions: each keyed property is passed to LineIO with a
        ''' default, and ReadOrWrite selects objSR or objSW. The key list and sequence therefore
        ''' stay the same for reading and writing.
        ''' </summary>
        Sub FileIO(ByVal objSR As IO.StreamReader,
                   ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String)
            ' Gives Soil a value before the keyed calls when it has none.
            If Soil = Nothing Then Soil = "SD"
            Try
                LineIO(objSR, objSW, ReadOrWrite, "EQUBC97.Zone", Zone, "4") '  v50
                LineIO(objSR, objSW, ReadOrWrite, "EQUBC97.I", I, 1.25) ' v50
                LineIO(objSR, objSW, ReadOrWrite, "EQUBC97.SoilType", Soil, "SD") '  v50
                LineIO(objSR, objSW, ReadOrWrite, "EQUBC97.r", r, 3) 'v50
                LineIO(objSR, objSW, ReadOrWrite, "EQUBC97.SST", Source, "SA") '  v50
                LineIO(objSR, objSW, ReadOrWrite, "EQUBC97.Distance", Distance, 1) 'v50
                LineIO(objSR, objSW, ReadOrWrite, "EQUBC97.FAC_LIVE", Fac_Live, 0.6) 'v50
                LineIO(objSR, objSW, ReadOrWrite, "EQUBC97.FAC_OPER", Fac_Oper, 0.6) 'v50

            Catch ex As Exception
                Throw (ex)
            End Try
        End Sub


        ''' <summary>
        ''' Builds the grid rows from the current property values and keeps them in UserInput. The
        ''' keys Zone, r, Soil, I, Source, Distance, Fac_Live and Fac_Oper are the ones
        ''' UserInput_GetFromForm reads back, so renaming one means renaming both.
        ''' </summary>
        Function UserInput_Setup() As MecaInput.clsUserInputCollection
            Dim objInput As New MecaInput.clsUserInputCollection
            Try
                With objInput
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)
                    ' Offers the zone texts that Seismic's zone lookup compares against.
                    Dim ArrZone As New ArrayList
                    ArrZone.Add("0")
                    ArrZone.Add("1")
                    ArrZone.Add("2A")
                    ArrZone.Add("2B")
                    ArrZone.Add("3")
                    ArrZone.Add("4")
                    .AddDropDown("Zone", "Seismic Zone", Zone, ArrZone,
                                "Select the seismic zone, higher is more severe.")

                    .Add("r", "r Factor", r, "NONE", Unit_None3, "DOUBLE")
                    Dim Note As String = MultiLine _
                        ("Site Classification for Seismic Site Response per Table 4.1.8.4.A:", " ",
                         "Site Class  ",
                         "-----------------------------------",
                         "A = Hard Rock",
                         "B = Rock",
                         "C = Very Dense Soil and Soft Rock",
                         "D = Stiff Soil",
                         "E = Soft Soil")

                    ' Soil choices A to E line up with soil rows 1 to 5 in Seismic.
                    Dim ArrSoil As New ArrayList
                    ArrSoil.Add("A")
                    ArrSoil.Add("B")
                    ArrSoil.Add("C")
                    ArrSoil.Add("D")
                    ArrSoil.Add("E")
                    .AddDropDown("Soil", "Site Conditions", Soil, ArrSoil, Note)

                    .Add("I", "Importance Factor for Earthquake Loads", I, "ENGLISH", Unit_None3, "DOUBLE",
                         "Typial value is 1.25")

                    ' These letters feed the position lookup in "ABC" inside Seismic.
                    Dim ArrSource As New ArrayList
                    ArrSource.Add("A")
                    ArrSource.Add("B")
                    ArrSource.Add("C")

                    Note = MultiLine _
                    ("Seismic Source type:",
                     "--------------------",
                     "A:  High Rate of Seismic Activity",
                     "B:  All faults other than A or B",
                     "C:   Low Risk of Seismic Activity")
                    .AddDropDown("Source", "Seismic Source Type (Only req'd if Zone = 4)",
                                 Source, ArrSource, Note)

                    .Add("Distance", "Closest Distance to Seismic Activity (Only Req'd if Zone = 4)", Distance,
                        "METRIC", Unit_Len_Biggest, "INTEGER", , , , "METRIC")

                    ' The same note text is attached to both mass-factor rows below.
                    Note = MultiLine _
                            ("Enter a factor to apply to loads specified for " &
                             "the consideration as seismic masses.",
                             "Enter 0 to have the load not considered as a seismic mass",
                             "Enter 1 to have 100% of the load to be considered as a " &
                             "seismic mass",
                               "Enter between 0 and 1 to have some fractional amount of " &
                               "the load considered as a seismic mass")
                    .Add("Fac_Live", "Factor to apply to Live loads to be treated as Mass",
                         Fac_Live, "ENGLISH", Unit_None3, "DOUBLE", Note)

                    .Add("Fac_Oper", "Factor to apply to operating loads to be treated as Masses",
                        Fac_Oper, "ENGLISH", Unit_None3, "DOUBLE", Note)
                End With

                ' Stored so that Seismic can echo the inputs and UserInput_GetFromForm can read
                ' them back.
                UserInput = objInput
                Return objInput
            Catch ex As Exception
                Throw (ex)
            End Try
        End Function

        ''' <summary>
        ''' Needs UserInput from UserInput_Setup first. Each value is read by key from the grid in
        ''' the given Units and converted to the property's type on assignment.
        ''' </summary>
        Sub UserInput_GetFromForm(dgv As DataGridView, Units As String)
            Try
                Zone = UserInput.GetValFromDGV("Zone", Units, dgv)
                r = UserInput.GetValFromDGV("r", Units, dgv)
                Source = UserInput.GetValFromDGV("Source", Units, dgv)
                Soil = UserInput.GetValFromDGV("Soil", Units, dgv)
                I = UserInput.GetValFromDGV("I", Units, dgv)
                Distance = UserInput.GetValFromDGV("Distance", Units, dgv)
                Fac_Live = UserInput.GetValFromDGV("Fac_Live", Units, dgv)
                Fac_Oper = UserInput.GetValFromDGV("Fac_Oper", Units, dgv)


            Catch ex As Exception
                Throw (ex)
            End Try
        End Sub
        ''' <summary>
        ''' Takes the period of the mode returned by DynModes.MinPeriodFirstMode on the current FEA,
        ''' so FEA must be set first, as Seismic does. A row is added to Output only when one is
        ''' passed.
        ''' </summary>
        Private Function Calc_Ta(Optional ByRef Output As MecaOutput.clsOutput_Collection = Nothing) As Double
            Try
                Dim objDynMode As Meca_FEA.clsDynMode = FEA.DynModes.MinPeriodFirstMode

                Calc_Ta = objDynMode.Period
                If Output IsNot Nothing Then

                    Output.Add("Ta", "Lowest period of First mode of vibration", Calc_Ta, "NONE", Unit_Period)
                End If
            Catch ex As Exception
                Throw (ex)
            End Try
        End Function


        ''' <summary>
        ''' Order matters here: the inputs set the zone and soil indices, the element loop gives W
        ''' and the weight-height products, the period sets V and Ft, and only then are per-element
        ''' forces split out. Results go both into the returned report and into SeismicLoads.
        ''' </summary>
        Function Seismic(_FEA As Meca_RisFEA.clsRisFEA, Units As String, ByRef TOC As MecaOutput.clsTOC_Collection) _
        As MecaOutput.clsOutput_Collection
            ' Static locals keep their values between calls, unlike the Dim locals below, which
            ' restart at zero on each call.
            Static V, Ft, Zone_No, z, Ja, Soil_Type_No, Vminz4, Vmax, Vmin As Single
            Seismic = New MecaOutput.clsOutput_Collection
            ' Cleared first so repeated runs do not stack loads from earlier calls.
            SeismicLoads.Clear()

            Try
                FEA = _FEA
                Dim Title As String = "Seismic Loads per UBC 1997"
                Dim HDR2 As String = "UBC 1997 Seismic Analysis"
                Dim HDR3 As String = "All seismic loads are based upon the lowest period calculated for Mode 1."
                Seismic.AddHdr(Title, HDR2, HDR3, "NEUTRAL", HorizontalAlignment.Center)

                Seismic.AddBlank()
                ' Builds the input rows lazily so the report can echo them even if no grid was set
                ' up.
                If UserInput Is Nothing Then UserInput_Setup()
                Seismic.Add(UserInput.Output(Units))
                Seismic.AddBlank()

                ' Indexed as (soil row, zone column): rows 1-5 for soil A-E and columns 1-5 for
                ' zones 1 to 4, with index 0 unused.
                Dim Ca(5, 5), Cv(5, 5) As Single '   Seismic coefficients by soil type and zone
                Dim I_12 As Single
                Dim Nv As Single
                Dim Y_Val As Single
                Dim Ts, LoadTotal As Double
                Dim Ws_Total As Double
                Dim Wt_By_h_Total As Double
                Dim Fs As ArrayList

                ' Zone_No is the column in Ca/Cv, from 1 for zone 1 up to 5 for zone 4.
                Select Case Zone  ' Zone factor Z
                    Case "1"
                        z = 0.075
                        Zone_No = 1
                    Case "2A"
                        z = 0.15
                        Zone_No = 2
                    Case "2B"
                        z = 0.2
                        Zone_No = 3
                    Case "3"
                        z = 0.3
                        Zone_No = 4
                    Case "4"
                        z = 0.4
                        Zone_No = 5
                End Select
                ' z is Single, and 0.4 stored as Single is slightly above the Double 0.4, so zone
                ' 4 passes this test. Outside zone 4, I_12 and Nv stay 0, which only scales column
                ' 5 of the tables, a column that other zones never read.
                If z >= 0.4 Then '  Near-source factors Na and Nv for zone 4
                    ' Ja is 1, 2 or 3 for Source A, B or C; any other text gives 0, and none of
                    ' the branches below set the factors.
                    Ja = InStr("ABC", Source, vbBinaryCompare)
                    ' Distance bands: up to 2 uses fixed values, and (2,5] and (5,10) pass the
                    ' band's two factor values and end distances with Distance to Interpolate,
                    ' whose Y_Val result goes through FmtStr. At 10 or more, I_12 is fixed at 1.
                    If Distance <= 2 Then
                        If Ja = 1 Then
                            I_12 = 1.5 '` Zone 4 Type A
                            Nv = 2
                        ElseIf Ja = 2 Then
                            I_12 = 1.3 '`  Zone 4  type B
                            Nv = 1.6
                        ElseIf Ja = 3 Then
                            I_12 = 1 '`  Zone 4  type C
                            Nv = 1
                        End If
                    ElseIf Distance > 2 And Distance <= 5 Then
                        If Ja = 1 Then
                            Interpolate(1.5, Y_Val, 1.2, 2, Distance, 5)
                            I_12 = FmtStr(Y_Val, 1, 2)
                            Interpolate(2, Y_Val, 1.6, 2, Distance, 5)
                            Nv = FmtStr(Y_Val, 1, 2)
                        ElseIf Ja = 2 Then
                            Interpolate(1.3, Y_Val, 1, 2, Distance, 5)
                            I_12 = FmtStr(Y_Val, 1, 2)
                            Interpolate(1.6, Y_Val, 1.2, 2, Distance, 5)
                            Nv = FmtStr(Y_Val, 1, 2)
                        ElseIf Ja = 3 Then
                            Interpolate(1, Y_Val, 1, 2, Distance, 5)
                            I_12 = FmtStr(Y_Val, 1, 2)
                            Interpolate(1, Y_Val, 1, 2, Distance, 5)
                            Nv = FmtStr(Y_Val, 1, 2)
                        End If
                    ElseIf Distance > 5 And Distance < 10 Then
                        If Ja = 1 Then
                            Interpolate(1.2, Y_Val, 1, 5, Distance, 10)
                            I_12 = FmtStr(Y_Val, 1, 2)
                            Interpolate(1.6, Y_Val, 1.2, 5, Distance, 10)
                            Nv = FmtStr(Y_Val, 1, 2)
                        ElseIf Ja = 2 Then
                            Interpolate(1, Y_Val, 1, 5, Distance, 10)
                            I_12 = FmtStr(Y_Val, 1, 2)
                            Interpolate(1.2, Y_Val, 1, 5, Distance, 10)
                            Nv = FmtStr(Y_Val, 1, 2)
                        ElseIf Ja = 3 Then
                            Interpolate(1, Y_Val, 1, 5, Distance, 10)
                            I_12 = FmtStr(Y_Val, 1, 2)
                            Interpolate(1, Y_Val, 1, 5, Distance, 10)
                            Nv = FmtStr(Y_Val, 1, 2)
                        End If
                    ElseIf Distance >= 10 Then
                        If Ja = 1 Then
                            I_12 = 1
                            If Distance >= 10 And Distance < 15 Then
                                Interpolate(1.2, Y_Val, 1, 10, Distance, 15)
                                Nv = FmtStr(Y_Val, 1, 2)
                            End If
                            ' Beyond 15, Nv is fixed at 1 for every source type.
                            If Distance >= 15 Then
                                Nv = 1
                            End If
                        ElseIf Ja = 2 Then
                            I_12 = 1
                            If Distance >= 10 And Distance < 15 Then
                                Interpolate(1, Y_Val, 1, 10, Distance, 15)
                                Nv = FmtStr(Y_Val, 1, 2)
                            End If
                            If Distance >= 15 Then
                                Nv = 1
                            End If
                        ElseIf Ja = 3 Then
                            I_12 = 1
                            If Distance >= 10 And Distance < 15 Then
                                Interpolate(1, Y_Val, 1, 10, Distance, 15)
                                Nv = FmtStr(Y_Val, 1, 2)
                            End If
                            If Distance >= 15 Then
                                Nv = 1
                            End If
                        End If
                    End If
                End If

                ' Column 5 is zone 4 and is the only column scaled by the near-source factor. For
                ' example, soil D in zone 4 with source A at Distance 0 gives Ca = 0.44 * 1.5 =
                ' 0.66.
                Ca(1, 1) = 0.06
                Ca(1, 2) = 0.12
                Ca(1, 3) = 0.16
                Ca(1, 4) = 0.24
                Ca(1, 5) = 0.32 * I_12
                Ca(2, 1) = 0.08
                Ca(2, 2) = 0.15
                Ca(2, 3) = 0.2
                Ca(2, 4) = 0.3
                Ca(2, 5) = 0.4 * I_12
                Ca(3, 1) = 0.09
                Ca(3, 2) = 0.18
                Ca(3, 3) = 0.24
                Ca(3, 4) = 0.33
                Ca(3, 5) = 0.4 * I_12
                Ca(4, 1) = 0.12
                Ca(4, 2) = 0.22
                Ca(4, 3) = 0.28
                Ca(4, 4) = 0.36
                Ca(4, 5) = 0.44 * I_12
                Ca(5, 1) = 0.19
                Ca(5, 2) = 0.3
                Ca(5, 3) = 0.34
                Ca(5, 4) = 0.36
                Ca(5, 5) = 0.36 * I_12

                ' Same layout as Ca, with column 5 scaled by Nv; soil D in zone 4 with source A at
                ' Distance 0 gives Cv = 0.64 * 2 = 1.28.
                Cv(1, 1) = 0.06
                Cv(1, 2) = 0.12
                Cv(1, 3) = 0.16
                Cv(1, 4) = 0.24
                Cv(1, 5) = 0.32 * Nv
                Cv(2, 1) = 0.08
                Cv(2, 2) = 0.15
                Cv(2, 3) = 0.2
                Cv(2, 4) = 0.3
                Cv(2, 5) = 0.4 * Nv
                Cv(3, 1) = 0.13
                Cv(3, 2) = 0.25
                Cv(3, 3) = 0.32
                Cv(3, 4) = 0.45
                Cv(3, 5) = 0.56 * Nv
                Cv(4, 1) = 0.18
                Cv(4, 2) = 0.32
                Cv(4, 3) = 0.4
                Cv(4, 4) = 0.54
                Cv(4, 5) = 0.64 * Nv
                Cv(5, 1) = 0.26
                Cv(5, 2) = 0.5
                Cv(5, 3) = 0.64
                Cv(5, 4) = 0.84
                Cv(5, 5) = 0.96 * Nv '(Units are G)

                ' Soil_Type_No selects the table row.
                Select Case Soil
                    Case "A"
                        Soil_Type_No = 1
                    Case "B"
                        Soil_Type_No = 2
                    Case "C"
                        Soil_Type_No = 3
                    Case "D"
                        Soil_Type_No = 4
                    Case "E"
                        Soil_Type_No = 5
                    Case "F"
                        Soil_Type_No = 6
                End Select

                LoadTotal = 0
                Dim Ws_List As New ArrayList
                Dim Elev_Total_List As New ArrayList
                Dim Wt_By_h_List As New ArrayList
                Dim Elev_Total_List_Just_Value As New ArrayList
                '---------
                For nn = 0 To Me.FEA.RisElems.Count - 1

                    Dim objMemb As Meca_FEA.clsMemb = Me.FEA.Members(nn)
                    '  Get Weight and Elevation
                    Dim objRisElem As Riser_Elements.clsRisElem = Me.FEA.RisElems(nn)
                    ' Weight acts at the element's mid-height: with Elev 20 and a bottom of 10,
                    ' Elev_AVG is 15 and Elev_Len is 10.
                    Dim Elevation As Double = objRisElem.Elev
                    Dim Elev_Bot As Double = Me.FEA.RisElems.ElBot(objRisElem)
                    Dim Elev_AVG As Double = 0.5 * (Elevation + Elev_Bot)
                    Dim Elev_Len As Double = Elevation - Elev_Bot
                    Dim Ws_Load As Double
                    If objMemb.MembType = "CYLINDER" Or objMemb.MembType = "MODIFIED CYLINDER" Then
                        ' Effective mass per inch times member length gives the element weight Wx.
                        Ws_Load = Me.FEA.Masses.EffMembMass_lb_per_in(objMemb.Num, Me.FEA.Members, Me.FEA.Joints,
                                                                  True, True) * objMemb.Length
                        LoadTotal += Ws_Load
                        Ws_List.Add(Ws_Load)
                        Elev_Total_List.Add(Elev_AVG)
                        ' Wx*hx for this element, later divided by the sum to share out V - Ft.
                        Wt_By_h_List.Add(Ws_Load * Elev_AVG)
                        Elev_Total_List_Just_Value.Add(Elev_Len)
                    Else

                    End If
                Next

                ' Sum of the per-element weights, used as W in every base-shear equation.
                Ws_Total = Arraylist_Summation(Ws_List)
                Seismic.Add("W", "Total Weight of Structure", Ws_Total, "ENGLISH", Unit_Force)

                Seismic.AddLine("Static Force Procedure (Full Method):")
                Seismic.Add("Z", "Zone coefficient", z, "ENGLISH", Unit_None3)
                ' Looked up as (soil row, zone column).
                Seismic.Add("Ca", "Seismic Coefficient ", Ca(Soil_Type_No, Zone_No), "ENGLISH", Unit_None3)


                '  Seismic 4 (For Zone 4)
                If z = 0.4F Then
                    Seismic.Add("Na", "Coefficient", I_12, "ENGLISH", Unit_None3)
                Else
                End If


                Seismic.Add("Cv", "Seismic Coefficient", Cv(Soil_Type_No, Zone_No), "ENGLISH", Unit_None3)

                '  Seismic 4 (For Zone 4)
                If z = 0.4F Then
                    Seismic.Add("Nv", "Coefficient", Nv, "ENGLISH", Unit_None3)
                Else
                    Seismic.AddBlank()
                End If

                ' Passed as Nothing, so Calc_Ta adds no row, and the period is reported on the
                ' next line instead.
                Dim TaOutput As MecaOutput.clsOutput_Collection = Nothing
                Ts = Calc_Ta(TaOutput)

                Seismic.Add("T", "Period of Vibration", Ts, "ENGLISH", Unit_Period)

                Seismic.AddBlank()

                ' Worked case with zone 3, soil D (Ca 0.36, Cv 0.54), I 1.25, r 3, W 1000 and T
                ' 1.0: V = 0.54*1.25*1000/3 = 225, Vmax = 375 and Vmin = 49.5, so V stays 225
                ' through the bounds below.
                V = Cv(Soil_Type_No, Zone_No) * I * Ws_Total / (r * Ts)
                Vmax = 2.5 * Ca(Soil_Type_No, Zone_No) * I * Ws_Total / r
                Vmin = 0.11 * Ca(Soil_Type_No, Zone_No) * I * Ws_Total
                Seismic.Add("V", "(Cv * I * W)/(R * T)      [Eqn 30-4]", V, "ENGLISH", Unit_Force)
                Seismic.Add("Vmax", "2.5 * Ca * I * W / R   [Eqn 30-5]", Vmax, "ENGLISH", Unit_Force)
                Seismic.Add("Vmin", "0.11 * Ca * I * W      [Eqn 30-6]", Vmin, "ENGLISH", Unit_Force)

                ' In zone 4, V is first raised to the 0.8*Z*Nv*I*W/R floor, before the Vmax cap is
                ' applied.
                If z = 0.4F Then
                    Vminz4 = 0.8 * z * Nv * I * Ws_Total / r
                    Seismic.Add("Vminz4", "0.8 * Z * Nv * I * W / R   [Eqn 30-7]", Vminz4, "ENGLISH", Unit_Force)
                    If V < Vminz4 Then V = Vminz4
                End If
                Seismic.AddBlank()
                ' Cap first, then floor: if Vmax were below Vmin, V would end at Vmin.
                If V > Vmax Then V = Vmax
                If V < Vmin Then V = Vmin

                ' Vmin is reused for the non-building floors, which raise V after the Vmax cap, so
                ' the final V can exceed Vmax. In the worked case 0.56*0.36*1.25*1000 = 252, which
                ' lifts V from 225 to 252.
                Vmin = 0.56 * Ca(Soil_Type_No, Zone_No) * I * Ws_Total
                Seismic.AddLine("Correction for Non-Building Structures :")
                Seismic.Add("Vmin", "0.56 * Ca * I * W    [Eqn 34-2]", Vmin, "ENGLISH", Unit_Force)
                Seismic.AddBlank()
                If V < Vmin Then V = Vmin
                If z = 0.4F Then
                    ' Additional check for Zone 4.
                    Vmin = 1.6 * z * Nv * I * Ws_Total / r
                    Seismic.AddLine("Additional Correction for Non-Building Structures With Zone 4 :")
                    Seismic.Add("Vmin", "1.6 * Z * Nv * I * W / R    [Eqn 34-3]", Vmin, "ENGLISH", Unit_Force)
                    Seismic.AddBlank()
                    If V < Vmin Then V = Vmin
                End If

                Seismic.Add("V", "Final Base Shear", V, "ENGLISH", Unit_Force)
                Seismic.AddBlank()
                ' Ft is zero for short periods; otherwise it is 0.07*T*V, capped at 0.25*V, and
                ' the cap applies once T is above about 3.57. In the worked case, T 1.0 and V 252
                ' give Ft = 17.64.
                If Ts <= 0.7 Then
                    Ft = 0
                    Seismic.Add("Ft", "Since T <= 0.7 ,    Ft ", Ft, "ENGLISH", Unit_Force)
                    Seismic.AddBlank()
                Else
                    Ft = 0.07 * Ts * V
                    Seismic.Add("Ft", "0.07 * T * V ", Ft, "ENGLISH", Unit_Force)
                    If Ft > 0.25 * V Then
                        Ft = 0.25 * V
                        Seismic.Add("Ft", "> 0.25 * V ==> Ft = ", Ft, "ENGLISH", Unit_Force)
                        Seismic.AddBlank()
                    Else
                        Seismic.AddBlank()
                    End If
                End If

                ' Ft is applied as a point load at the joint at index 0 of FEA.Joints, and only
                ' when it is non-zero.
                If Ft > 0 Then SeismicLoads.AddJointLd("Seismic Ft Load at top",
                                                       FEA.Joints.Item(0).Num, Ft, "Seismic")

                ' Sum of Wx*hx, taken before the totals entry is appended to the list.
                Wt_By_h_Total = Arraylist_Summation(Wt_By_h_List)


                Fs = New ArrayList
                For nn = 0 To Me.FEA.RisElems.Count - 1
                    Dim objRisElem As Riser_Elements.clsRisElem = Me.FEA.RisElems(nn)
                    Dim Elevation As Double = objRisElem.Elev
                    Dim Elev_Bot As Double = Me.FEA.RisElems.ElBot(objRisElem)

                    Dim wt_By_h As Double = (Wt_By_h_List(nn))
                    '  F At Each point
                    Dim Fl As Double = ((V - Ft) * wt_By_h) / (Wt_By_h_Total)
                    Fs.Add(Fl)
                    ' The element force is spread over its height as a uniform load; 58.59 over an
                    ' Elev_Len of 10 gives 5.859 per unit length.
                    Dim Dif As Double = Fl / (Elev_Total_List_Just_Value.Item(nn))

                    SeismicLoads.AddMembUni_lb_per_ft("Seismic Load", Me.FEA.Members.Item(nn).Num,
                                                       Dif, "Seismic")
                Next

                ' Column totals
                Ws_List.Add(Arraylist_Summation(Ws_List))
                ' Totals are appended after all per-element use, so they appear as the last table
                ' row.
                Fs.Add(Arraylist_Summation(Fs))
                Wt_By_h_List.Add(Arraylist_Summation(Wt_By_h_List))

                ' Four columns built from the per-element lists and shown in the chosen Units.
                Dim Table As New MecaTables.clsTableData

                With Table
                    .Cols.AddCol("hx", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center,
                                  Elev_Total_List, "ENGLISH", Units)
                    .Cols.AddCol("Wx", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center,
                                 Ws_List, "ENGLISH", Units)
                    .Cols.AddCol("Wx*hx", "", Unit_Moment, HorizontalAlignment.Right, HorizontalAlignment.Center,
                                 Wt_By_h_List, "ENGLISH", Units)
                    .Cols.AddCol("Fx", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center,
                                Fs, "ENGLISH", Units)

                    .SetAll("", "", "", 14, 85, Font_Normal, Font_Normal, True, True, True, True, False,
                            HorizontalAlignment.Center, False)
                    .AddNote("Fx  = (V - Ft) * Wx * hx / (Summation(Wx*hx))  {4.1.8.11}")
                End With
                Seismic.AddTable(Table)

            Catch ex As Exception
                Throw (ex)
            End Try

        End Function

    End Class

End Module
