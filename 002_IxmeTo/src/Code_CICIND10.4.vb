' Computes vortex-shedding fatigue and across-wind response for a tower described by descending
' elevation lists, using Bluebit matrices for the tables. Fatigue starts from Kao, a bilinear
' table lookup. It then finds the lock-in speed band (Vzero, Fat_V1, Fat_V2) and the cycle count
' (Fat_Nn), and integrates damage over stress amplitudes with Fat_f and Fat_Mn. The Setup_Full_*
' functions fill shared class-level matrices over rows (elevations) and columns (the twelve
' wind-speed factors), and each reads matrices filled earlier. A workable order is Setup_Full_Fac,
' Setup_Full_Matricies, Calc_Zcr, d_avg, then Vb, V, Bz, Vr, Iv, Kao, Kan, Karn_num, Karn_den,
' Karn, fs, Integral_gn, Can, c1n, c2n, kpn, yn, Syn and yn_max.
Imports Bluebit.MatrixLibrary
Imports MecaLibrary.MecaFunctions

Partial Public Module Code_CICIND10
    Partial Public Class clsCICIND10
        Public Function Kao(ByVal Vr As Double, ByVal Iv As Double) As Double
            Try
                ' The tables must be loaded before any lookup. Kao_table rows line up with
                ' Vr_table rows, and its columns line up with Iv_table columns.
                Kao_Setup()


                ' Intensities above 0.4 are treated as 0.4, the top of the table.
                If Iv > 0.4 Then
                    Iv = 0.4
                End If


                ' A reduced velocity outside the first and last tabulated Vr (rows 0 and 121)
                ' returns zero rather than extrapolating.
                If Vr < Vr_table(0, 0) Or Vr > Vr_table(121, 0) Then
                    Kao = 0
                    Exit Function
                End If


                ' m holds one interpolated Kao per Iv column at the requested Vr. It is the first
                ' pass of a bilinear interpolation.
                Dim m As New Matrix
                m.Rows = 1
                m.Cols = Iv_table.Cols

                For j = 0 To Kao_table.Cols - 1
                    For i = 0 To Vr_table.Rows - 2
                        Dim x1 As Double = Vr_table(i, 0)
                        Dim x2 As Double = Vr_table(i + 1, 0)
                        ' The first bracketing pair wins. If Vr equals a tabulated value, the
                        ' interval ending at that value is used.
                        If Vr >= x1 And Vr <= x2 Then
                            Dim y1 As Double = Kao_table(i, j)
                            Dim y2 As Double = Kao_table(i + 1, j)
                            m(0, j) = Interpolate_LinLin(x1, Vr, x2, y1, y2)
                            Exit For
                        End If
                    Next
                Next

                If Iv < 0 Then
                    Kao = 0
                    Exit Function
                ElseIf Iv > 0.4 Then
                    Kao = 0
                    Exit Function
                End If

                ' This is the second pass. It interpolates linearly between the two Iv columns
                ' that bracket Iv, using the Vr-interpolated values in m.
                For i = 0 To Iv_table.Cols - 1
                    Dim x1 As Double = Iv_table(0, i)
                    Dim x2 As Double = Iv_table(0, i + 1)
                    If Iv >= x1 And Iv <= x2 Then
                        Dim y1 As Double = m(0, i)
                        Dim y2 As Double = m(0, i + 1)
                        Kao = Interpolate_LinLin(x1, Iv, x2, y1, y2)
                        Exit For
                    End If
                Next

                Kao = Kao
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Function Vzero(ByVal Line As Double) As Vector
            ' The 0.01 step sets how finely the crossing speeds are resolved. Each crossing is
            ' then refined by linear interpolation within its step.
            Dim step_size As Double = 0.01 'Vr step size
            Dim Vr_lwr As Double
            Dim Vr_upr As Double

            Try
                Dim v As Vector

                ' Scans reduced velocity from 0.5 to 2 at the top-level intensity Iv_top, looking
                ' for where the Kao curve crosses Line. A later crossing overwrites an earlier
                ' one.
                For i = 0.5 To 2 Step step_size
                    Dim Vr_1 As Double = i
                    Dim Vr_2 As Double = i + step_size

                    Dim Kao1 As Double = Kao(Vr_1, Iv_top)
                    Dim Kao2 As Double = Kao(Vr_2, Iv_top)

                    ' A rising crossing gives the lower bound. For example, Kao1=0.3, Kao2=0.5 and
                    ' Line=0.4 at Vr 1.00 to 1.01 give Vr_lwr=1.005.
                    If Kao1 <= Line And Kao2 >= Line Then
                        Vr_lwr = Interpolate_LinLin(Kao1, Line, Kao2, Vr_1, Vr_2)
                    End If
                    ' A falling crossing at Vr of 1 or above gives the upper bound. If no crossing
                    ' is found, the bound keeps the VB default of 0.
                    If Kao1 >= Line And i >= 1 And Kao2 <= Line Then
                        Vr_upr = Interpolate_LinLin(Kao1, Line, Kao2, Vr_1, Vr_2)
                    End If

                Next


                ' Element 0 is the lower crossing and element 1 is the upper crossing.
                v = New Vector
                v(0) = Vr_lwr
                v(1) = Vr_upr

                Return v
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        Public Function Vzero_Lwr(ByVal Line As Double) As Double
            ' The result is also stored in the shared field Vlwr.
            Vlwr = Vzero(Line)(0)
            Return Vlwr
        End Function

        Public Function Vzero_Upr(ByVal Line As Double) As Double
            ' The result is also stored in the shared field Vupr.
            Vupr = Vzero(Line)(1)
            Return Vupr
        End Function

        Public Function Kao_line() As Double
            ' This is the Kao level at which the lock-in band is cut. Vzero looks for where
            ' Kao(Vr) equals this value.
            Kao_line = Scn() / (4 * Math.PI * Ka_max_n)
        End Function

        Public Function Fat_V0() As Double
            ' V0 is 0.2 times the speed from V at height h. It is the scale in the exponential
            ' speed distribution used by Fat_Nn.
            Fat_V0 = V(h) * 0.2
        End Function


        Public Function Fat_V1() As Double
            ' Converts the lower crossing from reduced velocity to speed by multiplying by Vcr.
            Fat_V1 = Vzero_Lwr(Kao_line) * Vcr()
        End Function

        Public Function Fat_V2() As Double
            ' Converts the upper crossing from reduced velocity to speed by multiplying by Vcr.
            Fat_V2 = Vzero_Upr(Kao_line) * Vcr()
        End Function

        Public Function Fat_Nn() As Double
            Try
                Dim V_0 As Double = Fat_V0()
                Dim V_1 As Double = Fat_V1()
                Dim V_2 As Double = Fat_V2()

                ' The bracket is exp(-V1²/V0²) minus exp(-V2²/V0²), the share of time spent
                ' between V1 and V2. It is scaled by the constant 3.15×10^7, by Tyrs and by the
                ' frequency fn.
                Fat_Nn = 3.15 * 10 ^ 7 * Tyrs * fn * (Math.Exp(-(V_1 ^ 2) / (V_0 ^ 2)) - Math.Exp(-(V_2 ^ 2) / (V_0 ^ 2)))

                ' The cycle count never drops below 200 cycles per year of Tyrs.
                If Fat_Nn < 200 * Tyrs Then Fat_Nn = 200 * Tyrs

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        Public Function Fat_Ssr(ByVal N As Double, ByVal FatCat As Double) As Double
            Try
                ' Both S-N segments are fixed to the detail category. The first segment (slope
                ' -1/3) passes through FatCat at 2×10^6 cycles, because c2 is chosen so that at
                ' N=2×10^6 the result equals FatCat exactly.
                Dim Ssr_5 As Double = 2.0 * 10 ^ 6
                Dim c1 As Double = -1 / 3
                Dim c2 As Double = Math.Log10(FatCat) - c1 * Math.Log10(Ssr_5)
                Dim N_2 As Double = 5.0 * 10 ^ 6
                Dim Sc_2 As Double = N_2 ^ c1 * 10 ^ c2
                Dim n2 As Double = -0.2
                ' c3 makes the slope -0.2 segment start at Sc_2, the value of the first segment at
                ' 5×10^6 cycles. This keeps the curve continuous at the knee.
                Dim c3 As Double = Math.Log10(Sc_2) - n2 * Math.Log10(N_2)

                If N >= 5 * 10 ^ 6 Then
                    ' Beyond 10^8 cycles the stress range stays flat at its 10^8 value.
                    If N > 10 ^ 8 Then N = 10 ^ 8
                    Fat_Ssr = N ^ n2 * 10 ^ c3
                Else
                    Fat_Ssr = N ^ c1 * 10 ^ c2
                End If
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        Public Function Fat_Awo(ByVal Nwo As Double, ByVal FatCat As Double) As Double
            ' The amplitude is half the stress range, so this is the amplitude allowed at Nwo
            ' cycles.
            Fat_Awo = 0.5 * Fat_Ssr(Nwo, FatCat)
        End Function

        Public Function Fat_Amin(ByVal FatCat As Double) As Double
            ' Half the stress range at 10^8 cycles. Fat_a_list uses it as the smallest amplitude
            ' considered.
            Fat_Amin = 0.5 * Fat_Ssr(10 ^ 8, FatCat)
        End Function

        Public Function Fat_K(ByVal N As Integer) As Double
            ' The exponent is 5 above 5×10^6 cycles and 3 otherwise, matching the two S-N slopes.
            If N > 5 * 10 ^ 6 Then
                Fat_K = 5
            Else
                Fat_K = 3
            End If
        End Function

        Public Function Fat_a_list(ByVal zi As Integer) As ArrayList
            Try
                Dim FatCat_val As Double = FatCat.Lookup_by_Elev(Zelevs_ft(zi), 0, 1)
                Dim Fyt As Double = Fyt_List(zi)

                Dim a_min As Double = Fat_Amin(FatCat_val)
                ' The amplitude range from a_min up to the yield value Fyt is split into 100
                ' steps. Fat_f_list and Fat_Mn read only the first 100 and 99 entries.
                Dim step_size As Double = (Fyt - a_min) / 100
                Dim i As Integer = 0

                Dim temp As New ArrayList

                ' With a floating-point step the loop can give 100 or 101 entries, depending on
                ' rounding at the end.
                For a As Double = a_min To Fyt Step step_size
                    temp.Add(a)
                Next

                Return temp
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Function Fat_f(ByVal i As Integer, ByVal Zi As Integer) As Double
            Try
                '---all stress calcs are in psi
                Dim Fyt As Double = Fyt_List(Zi)
                Dim FatCat_val As Double = FatCat.Lookup_by_Elev(Zelevs(Zi), 0, 1)
                Dim k As Double
                ' The amplitude list is rebuilt on each call, so Fat_f_list rebuilds it 100 times
                ' for one row.
                Dim a As Double = Fat_a_list(Zi)(i)
                Dim Awo As Double = Fat_Awo(Nwo, FatCat_val)
                ' stn is the absolute stress from Fat_San divided by 10^6. It acts as the spread
                ' of the amplitude distribution.
                Dim stn As Double = Math.Abs(Fat_San(Zi)) / 10 ^ 6

                ' A zero stress row returns zero early, which avoids dividing by stn² = 0.
                If Fat_San(Zi) = 0 Then
                    Fat_f = 0 : Exit Function
                Else
                    If a < Fat_Awo(Nwo, FatCat_val) Then
                        If a < 10 ^ 7 Then
                            k = 5
                        Else
                            k = 5 'see the note in equation 9.6-17 on page 83 of the CICIND10 manual. Use k=5 for ALL cables. 
                        End If
                    Else
                        k = 3
                    End If

                    ' The density a/stn²·exp(-a²/(2·stn²)) is weighted by (a/Awo)^k/Nwo, the
                    ' damage per cycle at amplitude a relative to the amplitude allowed at Nwo.
                    Fat_f = 1 / Nwo * (a / Awo) ^ k * (a / (stn ^ 2)) * Math.Exp(-a ^ 2 / (2 * stn ^ 2))
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Function Fat_f_list(ByVal Zi As Integer) As ArrayList
            Dim Zeros As New ArrayList

            Try
                ' Covers amplitude indices 0 to 99, the same positions as Fat_a_list.
                For i = 0 To 99
                    Zeros.Add(Fat_f(i, Zi))
                Next
                Return Zeros
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Function Fat_Mn(ByVal Zi As Integer) As Double
            Dim Sum As Double = 0
            Try
                Dim a_list As ArrayList = Fat_a_list(Zi)
                Dim f_list As ArrayList = Fat_f_list(Zi)

                Dim Nn As Double = Fat_Nn()

                ' Trapezoid rule over the 99 intervals between successive amplitudes. For example,
                ' f values of 1e-6 and 3e-6 over an interval of 10 psi add Nn×2e-5.
                For i = 0 To 98
                    Dim ai As Double = a_list(i)
                    Dim ai_1 As Double = a_list(i + 1)
                    Dim fi As Double = f_list(i)
                    Dim fi_1 As Double = f_list(i + 1)
                    Sum += Nn * 1 / 2 * (fi + fi_1) * (ai_1 - ai)
                Next

                Return Sum
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Function Fat_Mn_List() As ArrayList
            Dim temp As New ArrayList

            Try
                For i = 0 To un_list.Count - 1
                    ' One entry per elevation row, scaled by the partial safety factor. The row
                    ' count comes from un_list, which must match Zelevs and the stress rows.
                    temp.Add(Fat_Mn(i) * Partial_SF_Fatigue)
                Next

                ' Printing element 15 requires at least sixteen rows.
                Console.WriteLine(Str(temp(15)))

                Return temp
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Sub Setup_Full_Matricies()
            ' The matrix shape is rows by columns: one row per elevation and one column per wind
            ' factor. Full_F must already hold its factors, so Setup_Full_Fac runs first.
            Rows = Zelevs.Count
            Cols = Full_F.Cols

            Full_Fn.Cols = Cols
            Full_Fn.Rows = Rows

            Full_Vb.Cols = Cols
            ' Column-wise results such as Vb, Karn, Can, c1n, c2n, Kpn and Syn have a single row,
            ' one value per wind factor.
            Full_Vb.Rows = 1

            Full_V.Cols = Cols
            Full_V.Rows = Rows

            Full_Bz.Rows = Rows
            ' Bz and Iv depend only on elevation, so each has a single column.
            Full_Bz.Cols = 1

            Full_Vr.Cols = Cols
            Full_Vr.Rows = Rows

            Full_Iv.Cols = 1
            Full_Iv.Rows = Rows

            Full_Kao.Cols = Cols
            Full_Kao.Rows = Rows

            Full_Kan.Cols = Cols
            Full_Kan.Rows = Rows

            Full_Karn_num.Cols = Cols
            Full_Karn_num.Rows = 1

            Full_Karn_den.Cols = Cols
            Full_Karn_den.Rows = 1

            Full_Karn.Cols = Cols
            Full_Karn.Rows = 1

            Full_fs.Cols = Cols
            Full_fs.Rows = Rows

            Full_Integral_gn.Cols = Cols
            Full_Integral_gn.Rows = 1

            Full_Can.Cols = Cols
            Full_Can.Rows = 1

            Full_c1n.Cols = Cols
            Full_c1n.Rows = 1

            Full_c2n.Cols = Cols
            Full_c2n.Rows = 1

            Full_Kpn.Cols = Cols
            Full_Kpn.Rows = 1

            Full_yn.Cols = Cols
            Full_yn.Rows = Rows

            Full_Syn.Cols = Cols
            Full_Syn.Rows = 1

            Full_Fn.Cols = Cols
            Full_Fn.Rows = Rows

            Full_San.Cols = Cols
            Full_San.Rows = Rows

            ' Full_a takes its width from aint, not from the wind-factor count.
            Full_a.Cols = aint
            Full_a.Rows = Rows

            Full_Mz.Cols = Cols
            Full_Mz.Rows = Rows

        End Sub

        Public Function Setup_Full_Fac() As Matrix
            ' The twelve factors multiply the base speed in Setup_Full_Vb. Factor 1.0 (column 3)
            ' is the case where the speed at Zcr equals Vcr.
            Full_F.Cols = 12
            Full_F(0, 0) = 0.75
            Full_F(0, 1) = 0.85
            Full_F(0, 2) = 0.95
            Full_F(0, 3) = 1.0
            Full_F(0, 4) = 1.05
            Full_F(0, 5) = 1.1
            Full_F(0, 6) = 1.15
            Full_F(0, 7) = 1.2
            Full_F(0, 8) = 1.4
            Full_F(0, 9) = 1.6
            Full_F(0, 10) = 1.8
            Full_F(0, 11) = 2.0
            Return Full_F
        End Function

        Public Function Calc_Zcr() As Double
            Dim flow_max As Double = 0
            Dim Z As Double

            Z = h

            Try
                ' In mode 1 the reference height is fixed at 5/6 of h. Otherwise it is the
                ' elevation of the largest absolute mode-shape value.
                If ModeNo = 1 Then
                    Z = (5 / 6) * h
                    GoTo ending
                End If

                For i = 0 To un_list.Count - 1
                    Dim flow As Double = Math.Abs(un_list(i))
                    ' Strict comparison keeps the first row when several share the peak. If all
                    ' values are zero, Z stays at h.
                    If flow > flow_max Then
                        flow_max = flow
                        Z = Zelevs(i)
                    End If
                Next

ending:
                ' The result is stored in the shared Zcr, which Calc_Vb, Calc_Zcr_row and d_avg
                ' read.
                Zcr = Z
                Return Zcr
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Function Calc_Zcr_row() As Double
            Dim dz As Double
            Try
                If ModeNo = 1 Then
                    For i = 0 To Rows - 2
                        Dim Z1 As Double = Zelevs(i)
                        Dim Z2 As Double = Zelevs(i + 1)
                        ' Elevations run downward by row, so row i is chosen when Zcr lies in the
                        ' interval (Zelevs(i+1), Zelevs(i)]. If nothing matches, the function
                        ' returns 0.
                        If Zcr <= Z1 And Zcr > Z2 Then
                            Zcr_row = i
                            Return Zcr_row
                        End If
                    Next
                Else
                    For i = 0 To Zelevs.Count - 1
                        Dim zz As Double = Zelevs(i)
                        If dz = zz Then
                            Zcr_row = i
                            Return Zcr_row
                        End If
                    Next
                End If

                Return 0
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Function d_avg() As Double
            Dim temp As Double
            Try
                If ModeNo = 1 Then
                    ' Single precision is used for the bracket search. For h=100 with rows at 100,
                    ' 90, 80, 70, 60, Zh=66.67 falls between 70 and 60, so Zn=3.
                    Dim Zh As Single = (2 * h) / 3
                    Dim sum As Double
                    Dim Zn As Integer

                    For zrow = 0 To Zelevs.Count - 2
                        Dim Zz1 As Single = Zelevs(zrow)
                        Dim Zz2 As Single = Zelevs(zrow + 1)
                        If Zh <= Zz1 And Zh > Zz2 Then
                            Zn = zrow
                            Exit For
                        End If
                    Next


                    For zrow = 0 To Zn
                        Dim di As Double = d_list(zrow)
                        Dim Zi As Double = Zelevs(zrow)
                        Dim Zi_1 As Double
                        Zi_1 = Zelevs(zrow + 1)

                        ' The segment at row Zn gets zero width. With the example above, the sum
                        ' is 10·d0+10·d1+10·d2, which is divided by 100−70=30.
                        If zrow = Zn Then
                            Zi_1 = Zelevs(Zn)
                        End If

                        sum += di * (Zi - Zi_1)
                    Next

                    temp = sum / (h - Zelevs(Zn))
                Else
                    Calc_Zcr()
                    Dim Zz1 As Single
                    Dim Zz2 As Single
                    Dim sum As Double
                    Dim Z_row As Integer
                    Dim row_start As Integer
                    Dim row_end As Integer

                    ' When Zcr is at the top, the window covers the top six diameters. Otherwise
                    ' it runs from three diameters above Zcr to three below, using the diameter at
                    ' the row whose elevation equals Zcr exactly.
                    If ElevMatch(Zcr, h) Then
                        Dim dn As Double = d_list(0)
                        Zz1 = h
                        Zz2 = h - 6 * dn
                    Else
                        For Zrow = 0 To Zelevs.Count - 1
                            Dim Zz As Double = Zelevs(Zrow)
                            If Zz = Zcr Then
                                Z_row = Zrow
                                Exit For
                            End If
                        Next

                        Dim dn As Double = d_list(Z_row)

                        Zz1 = Zcr + 3 * dn
                        Zz2 = Zcr - 3 * dn
                    End If

                    For Zrow = 0 To Zelevs.Count - 2
                        Dim Zi As Double = Zelevs(Zrow)
                        Dim Zi_1 As Double = Zelevs(Zrow + 1)
                        ' row_start is the interval containing the window top, and row_end is the
                        ' first interval containing the window bottom.
                        If Zz1 < Zi And Zz1 >= Zi_1 Then
                            row_start = Zrow
                        End If
                        If Zz2 <= Zi And Zz2 > Zi_1 Then
                            row_end = Zrow
                            Exit For
                        End If
                    Next

                    sum = 0
                    For zrow = row_start To row_end
                        Dim di As Double = d_list(zrow)
                        sum += di
                    Next

                    temp = sum / (Zelevs(row_start) - Zelevs(row_end))
                End If

                ' The result is stored in the shared d1, which the Karn, Can, c2n and yn
                ' calculations use.
                d1 = temp
                Return temp
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Function Calc_Vb(ByVal V As Double) As Double
            ' Removes the height profile K(Zcr)·KT from a speed, giving the base speed that
            ' reproduces V at Zcr.
            Calc_Vb = V / (K(Zcr) * KT)
        End Function

        Public Function Setup_Full_Vb() As Matrix
            For i = 0 To Cols - 1
                ' Each column's base speed is the critical speed's base speed times that column's
                ' wind factor.
                Full_Vb(0, i) = Calc_Vb(Vcr) * Full_F(0, i)
            Next
            Return Full_Vb
        End Function

        Public Function Setup_Full_V() As Matrix
            Dim Z As Double
            Dim Vbn As Double
            For i = 0 To Cols - 1
                For j = 0 To Rows - 1
                    Z = Zelevs(j)
                    Vbn = Full_Vb(0, i)
                    ' Rebuilds the profile at each elevation. At row Zcr this gives exactly Vcr
                    ' times the column factor.
                    Full_V(j, i) = K(Z) * KT * Vbn
                Next
            Next
            Return Full_V
        End Function

        Public Function Setup_Full_Bz() As Matrix
            For i = 0 To Rows - 1
                Dim Zi As Double = Zelevs(i)
                Dim Temp As Double = 0.1 + Iv(Zi)
                ' Bz is 0.1 plus the turbulence intensity, capped at 0.35. For example, Iv=0.3
                ' gives 0.35, not 0.4.
                If Temp > 0.35 Then Temp = 0.35
                Full_Bz(i, 0) = Temp
            Next

            Return Full_Bz
        End Function


        Public Function Setup_Full_Vr() As Matrix
            For i = 0 To Rows - 1
                For j = 0 To Cols - 1
                    ' The reduced velocity is normalised by the critical speed, so a value of 1
                    ' means the local speed equals Vcr.
                    Full_Vr(i, j) = Full_V(i, j) / Vcr
                Next
            Next
            Return Full_Vr
        End Function

        Public Function Setup_Full_Iv() As Matrix
            Dim Z As Double

            For i = 0 To Rows - 1
                Z = Zelevs(i)
                Full_Iv(i, 0) = Iv(Z)
            Next
            Return Full_Iv
        End Function

        Public Function Setup_Full_Kao() As Matrix
            'UPDATED to reflect CICIND10 requirements:
            'When Vr < Vrb1 --> Kao = 0
            'When Vr > Vrb2 --> Kao = 0
            Dim Vrb1 As Double = Fat_V1() / Vcr
            Dim Vrb2 As Double = Fat_V2() / Vcr


            For i = 0 To Rows - 1
                For j = 0 To Cols - 1
                    Dim Vrij As Double = Full_Vr(i, j)
                    Dim Kaoij As Double
                    If Vrij < Vrb1 Or Vrij > Vrb2 Then
                        Kaoij = 0
                    Else
                        Kaoij = Kao(Full_Vr(i, j), Full_Iv(i, 0))
                    End If
                    Full_Kao(i, j) = Kaoij
                Next
            Next
            Return Full_Kao
        End Function

        Public Function Setup_Full_Kan() As Matrix
            For i = 0 To Rows - 1
                For j = 0 To Cols - 1
                    Dim Kaoij As Double = Full_Kao(i, j)
                    ' Scales each tabulated Kao by the peak value Ka_max_n, giving the aerodynamic
                    ' damping parameter at each cell.
                    Full_Kan(i, j) = Full_Kao(i, j) * Ka_max_n
                Next
            Next
            Return Full_Kan
        End Function

        Public Function Setup_Full_Karn_num() As Matrix
            For j = 0 To Cols - 1
                Full_Karn_num(0, j) = 0
                ' Trapezoid integration down the tower of Kan·d²·un². Elevations descend, so each
                ' dZ is positive.
                For i = 0 To Rows - 2
                    Dim di As Double = d_list(i)
                    Dim di_1 As Double = d_list(i + 1)
                    Dim uni As Double = un_list(i)
                    Dim uni_1 As Double = un_list(i + 1)
                    Dim Zi As Double = Zelevs(i)
                    Dim Zi_1 As Double = Zelevs(i + 1)

                    Dim kaninj_sqrd_uninsqrd As Double = Full_Kan(i, j) * di ^ 2 * uni ^ 2
                    Dim kanip1jsqrd_uninp1sqrd As Double = Full_Kan(i + 1, j) * di_1 ^ 2 * uni_1 ^ 2
                    Dim average_kasqrd_unsqrd As Double = (kaninj_sqrd_uninsqrd + kanip1jsqrd_uninp1sqrd) * 1 / 2
                    Dim dZ As Double = Zi - Zi_1

                    Full_Karn_num(0, j) = Full_Karn_num(0, j) + average_kasqrd_unsqrd * dZ
                Next
            Next
            Return Full_Karn_num
        End Function


        Public Function Setup_Full_Karn_den() As Matrix
            Dim int_un_sq As Double = Integral_un_squared()
            For i = 0 To Cols - 1
                ' The denominator is the same for every column: the integral of un² times d1².
                ' d_avg must already have set d1.
                Full_Karn_den(0, i) = int_un_sq * d1 ^ 2
            Next
            Return Full_Karn_den
        End Function

        Public Function Setup_Full_Karn() As Matrix
            For i = 0 To Cols - 1
                ' This is the mode-weighted average of Kan for each wind-speed column.
                Full_Karn(0, i) = Full_Karn_num(0, i) / Full_Karn_den(0, i)
            Next
            Return Full_Karn
        End Function

        Public Function Setup_Full_fs() As Matrix
            For j = 0 To Cols - 1
                For i = 0 To Rows - 1
                    Dim di As Double = d_list(i)
                    ' The shedding frequency at each cell is St·V/d.
                    Dim fs As Double = St() * Full_V(i, j) / di
                    Full_fs(i, j) = fs
                Next
            Next
            Return Full_fs
        End Function
        Public Function gn(ByVal jj As Integer, ByVal kk As Integer) As Double
            Dim Zi As Double = Zelevs(jj)
            Dim di As Double = d_list(jj)
            Dim uni As Double = un_list(jj)
            ' The numerator uses air density, V², d, Cln and un. The Gaussian factor peaks when
            ' the local shedding frequency Full_fs equals fn, and its width is set by Bz.
            Dim fsij As Double = St() * Full_V(jj, kk) / di
            Dim etasub2Pi As Double = AirDens * Full_V(jj, kk) ^ 2 * di * Cln() * uni
            ' Reads Full_fs and Full_Bz, so both must be filled before Setup_Full_Integral_gn
            ' runs.
            Dim denom As Double = (2 * (Math.Sqrt(Math.PI) * Full_Bz(jj, 0) * Full_fs(jj, kk)) ^ 0.5)
            Dim num As Double = -1 / 2 * ((1 - fn / Full_fs(jj, kk)) / Full_Bz(jj, 0)) ^ 2

            Dim gnij As Double = etasub2Pi / denom * Math.Exp(num)
            gn = gnij
        End Function

        Public Function Setup_Full_Integral_gn() As Matrix
            Dim gn_integral As Double = 0

            For j = 0 To Cols - 1
                gn_integral = 0
                For i = 0 To Rows - 2
                    'Core Calculations
                    Dim Zi As Double = Zelevs(i)
                    Dim Zip1 As Double = Zelevs(i + 1)
                    Dim Z_diff As Double = Zi - Zip1
                    Dim giSQRD As Double = gn(i, j) ^ 2
                    Dim gip1SQRD As Double = gn(i + 1, j) ^ 2
                    Dim avg_giSQRD As Double = 1 / 2 * (giSQRD + gip1SQRD)

                    ' Trapezoid rule over height on gn², one integral per wind-speed column.
                    gn_integral = gn_integral + avg_giSQRD * Z_diff

                Next i
                Full_Integral_gn(0, j) = gn_integral
            Next j
            Return Full_Integral_gn
        End Function

        Public Function wn() As Double
            wn = 2 * Math.PI * fn
        End Function

        Public Function Setup_Full_Can() As Matrix
            For j = 0 To Cols - 1
                ' Combines the gn² integral with Lambda, the cube of wn, air density, d1, Mon and
                ' the square of the un² integral. Integral_un_squared is re-evaluated for each
                ' column.
                Full_Can(0, j) = Lambda() * Full_Integral_gn(0, j) / (4 * wn() ^ 3 * AirDens * d1 * Mon() * Integral_un_squared() ^ 2)
            Next
            Return Full_Can
        End Function

        Public Function Setup_Full_c1n() As Matrix
            For j = 0 To Cols - 1
                Dim Karn As Double = Full_Karn(0, j)
                ' A non-positive Karn gives c1n=0, which avoids dividing by zero. Otherwise c1n is
                ' half of aln² times (1 − Scn/(4π·Karn)).
                If Karn <= 0 Then
                    Full_c1n(0, j) = 0
                Else
                    Full_c1n(0, j) = 1 / 2 * aln() ^ 2 * (1 - Scn() / (4 * Math.PI * Full_Karn(0, j)))
                End If
            Next
            Return Full_c1n
        End Function

        Public Function _c2n(kk As Integer) As Double
            Dim Karn As Double = Full_Karn(0, kk)
            ' Columns with non-positive Karn give zero before the division is reached.
            If Karn <= 0 Then Return 0
            _c2n = aln() ^ 2 * Full_Can(0, kk) / (Full_Karn(0, kk) * d1 ^ 2)
        End Function

        Public Function Setup_Full_c2n() As Matrix
            For j = 0 To Cols - 1
                Dim c2n As Double = _c2n(j)
                ' Negative c2n values are stored as zero, so the inner root in _yn stays real
                ' whenever c1n is non-negative.
                If c2n >= 0 Then
                    Full_c2n(0, j) = c2n
                Else
                    Full_c2n(0, j) = 0
                End If
            Next
            Return Full_c2n
        End Function

        Public Function _kpn(kk As Integer) As Double
            Dim Karn As Double = Full_Karn(0, kk)
            If Karn <= 0 Then Return 0
            ' The factor rises from √2 as the ratio Scn/(4π·Karn) grows, through the arctangent of
            ' 0.75 times the ratio to the fourth power. Non-positive Karn gives zero.
            _kpn = Math.Sqrt(2) * (1 + 1.2 * Math.Atan(0.75 * (Scn() / (4 * Math.PI * Full_Karn(0, kk))) ^ 4))
        End Function

        Public Function Setup_Full_kpn() As Matrix
            For j = 0 To Cols - 1
                Dim kpn As Double = _kpn(j)
                Full_Kpn(0, j) = kpn
            Next
            Return Full_Kpn
        End Function

        Public Function _yn(jj As Integer, kk As Integer) As Double
            Dim uni As Double = un_list(jj)
            ' The amplitude at each row is un times kpn times d1 times √(c1n + √(c1n²+c2n)). For
            ' example, with c1n=0 and c2n=0.01, the root is √0.1 ≈ 0.316.
            Dim yn As Double = uni * Full_Kpn(0, kk) * d1 * (Full_c1n(0, kk) + (Full_c1n(0, kk) ^ 2 + Full_c2n(0, kk)) ^ 0.5) ^ 0.5
            Return yn
        End Function

        Public Function Setup_Full_yn() As Matrix
            For j = 0 To Cols - 1
                For i = 0 To Rows - 1
                    Full_yn(i, j) = _yn(i, j)
                Next
            Next
            Return Full_yn
        End Function

        Public Function Setup_Full_Syn() As Matrix
            For j = 0 To Cols - 1
                ' Only row 0 is evaluated for each column. Dividing by kpn·un leaves d1·√(c1n +
                ' √(c1n²+c2n)), and a zero divisor gives 0.
                Dim i As Integer = 0
                Dim uni As Double = un_list(i)
                Dim kpn_un_d1_sqrt12 As Double = Full_Kpn(0, j) * uni
                If kpn_un_d1_sqrt12 = 0 Then
                    Full_Syn(i, j) = 0
                Else
                    Full_Syn(i, j) = Full_yn(i, j) / kpn_un_d1_sqrt12
                End If
                If i = Full_yn.Rows - 1 Then
                    Full_Syn(i, j) = Full_Syn(i - 1, j)
                End If
            Next
            Return Full_Syn
        End Function

        Public Function Setup_Full_yn_max() As Matrix
            For j = 0 To Cols - 1
                For i = 0 To Rows - 1
                    Dim absyij As Double = Math.Abs(Full_yn(i, j))
                    ' The running maximum starts from the current Full_yn_max_val field, so it
                    ' carries over from earlier calls. Ties keep the first cell found, scanning
                    ' each column in full before moving right.
                    If absyij > Full_yn_max_val Then
                        Full_yn_max_val = absyij : Full_yn_max_col = j : Full_yn_max_row = i
                    End If
                Next
            Next

            ' Returns a 3×1 matrix: the peak absolute amplitude, then its row, then its column.
            Dim yn_max As New Matrix
            yn_max(0, 0) = Full_yn_max_val
            yn_max(1, 0) = Full_yn_max_row
            yn_max(2, 0) = Full_yn_max_col

            Return yn_max
        End Function

    End Class
End Module
