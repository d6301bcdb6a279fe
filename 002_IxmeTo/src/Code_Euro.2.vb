' Computes wind-load factors for a stack from terrain, altitude and mode data held elsewhere in
' the class: basic and mean wind velocity, roughness and orography factors, turbulence,
' aerodynamic damping, and the size and dynamic factors Cs and Cd. Functions rebuild their inputs
' by calling one another rather than caching them. Calc_Vb pulls in Calc_Calt and Calc_Zs, Calc_Vm
' combines Calc_Cr, Calc_Co and Calc_Vb, and Calc_CsCd chains nearly all of them. Shared state
' read throughout includes Terrain, CustomZo, CustomZmin, Altitude, Vbo, Ki, the FEA geometry,
' DynMode and DampCriteria, plus the Co_Elev and Co lists that Calc_Co seeds on first use. When an
' output collection is passed, steps append labelled rows in the order the calculation runs.
Imports MecaLibrary
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaOutput
Imports Damp_Criteria_Module
Imports DMO = MecaLibrary.Meca_FEA

Partial Public Module Code_Euro

    Partial Public Class clsWind_Euro

#Region "Functions"
        '<summary>
        'Calc_Pl - Calculates factor pL from graph 7.16.   This function will
        'just look up the value in the graph
        'Units: any
        '</summary>
        Public Function Calc_Pl(ByVal Lambda As Double,
                     Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                Dim Slope As Double
                Dim Intercept As Double

                ' Reads the graph as three straight segments on a log10 scale of Lambda: 0.6 to
                ' 0.7 over 1–10, 0.7 to 0.95 over 10–100, and 0.95 to 1.0 over 100–200. Each
                ' branch takes slope as rise over the decade width, with an intercept that puts
                ' the line through the segment's left point.
                If Lambda <= 10 Then
                    ' The intercept 0.6 is the value at Lambda = 1 because log10(1) = 0. Lambda
                    ' below 1 gives values under 0.6, and Lambda of zero or less gives -Infinity
                    ' or NaN from Log10.
                    Slope = (0.7 - 0.6) / (Math.Log10(10) - Math.Log10(1))
                    Intercept = 0.6
                    Calc_Pl = Math.Log10(Lambda) * Slope + Intercept
                ElseIf Lambda > 10 And Lambda <= 100 Then
                    ' Slope is 0.25 per decade and the intercept is 0.45, so Lambda = 50 gives
                    ' 0.25 * 1.699 + 0.45 ≈ 0.875.
                    Slope = (0.95 - 0.7) / (Math.Log10(100) - Math.Log10(10))
                    Intercept = 0.7 - Slope * Math.Log10(10)
                    Calc_Pl = Math.Log10(Lambda) * Slope + Intercept
                Else
                    ' Slope is about 0.166 per decade and the intercept about 0.618, so Lambda =
                    ' 200 gives 1.0. The segment is unbounded, so Lambda = 400 gives about 1.05.
                    Slope = (1 - 0.95) / (Math.Log10(200) - Math.Log10(100))
                    Intercept = 0.95 - Slope * Math.Log10(100)
                    Calc_Pl = Math.Log10(Lambda) * Slope + Intercept
                End If

                ' This row is recorded under the class-level Units setting, while most rows in
                ' this region pass METRIC explicitly.
                If Output IsNot Nothing Then
                    Output.Add("Pl", "Lookup value based upon Lambda from Fig 7.16", Calc_Pl, Units, MecaUnits.Unit_None3)
                End If

                Return Calc_Pl
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        '<summary>
        'Calc_Calt- Calculates altitude factor
        'Units: any
        '</summary>
        Public Function Calc_Calt(Optional ByRef output As clsOutput_Collection = Nothing) As Double
            Try
                Dim Zs As Double
                ' Zs is the effective height from Calc_Zs, which logs its own row when output is
                ' given. Its 10 m threshold picks between the two altitude formulas.
                Zs = Calc_Zs(output)

                If Zs <= 10 Then
                    ' At or below 10 m the altitude term applies in full: Altitude = 200 gives
                    ' Calt = 1.2.
                    Calc_Calt = 1 + 0.001 * Altitude
                    If output IsNot Nothing Then
                        output.Add("Calt", "1 + 0.001 * Alt   {Since z <= 10 m NA.2a}",
                                   Calc_Calt, "ENGLISH", Unit_None3)
                    End If
                Else
                    ' Above 10 m the altitude increment shrinks by (10/Zs)^0.2. With Altitude =
                    ' 200 and Zs = 20, 0.5^0.2 ≈ 0.871, so Calt ≈ 1.174 instead of 1.2.
                    Calc_Calt = 1 + 0.001 * Altitude * (10 / Zs) ^ 0.2
                    If output IsNot Nothing Then
                        output.Add("Calt", "1 + 0.001 * Alt * (10/Zs)^0.2   {Since z > 10 m NA.2b}",
                                   Calc_Calt, "ENGLISH", Unit_None3)
                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        '<summary>
        'Calc_Vb - Calculate basic wind velocity (Vb) to be understood as a characteristic 
        '          10-min mean wind velocity, irrespective of wind direction and time of the year, 
        '          at 10 m above ground level in flat open country terrain
        'Units: Metric
        '</summary>
        Public Function Calc_Vb(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                Dim Calt As Double
                ' Output is passed through, so the Zs and Calt rows are written before the Vb row.
                Calt = Calc_Calt(Output)

                ' Multiplies the stored base velocity by the direction, season and altitude
                ' factors. For example, Vbo = 26 with Cdir = Cseason = 1 and Calt ≈ 1.174 gives Vb
                ' ≈ 30.5.
                Calc_Vb = Vbo * Cdir * Cseason * Calt
                If Output IsNot Nothing Then _
                    Output.Add("Vb", "Basic Wind Velocity: Vbo * Cdir * Calt * Cseason {Eqn 4.1}",
                     Calc_Vb, "METRIC", MecaUnits.Unit_Velocity)


            Catch ex As Exception
                Throw ex
            End Try
        End Function

        '<summary>
        '  Calc_Zo - Terrain roughness length
        '</summary>
        Public Function Calc_Zo(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try

                ' Roughness lengths are keyed by the exact category text. Any other Terrain string
                ' falls through to the user-supplied CustomZo.
                If Terrain = "0" Then
                    Calc_Zo = 0.003
                ElseIf Terrain = "I" Then
                    Calc_Zo = 0.01
                ElseIf Terrain = "II" Then
                    Calc_Zo = 0.05
                ElseIf Terrain = "III" Then
                    Calc_Zo = 0.3
                ElseIf Terrain = "IV" Then
                    Calc_Zo = 1.0
                Else
                    Calc_Zo = CustomZo
                End If

                ' The Select list repeats the category keys of the If chain above, so the label
                ' says "Table 4.1" exactly when a table value was used and "User Entered"
                ' otherwise.
                If Output IsNot Nothing Then
                    Select Case Terrain
                        Case "0", "I", "II", "III", "IV"
                            Output.Add("Zo", "Terrain Categories and parameters (Table 4.1)",
                            Calc_Zo, "METRIC", Unit_Len_Big, "METRIC")
                        Case Else
                            Output.Add("Zo", "Terrain Categories and parameters (User Entered)",
                          Calc_Zo, "METRIC", Unit_Len_Big, "METRIC")
                    End Select
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        '<summary>
        '  Calc_Zmin - Can range from 1m to 10m depending upon terrain 
        '              Table 4.1
        '</summary>
        Public Function Calc_Zmin(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                ' Uses the same category keys as Calc_Zo. An unrecognised Terrain uses CustomZmin,
                ' so a custom terrain needs both CustomZo and CustomZmin set.
                If Terrain = "0" Then
                    Calc_Zmin = 1
                ElseIf Terrain = "I" Then
                    Calc_Zmin = 1
                ElseIf Terrain = "II" Then
                    Calc_Zmin = 2
                ElseIf Terrain = "III" Then
                    Calc_Zmin = 5
                ElseIf Terrain = "IV" Then
                    Calc_Zmin = 10
                Else
                    Calc_Zmin = CustomZmin
                End If

                If Output IsNot Nothing Then
                    Select Case Terrain
                        Case "0", "I", "II", "III", "IV"
                            Output.Add("Zmin", "Terrain Categories and parameters (Table 4.1)",
                            Calc_Zmin, "METRIC", Unit_Len_Big, "METRIC")
                        Case Else
                            Output.Add("Zmin", "Terrain Categories and parameters (User Entered)",
                          Calc_Zmin, "METRIC", Unit_Len_Big, "METRIC")
                    End Select
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        '<summary>
        '  Calc_Kr - Calculates terrain factor (see 4.7.6) - Eqn 4.5
        '</summary>
        Public Function Calc_Kr(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                Dim KrConst As Double = 0.19
                ' Calc_Zo is called without output so its row is not repeated here. Zo = 0.05
                ' gives exactly 0.19; Zo = 0.3 gives 0.19 * 6^0.07 ≈ 0.215.
                Calc_Kr = KrConst * (Calc_Zo() / 0.05) ^ 0.07

                If Output IsNot Nothing Then
                    Output.Add("Kr", "0.19 * (Zo / 0.05)^0.07   {Eqn 4.5}",
                    Calc_Kr, "METRIC", Unit_None3)
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        '<summary>
        'Calc_Co - Calculates orography factor based upon the elevation.  Note, the 
        '          orography factors are based upon the factory or stack elevation (m) and 
        '          not the height above the ground.
        'Meters
        '</summary>
        Public Function Calc_Co(Elev As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                'Need to Initialize the Arraylists which contain the Elev and CF values
                If Co_Elev.Count = 0 Then
                    ' On first use the lists are seeded with a one-point profile at h() scaled by
                    ' the fixed factor, with Co = 1, so the lookup has data even when no orography
                    ' points were entered. Co is cleared first so both lists start at the same
                    ' length.
                    Co_Elev.Add(h() * 3.280829131138021)
                    Co.Clear()
                    Co.Add(1)
                End If

                ' When ElevMatch treats the requested elevation as equal to the first stored
                ' elevation, the stored value itself is used so the lookup lands on that point.
                If ElevMatch(Co_Elev(0), Elev) Then Elev = Co_Elev(0)

                Calc_Co = ArrayList_Lookup(Co_Elev, Co, Elev)
                ' A lookup result of 0 is treated as no data and replaced by 1.0, so Co is never
                ' returned as zero.
                If Calc_Co = 0 Then Calc_Co = 1.0

                If Output IsNot Nothing Then
                    ' The elevation shown is scaled by the same factor used when seeding Co_Elev.
                    Output.Add("Co", "Orography factor based upon user entered data @ Elev = " & Unit_Elev2.SendStrToForm(Elev * 3.280829131138021, "METRIC"),
                                            Calc_Co, "METRIC", Unit_None2)
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function


        '<summary>
        'Calc_Vm - Calculate mean wind velocity based upon the elevation
        'Meters
        '</summary>
        Public Function Calc_Vm(Elev As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                Dim Co As Double
                ' Only Co is logged here; Cr and Vb are called without output. Per Eqn 4.3, Cr ≈
                ' 1.138, Co = 1 and Vb = 26 give Vm ≈ 29.6.
                Co = Calc_Co(Elev, Output)

                Dim Cr As Double
                Cr = Calc_Cr(Elev)

                Dim Vb As Double
                Vb = Calc_Vb()

                'Euro Code 1 - Eqn 4.3
                Calc_Vm = Cr * Co * Vb
                If Output IsNot Nothing Then Output.Add("Vm", "Mean Wind Velocity: Cr * Co * Vb {Eqn 4.3}",
                                                        Calc_Vm, "METRIC", Unit_Velocity, "METRIC")
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        '<summary>
        'Calc_Cr - Calculates roughness factor based upon the Zmin and terrain 
        '            categorires.  Per Eqn 4.4 which looks at the elev and the 
        '            terrain
        '</summary>
        Public Function Calc_Cr(Elev As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                ' All three terrain values are recomputed without output on every call.
                Dim Zmin As Double = Calc_Zmin()
                Dim Kr As Double = Calc_Kr()
                Dim Zo As Double = Calc_Zo()

                'Find Cr()
                If ElevMatch(Elev, Zmin) Then Elev = Zmin
                ' Below Zmin the roughness factor is held at its Zmin value, so Cr is flat up to
                ' Zmin and logarithmic above it; a near-equal Elev has already been snapped to
                ' Zmin by ElevMatch. For terrain II, Elev = 20 gives 0.19 * ln(400) ≈ 1.138. Elev
                ' = 1 falls back to Zmin = 2 and gives 0.19 * ln(40) ≈ 0.701.
                If Elev > Zmin Then
                    'Eqn 4.4
                    Calc_Cr = Kr * Math.Log(Elev / Zo)
                    If Output IsNot Nothing Then Output.Add("Cr", "Roughness Factor:  Kr * ln(Z / Zo)  {Eqn 4.4}",
                                                            Calc_Cr, "METRIC", Unit_None2)

                Else
                    'Eqn 4.4
                    Calc_Cr = Kr * Math.Log(Zmin / Zo)
                    If Output IsNot Nothing Then Output.Add("Cr", "Roughness Factor:  Kr * Zmin  {Eqn 4.4}",
                                                            Calc_Cr, "METRIC", Unit_None2)
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        '<summary>
        '                        Terrain categories and parameters
        'Category |Terrain name                                 |Zo        |Zmin          |
        '     0   Sea or coastal areas exposed to open sea      0.003 m    1 m
        '     I   Lakes or flat and horizontal areas with       0.01 m     1 m
        '         negligible vegetation and without obstacles
        '     II  Areas with low vegetation such as grass and   0.05 m     2 m
        '         isolated obstacles (trees ,building wich
        '         separated by at least 20 obstacle heights)
        '     III Ares with regular cover of vegetation or      0.3 m      5 m
        '         buildings or with isolated obstacles with
        '         separations of maximum 20 obstacle heights
        '         (such as villages, suburban terrain,
        '         permanent forest)
        '     IV   Areas in which at least 15% of the surface  1.0 m      10 m
        '          is covered with buildings and their average
        '          height exceeds 15m
        '</summary>
        Public Function Calc_Zo1(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            If Output IsNot Nothing Then Output.Add("Zo", "Terrain Categories and parameters (Table 4.1)",
                                               Calc_Zo1, "METRIC", Unit_None2)
        End Function

        '<summary>
        'Calc_H - Distance from the top of the stack to grade.
        '</summary>
        Public Function Calc_H(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            ' Grade-to-top height is the stack height plus the base offset, converted with
            ' Unit_Elev's metric factor.
            Calc_H = (FEA.RisElems.StackHt + FEA.RefElevs.Base_Dist) * Unit_Elev.Metric_Per_English

            If Output IsNot Nothing Then
                Output.Add("H", "Distance from Grade to Top of Stack", Calc_H, Units, Unit_Elev)
            End If

        End Function


        '<summary>
        '  Calc_b - Average Od for the full stack height in meters
        '</summary>
        Public Function Calc_b(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            ' Averages the WindOD values over the whole stack and converts them with the same
            ' factor as Calc_H, so b and H share units where Calc_CsCd adds them.
            Calc_b = FEA.RisElems.AvgOD("Whole Stack", "WindOD") * Unit_Elev.Metric_Per_English

            If Output IsNot Nothing Then
                Output.Add("b", "Average Wind OD for entire Stack", Calc_b, Units, Unit_Elev)
            End If
        End Function
        '<summary>
        '  Calc_Sy - Calculates the value of the wind turbulence (Eqn 4.6)
        '</summary>
        '<param name="Output"></param>
        Public Function Calc_Sy(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            ' Kr and Vb are recomputed without output and scaled by the class-level Ki, the same
            ' product Calc_Sv returns.
            Calc_Sy = Calc_Kr() * Calc_Vb() * Ki
            If Output IsNot Nothing Then Output.Add("Sy", "Wind Turbulence: Kr * Vb * Ki {Eqn 4.6}",
                                                       Calc_Sy, "METRIC", Unit_None2)

        End Function


        Public Function Calc_Ba_LogDec(ByVal Zs As Double, Davg As Double, Units As String,
                                       Optional Output As clsOutput_Collection = Nothing) As Double
            Try
                Dim qp As Double = Calc_qp(Zs, Nothing)
                Dim Re As Double = Calc_Re(Zs, Davg, Output)
                Dim Cfo As Double = Calc_Cfo(Davg, Zs, Output)
                ' Lambda uses the full height h() and the diameter passed in. Its row is written
                ' here because Calc_Lambda is called without output.
                Dim lam As Double = Calc_Lambda(h(), Davg, Nothing)
                If Output IsNot Nothing Then
                    Output.Add("Lambda", "Effective Slenderness Ratio per Table 7.16",
                               lam, "METRIC", Unit_None3)
                End If

                ' Cf = Cfo * Pl applies the slenderness reduction read from Calc_Pl to the basic
                ' force coefficient.
                Dim Pl As Double = Calc_Pl(lam, Output)
                Dim Cf As Double = Cfo * Pl
                ' Air density and equivalent mass are read from DynMode and converted so the
                ' damping formula works in kg/m^3 and kg/m.
                Dim Ra As Double = DynMode.AirDens * Unit_Density_Small.Metric_Per_English ' Units = kg/m^3
                ' Mean velocity is evaluated at the effective height Zs, which arrives in the
                ' metric scale produced by Calc_Zs.
                Dim Vzs As Double = Calc_Vm(Zs)

                Dim fl As Double = DynMode.Frequency ' Units = 1/sec
                Dim [me] As Double = DynMode.Me1 * Unit_WtUni.Metric_Per_English ' Units = kg/m
                If Output IsNot Nothing Then
                    Output.Add("me", "Equivalent mass per unit length   {F.14}", [me], "METRIC", Unit_WtUni, "METRIC")
                End If

                ' Aerodynamic log decrement rises with wind speed and falls with frequency and
                ' mass. Cf = 0.7, Rho = 1.25, b = 2, Vm = 25, n = 1 and me = 1000 give 43.75 /
                ' 2000 ≈ 0.022. A zero frequency or mass yields Infinity rather than an exception.
                Dim Del_a As Double = (Cf * Ra * Davg * Vzs) / (2 * fl * [me])
                If Output IsNot Nothing Then
                    Output.Add("Ba", "Aero Log Decrement Damping:  Cf*Rho*b*Vm(Zs)/(2*n*me)  [F.18]", Del_a, "METRIC", Unit_None4)
                End If

                Return Del_a
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Public Function Calc_Bs_LogDec(ByRef Output As clsOutput_Collection) As Double
            ' Takes the structural value for the current mode from DampCriteria, evaluated in
            ' English units with no output, and multiplies it by 2π.
            Calc_Bs_LogDec = DampCriteria.Calc_Bs(DynMode.ModeNum, Nothing, "ENGLISH") * 2 * Math.PI
            If Output IsNot Nothing Then
                Output.Add("Bs", "Structural Log Decrement Damping",
                       Calc_Bs_LogDec, "NONE", Unit_None4) 'Should obtain from the FEA DampMax and DampMin
            End If
        End Function

        '<summary>
        ' Calc_Zs - Effective Height of the Structure
        '</summary>
        Public Function Calc_Zs(ByRef Output As clsOutput_Collection) As Double
            ' Effective height is the base offset plus 0.6 of the stack height, scaled by a fixed
            ' factor into the metric value it is reported as. For example, base 0 and stack 100
            ' give 60 * 0.304801 ≈ 18.29.
            Calc_Zs = (FEA.RefElevs.Base_Dist + 0.6 * FEA.RisElems.StackHt) * 0.304801
            If Output IsNot Nothing Then Output.Add("Zs", "0.6 * H  {Fig 6.1}",
                                                    Calc_Zs, "METRIC", Unit_Elev)
        End Function

        Private Sub Calc_CsCd(ByRef Cs As Double, ByRef Cd As Double, Optional ByRef Output As clsOutput_Collection = Nothing)
            Try
                'From Section 6 (Table B.1), the following values can be found
                Dim Zs As Double = Calc_Zs(Output)                                                      'Eqn 6.9
                Dim H As Double = Calc_H()
                Dim b As Double = Calc_b()
                Dim Zt As Double                                                                        'Definition above B.3
                ' Zt = 200 and Lt = 300 are fixed reference values that scale the turbulence
                ' length below.
                Zt = 200
                If Output IsNot Nothing Then Output.Add("Zt", "Reference height provided in Annex B.1",
                                                        Zt, "METRIC", Unit_None2)
                Dim Lt As Double
                Lt = 300
                If Output IsNot Nothing Then Output.Add("Lt", "Reference length scale provided in Annex B.1",
                                                        Lt, "METRIC", Unit_None2)
                Dim alpha As Double                                                                     'Eqn B.1
                Dim a As Double = 0.67
                Dim b1 As Double = 0.05
                ' Alpha depends only on Zo: Zo = 0.05 gives 0.67 + 0.05 * ln(0.05) ≈ 0.520, and
                ' rougher terrain gives a larger exponent (Zo = 0.3 gives ≈ 0.610).
                alpha = a + b1 * Math.Log(Calc_Zo())
                If Output IsNot Nothing Then Output.Add("Alpha", "0.67 + 0.05 * Ln(Zo)  {Eqn B.1}",
                                                           alpha, Units, Unit_None3)

                Dim Lzs As Double
                ' Below Zmin the length scale is evaluated at Zmin, mirroring Calc_Cr. With alpha
                ' ≈ 0.520 and Zs = 30, Lzs = 300 * 0.15^0.520 ≈ 112.
                If Zs < Calc_Zmin() Then
                    Lzs = Lt * (Calc_Zmin() / Zt) ^ alpha
                    If Output IsNot Nothing Then Output.Add("Lzs", "Lt * (Zmin / Zt)^Alpha   {Eqn B.1}",
                                                           Lzs, Units, Unit_None3)
                Else
                    Lzs = Lt * (Zs / Zt) ^ alpha
                    If Output IsNot Nothing Then Output.Add("Lzs", "Lt * (Zs / Zt)^Alpha   {Eqn B.1}",
                                                           Lzs, Units, Unit_None3)
                End If

                'For Zs >= Zmin:
                '   Cr(Zs) = Kr * ln(Zs/Zo)                                                             'Eqn 4.5

                Dim Crzs As Double
                ' When Zs equals Zmin the Calc_Cr branch runs and yields the same Kr *
                ' ln(Zmin/Zo), so both paths meet at Zmin.
                If Zs > Calc_Zmin() Then
                    Crzs = Calc_Kr() * Math.Log(Zs / Calc_Zo())
                    If Output IsNot Nothing Then
                        Output.Add("Cr(Zs)", "Roughness Factor: Kr * ln(Zs/Zo)   {Eqn 4.4}",
                                Crzs, Units, Unit_None3)
                    End If
                Else
                    Crzs = Calc_Cr(Calc_Zmin())
                    If Output IsNot Nothing Then
                        Output.Add("Cr(Zs)", "Roughness Factor: Cr(Zmin)   {Eqn 4.4}",
                                          Crzs, Units, Unit_None3)
                    End If
                End If

                Dim Co As Double
                ' Co is looked up at Zs and logged. Vm(Zs) then repeats the Eqn 4.3 product using
                ' the Cr(Zs) chosen above instead of calling Calc_Vm.
                Co = Calc_Co(Zs, Output)


                Dim Vmzs As Double
                Vmzs = Crzs * Co * Calc_Vb()
                If Output IsNot Nothing Then Output.Add("Vm(Zs)", "Cr(Zs) * Co(Zs) * Vb  {Eqn 4.3}",
                                            Vmzs, "METRIC", Unit_Velocity)

                '-------

                'n=natural frequency
                Dim n As Double
                n = DynMode.Frequency
                If Output IsNot Nothing Then Output.Add("n", "Natural Frequency",
                                                        n, Units, Unit_Hz)

                Dim fl_zs As Double
                ' Dimensionless frequency is the natural frequency times the length scale over the
                ' mean speed. n = 1, Lzs = 112 and Vm = 30 give about 3.7; a zero Vm(Zs) makes it
                ' infinite.
                fl_zs = n * Lzs / Vmzs
                If Output IsNot Nothing Then Output.Add("Fl(Zs)", "n * L(Zs) / Vm(Zs)  {Eqn B.2}",
                                            fl_zs, "METRIC", Unit_None3)

                Dim Sl_zs As Double                                                          'Eqn B.4
                ' The spectrum peaks at low fl and decays at large fl: fl = 1 gives 6.8 /
                ' 11.2^(5/3) ≈ 0.121. The blank row separates this group from the damping rows
                ' that follow.
                Sl_zs = (6.8 * fl_zs) / ((1 + (10.2 * fl_zs)) ^ (5 / 3))
                If Output IsNot Nothing Then
                    Output.Add("Sl(Zs)", "Spectral - 6.8*Fl(Zs) / (1+10.2*fl(Zs))^(5/3)  {Eqn B.2}",
                              Sl_zs, "METRIC", Unit_None3)
                    Output.AddBlank()
                End If

                'Aero Damping Log Decrement
                Dim B_a As Double = Calc_Ba_LogDec(Zs, b, Units, Output)

                'Structural Damping Log Decrement
                Dim B_s As Double = DampCriteria.Bs(DynMode.ModeNum) * 2 * Math.PI
                If Output IsNot Nothing Then Output.Add("Bs", "Structural Log Damping",
                        B_s, "NONE", Unit_None4) 'Should obtain from the FEA DampMax and DampMin

                Dim delta_t As Double
                ' Total damping adds the aerodynamic decrement from Calc_Ba_LogDec (at Zs with
                ' diameter b) to the structural decrement (DampCriteria.Bs for the current mode
                ' times 2π). It divides R_t below, so lower damping raises the resonant part.
                delta_t = B_a + B_s
                If Output IsNot Nothing Then _
                    Output.Add("Bt", "Total Logarithmic Damping: (Bs+Ba)*2*PI  {Eqn B.6}",
                              delta_t, "METRIC", Unit_None3)


                Dim R_2 As Double                                                      'Eqn B.3
                ' Background response falls as the structure grows relative to the turbulence
                ' length: b + H equal to Lzs gives 1 / 1.9 ≈ 0.526. The value always lies in (0,
                ' 1].
                R_2 = 1 / (1 + 0.9 * ((b + H) / Lzs) ^ (0.63))
                If Output IsNot Nothing Then Output.Add("B2", "Background: 1/(1+0.9*((b+h)/L(Zs))^0.63)  {Eqn B.3}",
                                                        R_2, "METRIC", Unit_None3)

                Dim nh As Double
                ' nh and nb scale fl(Zs) by height and by width over the length scale. They feed
                ' the admittance functions Rh and Rb.
                nh = (4.6 * H * fl_zs) / Lzs
                If Output IsNot Nothing Then Output.Add("Nh", "4.6 * h * fl(Zs) / L(Zs)  {Eqn B.8}",
                            nh, "METRIC", Unit_None3)


                Dim nb As Double
                nb = (4.6 * b * fl_zs) / Lzs
                If Output IsNot Nothing Then Output.Add("Nh", "4.6 * b * fl(Zs) / L(Zs)  {Eqn B.8}",
                                           nb, "METRIC", Unit_None3)


                Dim Rh As Double
                ' Zero is handled apart because the general formula divides by nh; 1.0 is the
                ' limit of that expression as nh approaches 0. nh = 1 gives 1 - (1 - e^-2)/2 ≈
                ' 0.568.
                If nh = 0 Then
                    Rh = 1
                    If Output IsNot Nothing Then Output.Add("Rh", "Since nh = 0 use 1.0  {Eqn B.7}",
                                                            Rh, "METRIC", Unit_None3)
                Else
                    Rh = 1 / nh - (1 - (Math.E ^ (-2 * nh))) / (2 * (nh ^ 2))
                    If Output IsNot Nothing Then Output.Add("Rh", "1/Nh - (1-e^(-2*Nh))/(2*Nh^2)  {Eqn B.7}",
                        Rh, "METRIC", Unit_None3)
                End If


                Dim Rb As Double
                ' Applies the same admittance function and zero guard as Rh, this time to the
                ' width parameter nb.
                If nb = 0 Then
                    Rb = 1
                    If Output IsNot Nothing Then Output.Add("Rb", "Since nb = 0 use 1.0  {Eqn B.8}",
                                                            Rb, "METRIC", Unit_None3)
                Else
                    Rb = 1 / nb - (1 - (Math.E ^ (-2 * nb))) / (2 * (nb ^ 2))
                    If Output IsNot Nothing Then Output.Add("Rb", "1/Nb - (1-e^(-2*Nb))/(2*Nb^2)  {Eqn B.8}",
                            Rb, "METRIC", Unit_None3)
                End If


                Dim R_t As Double                                                                   'Eqn B.6
                ' Resonant response is π²/(2·δ) · Sl · Rh · Rb, so doubling the total damping
                ' halves R_t. Zero total damping makes it infinite.
                R_t = (((Math.PI) ^ 2) / (2 * delta_t)) * Sl_zs * Rh * Rb
                If Output IsNot Nothing Then Output.Add("Rt", "((PI^2) / (2*Del)) * Sl * Rh * Rb   {Eqn B.6}",
                          R_t, "METRIC", Unit_None3)

                Dim v As Double                                                                 'Eqn B.5
                ' Up-crossing frequency is the natural frequency weighted by the resonant share of
                ' the total response, so a negligible R_t drives v toward 0.
                v = DynMode.Frequency * ((R_t / (R_2 + R_t)) ^ 0.5)
                If Output IsNot Nothing Then Output.Add("v", "n * (R2 / (B2 + R2))^0.5   {Eqn B.5}",
                        v, "METRIC", Unit_None3)

                ' The 0.08 floor keeps v * 600 well above 1, so the logarithm in kp stays
                ' positive. At the floor, v * 600 = 48.
                If v < 0.08 Then
                    v = 0.08
                    If Output IsNot Nothing Then Output.Add("v", "Since v < 0.08 then v becomes 0.08",
                                                       v, "METRIC", Unit_None3)
                End If

                Dim kp As Double
                ' At v = 0.08, sqrt(2 * ln 48) ≈ 2.782 and 0.6 / 2.782 ≈ 0.216, so kp ≈ 2.998.
                kp = ((2 * Math.Log(v * 600)) ^ 0.5) + (0.6 / ((2 * Math.Log(v * 600)) ^ 0.5))
                If Output IsNot Nothing Then Output.Add("kp", "(2 * ln(v * 600))^0.5 + 0.6 / (2 * ln(v*600))^0.5  {Eqn B4}",
                    kp, "METRIC", Unit_None3)

                ' The peak factor is raised to 3 when lower, which covers every v near the 0.08
                ' floor. The row records the computed value before it is replaced.
                If kp < 3 Then
                    If Output IsNot Nothing Then Output.Add("kp", "Since Kp < 3 then kp becomes 3",
                                                  kp, "METRIC", Unit_None3)
                    kp = 3
                End If

                Dim IVzs As Double                                                      'Eqn 4.9
                ' Turbulence intensity at Zs divides Calc_Sv, which recomputes Kr and Vb without
                ' output, by the Vm(Zs) built above.
                IVzs = Calc_Sv() / Vmzs
                If Output IsNot Nothing Then Output.Add("Iv(Zs)", "Sv / Vm(Zs)    {Eqn B.7}",
                                                IVzs, "METRIC", Unit_None3)

                Dim CsCd As Double                                                              'Eqn 6.1
                ' CsCd, Cs and Cd share denominator terms so that Cs * Cd equals CsCd exactly,
                ' because the (1 + 7·Iv·√R_2) term cancels.
                CsCd = (1 + (2 * kp * IVzs * ((R_2 + R_t) ^ 0.5))) / (1 + 7 * IVzs)
                If Output IsNot Nothing Then Output.Add("CsCd", "(1 + 2*kp*Iv(Zs) * (B2+R2)^0.5) / (1 + 7*Iv(Zs))  {Eqn 6.1}",
                                             CsCd, "METRIC", Unit_None3)

                ' Cs uses only the background part R_2. Since R_2 lies in (0, 1], Cs never exceeds
                ' 1.
                Cs = (1 + (7 * IVzs * (R_2 ^ 0.5))) / (1 + (7 * IVzs))
                If Output IsNot Nothing Then Output.Add("Cs", "(1 + 7 * Iv(Zs) * B2^0.5) / (1 + 7 * Iv(Zs))  {Eqn 6.2}",
                           Cs, "METRIC", Unit_None3)

                ' Cd carries the peak factor and the resonant part. Both Cs and Cd leave through
                ' the ByRef parameters, so callers read them after the call returns.
                Cd = (1 + (2 * kp * IVzs * ((R_2 + R_t) ^ 0.5))) / (1 + (7 * IVzs * (R_2 ^ 0.5)))
                If Output IsNot Nothing Then Output.Add("Cd", "(1 + 2*kp*Iv(Zs)*((B2+R2)^0.5))/(1+7*Iv(Zs)*B2^0.5)   {Eqn 6.3}",
                           Cd, "METRIC", Unit_None3)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Runs the whole Calc_CsCd chain without output and keeps only Cs. Calc_Cd repeats the
        ''' same work, so getting both values this way runs the chain twice.
        ''' </summary>
        Public Function Calc_Cs(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                Dim Cs As Double, Cd As Double
                Calc_CsCd(Cs, Cd)
                Return Cs
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Runs the same chain as Calc_Cs and returns Cd from it.
        ''' </summary>
        Public Function Calc_Cd(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                Dim Cs As Double, Cd As Double
                Calc_CsCd(Cs, Cd)
                Return Cd
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        '<summary>
        '  Calc_Sv - Calculates the value of the wind turbulence (Eqn 4.6)
        '</summary>
        '<param name="Output"></param>
        Public Function Calc_Sv(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            ' Kr and Vb are recomputed without output and scaled by Ki. Calc_CsCd divides this
            ' value by Vm(Zs) to get the turbulence intensity.
            Calc_Sv = Calc_Kr() * Calc_Vb() * Ki
            If Output IsNot Nothing Then Output.Add("Sy", "Wind Turbulence: Kr * Vb * Ki {Eqn 4.6}",
                                                       Calc_Sv, "METRIC", Unit_None2, "METRIC")
        End Function

        'Converts the  Air Density (Stored in English Units) to Metric
        Public Function Calc_AirDensMetric(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            ' The product is reported as a METRIC density. For example, a stored value of 0.075
            ' gives about 1.20.
            Calc_AirDensMetric = DampCriteria.Air_Dens * 16.0183

            If Output IsNot Nothing Then
                Output.Add("Rho", "Air Density",
                                Calc_AirDensMetric, "METRIC", Unit_Density_Small, "METRIC")
            End If
        End Function

        '<summary>
        '  Calc_qb - Returns as Basic Wind Velocity Pressure (eqn 4.10) (used to scale the 
        '            pressure distribution in the FEA output)
        '</summary>
        Public Function Calc_qb(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            ' Velocity pressure is half the density times Vb squared: Rho ≈ 1.20 and Vb = 26 give
            ' 0.5 * 1.20 * 676 ≈ 406. Density and Vb are recomputed without output, so Vb's chain
            ' runs again here.
            Dim Rho As Double = Calc_AirDensMetric()
            Calc_qb = 0.5 * Calc_AirDensMetric() * Calc_Vb() ^ 2
            If Output IsNot Nothing Then
                Output.Add("Rho", "Air Density",
                            Rho, "METRIC", Unit_Density_Small)
                Output.Add("qb", "0.5 * Rho * Vb^2  {Eqn 4.10} ",
                                        Calc_qb, "METRIC", Unit_WindPress, "METRIC")
            End If
        End Function
#End Region
    End Class

End Module
