' Computes British Standard wind-loading coefficients and holds settings for a vortex-shedding
' check, inside a partial module spread over several files. In the wind class, Calc_gt reads a
' two-way table keyed on height H and BSa. Calc_Ca picks a roughness class from the Terrain and
' Dist_To_Sea members declared in another part of the class, then applies a logarithmic fit.
' Calc_Cpe integrates tabulated pressure coefficients around a circular section. Table lookups go
' through Interpolate, which takes the result slot as its second argument, between the two
' bracketing table values. The vortex class only stores options and collaborating objects, which
' its constructor sets up.
Imports MecaLibrary

Partial Public Module Code_BS

#Region "British Standard"

    Partial Public Class clsWind_BS6399

        ''' <summary>
        ''' Returns a factor from a table whose rows are height bands with edges 10, 20, 50, 100,
        ''' 200 and 300, and whose columns are BSa breakpoints 5, 10, 20, 40, 100, 200 and 300. At
        ''' or below H 10 a single row is read along BSa. Above it, the two rows bounding H are each
        ''' interpolated along BSa, marked (a) for the lower height and (b) for the upper, and those
        ''' two results are then interpolated along H.
        ''' </summary>
        Private Function Calc_gt(ByRef H As Single, ByRef BSa As Single) As Single

            Dim q As Single
            Dim Inf, Sup As Single
            Dim BSa_Inf, BSa_Sup As Single

            Try

                ' This row needs no height interpolation, and zero or negative H also lands here.
                If H <= 10 Then

                    ' BSa at or below 5 gives 3.44 in every height band, so smaller BSa values are
                    ' clamped to that column.
                    If BSa <= 5 Then
                        'Smooth terrain
                        q = 3.44

                    ElseIf BSa > 5 And BSa <= 10 Then
                        Call Interpolate(3.44, q, 3.19, 5, BSa, 10)    '(a)

                    ElseIf BSa > 10 And BSa <= 20 Then
                        Call Interpolate(3.19, q, 2.9, 10, BSa, 20)    '(a)

                    ElseIf BSa > 20 And BSa <= 40 Then
                        Call Interpolate(2.9, q, 2.62, 20, BSa, 40)    '(a)

                    ElseIf BSa > 40 And BSa <= 100 Then
                        Call Interpolate(2.62, q, 2.23, 40, BSa, 100)    '(a)

                    ElseIf BSa > 100 And BSa <= 200 Then
                        Call Interpolate(2.23, q, 1.97, 100, BSa, 200)    '(a)

                    ElseIf BSa > 200 And BSa <= 300 Then
                        Call Interpolate(1.97, q, 1.77, 200, BSa, 300)    '(a)

                    Else
                        ' BSa above 300, or a value that fails every comparison above such as NaN,
                        ' clamps to the last column.
                        q = 1.77    '(a)

                    End If


                ElseIf H > 10 And H <= 20 Then
                    ' Inf and Sup bracket H for the final interpolation along height; each later
                    ' band sets its own pair.
                    Inf = 10
                    Sup = 20

                    If BSa <= 5 Then

                        BSa_Inf = 3.44   '(a)
                        ' Both row values are 3.44 here, so the height step has nothing to vary
                        ' and the band returns 3.44.
                        BSa_Sup = BSa_Inf

                    ElseIf BSa > 5 And BSa <= 10 Then
                        ' Row (a) repeats the values used for H at or below 10 (3.44, 3.19, 2.9
                        ' …). Row (b) is the H 20 row, which the next band reuses as its (a) row,
                        ' so results meet where bands join.
                        Call Interpolate(3.44, BSa_Inf, 3.19, 5, BSa, 10)    '(a)
                        Call Interpolate(3.44, BSa_Sup, 3.24, 5, BSa, 10)    '(b)

                    ElseIf BSa > 10 And BSa <= 20 Then
                        Call Interpolate(3.19, BSa_Inf, 2.9, 10, BSa, 20)    '(a)
                        Call Interpolate(3.24, BSa_Sup, 2.98, 10, BSa, 20)    '(b)

                    ElseIf BSa > 20 And BSa <= 40 Then
                        Call Interpolate(2.9, BSa_Inf, 2.62, 20, BSa, 40)    '(a)
                        Call Interpolate(2.98, BSa_Sup, 2.69, 20, BSa, 40)    '(b)

                    ElseIf BSa > 40 And BSa <= 100 Then
                        Call Interpolate(2.62, BSa_Inf, 2.23, 40, BSa, 100)    '(a)
                        Call Interpolate(2.69, BSa_Sup, 2.27, 40, BSa, 100)    '(b)

                    ElseIf BSa > 100 And BSa <= 200 Then
                        Call Interpolate(2.23, BSa_Inf, 1.97, 100, BSa, 200)    '(a)
                        Call Interpolate(2.27, BSa_Sup, 2.04, 100, BSa, 200)    '(b)

                    ElseIf BSa > 200 And BSa <= 300 Then
                        Call Interpolate(1.97, BSa_Inf, 1.77, 200, BSa, 300)    '(a)
                        Call Interpolate(2.04, BSa_Sup, 1.83, 200, BSa, 300)    '(b)

                    Else
                        BSa_Inf = 1.77   '(a)
                        BSa_Sup = 1.83   '(b)

                    End If

                    ' Final step along height: for H 15 the result lies between BSa_Inf from row
                    ' 10 and BSa_Sup from row 20, placed by where 15 falls in 10..20.
                    Call Interpolate(BSa_Inf, q, BSa_Sup, Inf, H, Sup)


                ElseIf H > 20 And H <= 50 Then
                    Inf = 20
                    Sup = 50

                    If BSa <= 5 Then

                        BSa_Inf = 3.44   '(a)
                        BSa_Sup = BSa_Inf

                    ElseIf BSa > 5 And BSa <= 10 Then
                        Call Interpolate(3.44, BSa_Inf, 3.24, 5, BSa, 10)    '(a)
                        Call Interpolate(3.44, BSa_Sup, 3.3, 5, BSa, 10)    '(b)

                    ElseIf BSa > 10 And BSa <= 20 Then
                        Call Interpolate(3.24, BSa_Inf, 2.98, 10, BSa, 20)    '(a)
                        Call Interpolate(3.3, BSa_Sup, 3.02, 10, BSa, 20)    '(b)

                    ElseIf BSa > 20 And BSa <= 40 Then
                        Call Interpolate(2.98, BSa_Inf, 2.69, 20, BSa, 40)    '(a)
                        Call Interpolate(3.02, BSa_Sup, 2.75, 20, BSa, 40)    '(b)

                    ElseIf BSa > 40 And BSa <= 100 Then
                        Call Interpolate(2.69, BSa_Inf, 2.27, 40, BSa, 100)    '(a)
                        Call Interpolate(2.75, BSa_Sup, 2.36, 40, BSa, 100)    '(b)

                    ElseIf BSa > 100 And BSa <= 200 Then
                        Call Interpolate(2.27, BSa_Inf, 2.04, 100, BSa, 200)    '(a)
                        Call Interpolate(2.36, BSa_Sup, 2.1, 100, BSa, 200)    '(b)

                    ElseIf BSa > 200 And BSa <= 300 Then
                        Call Interpolate(2.04, BSa_Inf, 1.83, 200, BSa, 300)    '(a)
                        Call Interpolate(2.1, BSa_Sup, 1.89, 200, BSa, 300)    '(b)

                    Else
                        BSa_Inf = 1.83   '(a)
                        BSa_Sup = 1.89  '(b)

                    End If

                    Call Interpolate(BSa_Inf, q, BSa_Sup, Inf, H, Sup)


                ElseIf H > 50 And H <= 100 Then
                    Inf = 50
                    Sup = 100

                    If BSa <= 5 Then

                        BSa_Inf = 3.44   '(a)
                        BSa_Sup = BSa_Inf

                    ElseIf BSa > 5 And BSa <= 10 Then
                        Call Interpolate(3.44, BSa_Inf, 3.3, 5, BSa, 10)    '(a)
                        Call Interpolate(3.44, BSa_Sup, 3.33, 5, BSa, 10)    '(b)

                    ElseIf BSa > 10 And BSa <= 20 Then
                        Call Interpolate(3.3, BSa_Inf, 3.02, 10, BSa, 20)    '(a)
                        Call Interpolate(3.33, BSa_Sup, 3.07, 10, BSa, 20)    '(b)

                    ElseIf BSa > 20 And BSa <= 40 Then
                        Call Interpolate(3.02, BSa_Inf, 2.75, 20, BSa, 40)    '(a)
                        Call Interpolate(3.07, BSa_Sup, 2.79, 20, BSa, 40)    '(b)

                    ElseIf BSa > 40 And BSa <= 100 Then
                        Call Interpolate(2.75, BSa_Inf, 2.36, 40, BSa, 100)    '(a)
                        Call Interpolate(2.79, BSa_Sup, 2.4, 40, BSa, 100)    '(b)

                    ElseIf BSa > 100 And BSa <= 200 Then
                        Call Interpolate(2.36, BSa_Inf, 2.1, 100, BSa, 200)    '(a)
                        Call Interpolate(2.4, BSa_Sup, 2.14, 100, BSa, 200)    '(b)

                    ElseIf BSa > 200 And BSa <= 300 Then
                        Call Interpolate(2.1, BSa_Inf, 1.89, 200, BSa, 300)    '(a)
                        Call Interpolate(2.14, BSa_Sup, 1.95, 200, BSa, 300)    '(b)

                    Else
                        BSa_Inf = 1.89  '(a)
                        BSa_Sup = 1.95  '(b)

                    End If

                    Call Interpolate(BSa_Inf, q, BSa_Sup, Inf, H, Sup)


                ElseIf H > 100 And H <= 200 Then
                    Inf = 100
                    Sup = 200

                    If BSa <= 5 Then

                        BSa_Inf = 3.44   '(a)
                        BSa_Sup = BSa_Inf

                    ElseIf BSa > 5 And BSa <= 10 Then
                        Call Interpolate(3.44, BSa_Inf, 3.33, 5, BSa, 10)    '(a)
                        Call Interpolate(3.44, BSa_Sup, 3.4, 5, BSa, 10)    '(b)

                    ElseIf BSa > 10 And BSa <= 20 Then
                        Call Interpolate(3.33, BSa_Inf, 3.07, 10, BSa, 20)    '(a)
                        Call Interpolate(3.4, BSa_Sup, 3.13, 10, BSa, 20)    '(b)

                    ElseIf BSa > 20 And BSa <= 40 Then
                        Call Interpolate(3.07, BSa_Inf, 2.79, 20, BSa, 40)    '(a)
                        Call Interpolate(3.13, BSa_Sup, 2.84, 20, BSa, 40)    '(b)

                    ElseIf BSa > 40 And BSa <= 100 Then
                        Call Interpolate(2.79, BSa_Inf, 2.4, 40, BSa, 100)    '(a)
                        Call Interpolate(2.84, BSa_Sup, 2.47, 40, BSa, 100)    '(b)

                    ElseIf BSa > 100 And BSa <= 200 Then
                        Call Interpolate(2.4, BSa_Inf, 2.14, 100, BSa, 200)    '(a)
                        Call Interpolate(2.47, BSa_Sup, 2.18, 100, BSa, 200)    '(b)

                    ElseIf BSa > 200 And BSa <= 300 Then
                        Call Interpolate(2.14, BSa_Inf, 1.95, 200, BSa, 300)    '(a)
                        Call Interpolate(2.18, BSa_Sup, 2.01, 200, BSa, 300)    '(b)

                    Else
                        BSa_Inf = 1.95  '(a)
                        BSa_Sup = 2.01  '(b)

                    End If

                    Call Interpolate(BSa_Inf, q, BSa_Sup, Inf, H, Sup)


                ElseIf H > 200 And H <= 300 Then
                    Inf = 200
                    Sup = 300

                    If BSa <= 5 Then

                        BSa_Inf = 3.44   '(a)
                        BSa_Sup = BSa_Inf

                    ElseIf BSa > 5 And BSa <= 10 Then
                        Call Interpolate(3.44, BSa_Inf, 3.4, 5, BSa, 10)    '(a)
                        ' Both ends of (b) are 3.44 in this band, so BSa from 5 to 10 leaves the
                        ' upper-row value at 3.44.
                        Call Interpolate(3.44, BSa_Sup, 3.44, 5, BSa, 10)    '(b)

                    ElseIf BSa > 10 And BSa <= 20 Then
                        Call Interpolate(3.4, BSa_Inf, 3.13, 10, BSa, 20)    '(a)
                        Call Interpolate(3.44, BSa_Sup, 3.17, 10, BSa, 20)    '(b)

                    ElseIf BSa > 20 And BSa <= 40 Then
                        Call Interpolate(3.13, BSa_Inf, 2.84, 20, BSa, 40)    '(a)
                        Call Interpolate(3.17, BSa_Sup, 2.86, 20, BSa, 40)    '(b)

                    ElseIf BSa > 40 And BSa <= 100 Then
                        Call Interpolate(2.84, BSa_Inf, 2.47, 40, BSa, 100)    '(a)
                        Call Interpolate(2.86, BSa_Sup, 2.49, 40, BSa, 100)    '(b)

                    ElseIf BSa > 100 And BSa <= 200 Then
                        Call Interpolate(2.47, BSa_Inf, 2.18, 100, BSa, 200)    '(a)
                        Call Interpolate(2.49, BSa_Sup, 2.21, 100, BSa, 200)    '(b)

                    ElseIf BSa > 200 And BSa <= 300 Then
                        Call Interpolate(2.18, BSa_Inf, 2.01, 200, BSa, 300)    '(a)
                        Call Interpolate(2.21, BSa_Sup, 2.04, 200, BSa, 300)    '(b)

                    Else
                        BSa_Inf = 2.01    '(a)
                        BSa_Sup = 2.04   '(b)

                    End If

                    Call Interpolate(BSa_Inf, q, BSa_Sup, Inf, H, Sup)

                Else
                    ' Reached only for H above 300, or an H that fails every comparison such as
                    ' NaN. It returns 3.44, the smallest-BSa value, rather than any H 300 row
                    ' value.
                    q = 3.44
                End If


            Catch ex As Exception
                ' The handler only rethrows, so an error from Interpolate reaches the caller with
                ' its original exception type.
                Throw ex
            End Try

            ' Every path above either assigns q directly or passes it to Interpolate as the result
            ' slot.
            Return q

        End Function

        ''' <summary>
        ''' Picks roughness class A, B or C from Terrain, H and Dist_To_Sea, then returns D +
        ''' A*log10(BSa) using that class's pair of constants. Example: Terrain "A", H 8 and
        ''' Dist_To_Sea 50 give class B, because H is in 5..20 and the distance is not under 10.
        ''' With BSa 10 the result is 1.138 - 0.178 = 0.960.
        ''' </summary>
        Private Function Calc_Ca(ByRef H As Single, ByRef BSa As Single) As Single


            Dim Ca As Single
            Dim Roughness As String
            Dim D, A As Single
            Dim l As Single


            Try

                'Roughness
                If Terrain = "A" Then
                    ' For Terrain "A" the distance threshold grows with height: 2 (inclusive) up
                    ' to H 5, 10 up to H 20, and 100 above that. Nearer sites get class A, farther
                    ' ones class B.
                    If H <= 5 Then
                        If Dist_To_Sea <= 2 Then Roughness = "A" Else Roughness = "B"
                    ElseIf H > 5 And H <= 20 Then
                        If Dist_To_Sea < 10 Then Roughness = "A" Else Roughness = "B"
                    Else
                        If Dist_To_Sea < 100 Then Roughness = "A" Else Roughness = "B"
                    End If
                Else
                    ' Any Terrain other than "A" takes this branch. Sites at H 5 or less are
                    ' always class C, and class C also results for H above 5 up to 10 at a
                    ' distance of 10 or more.
                    If H <= 5 Then
                        Roughness = "C"
                    ElseIf H > 5 And H <= 10 Then
                        If Dist_To_Sea < 10 Then Roughness = "A" Else Roughness = "C"
                    ElseIf H > 10 And H <= 20 Then
                        If Dist_To_Sea < 10 Then Roughness = "A" Else Roughness = "B"
                    Else
                        If Dist_To_Sea < 100 Then Roughness = "A" Else Roughness = "B"
                    End If
                End If


                ' Makes sure D and A come from one of the three pairs below; with no match both
                ' would stay 0 and Ca would be 0.
                If Roughness <> "A" And Roughness <> "B" And Roughness <> "C" Then Roughness = "A"
                If Roughness = "A" Then
                    D = 1.117
                    A = -0.149
                ElseIf Roughness = "B" Then
                    D = 1.138
                    A = -0.178

                ElseIf Roughness = "C" Then
                    D = 1.167
                    A = -0.214
                End If

                ' BSa must be positive. Math.Log10 of 0 gives negative infinity, which with the
                ' negative A makes Ca positive infinity, and a negative BSa gives NaN. Larger BSa
                ' lowers Ca: class A at BSa 100 gives 1.117 - 0.298 = 0.819.
                Ca = D + A * Math.Log10(BSa)

                l = Ca
                Return l

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Returns a net coefficient for a circular section of diameter D and height H. It sums,
        ''' over 14 angular segments from 0 to 180 degrees, the local pressure coefficient times the
        ''' cosine of the segment's angle times its arc length. It then doubles the sum for the
        ''' other half and divides by D. Smooth_Surf chooses the table set, and the two columns
        ''' within that set are blended according to H/D.
        ''' </summary>
        Public Function Calc_Cpe(H As Single, D As Single, Optional Smooth_Surf As Boolean = True) As Single


            'Cpe
            Dim Cpe As Single

            ' Arrays span indices 0 to 20, but only 1 to 15 are filled and index 0 is never read.
            ' Angles step by 10 degrees up to 100, then by 20.
            Dim Cpe_Rect_Smooth(20) As Single
            Dim Cpe_Rect_Moderate(20) As Single
            Dim angle(20) As Single
            Dim Delta(20) As Single

            Dim A_Area, curr_Cpe As Single


            Try

                ' False selects the first table set. The default True selects the second, whose
                ' negative values between 50 and 100 degrees are larger in magnitude.
                If Smooth_Surf = False Then

                    'angle=0
                    Cpe_Rect_Smooth(1) = 1
                    Cpe_Rect_Moderate(1) = 1
                    angle(1) = 0
                    'angle=10 deg
                    Cpe_Rect_Smooth(2) = 0.9
                    Cpe_Rect_Moderate(2) = 0.9
                    angle(2) = 10
                    'angle=20 deg
                    Cpe_Rect_Smooth(3) = 0.7
                    Cpe_Rect_Moderate(3) = 0.7
                    angle(3) = 20
                    'angle=30 deg
                    Cpe_Rect_Smooth(4) = 0.4
                    Cpe_Rect_Moderate(4) = 0.4
                    angle(4) = 30
                    'angle=40 deg
                    Cpe_Rect_Smooth(5) = 0
                    Cpe_Rect_Moderate(5) = 0
                    angle(5) = 40
                    'angle=50 deg
                    Cpe_Rect_Smooth(6) = -0.5
                    Cpe_Rect_Moderate(6) = -0.4
                    angle(6) = 50
                    'angle=60 deg
                    Cpe_Rect_Smooth(7) = -0.95
                    Cpe_Rect_Moderate(7) = -0.8
                    angle(7) = 60
                    'angle=70 deg
                    Cpe_Rect_Smooth(8) = -1.25
                    Cpe_Rect_Moderate(8) = -1.1
                    angle(8) = 70
                    'angle=80 deg
                    Cpe_Rect_Smooth(9) = -1.2
                    Cpe_Rect_Moderate(9) = -1.05
                    angle(9) = 80
                    'angle=90 deg
                    Cpe_Rect_Smooth(10) = -1
                    Cpe_Rect_Moderate(10) = -0.85
                    angle(10) = 90
                    'angle=100 deg
                    Cpe_Rect_Smooth(11) = -0.8
                    Cpe_Rect_Moderate(11) = -0.65
                    angle(11) = 100
                    'angle=120 deg
                    Cpe_Rect_Smooth(12) = -0.5
                    Cpe_Rect_Moderate(12) = -0.35
                    angle(12) = 120
                    'angle=140 deg
                    Cpe_Rect_Smooth(13) = -0.4
                    Cpe_Rect_Moderate(13) = -0.3
                    angle(13) = 140
                    'angle=160 deg
                    Cpe_Rect_Smooth(14) = -0.4
                    Cpe_Rect_Moderate(14) = -0.3
                    angle(14) = 160
                    'angle=180 deg
                    Cpe_Rect_Smooth(15) = -0.4
                    Cpe_Rect_Moderate(15) = -0.3
                    angle(15) = 180


                Else

                    'angle=0
                    Cpe_Rect_Smooth(1) = 1
                    Cpe_Rect_Moderate(1) = 1
                    angle(1) = 0
                    'angle=10 deg
                    Cpe_Rect_Smooth(2) = 0.9
                    Cpe_Rect_Moderate(2) = 0.9
                    angle(2) = 10
                    'angle=20 deg
                    Cpe_Rect_Smooth(3) = 0.7
                    Cpe_Rect_Moderate(3) = 0.7
                    angle(3) = 20
                    'angle=30 deg
                    Cpe_Rect_Smooth(4) = 0.35
                    Cpe_Rect_Moderate(4) = 0.35
                    angle(4) = 30
                    'angle=40 deg
                    Cpe_Rect_Smooth(5) = 0
                    Cpe_Rect_Moderate(5) = 0
                    angle(5) = 40
                    'angle=50 deg
                    Cpe_Rect_Smooth(6) = -0.7
                    Cpe_Rect_Moderate(6) = -0.5
                    angle(6) = 50
                    'angle=60 deg
                    Cpe_Rect_Smooth(7) = -1.2
                    Cpe_Rect_Moderate(7) = -1.05
                    angle(7) = 60
                    'angle=70 deg
                    Cpe_Rect_Smooth(8) = -1.4
                    Cpe_Rect_Moderate(8) = -1.25
                    angle(8) = 70
                    'angle=80 deg
                    Cpe_Rect_Smooth(9) = -1.45
                    Cpe_Rect_Moderate(9) = -1.3
                    angle(9) = 80
                    'angle=90 deg
                    Cpe_Rect_Smooth(10) = -1.4
                    Cpe_Rect_Moderate(10) = -1.2
                    angle(10) = 90
                    'angle=100 deg
                    Cpe_Rect_Smooth(11) = -1.1
                    Cpe_Rect_Moderate(11) = -0.85
                    angle(11) = 100
                    'angle=120 deg
                    Cpe_Rect_Smooth(12) = -0.6
                    Cpe_Rect_Moderate(12) = -0.4
                    angle(12) = 120
                    'angle=140 deg
                    Cpe_Rect_Smooth(13) = -0.35
                    Cpe_Rect_Moderate(13) = -0.25
                    angle(13) = 140
                    'angle=160 deg
                    Cpe_Rect_Smooth(14) = -0.35
                    Cpe_Rect_Moderate(14) = -0.25
                    angle(14) = 160
                    'angle=180 deg
                    Cpe_Rect_Smooth(15) = -0.35
                    Cpe_Rect_Moderate(15) = -0.25
                    angle(15) = 180

                End If


                ' A_Area accumulates the weighted arc-length sum and must start at 0 on each call.
                A_Area = 0
                Dim l, Alpha0, rm As Single
                ' Segment i runs from angle(i) to angle(i+1), so 14 segments cover 0..180 using
                ' entries 1 to 15. The coefficients at index 15 are never read. Each segment takes
                ' the coefficient at its start angle and the cosine of its midpoint.
                For i = 1 To 14

                    Delta(i) = angle(i + 1) - angle(i)
                    Alpha0 = (angle(i) + angle(i + 1)) / 2

                    ' An H/D of 10 or more reads only the first column, and 2.5 or less reads only
                    ' the second. Example: H 30 and D 5 give a ratio of 6, which lies between the
                    ' limits, so the two column values are interpolated.
                    If H / D >= 10 Then
                        curr_Cpe = Cpe_Rect_Smooth(i)
                    ElseIf H / D <= 2.5 Then
                        curr_Cpe = Cpe_Rect_Moderate(i)
                    Else
                        ' rm is the result slot. The bracket is passed as 10 then 2.5, so it
                        ' descends, matching the column order Smooth then Moderate.
                        Call Interpolate(Cpe_Rect_Smooth(i), rm, Cpe_Rect_Moderate(i), 10, H / D, 2.5)

                        curr_Cpe = rm
                    End If

                    ' l is the segment's arc length on radius D/2, since pi*D*Delta/360 equals
                    ' (D/2)*Delta*pi/180. For D 2 and a 10 degree segment, l is about 0.1745.
                    l = Math.PI * D * Delta(i) / 360
                    ' Alpha0 is in degrees, so it is converted to radians for Math.Cos. Past 90
                    ' degrees the cosine is negative, so negative coefficients on the far side add
                    ' to the positive windward terms. Negative coefficients between 40 and 90
                    ' degrees subtract from the sum.
                    A_Area = A_Area + Math.Cos(Alpha0 * Math.PI / 180) * curr_Cpe * l

                Next

                'Sum
                Cpe = A_Area * 2 / D

                ' A D of zero makes every arc length 0 and the final 0*2/0 NaN. That value is
                ' returned rather than raised, because Single division does not throw.
                Calc_Cpe = Cpe

            Catch ex As Exception
                Throw ex
            End Try

        End Function


    End Class


    Partial Public Class clsVortex_BS4076

        ''' <summary>
        ''' The collaborator objects below are created with each instance, so their properties
        ''' return live objects until a caller replaces them. _UserInput has no initializer and
        ''' stays Nothing until assigned.
        ''' </summary>
        Private _CodeName As String
        Private _CodeDesc As String
        Private _Located_In_Town As Boolean
        Private _K As Double
        Private _FEA As New MecaLibrary.Meca_RisFEA.clsRisFEA
        Private _Wind As New clsWind_BSCP3
        Private _DampCriteria As New Damp_Criteria_Module.clsDamp_Criteria
        Private _DynMode As New MecaLibrary.Meca_FEA.clsDynMode
        Private _DeflCriteria As New Module_Defl_Criteria.clsDefl_Criteria
        Private _Along_Factor As Double
        Private _UserInput As MecaLibrary.MecaInput.clsUserInputCollection


        Public Property CodeName() As String
            Get
                Return _CodeName
            End Get
            Set(ByVal value As String)
                _CodeName = value
            End Set
        End Property

        Public Property CodeDesc() As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal value As String)
                _CodeDesc = value
            End Set
        End Property

        Public Property Located_In_Town() As Boolean
            Get
                Return _Located_In_Town
            End Get
            Set(ByVal value As Boolean)
                _Located_In_Town = value
            End Set
        End Property
        Public Property K() As Double
            Get
                Return _K
            End Get
            Set(ByVal value As Double)
                _K = value
            End Set
        End Property

        Public Property UserInput() As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = value
            End Set
        End Property

        Public Property FEA() As MecaLibrary.Meca_RisFEA.clsRisFEA
            Get
                Return _FEA
            End Get
            Set(ByVal value As MecaLibrary.Meca_RisFEA.clsRisFEA)
                _FEA = value
            End Set
        End Property

        Public Property DampCriteria() As Damp_Criteria_Module.clsDamp_Criteria
            Get
                Return _DampCriteria
            End Get
            Set(ByVal value As Damp_Criteria_Module.clsDamp_Criteria)
                _DampCriteria = value
            End Set
        End Property

        Public Property DynMode() As MecaLibrary.Meca_FEA.clsDynMode
            Get
                Return _DynMode
            End Get
            Set(ByVal value As MecaLibrary.Meca_FEA.clsDynMode)
                _DynMode = value
            End Set
        End Property

        Public Property DeflCriteria() As Module_Defl_Criteria.clsDefl_Criteria
            Get
                Return _DeflCriteria
            End Get
            Set(ByVal value As Module_Defl_Criteria.clsDefl_Criteria)
                _DeflCriteria = value
            End Set
        End Property

        ''' <summary>
        ''' This holds a clsWind_BSCP3, a different type from the clsWind_BS6399 wind class in this
        ''' file.
        ''' </summary>
        Public Property Wind() As clsWind_BSCP3
            Get
                Return _Wind
            End Get
            Set(ByVal value As clsWind_BSCP3)
                _Wind = value
            End Set
        End Property

        Public Property Along_Factor() As Double
            Get
                Return _Along_Factor
            End Get
            Set(ByVal value As Double)
                _Along_Factor = value
            End Set
        End Property

        ''' <summary>
        ''' The parameters share the backing fields' names, so inside this method _K and
        ''' _Located_In_Town refer to the arguments. The assignments go through the properties to
        ''' reach the fields.
        ''' </summary>
        Public Sub SetAll(_Located_In_Town As Boolean, _K As Double)

            Located_In_Town = _Located_In_Town
            K = _K

        End Sub

        ''' <summary>
        ''' Calling Defaults here gives every new instance K 3.5, Located_In_Town False and
        ''' Along_Factor 1 before any setter runs.
        ''' </summary>
        Public Sub New()

            Defaults()

        End Sub

        ''' <summary>
        ''' Resets only these three values. CodeName, CodeDesc, UserInput and the collaborator
        ''' objects keep what they hold, so calling this again later does not rebuild them.
        ''' </summary>
        Public Sub Defaults()
            K = 3.5
            Located_In_Town = False
            Along_Factor = 1
        End Sub

    End Class



#End Region


End Module
