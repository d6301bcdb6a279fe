' Looks up the pair of coefficients Sc and St from a two-way table keyed on height h and on
' Dist_To_Sea, and hands both back through ByRef parameters. Neither h nor Dist_To_Sea is a local
' or a parameter; both come from the enclosing class or module and must be set before the call.
' The height first selects a band between two tabulated heights. Inside that band, each of the
' band's two height columns is interpolated over the distance break points 0.1, 0.3, 1, 3, 10, 30
' and 100, and the two column results are then interpolated over height. Every interpolation step
' goes through Interpolate from the imported MecaLibrary.MecaFunctions, which writes its result
' into its second argument.
Imports MecaLibrary.MecaFunctions

Partial Public Module Code_BS
    Partial Public Class clsWind_BS6399
#Region "Table 22"
        ''' <summary>
        ''' Fills Sc and St for the current h and Dist_To_Sea. The steps run in a fixed order: pick
        ''' the height band, then fill four band-edge values by distance, then blend those over
        ''' height. Sc and St are assigned only inside a matched height band, so for any h that
        ''' matches no band (above 300, or NaN) the caller's incoming values are returned unchanged.
        ''' Each Interpolate call passes the value at the lower bound, the variable to fill, the
        ''' value at the upper bound, then the lower bound, the query point and the upper bound.
        ''' </summary>
        Private Sub Calc_Table22(ByRef Sc As Single, ByRef St As Single)
            Try
                ' T22_0p85m receives the Sc value at the band's lower height H1, and T22_1p75m the
                ' Sc value at its upper height H2. Both come from interpolating over distance
                ' first.
                Dim T22_0p85m As Single
                Dim T22_1p75m As Single
                Dim H1 As Single
                Dim H2 As Single
                ' St_H1 and St_H2 hold St at H1 and H2 for the current distance. They are filled
                ' before the final height step and read by it.
                Dim St_H1 As Single
                Dim St_H2 As Single
                ' Lowest band, covering h of 2 or less, including zero and negative heights. It
                ' has no height interpolation, so Sc and St depend on Dist_To_Sea alone and are
                ' written directly. These values match the H1 = 2 column of the next band, so the
                ' two stay continuous at h = 2.
                If h <= 2 Then
                    ' Any distance up to 0.1, including zero and negatives, takes the first
                    ' tabulated row unchanged: Sc 0.873 and St 0.203.
                    If Dist_To_Sea <= 0.1 Then
                        Sc = 0.873
                        St = 0.203
                    ElseIf Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3 Then
                        Interpolate(0.873, Sc, 0.84, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.203, St, 0.215, 0.1, Dist_To_Sea, 0.3)
                    ElseIf Dist_To_Sea > 0.3 And Dist_To_Sea <= 1 Then
                        Interpolate(0.84, Sc, 0.812, 0.3, Dist_To_Sea, 1)
                        ' From here on St has the same value at both ends of every interval,
                        ' 0.215. Only Sc still changes with distance in this band.
                        Interpolate(0.215, St, 0.215, 0.3, Dist_To_Sea, 1)
                    ElseIf Dist_To_Sea > 1 And Dist_To_Sea <= 3 Then
                        Interpolate(0.812, Sc, 0.792, 1, Dist_To_Sea, 3)
                        Interpolate(0.215, St, 0.215, 1, Dist_To_Sea, 3)
                    ElseIf Dist_To_Sea > 3 And Dist_To_Sea <= 10 Then
                        Interpolate(0.792, Sc, 0.774, 3, Dist_To_Sea, 10)
                        Interpolate(0.215, St, 0.215, 3, Dist_To_Sea, 10)
                    ElseIf Dist_To_Sea > 10 And Dist_To_Sea <= 30 Then
                        Interpolate(0.774, Sc, 0.761, 10, Dist_To_Sea, 30)
                        Interpolate(0.215, St, 0.215, 10, Dist_To_Sea, 30)
                    ElseIf Dist_To_Sea > 30 And Dist_To_Sea <= 100 Then
                        Interpolate(0.761, Sc, 0.723, 30, Dist_To_Sea, 100)
                        Interpolate(0.215, St, 0.215, 30, Dist_To_Sea, 100)
                    Else
                        Sc = 0.723
                        St = 0.215
                    End If
                ElseIf h > 2 And h <= 5 Then
                    ' H1 and H2 must equal the band limits tested in the ElseIf. The height step
                    ' interpolates between these two heights, so a mismatch would blend with the
                    ' wrong weights.
                    H1 = 2
                    H2 = 5
                    ' The H1 values (0.873 and 0.203) repeat the h <= 2 row. The H2 values (1.06
                    ' and 0.161) repeat the next band's H1 row. A table edit at one height has to
                    ' be made in both bands that share it.
                    If Dist_To_Sea <= 0.1 Then
                        T22_0p85m = 0.873
                        T22_1p75m = 1.06
                        St_H1 = 0.203
                        St_H2 = 0.161
                    ElseIf Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3 Then
                        ' Sc at H1 and Sc at H2 are interpolated over the same distance interval
                        ' with the same bounds. This keeps both height columns at the current
                        ' Dist_To_Sea before they are combined.
                        Interpolate(0.873, T22_0p85m, 0.84, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(1.06, T22_1p75m, 1.02, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.203, St_H1, 0.215, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.161, St_H2, 0.179, 0.1, Dist_To_Sea, 0.3)
                    ElseIf Dist_To_Sea > 0.3 And Dist_To_Sea <= 1 Then
                        Interpolate(0.84, T22_0p85m, 0.812, 0.3, Dist_To_Sea, 1)
                        Interpolate(1.02, T22_1p75m, 0.99, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.215, St_H1, 0.215, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.179, St_H2, 0.192, 0.3, Dist_To_Sea, 1)
                    ElseIf Dist_To_Sea > 1 And Dist_To_Sea <= 3 Then
                        Interpolate(0.812, T22_0p85m, 0.792, 1, Dist_To_Sea, 3)
                        Interpolate(0.99, T22_1p75m, 0.966, 1, Dist_To_Sea, 3)
                        Interpolate(0.215, St_H1, 0.215, 1, Dist_To_Sea, 3)
                        Interpolate(0.192, St_H2, 0.192, 1, Dist_To_Sea, 3)
                    ElseIf Dist_To_Sea > 3 And Dist_To_Sea <= 10 Then
                        Interpolate(0.792, T22_0p85m, 0.774, 3, Dist_To_Sea, 10)
                        Interpolate(0.966, T22_1p75m, 0.944, 3, Dist_To_Sea, 10)
                        Interpolate(0.215, St_H1, 0.215, 3, Dist_To_Sea, 10)
                        Interpolate(0.192, St_H2, 0.192, 3, Dist_To_Sea, 10)
                    ElseIf Dist_To_Sea > 10 And Dist_To_Sea <= 30 Then
                        Interpolate(0.774, T22_0p85m, 0.761, 10, Dist_To_Sea, 30)
                        Interpolate(0.944, T22_1p75m, 0.928, 10, Dist_To_Sea, 30)
                        Interpolate(0.215, St_H1, 0.215, 10, Dist_To_Sea, 30)
                        Interpolate(0.192, St_H2, 0.192, 10, Dist_To_Sea, 30)
                    ElseIf Dist_To_Sea > 30 And Dist_To_Sea <= 100 Then
                        Interpolate(0.761, T22_0p85m, 0.723, 30, Dist_To_Sea, 100)
                        Interpolate(0.928, T22_1p75m, 0.882, 30, Dist_To_Sea, 100)
                        Interpolate(0.215, St_H1, 0.215, 30, Dist_To_Sea, 100)
                        Interpolate(0.192, St_H2, 0.192, 30, Dist_To_Sea, 100)
                    Else
                        T22_0p85m = 0.723
                        T22_1p75m = 0.882
                        St_H1 = 0.215
                        St_H2 = 0.192
                    End If
                    ' The height step runs only after the distance branch has set all four locals.
                    ' Example: h = 3.5 and Dist_To_Sea = 0.05 give Sc from 0.873 at height 2 and
                    ' 1.06 at height 5, with h halfway between the two bounds. St comes from 0.203
                    ' and 0.161 in the same way.
                    Interpolate(T22_0p85m, Sc, T22_1p75m, H1, h, H2)
                    Interpolate(St_H1, St, St_H2, H1, h, H2)
                ElseIf h > 5 And h <= 10 Then
                    H1 = 5
                    H2 = 10
                    ' Worked case: h = 7 with Dist_To_Sea = 2 falls in the (1, 3] interval below.
                    ' T22_0p85m is filled from 0.99 and 0.966, T22_1p75m from 1.13 and 1.1, St_H1
                    ' from 0.192 and 0.192, and St_H2 from 0.169 and 0.175. The height step then
                    ' places h = 7 between 5 and 10.
                    If Dist_To_Sea <= 0.1 Then
                        T22_0p85m = 1.06
                        T22_1p75m = 1.21
                        St_H1 = 0.161
                        St_H2 = 0.137
                    ElseIf Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3 Then
                        Interpolate(1.06, T22_0p85m, 1.02, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(1.21, T22_1p75m, 1.17, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.161, St_H1, 0.179, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.137, St_H2, 0.154, 0.1, Dist_To_Sea, 0.3)
                    ElseIf Dist_To_Sea > 0.3 And Dist_To_Sea <= 1 Then
                        Interpolate(1.02, T22_0p85m, 0.99, 0.3, Dist_To_Sea, 1)
                        Interpolate(1.17, T22_1p75m, 1.13, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.179, St_H1, 0.192, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.154, St_H2, 0.169, 0.3, Dist_To_Sea, 1)
                    ElseIf Dist_To_Sea > 1 And Dist_To_Sea <= 3 Then
                        Interpolate(0.99, T22_0p85m, 0.966, 1, Dist_To_Sea, 3)
                        Interpolate(1.13, T22_1p75m, 1.1, 1, Dist_To_Sea, 3)
                        Interpolate(0.192, St_H1, 0.192, 1, Dist_To_Sea, 3)
                        Interpolate(0.169, St_H2, 0.175, 1, Dist_To_Sea, 3)
                    ElseIf Dist_To_Sea > 3 And Dist_To_Sea <= 10 Then
                        Interpolate(0.966, T22_0p85m, 0.944, 3, Dist_To_Sea, 10)
                        Interpolate(1.1, T22_1p75m, 1.07, 3, Dist_To_Sea, 10)
                        Interpolate(0.192, St_H1, 0.192, 3, Dist_To_Sea, 10)
                        Interpolate(0.175, St_H2, 0.178, 3, Dist_To_Sea, 10)
                    ElseIf Dist_To_Sea > 10 And Dist_To_Sea <= 30 Then
                        Interpolate(0.944, T22_0p85m, 0.928, 10, Dist_To_Sea, 30)
                        Interpolate(1.07, T22_1p75m, 1.06, 10, Dist_To_Sea, 30)
                        Interpolate(0.192, St_H1, 0.192, 10, Dist_To_Sea, 30)
                        Interpolate(0.178, St_H2, 0.178, 10, Dist_To_Sea, 30)
                    ElseIf Dist_To_Sea > 30 And Dist_To_Sea <= 100 Then
                        Interpolate(0.928, T22_0p85m, 0.882, 30, Dist_To_Sea, 100)
                        Interpolate(1.06, T22_1p75m, 1, 30, Dist_To_Sea, 100)
                        Interpolate(0.192, St_H1, 0.192, 30, Dist_To_Sea, 100)
                        Interpolate(0.178, St_H2, 0.178, 30, Dist_To_Sea, 100)
                    Else
                        ' Far-distance rows for heights 5 and 10. Height 5 repeats the previous
                        ' band's H2 values (0.882, 0.192), and height 10 reappears as the next
                        ' band's H1 values.
                        T22_0p85m = 0.882
                        T22_1p75m = 1
                        St_H1 = 0.192
                        St_H2 = 0.178
                    End If
                    ' Same two-step order as the band above: the distance results at heights 5 and
                    ' 10 are blended at the current h.
                    Interpolate(T22_0p85m, Sc, T22_1p75m, H1, h, H2)
                    Interpolate(St_H1, St, St_H2, H1, h, H2)
                ElseIf h > 10 And h <= 15 Then
                    H1 = 10
                    H2 = 15
                    ' At the nearest distance, Sc is 1.21 at height 10 and 1.28 at height 15. St
                    ' falls from 0.137 to 0.131 as height rises.
                    If Dist_To_Sea <= 0.1 Then
                        T22_0p85m = 1.21
                        T22_1p75m = 1.28
                        St_H1 = 0.137
                        St_H2 = 0.131
                    ElseIf Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3 Then
                        Interpolate(1.21, T22_0p85m, 1.17, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(1.28, T22_1p75m, 1.25, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.137, St_H1, 0.154, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.131, St_H2, 0.141, 0.1, Dist_To_Sea, 0.3)
                    ElseIf Dist_To_Sea > 0.3 And Dist_To_Sea <= 1 Then
                        Interpolate(1.17, T22_0p85m, 1.13, 0.3, Dist_To_Sea, 1)
                        Interpolate(1.25, T22_1p75m, 1.21, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.154, St_H1, 0.169, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.141, St_H2, 0.156, 0.3, Dist_To_Sea, 1)
                    ElseIf Dist_To_Sea > 1 And Dist_To_Sea <= 3 Then
                        Interpolate(1.13, T22_0p85m, 1.1, 1, Dist_To_Sea, 3)
                        Interpolate(1.21, T22_1p75m, 1.18, 1, Dist_To_Sea, 3)
                        Interpolate(0.169, St_H1, 0.175, 1, Dist_To_Sea, 3)
                        Interpolate(0.156, St_H2, 0.167, 1, Dist_To_Sea, 3)
                    ElseIf Dist_To_Sea > 3 And Dist_To_Sea <= 10 Then
                        Interpolate(1.1, T22_0p85m, 1.07, 3, Dist_To_Sea, 10)
                        Interpolate(1.18, T22_1p75m, 1.15, 3, Dist_To_Sea, 10)
                        Interpolate(0.175, St_H1, 0.178, 3, Dist_To_Sea, 10)
                        Interpolate(0.167, St_H2, 0.171, 3, Dist_To_Sea, 10)
                    ElseIf Dist_To_Sea > 10 And Dist_To_Sea <= 30 Then
                        Interpolate(1.07, T22_0p85m, 1.06, 10, Dist_To_Sea, 30)
                        Interpolate(1.15, T22_1p75m, 1.13, 10, Dist_To_Sea, 30)
                        Interpolate(0.178, St_H1, 0.178, 10, Dist_To_Sea, 30)
                        Interpolate(0.171, St_H2, 0.171, 10, Dist_To_Sea, 30)
                    ElseIf Dist_To_Sea > 30 And Dist_To_Sea <= 100 Then
                        Interpolate(1.06, T22_0p85m, 1, 30, Dist_To_Sea, 100)
                        Interpolate(1.13, T22_1p75m, 1.08, 30, Dist_To_Sea, 100)
                        Interpolate(0.178, St_H1, 0.178, 30, Dist_To_Sea, 100)
                        Interpolate(0.171, St_H2, 0.171, 30, Dist_To_Sea, 100)
                    Else
                        T22_0p85m = 1
                        T22_1p75m = 1.08
                        St_H1 = 0.178
                        St_H2 = 0.171
                    End If
                    ' Gives Sc and St for 10 < h <= 15 from the four values filled above.
                    Interpolate(T22_0p85m, Sc, T22_1p75m, H1, h, H2)
                    Interpolate(St_H1, St, St_H2, H1, h, H2)
                ElseIf h > 15 And h <= 20 Then
                    H1 = 15
                    H2 = 20
                    If Dist_To_Sea <= 0.1 Then
                        T22_0p85m = 1.28
                        T22_1p75m = 1.32
                        St_H1 = 0.131
                        St_H2 = 0.127
                    ElseIf Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3 Then
                        Interpolate(1.28, T22_0p85m, 1.25, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(1.32, T22_1p75m, 1.31, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.131, St_H1, 0.141, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.127, St_H2, 0.132, 0.1, Dist_To_Sea, 0.3)
                    ElseIf Dist_To_Sea > 0.3 And Dist_To_Sea <= 1 Then
                        Interpolate(1.25, T22_0p85m, 1.21, 0.3, Dist_To_Sea, 1)
                        Interpolate(1.31, T22_1p75m, 1.27, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.141, St_H1, 0.156, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.132, St_H2, 0.145, 0.3, Dist_To_Sea, 1)
                    ElseIf Dist_To_Sea > 1 And Dist_To_Sea <= 3 Then
                        Interpolate(1.21, T22_0p85m, 1.18, 1, Dist_To_Sea, 3)
                        Interpolate(1.27, T22_1p75m, 1.23, 1, Dist_To_Sea, 3)
                        Interpolate(0.156, St_H1, 0.167, 1, Dist_To_Sea, 3)
                        Interpolate(0.145, St_H2, 0.157, 1, Dist_To_Sea, 3)
                    ElseIf Dist_To_Sea > 3 And Dist_To_Sea <= 10 Then
                        Interpolate(1.18, T22_0p85m, 1.15, 3, Dist_To_Sea, 10)
                        Interpolate(1.23, T22_1p75m, 1.21, 3, Dist_To_Sea, 10)
                        Interpolate(0.167, St_H1, 0.171, 3, Dist_To_Sea, 10)
                        Interpolate(0.157, St_H2, 0.163, 3, Dist_To_Sea, 10)
                    ElseIf Dist_To_Sea > 10 And Dist_To_Sea <= 30 Then
                        Interpolate(1.15, T22_0p85m, 1.13, 10, Dist_To_Sea, 30)
                        Interpolate(1.21, T22_1p75m, 1.19, 10, Dist_To_Sea, 30)
                        Interpolate(0.171, St_H1, 0.171, 10, Dist_To_Sea, 30)
                        ' Here St at height 20 still changes slightly with distance (0.163 to
                        ' 0.164), while St at height 15 stays at 0.171.
                        Interpolate(0.163, St_H2, 0.164, 10, Dist_To_Sea, 30)
                    ElseIf Dist_To_Sea > 30 And Dist_To_Sea <= 100 Then
                        Interpolate(1.13, T22_0p85m, 1.08, 30, Dist_To_Sea, 100)
                        Interpolate(1.19, T22_1p75m, 1.13, 30, Dist_To_Sea, 100)
                        Interpolate(0.171, St_H1, 0.171, 30, Dist_To_Sea, 100)
                        Interpolate(0.164, St_H2, 0.166, 30, Dist_To_Sea, 100)
                    Else
                        T22_0p85m = 1.08
                        T22_1p75m = 1.13
                        St_H1 = 0.171
                        St_H2 = 0.166
                    End If
                    ' Blends the 15 and 20 height columns at the current h.
                    Interpolate(T22_0p85m, Sc, T22_1p75m, H1, h, H2)
                    Interpolate(St_H1, St, St_H2, H1, h, H2)
                ElseIf h > 20 And h <= 30 Then
                    H1 = 20
                    H2 = 30
                    If Dist_To_Sea <= 0.1 Then
                        T22_0p85m = 1.32
                        T22_1p75m = 1.39
                        St_H1 = 0.127
                        St_H2 = 0.12
                    ElseIf Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3 Then
                        Interpolate(1.32, T22_0p85m, 1.31, 0.1, Dist_To_Sea, 0.3)
                        ' Both ends of this interval are 1.39 for Sc at height 30, so that column
                        ' takes the same tabulated value at 0.1 and 0.3.
                        Interpolate(1.39, T22_1p75m, 1.39, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.127, St_H1, 0.132, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.12, St_H2, 0.122, 0.1, Dist_To_Sea, 0.3)
                    ElseIf Dist_To_Sea > 0.3 And Dist_To_Sea <= 1 Then
                        Interpolate(1.31, T22_0p85m, 1.27, 0.3, Dist_To_Sea, 1)
                        Interpolate(1.39, T22_1p75m, 1.35, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.132, St_H1, 0.145, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.122, St_H2, 0.132, 0.3, Dist_To_Sea, 1)
                    ElseIf Dist_To_Sea > 1 And Dist_To_Sea <= 3 Then
                        Interpolate(1.27, T22_0p85m, 1.23, 1, Dist_To_Sea, 3)
                        Interpolate(1.35, T22_1p75m, 1.31, 1, Dist_To_Sea, 3)
                        Interpolate(0.145, St_H1, 0.157, 1, Dist_To_Sea, 3)
                        Interpolate(0.132, St_H2, 0.145, 1, Dist_To_Sea, 3)
                    ElseIf Dist_To_Sea > 3 And Dist_To_Sea <= 10 Then
                        Interpolate(1.23, T22_0p85m, 1.21, 3, Dist_To_Sea, 10)
                        Interpolate(1.31, T22_1p75m, 1.28, 3, Dist_To_Sea, 10)
                        Interpolate(0.157, St_H1, 0.163, 3, Dist_To_Sea, 10)
                        Interpolate(0.145, St_H2, 0.155, 3, Dist_To_Sea, 10)
                    ElseIf Dist_To_Sea > 10 And Dist_To_Sea <= 30 Then
                        Interpolate(1.21, T22_0p85m, 1.19, 10, Dist_To_Sea, 30)
                        Interpolate(1.28, T22_1p75m, 1.26, 10, Dist_To_Sea, 30)
                        Interpolate(0.163, St_H1, 0.164, 10, Dist_To_Sea, 30)
                        Interpolate(0.155, St_H2, 0.159, 10, Dist_To_Sea, 30)
                    ElseIf Dist_To_Sea > 30 And Dist_To_Sea <= 100 Then
                        Interpolate(1.19, T22_0p85m, 1.13, 30, Dist_To_Sea, 100)
                        Interpolate(1.26, T22_1p75m, 1.2, 30, Dist_To_Sea, 100)
                        Interpolate(0.164, St_H1, 0.166, 30, Dist_To_Sea, 100)
                        Interpolate(0.159, St_H2, 0.159, 30, Dist_To_Sea, 100)
                    Else
                        T22_0p85m = 1.13
                        T22_1p75m = 1.2
                        St_H1 = 0.166
                        St_H2 = 0.159
                    End If
                    ' Final step for 20 < h <= 30, using the four values set by the distance
                    ' branch above.
                    Interpolate(T22_0p85m, Sc, T22_1p75m, H1, h, H2)
                    Interpolate(St_H1, St, St_H2, H1, h, H2)
                ElseIf h > 30 And h <= 50 Then
                    H1 = 30
                    H2 = 50
                    If Dist_To_Sea <= 0.1 Then
                        T22_0p85m = 1.39
                        T22_1p75m = 1.47
                        St_H1 = 0.12
                        St_H2 = 0.112
                    ElseIf Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3 Then
                        ' At the two nearest distance intervals, Sc at height 30 has equal end
                        ' values (1.39 to 1.39) and Sc at height 50 also has equal end values
                        ' (1.47 to 1.47). Only St changes there.
                        Interpolate(1.39, T22_0p85m, 1.39, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(1.47, T22_1p75m, 1.47, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.12, St_H1, 0.122, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.112, St_H2, 0.113, 0.1, Dist_To_Sea, 0.3)
                    ElseIf Dist_To_Sea > 0.3 And Dist_To_Sea <= 1 Then
                        Interpolate(1.39, T22_0p85m, 1.35, 0.3, Dist_To_Sea, 1)
                        Interpolate(1.47, T22_1p75m, 1.46, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.122, St_H1, 0.132, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.113, St_H2, 0.117, 0.3, Dist_To_Sea, 1)
                    ElseIf Dist_To_Sea > 1 And Dist_To_Sea <= 3 Then
                        Interpolate(1.35, T22_0p85m, 1.31, 1, Dist_To_Sea, 3)
                        Interpolate(1.46, T22_1p75m, 1.42, 1, Dist_To_Sea, 3)
                        Interpolate(0.132, St_H1, 0.145, 1, Dist_To_Sea, 3)
                        Interpolate(0.117, St_H2, 0.125, 1, Dist_To_Sea, 3)
                    ElseIf Dist_To_Sea > 3 And Dist_To_Sea <= 10 Then
                        Interpolate(1.31, T22_0p85m, 1.28, 3, Dist_To_Sea, 10)
                        Interpolate(1.42, T22_1p75m, 1.39, 3, Dist_To_Sea, 10)
                        Interpolate(0.145, St_H1, 0.155, 3, Dist_To_Sea, 10)
                        Interpolate(0.125, St_H2, 0.135, 3, Dist_To_Sea, 10)
                    ElseIf Dist_To_Sea > 10 And Dist_To_Sea <= 30 Then
                        Interpolate(1.28, T22_0p85m, 1.26, 10, Dist_To_Sea, 30)
                        Interpolate(1.39, T22_1p75m, 1.36, 10, Dist_To_Sea, 30)
                        Interpolate(0.155, St_H1, 0.159, 10, Dist_To_Sea, 30)
                        Interpolate(0.135, St_H2, 0.145, 10, Dist_To_Sea, 30)
                    ElseIf Dist_To_Sea > 30 And Dist_To_Sea <= 100 Then
                        Interpolate(1.26, T22_0p85m, 1.2, 30, Dist_To_Sea, 100)
                        Interpolate(1.36, T22_1p75m, 1.3, 30, Dist_To_Sea, 100)
                        Interpolate(0.159, St_H1, 0.159, 30, Dist_To_Sea, 100)
                        Interpolate(0.145, St_H2, 0.149, 30, Dist_To_Sea, 100)
                    Else
                        T22_0p85m = 1.2
                        T22_1p75m = 1.3
                        St_H1 = 0.159
                        St_H2 = 0.149
                    End If
                    ' Blends the height 30 and height 50 columns at the current h.
                    Interpolate(T22_0p85m, Sc, T22_1p75m, H1, h, H2)
                    Interpolate(St_H1, St, St_H2, H1, h, H2)
                ElseIf h > 50 And h <= 100 Then
                    H1 = 50
                    H2 = 100
                    If Dist_To_Sea <= 0.1 Then
                        T22_0p85m = 1.47
                        T22_1p75m = 1.59
                        St_H1 = 0.112
                        St_H2 = 0.097
                    ElseIf Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3 Then
                        Interpolate(1.47, T22_0p85m, 1.47, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(1.59, T22_1p75m, 1.59, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.112, St_H1, 0.113, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.097, St_H2, 0.1, 0.1, Dist_To_Sea, 0.3)
                    ElseIf Dist_To_Sea > 0.3 And Dist_To_Sea <= 1 Then
                        Interpolate(1.47, T22_0p85m, 1.46, 0.3, Dist_To_Sea, 1)
                        Interpolate(1.59, T22_1p75m, 1.59, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.113, St_H1, 0.117, 0.3, Dist_To_Sea, 1)
                        ' St at height 100 has the same tabulated value, 0.1, at both ends of the
                        ' 0.3 to 1 interval and of the 1 to 3 interval.
                        Interpolate(0.1, St_H2, 0.1, 0.3, Dist_To_Sea, 1)
                    ElseIf Dist_To_Sea > 1 And Dist_To_Sea <= 3 Then
                        Interpolate(1.46, T22_0p85m, 1.42, 1, Dist_To_Sea, 3)
                        Interpolate(1.59, T22_1p75m, 1.57, 1, Dist_To_Sea, 3)
                        Interpolate(0.117, St_H1, 0.125, 1, Dist_To_Sea, 3)
                        Interpolate(0.1, St_H2, 0.1, 1, Dist_To_Sea, 3)
                    ElseIf Dist_To_Sea > 3 And Dist_To_Sea <= 10 Then
                        Interpolate(1.42, T22_0p85m, 1.39, 3, Dist_To_Sea, 10)
                        Interpolate(1.57, T22_1p75m, 1.54, 3, Dist_To_Sea, 10)
                        Interpolate(0.125, St_H1, 0.135, 3, Dist_To_Sea, 10)
                        Interpolate(0.1, St_H2, 0.11, 3, Dist_To_Sea, 10)
                    ElseIf Dist_To_Sea > 10 And Dist_To_Sea <= 30 Then
                        Interpolate(1.39, T22_0p85m, 1.36, 10, Dist_To_Sea, 30)
                        Interpolate(1.54, T22_1p75m, 1.51, 10, Dist_To_Sea, 30)
                        Interpolate(0.135, St_H1, 0.145, 10, Dist_To_Sea, 30)
                        Interpolate(0.11, St_H2, 0.12, 10, Dist_To_Sea, 30)
                    ElseIf Dist_To_Sea > 30 And Dist_To_Sea <= 100 Then
                        Interpolate(1.36, T22_0p85m, 1.3, 30, Dist_To_Sea, 100)
                        Interpolate(1.51, T22_1p75m, 1.43, 30, Dist_To_Sea, 100)
                        Interpolate(0.145, St_H1, 0.149, 30, Dist_To_Sea, 100)
                        Interpolate(0.12, St_H2, 0.132, 30, Dist_To_Sea, 100)
                    Else
                        T22_0p85m = 1.3
                        T22_1p75m = 1.43
                        St_H1 = 0.149
                        St_H2 = 0.132
                    End If
                    ' Gives Sc and St for 50 < h <= 100.
                    Interpolate(T22_0p85m, Sc, T22_1p75m, H1, h, H2)
                    Interpolate(St_H1, St, St_H2, H1, h, H2)
                ElseIf h > 100 And h <= 200 Then
                    H1 = 100
                    H2 = 200
                    If Dist_To_Sea <= 0.1 Then
                        T22_0p85m = 1.59
                        T22_1p75m = 1.74
                        St_H1 = 0.097
                        St_H2 = 0.075
                    ElseIf Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3 Then
                        Interpolate(1.59, T22_0p85m, 1.59, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(1.74, T22_1p75m, 1.74, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.097, St_H1, 0.1, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.075, St_H2, 0.075, 0.1, Dist_To_Sea, 0.3)
                    ElseIf Dist_To_Sea > 0.3 And Dist_To_Sea <= 1 Then
                        Interpolate(1.59, T22_0p85m, 1.59, 0.3, Dist_To_Sea, 1)
                        Interpolate(1.74, T22_1p75m, 1.74, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.1, St_H1, 0.1, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.075, St_H2, 0.075, 0.3, Dist_To_Sea, 1)
                    ElseIf Dist_To_Sea > 1 And Dist_To_Sea <= 3 Then
                        Interpolate(1.59, T22_0p85m, 1.57, 1, Dist_To_Sea, 3)
                        Interpolate(1.74, T22_1p75m, 1.73, 1, Dist_To_Sea, 3)
                        Interpolate(0.1, St_H1, 0.1, 1, Dist_To_Sea, 3)
                        Interpolate(0.075, St_H2, 0.078, 1, Dist_To_Sea, 3)
                    ElseIf Dist_To_Sea > 3 And Dist_To_Sea <= 10 Then
                        Interpolate(1.57, T22_0p85m, 1.54, 3, Dist_To_Sea, 10)
                        Interpolate(1.73, T22_1p75m, 1.7, 3, Dist_To_Sea, 10)
                        Interpolate(0.1, St_H1, 0.11, 3, Dist_To_Sea, 10)
                        Interpolate(0.078, St_H2, 0.083, 3, Dist_To_Sea, 10)
                    ElseIf Dist_To_Sea > 10 And Dist_To_Sea <= 30 Then
                        Interpolate(1.54, T22_0p85m, 1.51, 10, Dist_To_Sea, 30)
                        Interpolate(1.7, T22_1p75m, 1.67, 10, Dist_To_Sea, 30)
                        Interpolate(0.11, St_H1, 0.12, 10, Dist_To_Sea, 30)
                        Interpolate(0.083, St_H2, 0.093, 10, Dist_To_Sea, 30)
                    ElseIf Dist_To_Sea > 30 And Dist_To_Sea <= 100 Then
                        Interpolate(1.51, T22_0p85m, 1.43, 30, Dist_To_Sea, 100)
                        Interpolate(1.67, T22_1p75m, 1.59, 30, Dist_To_Sea, 100)
                        Interpolate(0.12, St_H1, 0.132, 30, Dist_To_Sea, 100)
                        Interpolate(0.093, St_H2, 0.111, 30, Dist_To_Sea, 100)
                    Else
                        T22_0p85m = 1.43
                        T22_1p75m = 1.59
                        St_H1 = 0.132
                        St_H2 = 0.111
                    End If
                    ' Blends the height 100 and height 200 columns at the current h.
                    Interpolate(T22_0p85m, Sc, T22_1p75m, H1, h, H2)
                    Interpolate(St_H1, St, St_H2, H1, h, H2)
                ElseIf h > 200 And h <= 300 Then
                    H1 = 200
                    H2 = 300
                    If Dist_To_Sea <= 0.1 Then
                        T22_0p85m = 1.74
                        T22_1p75m = 1.84
                        St_H1 = 0.075
                        St_H2 = 0.065
                    ElseIf Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3 Then
                        ' Up to a distance of 1, each of the four columns here has the same
                        ' tabulated value at both ends of its interval. Distance only starts to
                        ' matter beyond 1.
                        Interpolate(1.74, T22_0p85m, 1.74, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(1.84, T22_1p75m, 1.84, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.075, St_H1, 0.075, 0.1, Dist_To_Sea, 0.3)
                        Interpolate(0.065, St_H2, 0.065, 0.1, Dist_To_Sea, 0.3)
                    ElseIf Dist_To_Sea > 0.3 And Dist_To_Sea <= 1 Then
                        Interpolate(1.74, T22_0p85m, 1.74, 0.3, Dist_To_Sea, 1)
                        Interpolate(1.84, T22_1p75m, 1.84, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.075, St_H1, 0.075, 0.3, Dist_To_Sea, 1)
                        Interpolate(0.065, St_H2, 0.065, 0.3, Dist_To_Sea, 1)
                    ElseIf Dist_To_Sea > 1 And Dist_To_Sea <= 3 Then
                        Interpolate(1.74, T22_0p85m, 1.73, 1, Dist_To_Sea, 3)
                        Interpolate(1.84, T22_1p75m, 1.83, 1, Dist_To_Sea, 3)
                        Interpolate(0.075, St_H1, 0.078, 1, Dist_To_Sea, 3)
                        Interpolate(0.065, St_H2, 0.067, 1, Dist_To_Sea, 3)
                    ElseIf Dist_To_Sea > 3 And Dist_To_Sea <= 10 Then
                        Interpolate(1.73, T22_0p85m, 1.7, 3, Dist_To_Sea, 10)
                        Interpolate(1.83, T22_1p75m, 1.82, 3, Dist_To_Sea, 10)
                        Interpolate(0.078, St_H1, 0.083, 3, Dist_To_Sea, 10)
                        Interpolate(0.067, St_H2, 0.068, 3, Dist_To_Sea, 10)
                    ElseIf Dist_To_Sea > 10 And Dist_To_Sea <= 30 Then
                        Interpolate(1.7, T22_0p85m, 1.67, 10, Dist_To_Sea, 30)
                        Interpolate(1.82, T22_1p75m, 1.78, 10, Dist_To_Sea, 30)
                        Interpolate(0.083, St_H1, 0.093, 10, Dist_To_Sea, 30)
                        Interpolate(0.068, St_H2, 0.08, 10, Dist_To_Sea, 30)
                    ElseIf Dist_To_Sea > 30 And Dist_To_Sea <= 100 Then
                        Interpolate(1.67, T22_0p85m, 1.59, 30, Dist_To_Sea, 100)
                        Interpolate(1.78, T22_1p75m, 1.7, 30, Dist_To_Sea, 100)
                        Interpolate(0.093, St_H1, 0.111, 30, Dist_To_Sea, 100)
                        ' At the 100 distance point, the height-200 column reaches 1.59 and 0.111,
                        ' which match the far-distance row of the previous band's upper column.
                        Interpolate(0.08, St_H2, 0.092, 30, Dist_To_Sea, 100)
                    Else
                        T22_0p85m = 1.59
                        T22_1p75m = 1.7
                        St_H1 = 0.111
                        St_H2 = 0.092
                    End If
                    ' Last height step. It blends the height 200 and height 300 columns and covers
                    ' the top of the table.
                    Interpolate(T22_0p85m, Sc, T22_1p75m, H1, h, H2)
                    Interpolate(St_H1, St, St_H2, H1, h, H2)
                End If
            Catch ex As Exception
                ' Any exception raised during the lookup is passed on to the caller. If the
                ' failure happens partway through, Sc may already have been written while St was
                ' not.
                Throw ex
            End Try
        End Sub
#End Region
    End Class
End Module
