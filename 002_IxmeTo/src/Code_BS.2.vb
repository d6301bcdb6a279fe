' Computes riser wind loads under BS CP3 and holds the BS 6399 input set. Both are partial classes
' inside module Code_BS. In clsWind_BSCP3, Calc_Wind_Press walks the FEA's riser elements in
' order. For each element it converts elevations from feet to metres and gets S2 from Calc_S2,
' with Lookup_S2 supplying the class C figure. It then turns S2 into design speed, dynamic
' pressure, force and moment, fills the shared WindLoads and WindPress collections, and reports
' everything in an output table. clsWind_BS6399 stores its factors in properties that Defaults
' fills at construction and SetAll overwrites. UserInput_Setup turns those properties into an
' editable input collection.
Imports System.Drawing
Imports MecaLibrary
Imports MecaLibrary.Meca_WindConversion
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaTables.clsTable_Note
Imports MecaLibrary.MecaEnums
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.RiserCapacity
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.UnitConversions
Imports System.Math
Imports Microsoft.VisualBasic.ControlChars
Partial Public Module Code_BS
    Partial Public Class clsWind_BSCP3


        ''' <summary>
        ''' Returns S2 for a height, using the Terrain member as the first index and StrucClass as
        ''' the second. Heights between two table rows are interpolated, and heights outside the
        ''' table are clamped to the end rows. Only indices 1 to 4 for terrain and 1 to 3 for class
        ''' are filled, so any other value reads an unset zero or throws an index error.
        ''' Calc_Wind_Press calls it with class 3 to get the class C column.
        ''' </summary>
        Private Function Lookup_S2(ByRef Elev As Single, ByRef StrucClass As Short) As Single
            ' Index 0 of both arrays is never filled, so the table rows are 1 to 16 and must stay
            ' in ascending elevation order for the bracket search below to work.
            Dim Elev_Arr(16) As Single 'Elev_Arr(16)
            Dim S2_Arr(4, 3, 16) As Single 'S2_Arr(terrain category, structure class, 16) as Single
            Try
                ' Each block fills one elevation row for all four terrains and three classes.
                ' Within a row, values generally fall as the terrain or class number rises. Within
                ' a column, they rise with height.
                Elev_Arr(1) = 3 : S2_Arr(1, 1, 1) = 0.83 : S2_Arr(1, 2, 1) = 0.78 : S2_Arr(1, 3, 1) = 0.73
                S2_Arr(2, 1, 1) = 0.72 : S2_Arr(2, 2, 1) = 0.67 : S2_Arr(2, 3, 1) = 0.63
                S2_Arr(3, 1, 1) = 0.64 : S2_Arr(3, 2, 1) = 0.6 : S2_Arr(3, 3, 1) = 0.55
                S2_Arr(4, 1, 1) = 0.56 : S2_Arr(4, 2, 1) = 0.52 : S2_Arr(4, 3, 1) = 0.47

                Elev_Arr(2) = 5 : S2_Arr(1, 1, 2) = 0.88 : S2_Arr(1, 2, 2) = 0.83 : S2_Arr(1, 3, 2) = 0.78
                S2_Arr(2, 1, 2) = 0.79 : S2_Arr(2, 2, 2) = 0.74 : S2_Arr(2, 3, 2) = 0.7
                S2_Arr(3, 1, 2) = 0.7 : S2_Arr(3, 2, 2) = 0.65 : S2_Arr(3, 3, 2) = 0.6
                S2_Arr(4, 1, 2) = 0.6 : S2_Arr(4, 2, 2) = 0.55 : S2_Arr(4, 3, 2) = 0.5

                Elev_Arr(3) = 10 : S2_Arr(1, 1, 3) = 1 : S2_Arr(1, 2, 3) = 0.95 : S2_Arr(1, 3, 3) = 0.9
                S2_Arr(2, 1, 3) = 0.93 : S2_Arr(2, 2, 3) = 0.88 : S2_Arr(2, 3, 3) = 0.83
                S2_Arr(3, 1, 3) = 0.78 : S2_Arr(3, 2, 3) = 0.74 : S2_Arr(3, 3, 3) = 0.69
                S2_Arr(4, 1, 3) = 0.67 : S2_Arr(4, 2, 3) = 0.62 : S2_Arr(4, 3, 3) = 0.58

                Elev_Arr(4) = 15 : S2_Arr(1, 1, 4) = 1.03 : S2_Arr(1, 2, 4) = 0.99 : S2_Arr(1, 3, 4) = 0.94
                S2_Arr(2, 1, 4) = 1 : S2_Arr(2, 2, 4) = 0.95 : S2_Arr(2, 3, 4) = 0.91
                S2_Arr(3, 1, 4) = 0.88 : S2_Arr(3, 2, 4) = 0.83 : S2_Arr(3, 3, 4) = 0.78
                S2_Arr(4, 1, 4) = 0.74 : S2_Arr(4, 2, 4) = 0.69 : S2_Arr(4, 3, 4) = 0.64

                Elev_Arr(5) = 20 : S2_Arr(1, 1, 5) = 1.06 : S2_Arr(1, 2, 5) = 1.01 : S2_Arr(1, 3, 5) = 0.96
                S2_Arr(2, 1, 5) = 1.03 : S2_Arr(2, 2, 5) = 0.98 : S2_Arr(2, 3, 5) = 0.94
                S2_Arr(3, 1, 5) = 0.95 : S2_Arr(3, 2, 5) = 0.9 : S2_Arr(3, 3, 5) = 0.85
                S2_Arr(4, 1, 5) = 0.79 : S2_Arr(4, 2, 5) = 0.75 : S2_Arr(4, 3, 5) = 0.7

                Elev_Arr(6) = 30 : S2_Arr(1, 1, 6) = 1.09 : S2_Arr(1, 2, 6) = 1.05 : S2_Arr(1, 3, 6) = 1
                S2_Arr(2, 1, 6) = 1.07 : S2_Arr(2, 2, 6) = 1.03 : S2_Arr(2, 3, 6) = 0.98
                S2_Arr(3, 1, 6) = 1.01 : S2_Arr(3, 2, 6) = 0.97 : S2_Arr(3, 3, 6) = 0.92
                S2_Arr(4, 1, 6) = 0.9 : S2_Arr(4, 2, 6) = 0.85 : S2_Arr(4, 3, 6) = 0.79

                Elev_Arr(7) = 40 : S2_Arr(1, 1, 7) = 1.12 : S2_Arr(1, 2, 7) = 1.08 : S2_Arr(1, 3, 7) = 1.03
                S2_Arr(2, 1, 7) = 1.1 : S2_Arr(2, 2, 7) = 1.06 : S2_Arr(2, 3, 7) = 1.01
                S2_Arr(3, 1, 7) = 1.05 : S2_Arr(3, 2, 7) = 1.01 : S2_Arr(3, 3, 7) = 0.96
                S2_Arr(4, 1, 7) = 0.97 : S2_Arr(4, 2, 7) = 0.93 : S2_Arr(4, 3, 7) = 0.89

                Elev_Arr(8) = 50 : S2_Arr(1, 1, 8) = 1.14 : S2_Arr(1, 2, 8) = 1.1 : S2_Arr(1, 3, 8) = 1.06
                S2_Arr(2, 1, 8) = 1.12 : S2_Arr(2, 2, 8) = 1.08 : S2_Arr(2, 3, 8) = 1.04
                S2_Arr(3, 1, 8) = 1.08 : S2_Arr(3, 2, 8) = 1.04 : S2_Arr(3, 3, 8) = 1
                S2_Arr(4, 1, 8) = 1.02 : S2_Arr(4, 2, 8) = 0.98 : S2_Arr(4, 3, 8) = 0.94

                Elev_Arr(9) = 60 : S2_Arr(1, 1, 9) = 1.15 : S2_Arr(1, 2, 9) = 1.12 : S2_Arr(1, 3, 9) = 1.08
                S2_Arr(2, 1, 9) = 1.14 : S2_Arr(2, 2, 9) = 1.1 : S2_Arr(2, 3, 9) = 1.06
                S2_Arr(3, 1, 9) = 1.1 : S2_Arr(3, 2, 9) = 1.06 : S2_Arr(3, 3, 9) = 1.02
                S2_Arr(4, 1, 9) = 1.05 : S2_Arr(4, 2, 9) = 1.02 : S2_Arr(4, 3, 9) = 0.98

                Elev_Arr(10) = 80 : S2_Arr(1, 1, 10) = 1.18 : S2_Arr(1, 2, 10) = 1.15 : S2_Arr(1, 3, 10) = 1.11
                S2_Arr(2, 1, 10) = 1.17 : S2_Arr(2, 2, 10) = 1.13 : S2_Arr(2, 3, 10) = 1.09
                S2_Arr(3, 1, 10) = 1.13 : S2_Arr(3, 2, 10) = 1.1 : S2_Arr(3, 3, 10) = 1.06
                S2_Arr(4, 1, 10) = 1.1 : S2_Arr(4, 2, 10) = 1.07 : S2_Arr(4, 3, 10) = 1.03

                Elev_Arr(11) = 100 : S2_Arr(1, 1, 11) = 1.2 : S2_Arr(1, 2, 11) = 1.17 : S2_Arr(1, 3, 11) = 1.13
                S2_Arr(2, 1, 11) = 1.19 : S2_Arr(2, 2, 11) = 1.16 : S2_Arr(2, 3, 11) = 1.12
                S2_Arr(3, 1, 11) = 1.16 : S2_Arr(3, 2, 11) = 1.12 : S2_Arr(3, 3, 11) = 1.09
                S2_Arr(4, 1, 11) = 1.13 : S2_Arr(4, 2, 11) = 1.1 : S2_Arr(4, 3, 11) = 1.07

                Elev_Arr(12) = 120 : S2_Arr(1, 1, 12) = 1.22 : S2_Arr(1, 2, 12) = 1.19 : S2_Arr(1, 3, 12) = 1.15
                S2_Arr(2, 1, 12) = 1.21 : S2_Arr(2, 2, 12) = 1.18 : S2_Arr(2, 3, 12) = 1.14
                S2_Arr(3, 1, 12) = 1.18 : S2_Arr(3, 2, 12) = 1.15 : S2_Arr(3, 3, 12) = 1.11
                S2_Arr(4, 1, 12) = 1.15 : S2_Arr(4, 2, 12) = 1.13 : S2_Arr(4, 3, 12) = 1.1

                Elev_Arr(13) = 140 : S2_Arr(1, 1, 13) = 1.24 : S2_Arr(1, 2, 13) = 1.2 : S2_Arr(1, 3, 13) = 1.17
                S2_Arr(2, 1, 13) = 1.22 : S2_Arr(2, 2, 13) = 1.19 : S2_Arr(2, 3, 13) = 1.16
                S2_Arr(3, 1, 13) = 1.2 : S2_Arr(3, 2, 13) = 1.17 : S2_Arr(3, 3, 13) = 1.13
                S2_Arr(4, 1, 13) = 1.17 : S2_Arr(4, 2, 13) = 1.15 : S2_Arr(4, 3, 13) = 1.12

                Elev_Arr(14) = 160 : S2_Arr(1, 1, 14) = 1.25 : S2_Arr(1, 2, 14) = 1.22 : S2_Arr(1, 3, 14) = 1.19
                S2_Arr(2, 1, 14) = 1.24 : S2_Arr(2, 2, 14) = 1.21 : S2_Arr(2, 3, 14) = 1.18
                S2_Arr(3, 1, 14) = 1.21 : S2_Arr(3, 2, 14) = 1.18 : S2_Arr(3, 3, 14) = 1.15
                S2_Arr(4, 1, 14) = 1.19 : S2_Arr(4, 2, 14) = 1.17 : S2_Arr(4, 3, 14) = 1.14

                Elev_Arr(15) = 180 : S2_Arr(1, 1, 15) = 1.26 : S2_Arr(1, 2, 15) = 1.23 : S2_Arr(1, 3, 15) = 1.2
                S2_Arr(2, 1, 15) = 1.25 : S2_Arr(2, 2, 15) = 1.22 : S2_Arr(2, 3, 15) = 1.19
                S2_Arr(3, 1, 15) = 1.23 : S2_Arr(3, 2, 15) = 1.2 : S2_Arr(3, 3, 15) = 1.17
                S2_Arr(4, 1, 15) = 1.2 : S2_Arr(4, 2, 15) = 1.19 : S2_Arr(4, 3, 15) = 1.16

                Elev_Arr(16) = 200 : S2_Arr(1, 1, 16) = 1.27 : S2_Arr(1, 2, 16) = 1.24 : S2_Arr(1, 3, 16) = 1.21
                S2_Arr(2, 1, 16) = 1.26 : S2_Arr(2, 2, 16) = 1.24 : S2_Arr(2, 3, 16) = 1.21
                S2_Arr(3, 1, 16) = 1.24 : S2_Arr(3, 2, 16) = 1.21 : S2_Arr(3, 3, 16) = 1.18
                S2_Arr(4, 1, 16) = 1.22 : S2_Arr(4, 2, 16) = 1.21 : S2_Arr(4, 3, 16) = 1.18


                ' Heights below the lowest row (3) take the first row's value unchanged; no
                ' extrapolation is done.
                If Elev < Elev_Arr(1) Then
                    Return S2_Arr(Terrain, StrucClass, 1)
                End If

                ' Heights above the highest row (200) take the last row's value, so S2 stops
                ' growing above that height.
                If Elev > Elev_Arr(16) Then
                    Return S2_Arr(Terrain, StrucClass, 16)
                End If

                ' Scans the 15 gaps between adjacent rows for the one with Elev_Arr(i) <= Elev <
                ' Elev_Arr(i+1). For example, Elev = 12 stops at i = 3, bracketing 10 and 15. For
                ' terrain 1 class 1, that bracket gives S2 values 1.00 and 1.03.
                Dim i As Short = 1
                Do
                    If Elev >= Elev_Arr(i) And Elev < Elev_Arr(i + 1) Then
                        ' The function's own return variable is passed as the second argument. The
                        ' value returned on the next line is whatever Interpolate writes into it
                        ' from the two bracketing S2 values and elevations.
                        Interpolate(S2_Arr(Terrain, StrucClass, i), Lookup_S2, S2_Arr(Terrain, StrucClass, i + 1), Elev_Arr(i), Elev, Elev_Arr(i + 1))
                        Return Lookup_S2
                    End If
                    i += 1
                Loop While i <= 15

                ' Reached only when no bracket in the loop matches Elev.
                Return 0

            Catch ex As Exception
                Throw ex
            End Try

        End Function


        ''' <summary>
        ''' Picks a force coefficient for a circular section from the product of diameter and design
        ''' wind speed at the given height. When the BS 4076 option is on, that check is bypassed
        ''' and 0.6 is used.
        ''' </summary>
        Public Function Calc_Shape_Fac(ByVal Elev_m As Double, ByVal OD_m As Double) As Double
            Try

                If Me.Use_BS4076 = True Then
                    Calc_Shape_Fac = 0.6
                Else
                    ' This speed omits Fac_BS4076, unlike the speed used for loads in
                    ' Calc_Wind_Press. Zero and Nothing are passed for the S2 add-on and output
                    ' arguments, so nothing is reported here.
                    Dim Vs As Double = Me.V * Me.S1 * Calc_S2(Elev_m, 0, Nothing) * Me.S3
                    Dim cd As Double = OD_m * Vs   'd*Vs  - product in meter, g/sec

                    ' The bands are tested in this order: below 6 gives 1.2, 33 and up gives 0.8,
                    ' 12 up to 33 gives 0.7, and what remains (6 up to 12) gives 0.6. For example,
                    ' OD 0.5 m at Vs 30 m/s gives cd = 15, so 0.7.
                    If cd < 6 Then
                        Calc_Shape_Fac = 1.2  'shall be used for circular cylinders which are subcritical at 70% of the ultimate load

                    ElseIf cd >= 33 Then
                        Calc_Shape_Fac = 0.8

                    ElseIf cd < 33 And cd >= 12 Then
                        Calc_Shape_Fac = 0.7
                    Else
                        Calc_Shape_Fac = 0.6  'Use for circular cylinders which are critical and supercritical

                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        ''' <summary>
        ''' The parameter is untyped, so any value is accepted. 1, 2 and 3 map to A, B and C, and
        ''' every other value, including 0, also yields C.
        ''' </summary>
        Public Function StrucClass_Ltr(ByVal StrucClass) As String
            Select Case StrucClass
                Case 1
                    Return "A"
                Case 2
                    Return "B"
                Case 3
                    Return "C"
                Case Else
                    Return "C"
            End Select
        End Function


        ''' <summary>
        ''' Builds the BS CP3 wind report and, as side effects, replaces the contents of WindLoads
        ''' and WindPress with one entry per riser element. Other code reads those collections as
        ''' the applied wind loading. Output is built in a fixed order: header, user inputs, the BS
        ''' 4076 factor, then the per-element table.
        ''' </summary>
        Public Function Calc_Wind_Press(ByVal _FEA As clsRisFEA, ByVal _DampCriteria As clsDamp_Criteria, ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            Dim Output As New clsOutput_Collection
            Dim Title, SubTitle As String
            Dim StrucClass As Integer
            Const DisplayUnits As String = "ENGLISH"
            Dim EquipElev_m As Double

            Try
                ' Stores the model, the lowest-frequency dynamic mode and the damping criteria on
                ' the instance, so later member calls see this run's data.
                FEA = _FEA
                DynMode = FEA.DynModes.MinFreqMode()


                DampCriteria = _DampCriteria
                ' Both collections are cleared first, so calling this twice does not double the
                ' loads.
                WindLoads.Clear()
                WindPress.Clear()

                Title = "Wind Load Calculations"
                SubTitle = "per BS CP 3: Chapter V Part II 1972"
                Output.AddHdr("Wind Loads per BS CP3 Ch V Pt II", Title, SubTitle, "NEUTRAL", System.Windows.Forms.HorizontalAlignment.Center, Nothing, 12, System.Drawing.FontStyle.Bold)
                Output.AddBlank()


                ' Rebuilds UserInput from the current property values before it is echoed into the
                ' report.
                UserInput_Setup()
                Output.Add(UserInput.Output(Units))
                Output.AddBlank()


                'Calculate Fac_BS4076
                StrucClass = Calc_StrucClass(Output)
                ' Fac_BS4076 is reported after Calc_StrucClass has run, and the same value scales
                ' every element's speed in the loop below.
                Output.Add("Fac_BS4076", "Wind Speed Factor determined from BS 4076 Appendix B3.1", Fac_BS4076, "NONE", Unit_None3)
                Output.AddBlank()


                ' Parallel lists, one entry per element in loop order, that become the table's
                ' columns.
                Dim Elev As New ArrayList
                Dim S2 As New ArrayList
                Dim V As New ArrayList
                Dim q As New ArrayList
                Dim Area As New ArrayList
                Dim Force As New ArrayList
                Dim Moment As New ArrayList

                Dim Add_S2 As New ArrayList
                Dim ClassC_S2 As New ArrayList

                Dim Bot_Elev As Double
                Dim _DOft As Double
                Dim Len_m, ElmLen_m, tArea As Double
                Dim _Force As Double
                Dim _Moment As Double
                Dim S2_m, S2_ClassC, _V, _q, S2_add As Double

                Dim Table As clsTableData
                Dim i As Integer
                Dim riser_elem As clsRisElem

                ' Elements are paired with FEA.Members by the same index, so both collections must
                ' list members in the same order.
                For i = 0 To FEA.RisElems.Count - 1  'Cycle through all the elements
                    riser_elem = FEA.RisElems(i)
                    ' 0.304801 converts feet to metres; the same factor is applied to the bottom
                    ' elevation, diameter, base distance and wind area.
                    EquipElev_m = riser_elem.Elev * 0.304801
                    ElmLen_m = FEA.RisElems.ElBot(riser_elem) * 0.304801
                    _DOft = riser_elem.OD * 0.304801
                    ' Len_m is the element's top elevation minus its bottom elevation, both in
                    ' metres, and serves as the lever arm for the element's moment.
                    Len_m = EquipElev_m - ElmLen_m
                    ' Adds the base reference distance so S2 is looked up at height above that
                    ' reference rather than at model elevation.
                    Bot_Elev = EquipElev_m + (FEA.RefElevs.Base_Dist * 0.304801)  'dist above PL

                    Elev.Add(Bot_Elev)

                    ' S2_add is not assigned anywhere here. Its value after this call is whatever
                    ' Calc_S2 leaves in it, and that value is what the S2 Add column shows.
                    S2_m = Calc_S2(Bot_Elev, S2_add, Nothing)
                    ' Always looks up class C (index 3) for the BS 4076 Class C column, whatever
                    ' the computed structure class.
                    S2_ClassC = Lookup_S2(Bot_Elev, 3)
                    ClassC_S2.Add(S2_ClassC)
                    Add_S2.Add(S2_add)
                    S2.Add(S2_m)

                    ' Design speed multiplies the basic speed by S1, S2 and S3, then scales it by
                    ' Fac_BS4076.
                    _V = Me.V * Me.S1 * S2_m * Me.S3 * Fac_BS4076  ' ... with adjustment per BS4076 APP B 3.1
                    V.Add(_V)
                    ' Dynamic pressure in N/m². For example, 40 m/s gives 0.613 × 1600 = 980.8
                    ' N/m².
                    _q = 0.613 * _V ^ 2

                    ' The table shows kN/m²: 980.8 N/m² is listed as 0.9808.
                    q.Add(_q / 1000) 'newtons per sq meter to kN/sq meter
                    ' WindPress keeps the English-unit pressure for use outside this report,
                    ' converted with the wind-pressure unit factor.
                    WindPress.Add(_q * Unit_WindPress.English_Per_Metric)

                    ' The element's total wind area, multiplied by the same 0.304801 factor.
                    tArea = riser_elem.WindAreas.Total * 0.304801   'sq meter, ** lookup cdq in Table 7.1 c
                    Area.Add(tArea)

                    ' Force is pressure times area. It is later applied as a uniform load along
                    ' the member.
                    _Force = _q * tArea                                           'Newtons
                    Force.Add(_Force)
                    ' Adds one uniform load per element, in N per metre, to the member with the
                    ' same index.
                    WindLoads.AddMembUni_N_per_m("WindLoads", FEA.Members(i).Num, _Force, "Wind")  'lb=0.2248 N

                    ' Moment of the element's force over its length.
                    _Moment = _Force * Len_m 'Newton-meters
                    Moment.Add(_Moment)

                Next

                ' Appends the sum, so Moment has one more entry than the other lists. That last
                ' entry is the total row in the columns drawn from it.
                Moment.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(Moment))

                Table = New clsTableData

                With Table
                    ' Elevation appears twice: once shown in metric and once converted to English
                    ' for display.
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elev, "METRIC", "METRIC")
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elev, "METRIC", "ENGLISH")

                    ' The Class C and Add breakdown of S2 only appears when the BS 4076 option is
                    ' on, matching the notes chosen below.
                    If Use_BS4076 Then
                        .Cols.AddCol("S2", "Class C", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, ClassC_S2, DisplayUnits, Units)
                        .Cols.AddCol("S2", "Add", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Add_S2, DisplayUnits, Units)
                    End If

                    .Cols.AddCol("S2", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, S2, DisplayUnits, Units)
                    .Cols.AddCol("Vs", "", Unit_Velocity, HorizontalAlignment.Right, HorizontalAlignment.Center, V, "METRIC", "METRIC")
                    .Cols.AddCol("q", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, q, "METRIC", "METRIC")
                    .Cols.AddCol("Area", "", Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, Area, "METRIC", "METRIC")
                    .Cols.AddCol("Force", "Uniform", Unit_UniForce_lb_ft, HorizontalAlignment.Right, HorizontalAlignment.Center, Force, "METRIC", "METRIC")

                    ' The two Total columns read the Moment list, including its summed last entry.
                    ' One is displayed in English units, the other in metric.
                    .Cols.AddCol("Force", "Total", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Moment, "METRIC", "ENGLISH")
                    .Cols.AddCol("Force", "Total", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Moment, "METRIC", "METRIC")

                    .SetAll("", "", "", 4, 85, Font_Normal, Font_Normal, True)


                    ' The footnotes explain how S2 and Vs were formed under the option in force,
                    ' so they must change whenever the formulas in the loop change.
                    If Use_BS4076 Then
                        .AddNote("S2_ClassC = S2 for Class C at Elevation {per BS4076 Para 4.1(b)}")
                        .AddNote("S2_Add    = Additional amount added to S2 {per BS4076 Para 4.1(b)}")
                        .AddNote("S2        = S2_ClassC + S2_Add  {per BS 4076 Para 4.1 (b)}")
                        .AddNote("Vs        = V * S1 * S2 * S3 * Fac_BS4076    {Para 4.3 with Adjustment per BS 4076 App B.3.1}")
                    Else
                        .AddNote("S2        = Ground Roughness, building size and height above ground factor   {Table 3}")
                        .AddNote("Vs        = V * S1 * S2 * S3    {Para 4.3}")
                    End If

                    .AddNote("q         = 0.613 * Vs^2        {Para 4.3}")

                End With

                Output.AddTable(Table)
                Output.AddBlank()

                Return Output

            Catch ex As Exception
                Throw ex
            End Try
        End Function


    End Class


    Partial Public Class clsWind_BS6399
        Private _CodeName As String
        Private _CodeDesc As String
        Private _Vb As Double
        Private _Ds As Double
        Private _Dt As Double
        Private _Se As Double
        Private _s As Double
        Private _Ss As Double
        Private _Sp As Double
        Private _Kt As Double
        Private _Dist_To_Sea As Double
        Private _Terrain As String

        ''' <summary>
        ''' Speed factor for the BS 4076 adjustment. Neither Defaults nor SetAll assigns it, so it
        ''' stays at 0 unless a caller sets it.
        ''' </summary>
        Private _Fac_BS4076 As Double
        ''' <summary>
        ''' Created up front so FEA is never Nothing before a model is assigned; the same holds for
        ''' the damping, mode and load objects below.
        ''' </summary>
        Private _FEA As New clsRisFEA

        Private _DampCriteria As New clsDamp_Criteria
        Private _DynMode As New clsDynMode
        Private _WindLoads As New clsMembJointLoad_Collection
        ''' <summary>
        ''' Holds one wind pressure per element when filled by a load calculation.
        ''' </summary>
        Private _WindPress As New ArrayList
        Private _UserInput As clsUserInputCollection

        Public Property CodeName As String
            Get
                Return _CodeName
            End Get
            Set(value As String)
                _CodeName = value
            End Set
        End Property
        Public Property Vb As Double
            Get
                Return _Vb
            End Get
            Set(value As Double)
                _Vb = value
            End Set
        End Property
        Public Property Ds As Double
            Get
                Return _Ds
            End Get
            Set(value As Double)
                _Ds = value
            End Set
        End Property
        Public Property Dt As Double
            Get
                Return _Dt
            End Get
            Set(value As Double)
                _Dt = value
            End Set
        End Property
        Public Property Se As Double
            Get
                Return _Se
            End Get
            Set(value As Double)
                _Se = value
            End Set
        End Property
        Public Property s As Double
            Get
                Return _s
            End Get
            Set(value As Double)
                _s = value
            End Set
        End Property
        Public Property Ss As Double
            Get
                Return _Ss
            End Get
            Set(value As Double)
                _Ss = value
            End Set
        End Property
        Public Property Sp As Double
            Get
                Return _Sp
            End Get
            Set(value As Double)
                _Sp = value
            End Set
        End Property
        Public Property Kt As Double
            Get
                Return _Kt
            End Get
            Set(value As Double)
                _Kt = value
            End Set
        End Property
        Public Property Dist_To_Sea As Double
            Get
                Return _Dist_To_Sea
            End Get
            Set(value As Double)
                _Dist_To_Sea = value
            End Set
        End Property
        Public Property Terrain As String
            Get
                Return _Terrain
            End Get
            Set(value As String)
                _Terrain = value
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
        Public Property CodeDesc As String
            Get
                Return _CodeDesc
            End Get
            Set(value As String)
                _CodeDesc = value
            End Set
        End Property
        Public Property FEA As clsRisFEA
            Get
                Return _FEA
            End Get
            Set(value As clsRisFEA)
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
        Public Property DynMode As clsDynMode
            Get
                Return _DynMode
            End Get
            Set(value As clsDynMode)
                _DynMode = value
            End Set
        End Property
        Public Property WindLoads As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _WindLoads
            End Get
            Set(value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
                _WindLoads = value
            End Set
        End Property
        Public Property Fac_BS4076 As Double
            Get
                Return _Fac_BS4076
            End Get
            Set(value As Double)
                _Fac_BS4076 = value
            End Set
        End Property
        Public Property WindPress As ArrayList
            Get
                Return _WindPress
            End Get
            Set(value As ArrayList)
                _WindPress = value
            End Set
        End Property

        'Uses Method of Simple Approach
        Public ReadOnly Property Basis As clsWindConversion
            Get
                ' A new conversion object is built on every read, so it always reflects the
                ' current Vb.
                Dim _Basis As New clsWindConversion
                _Basis.SetAll("BS 6399 Pt 2", Vb, 3600, 50, True)
                Return _Basis
            End Get
        End Property


        ''' <summary>
        ''' Dt is not a parameter here, so it keeps its current value, which is 0 after Defaults.
        ''' </summary>
        Public Sub SetAll(ByVal _Vb As Double, ByVal _Ds As Double, ByVal _Se As Double, ByVal _s As Double,
                          ByVal _Ss As Double, ByVal _Sp As Double, ByVal _Kt As Double, ByVal _Dist_To_Sea As Double, ByVal _Terrain As String)
            Vb = _Vb
            Ds = _Ds
            Se = _Se
            s = _s
            Ss = _Ss
            Sp = _Sp
            Kt = _Kt
            Dist_To_Sea = _Dist_To_Sea
            Terrain = _Terrain

        End Sub

        ''' <summary>
        ''' Defaults runs at construction, so a new instance already has a complete set of input
        ''' values.
        ''' </summary>
        Public Sub New()
            Me.Defaults()
        End Sub

        ''' <summary>
        ''' Kt = 1.33 is the sea-coast value cited in the Kt input note. Terrain "A" is one of the
        ''' two dropdown choices offered in UserInput_Setup.
        ''' </summary>
        Public Sub Defaults()
            Vb = 30
            Ds = 0
            Dt = 0
            Se = 0
            s = 0
            Ss = 1.0
            Sp = 1.0
            Kt = 1.33
            Dist_To_Sea = 1
            Terrain = "A"
        End Sub


        ''' <summary>
        ''' Builds the editable input list from the current property values. It stores the list in
        ''' UserInput and also returns it.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection

            Dim _UserInput As New clsUserInputCollection

            Try
                With _UserInput


                    ' Title row built from CodeDesc. Neither Defaults nor SetAll assigns CodeDesc,
                    ' so it shows whatever the caller has set.
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)

                    Dim _Note As String = "Wind speed is mean hourly and based upon 50 yr recurrence (Ref Para 1.3.1.1)"
                    ' Vb is always entered and shown in metric, whatever Units is passed. The
                    ' other inputs, except DistToSea, follow Units.
                    .Add("Vb", "Basic Wind Speed", Vb, "METRIC", Unit_Velocity, "DOUBLE", _Note, "", "", "METRIC")

                    _Note = "The altitude above the seas, the default is 0.  Refer to Para 2.2.2.2"
                    .Add("Ds", "Attitude above Sea level (Ref Para 2.2.2.2)", Ds, Units, Unit_Elev, "DOUBLE", _Note)

                    _Note = "The effective slope of the topographic feature.  Enter 0 if not applicable. Refer to Para 2.2.2.2"
                    .Add("Se", "Effective slope of Topographic feature  (Para 2.2.2.2.3)", Se, Units, Unit_None3, "DOUBLE", _Note)

                    _Note = "The topographic location factor per Para 2.2.2.3.  Enter 0 if not applicable."
                    .Add("s", "Topographic location factor (Ref Para 2.2.2.3)", s, Units, Unit_None3, "DOUBLE", _Note)

                    _Note = MultiLine("The seasonal factor Ss may be used to reduce the basic wind speed for",
                                     "structures which are expected to be exposed to the wind for specific",
                                     "subannual periods, in particular temporary structures during construction",
                                     "For permanent structures exposed to wind for more than 6 months, a value",
                                     "of Ss = 1.0 should be used.  (Ref 2.2.2.4)")

                    .Add("Ss", "Seasonal Factor (Ref 2.2.2.4)", Ss, Units, Unit_None3, "DOUBLE", _Note)


                    _Note = MultiLine("A probability factor Sp may be used to change the risk of the basic wind",
                                      "speed being exceeded from the standard value of Q = 0.02 annually, or the",
                                      "stated subannual period is Ss is also used.  Default value is 1.0 (Ref 2.2.2.5)")

                    .Add("Sp", "Probability Factor (Ref 2.2.2.5)", Sp, Units, Unit_None3, "DOUBLE", _Note)


                    Dim Note As String = MultiLine("Terrain correction factor referenced in Eqn C.3",
                                                   "Kt = 1.33 at the sea coast",
                                                   "Kt = 0.75 at least 2 kim inside town terrain",
                                                   "Intermediate values of Kt could be obtained by interpolation",
                                                   "taking the variabiont of So as a guide.",
                                                   "Default is Kt = 1.33")

                    .Add("Kt", "Terrain correction factor (Country=1.33,Town=0.75)", Kt, Units, Unit_None3, "DOUBLE", Note)


                    'Distance to the sea passed to FORTRAN Input routine of BS_6399
                    .Add("DistToSea", "Closest distance to the sea referenced in Eqn C.3", Dist_To_Sea, "METRIC", Unit_Len_Biggest, "DOUBLE", "Default = 0", "", "", "METRIC")

                    'Terrain passed to FORTRAN Input routine of BS_6399

                    Dim Terrains As New ArrayList
                    ' Only terrains A and B are offered, matching the two categories described in
                    ' the note below.
                    Terrains.Add("A")
                    Terrains.Add("B")



                    Note = MultiLine("Terrain Category per Table 4:",
                                                   "A = Site in Country",
                                                   "B = Site in Town extending >= 2 km upwind from the site",
                                                   "Default is 'A'")

                    ' The dropdown is seeded with the current Terrain, so a value outside A or B
                    ' would not match any choice.
                    .AddDropDown("Terrain", "Terrain referenced in Table 4 (A = Country, B = Town)", Terrain, Terrains, Note, "NONE")


                End With

                ' Saves the built collection on the instance before returning it, so later reads
                ' of UserInput see this version.
                UserInput = _UserInput

                Return _UserInput
            Catch ex As Exception
                Throw ex
            End Try

        End Function


    End Class


End Module
