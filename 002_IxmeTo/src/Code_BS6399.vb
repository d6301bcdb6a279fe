' Looks up Tc and tt from a two-way table keyed by Hsite and Dist_To_Sea and returns them through
' the ByRef parameters. Hsite picks a height band. Each end of the band has a column of values at
' the distance rows 0.1, 0.3, 1, 3, 10 and 30, and Dist_To_Sea picks the pair of rows around it.
' Inside each of the band's two columns the values are first interpolated along distance, and the
' two results are then interpolated along height. Distances below the first row or above the last
' row take that end row's values. The lowest band uses a single column with no height step.
Imports MecaLibrary.MecaFunctions

Partial Public Module Code_BS

    Partial Public Class clsWind_BS6399

        ''' <summary>
        ''' Tc and tt are outputs only, since no branch reads their incoming values. When Hsite is
        ''' above 300, no branch matches and both come back holding whatever the caller passed in. A
        ''' zero or negative Hsite falls into the first band. Every band bound is an exclusive lower
        ''' edge and an inclusive upper edge, so Hsite = 5 is handled by the (2, 5] band, not the
        ''' (5, 10] band.
        ''' </summary>
        Private Sub Calc_Table23(ByRef Tc As Single, ByRef tt As Single)
            Try
                ' Tc_1 and tt_1 hold the lower height column's values, and Tc_2 and tt_2 the upper
                ' column's, each already brought to Dist_To_Sea. Only the banded branches use
                ' them.
                Dim Tc_1 As Single, Tc_2 As Single
                Dim tt_1 As Single, tt_2 As Single
                ' Tau_1 and Tau_2 are the heights at the two ends of the chosen band, used as the
                ' bounds of the height interpolation.
                Dim Tau_1 As Single, Tau_2 As Single
                Dim Hsite As Single
                ' Lowest band, at or below 2, including zero and negative heights. Only the 2
                ' column exists here, so the distance result goes straight into Tc and tt with no
                ' second step.
                If (Hsite <= 2) Then
                    ' At or below the first row of 0.1, including zero or negative distances, the
                    ' row values are used as they stand. The next branch starts its interpolation
                    ' from these same values (0.695 and 1.92), so the 0.1 row is the shared edge.
                    If (Dist_To_Sea <= 0.1) Then
                        Tc = 0.695
                        tt = 1.92
                    Else If (Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3) Then
                        ' Each call passes the lower row's value, the variable that receives the
                        ' result, the upper row's value, and then the lower row, Dist_To_Sea and
                        ' the upper row. For example, Dist_To_Sea = 0.2 lies in (0.1, 0.3], so Tc
                        ' comes from the span 0.695 to 0.653 and tt from 1.92 to 1.93.
                        Call Interpolate(0.695, Tc, 0.653, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.92, tt, 1.93, 0.1, Dist_To_Sea, 0.3)
                    Else If (Dist_To_Sea > 0.3 And Dist_To_Sea <= 1) Then
                        Call Interpolate(0.653, Tc, 0.619, 0.3, Dist_To_Sea, 1.0)
                        ' The table gives 1.93 at both the 0.3 and 1 rows, and it keeps 1.93 in
                        ' every later row of this column, so tt is level from 0.3 outward.
                        Call Interpolate(1.93, tt, 1.93, 0.3, Dist_To_Sea, 1.0)
                    Else If (Dist_To_Sea > 1 And Dist_To_Sea <= 3) Then
                        Call Interpolate(0.619, Tc, 0.596, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.93, tt, 1.93, 1.0, Dist_To_Sea, 3.0)
                    Else If (Dist_To_Sea > 3 And Dist_To_Sea <= 10) Then
                        ' For example, Dist_To_Sea = 5 falls in (3, 10], so the 3 and 10 rows,
                        ' 0.596 and 0.576, bound Tc.
                        Call Interpolate(0.596, Tc, 0.576, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.93, tt, 1.93, 3.0, Dist_To_Sea, 10.0)
                    Else If (Dist_To_Sea > 10 And Dist_To_Sea <= 30) Then
                        Call Interpolate(0.576, Tc, 0.562, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.93, tt, 1.93, 10.0, Dist_To_Sea, 30.0)
                    Else
                        Tc = 0.562
                        tt = 1.93
                    End If
                Else If (Hsite > 2 And Hsite <= 5) Then
                    ' Band (2, 5]. The lower column is the same 2 column the branch above reads,
                    ' and the upper column is the 5 column, so the two bands share their values at
                    ' height 2.
                    Tau_1 = 2 : Tau_2 = 5
                    ' At or below 0.1, the four corner values are set directly: Tc_1 and tt_1 from
                    ' the 2 column, and Tc_2 and tt_2 from the 5 column.
                    If (Dist_To_Sea <= 0.1) Then
                        Tc_1 = 0.695
                        Tc_2 = 0.846
                        tt_1 = 1.92
                        tt_2 = 1.41
                    Else If (Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3) Then
                        ' The same distance pair is interpolated once in each column. All four of
                        ' Tc_1, Tc_2, tt_1 and tt_2 must be filled here, because the height step
                        ' after the If block reads every one of them.
                        Call Interpolate(0.695, Tc_1, 0.653, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(0.846, Tc_2, 0.795, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.92, tt_1, 1.93, 0.1, Dist_To_Sea, 0.3)
                        ' In the 5 column, tt_2 rises with distance (1.41 to 1.6) while Tc_2 falls
                        ' (0.846 to 0.795), so the two outputs move in opposite directions.
                        Call Interpolate(1.41, tt_2, 1.6, 0.1, Dist_To_Sea, 0.3)
                    Else If (Dist_To_Sea > 0.3 And Dist_To_Sea <= 1) Then
                        Call Interpolate(0.653, Tc_1, 0.619, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(0.795, Tc_2, 0.754, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.93, tt_1, 1.93, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.6, tt_2, 1.63, 0.3, Dist_To_Sea, 1.0)
                    Else If (Dist_To_Sea > 1 And Dist_To_Sea <= 3) Then
                        Call Interpolate(0.619, Tc_1, 0.596, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(0.754, Tc_2, 0.725, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.93, tt_1, 1.93, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.63, tt_2, 1.63, 1.0, Dist_To_Sea, 3.0)
                    Else If (Dist_To_Sea > 3 And Dist_To_Sea <= 10) Then
                        Call Interpolate(0.596, Tc_1, 0.576, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(0.725, Tc_2, 0.701, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.93, tt_1, 1.93, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.63, tt_2, 1.63, 3.0, Dist_To_Sea, 10.0)
                    Else If (Dist_To_Sea > 10 And Dist_To_Sea <= 30) Then
                        Call Interpolate(0.576, Tc_1, 0.562, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(0.701, Tc_2, 0.684, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.93, tt_1, 1.93, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.63, tt_2, 1.63, 10.0, Dist_To_Sea, 30.0)
                    Else
                        ' Beyond 30, each column takes its 30 row value, and the height step below
                        ' still runs on these fixed corners.
                        Tc_1 = 0.562
                        Tc_2 = 0.684
                        tt_1 = 1.93
                        tt_2 = 1.63
                    End If
                    ' This is the second stage. The column results are combined by height, with
                    ' Tc_1 at Tau_1, Tc_2 at Tau_2 and Hsite between them. For example, Hsite = 4
                    ' with Dist_To_Sea = 0.05 gives corners 0.695 at 2 and 0.846 at 5. This call
                    ' has to come after the If block, which is the only place the corners are set.
                    Call Interpolate(Tc_1, Tc, Tc_2, Tau_1, Hsite, Tau_2)
                    ' tt uses the same height bracket. In this band its upper column is smaller
                    ' (1.41 at the 0.1 row) than its lower column (1.92), so tt falls from Tau_1
                    ' to Tau_2 while Tc rises.
                    Call Interpolate(tt_1, tt, tt_2, Tau_1, Hsite, Tau_2)
                Else If (Hsite > 5 And Hsite <= 10) Then
                    ' Band (5, 10]. Its lower column repeats the 5 column from the previous band's
                    ' upper column: 0.846, 0.795, 0.754 and so on for Tc, and 1.41, 1.6, 1.63 for
                    ' tt. Each later band reuses its neighbour's column the same way, so adjacent
                    ' bands agree at their shared height.
                    Tau_1 = 5 : Tau_2 = 10
                    If (Dist_To_Sea <= 0.1) Then
                        Tc_1 = 0.846
                        Tc_2 = 0.929
                        tt_1 = 1.41
                        tt_2 = 1.16
                    Else If (Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3) Then
                        ' The row bounds 0.1, 0.3, 1, 3, 10 and 30 are the same in every band.
                        ' Only the table values passed in change from band to band.
                        Call Interpolate(0.846, Tc_1, 0.795, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(0.929, Tc_2, 0.873, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.41, tt_1, 1.6, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.16, tt_2, 1.34, 0.1, Dist_To_Sea, 0.3)
                    Else If (Dist_To_Sea > 0.3 And Dist_To_Sea <= 1) Then
                        Call Interpolate(0.795, Tc_1, 0.754, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(0.873, Tc_2, 0.828, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.6, tt_1, 1.63, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.34, tt_2, 1.5, 0.3, Dist_To_Sea, 1.0)
                    Else If (Dist_To_Sea > 1 And Dist_To_Sea <= 3) Then
                        Call Interpolate(0.754, Tc_1, 0.725, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(0.828, Tc_2, 0.796, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.63, tt_1, 1.63, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.5, tt_2, 1.52, 1.0, Dist_To_Sea, 3.0)
                    Else If (Dist_To_Sea > 3 And Dist_To_Sea <= 10) Then
                        Call Interpolate(0.725, Tc_1, 0.701, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(0.796, Tc_2, 0.77, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.63, tt_1, 1.63, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.52, tt_2, 1.52, 3.0, Dist_To_Sea, 10.0)
                    Else If (Dist_To_Sea > 10 And Dist_To_Sea <= 30) Then
                        Call Interpolate(0.701, Tc_1, 0.684, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(0.77, Tc_2, 0.751, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.63, tt_1, 1.63, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.52, tt_2, 1.52, 10.0, Dist_To_Sea, 30.0)
                    Else
                        Tc_1 = 0.684
                        Tc_2 = 0.751
                        tt_1 = 1.63
                        tt_2 = 1.52
                    End If
                    Call Interpolate(Tc_1, Tc, Tc_2, Tau_1, Hsite, Tau_2)
                    Call Interpolate(tt_1, tt, tt_2, Tau_1, Hsite, Tau_2)
                Else If (Hsite > 10 And Hsite <= 15) Then
                    ' Band (10, 15]. For example, Hsite = 12 with Dist_To_Sea = 5 uses the 3 and
                    ' 10 rows. Tc_1 comes from 0.796 to 0.77 in the 10 column and Tc_2 from 0.831
                    ' to 0.803 in the 15 column, and the height step then runs with Tau_1 = 10 and
                    ' Tau_2 = 15.
                    Tau_1 = 10 : Tau_2 = 15
                    If (Dist_To_Sea <= 0.1) Then
                        Tc_1 = 0.929
                        Tc_2 = 0.969
                        tt_1 = 1.16
                        tt_2 = 1.04
                    Else If (Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3) Then
                        Call Interpolate(0.929, Tc_1, 0.873, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(0.969, Tc_2, 0.911, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.16, tt_1, 1.34, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.04, tt_2, 1.22, 0.1, Dist_To_Sea, 0.3)
                    Else If (Dist_To_Sea > 0.3 And Dist_To_Sea <= 1) Then
                        Call Interpolate(0.873, Tc_1, 0.828, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(0.911, Tc_2, 0.863, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.34, tt_1, 1.5, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.22, tt_2, 1.38, 0.3, Dist_To_Sea, 1.0)
                    Else If (Dist_To_Sea > 1 And Dist_To_Sea <= 3) Then
                        Call Interpolate(0.828, Tc_1, 0.796, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(0.863, Tc_2, 0.831, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.5, tt_1, 1.52, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.38, tt_2, 1.47, 1.0, Dist_To_Sea, 3.0)
                    Else If (Dist_To_Sea > 3 And Dist_To_Sea <= 10) Then
                        Call Interpolate(0.796, Tc_1, 0.77, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(0.831, Tc_2, 0.803, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.52, tt_1, 1.52, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.47, tt_2, 1.47, 3.0, Dist_To_Sea, 10.0)
                    Else If (Dist_To_Sea > 10 And Dist_To_Sea <= 30) Then
                        Call Interpolate(0.77, Tc_1, 0.751, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(0.803, Tc_2, 0.783, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.52, tt_1, 1.52, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.47, tt_2, 1.47, 10.0, Dist_To_Sea, 30.0)
                    Else
                        Tc_1 = 0.751
                        Tc_2 = 0.783
                        tt_1 = 1.52
                        tt_2 = 1.47
                    End If
                    Call Interpolate(Tc_1, Tc, Tc_2, Tau_1, Hsite, Tau_2)
                    Call Interpolate(tt_1, tt, tt_2, Tau_1, Hsite, Tau_2)
                Else If (Hsite > 15 And Hsite <= 20) Then
                    ' Band (15, 20]. The 20 column holds tt = 1.0 at the 0.1 row, and every taller
                    ' column keeps that value at that row.
                    Tau_1 = 15 : Tau_2 = 20
                    If (Dist_To_Sea <= 0.1) Then
                        Tc_1 = 0.969
                        Tc_2 = 0.984
                        tt_1 = 1.04
                        tt_2 = 1.0
                    Else If (Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3) Then
                        ' Tc_1 and tt_1 here repeat the 15 column's 0.1 to 0.3 pair used as Tc_2
                        ' and tt_2 in the band above.
                        Call Interpolate(0.969, Tc_1, 0.911, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(0.984, Tc_2, 0.935, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.04, tt_1, 1.22, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.0, tt_2, 1.17, 0.1, Dist_To_Sea, 0.3)
                    Else If (Dist_To_Sea > 0.3 And Dist_To_Sea <= 1) Then
                        Call Interpolate(0.911, Tc_1, 0.863, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(0.935, Tc_2, 0.886, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.22, tt_1, 1.38, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.17, tt_2, 1.35, 0.3, Dist_To_Sea, 1.0)
                    Else If (Dist_To_Sea > 1 And Dist_To_Sea <= 3) Then
                        Call Interpolate(0.863, Tc_1, 0.831, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(0.886, Tc_2, 0.853, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.38, tt_1, 1.47, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.35, tt_2, 1.44, 1.0, Dist_To_Sea, 3.0)
                    Else If (Dist_To_Sea > 3 And Dist_To_Sea <= 10) Then
                        Call Interpolate(0.831, Tc_1, 0.803, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(0.853, Tc_2, 0.824, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.47, tt_1, 1.47, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.44, tt_2, 1.45, 3.0, Dist_To_Sea, 10.0)
                    Else If (Dist_To_Sea > 10 And Dist_To_Sea <= 30) Then
                        Call Interpolate(0.803, Tc_1, 0.783, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(0.824, Tc_2, 0.804, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.47, tt_1, 1.47, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.45, tt_2, 1.45, 10.0, Dist_To_Sea, 30.0)
                    Else
                        Tc_1 = 0.783
                        Tc_2 = 0.804
                        tt_1 = 1.47
                        tt_2 = 1.45
                    End If
                    Call Interpolate(Tc_1, Tc, Tc_2, Tau_1, Hsite, Tau_2)
                    Call Interpolate(tt_1, tt, tt_2, Tau_1, Hsite, Tau_2)
                Else If (Hsite > 20 And Hsite <= 30) Then
                    ' Band (20, 30]. From this band up, both columns hold 0.984 and 1.0 at the 0.1
                    ' row, so at or below 0.1 the height step has equal ends and its result does
                    ' not depend on Hsite.
                    Tau_1 = 20 : Tau_2 = 30
                    If (Dist_To_Sea <= 0.1) Then
                        Tc_1 = 0.984
                        Tc_2 = 0.984
                        tt_1 = 1.0
                        tt_2 = 1.0
                    Else If (Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3) Then
                        ' The 30 column changes only from 0.984 to 0.965 between the 0.1 and 0.3
                        ' rows, a smaller spread than the 20 column's 0.984 to 0.935.
                        Call Interpolate(0.984, Tc_1, 0.935, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(0.984, Tc_2, 0.965, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.0, tt_1, 1.17, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.0, tt_2, 1.06, 0.1, Dist_To_Sea, 0.3)
                    Else If (Dist_To_Sea > 0.3 And Dist_To_Sea <= 1) Then
                        Call Interpolate(0.935, Tc_1, 0.886, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(0.965, Tc_2, 0.915, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.17, tt_1, 1.35, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.06, tt_2, 1.21, 0.3, Dist_To_Sea, 1.0)
                    Else If (Dist_To_Sea > 1 And Dist_To_Sea <= 3) Then
                        Call Interpolate(0.886, Tc_1, 0.853, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(0.915, Tc_2, 0.88, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.35, tt_1, 1.44, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.21, tt_2, 1.33, 1.0, Dist_To_Sea, 3.0)
                    Else If (Dist_To_Sea > 3 And Dist_To_Sea <= 10) Then
                        Call Interpolate(0.853, Tc_1, 0.824, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(0.88, Tc_2, 0.851, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.44, tt_1, 1.45, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.33, tt_2, 1.43, 3.0, Dist_To_Sea, 10.0)
                    Else If (Dist_To_Sea > 10 And Dist_To_Sea <= 30) Then
                        Call Interpolate(0.824, Tc_1, 0.804, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(0.851, Tc_2, 0.83, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.45, tt_1, 1.45, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.43, tt_2, 1.43, 10.0, Dist_To_Sea, 30.0)
                    Else
                        Tc_1 = 0.804
                        Tc_2 = 0.83
                        tt_1 = 1.45
                        tt_2 = 1.43
                    End If
                    Call Interpolate(Tc_1, Tc, Tc_2, Tau_1, Hsite, Tau_2)
                    Call Interpolate(tt_1, tt, tt_2, Tau_1, Hsite, Tau_2)
                Else If (Hsite > 30 And Hsite <= 50) Then
                    ' Band (30, 50]. The 50 column is 0.984 and 1.0 at both the 0.1 and 0.3 rows.
                    Tau_1 = 30 : Tau_2 = 50
                    If (Dist_To_Sea <= 0.1) Then
                        Tc_1 = 0.984
                        Tc_2 = 0.984
                        tt_1 = 1.0
                        tt_2 = 1.0
                    Else If (Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3) Then
                        Call Interpolate(0.984, Tc_1, 0.965, 0.1, Dist_To_Sea, 0.3)
                        ' Both ends are equal in the 50 column for this row pair, so only Tc_1 and
                        ' tt_1 vary with Dist_To_Sea inside (0.1, 0.3].
                        Call Interpolate(0.984, Tc_2, 0.984, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.0, tt_1, 1.06, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.0, tt_2, 1.0, 0.1, Dist_To_Sea, 0.3)
                    Else If (Dist_To_Sea > 0.3 And Dist_To_Sea <= 1) Then
                        Call Interpolate(0.965, Tc_1, 0.915, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(0.984, Tc_2, 0.947, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.06, tt_1, 1.21, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.0, tt_2, 1.12, 0.3, Dist_To_Sea, 1.0)
                    Else If (Dist_To_Sea > 1 And Dist_To_Sea <= 3) Then
                        Call Interpolate(0.915, Tc_1, 0.88, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(0.947, Tc_2, 0.912, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.21, tt_1, 1.33, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.12, tt_2, 1.24, 1.0, Dist_To_Sea, 3.0)
                    Else If (Dist_To_Sea > 3 And Dist_To_Sea <= 10) Then
                        Call Interpolate(0.88, Tc_1, 0.851, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(0.912, Tc_2, 0.881, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.33, tt_1, 1.43, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.24, tt_2, 1.38, 3.0, Dist_To_Sea, 10.0)
                    Else If (Dist_To_Sea > 10 And Dist_To_Sea <= 30) Then
                        Call Interpolate(0.851, Tc_1, 0.83, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(0.881, Tc_2, 0.859, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.43, tt_1, 1.43, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.38, tt_2, 1.42, 10.0, Dist_To_Sea, 30.0)
                    Else
                        Tc_1 = 0.83
                        Tc_2 = 0.859
                        tt_1 = 1.43
                        tt_2 = 1.42
                    End If
                    Call Interpolate(Tc_1, Tc, Tc_2, Tau_1, Hsite, Tau_2)
                    Call Interpolate(tt_1, tt, tt_2, Tau_1, Hsite, Tau_2)
                Else If (Hsite > 50 And Hsite <= 100) Then
                    ' Band (50, 100]. The 100 column keeps 0.984 and 1.0 through the 1 row and
                    ' changes only from the 3 row onward.
                    Tau_1 = 50 : Tau_2 = 100
                    If (Dist_To_Sea <= 0.1) Then
                        Tc_1 = 0.984
                        Tc_2 = 0.984
                        tt_1 = 1.0
                        tt_2 = 1.0
                    Else If (Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3) Then
                        ' Both columns are constant across 0.1 to 0.3 in this band, so these four
                        ' calls pass equal ends.
                        Call Interpolate(0.984, Tc_1, 0.984, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(0.984, Tc_2, 0.984, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.0, tt_1, 1.0, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.0, tt_2, 1.0, 0.1, Dist_To_Sea, 0.3)
                    Else If (Dist_To_Sea > 0.3 And Dist_To_Sea <= 1) Then
                        ' Only the 50 column moves between the 0.3 and 1 rows: Tc_1 from 0.984 to
                        ' 0.947 and tt_1 from 1.0 to 1.12.
                        Call Interpolate(0.984, Tc_1, 0.947, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(0.984, Tc_2, 0.984, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.0, tt_1, 1.12, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.0, tt_2, 1.0, 0.3, Dist_To_Sea, 1.0)
                    Else If (Dist_To_Sea > 1 And Dist_To_Sea <= 3) Then
                        Call Interpolate(0.947, Tc_1, 0.912, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(0.984, Tc_2, 0.948, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.12, tt_1, 1.24, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.0, tt_2, 1.14, 1.0, Dist_To_Sea, 3.0)
                    Else If (Dist_To_Sea > 3 And Dist_To_Sea <= 10) Then
                        Call Interpolate(0.912, Tc_1, 0.881, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(0.948, Tc_2, 0.917, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.24, tt_1, 1.38, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.14, tt_2, 1.28, 3.0, Dist_To_Sea, 10.0)
                    Else If (Dist_To_Sea > 10 And Dist_To_Sea <= 30) Then
                        Call Interpolate(0.881, Tc_1, 0.859, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(0.917, Tc_2, 0.894, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.38, tt_1, 1.42, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.28, tt_2, 1.38, 10.0, Dist_To_Sea, 30.0)
                    Else
                        Tc_1 = 0.859
                        Tc_2 = 0.894
                        tt_1 = 1.42
                        tt_2 = 1.38
                    End If
                    Call Interpolate(Tc_1, Tc, Tc_2, Tau_1, Hsite, Tau_2)
                    Call Interpolate(tt_1, tt, tt_2, Tau_1, Hsite, Tau_2)
                Else If (Hsite > 100 And Hsite <= 200) Then
                    ' Band (100, 200]. Both columns hold 0.984 and 1.0 through the 1 row, so for
                    ' Dist_To_Sea at or below 1 every call in this band passes equal ends.
                    Tau_1 = 100 : Tau_2 = 200
                    If (Dist_To_Sea <= 0.1) Then
                        Tc_1 = 0.984
                        Tc_2 = 0.984
                        tt_1 = 1.0
                        tt_2 = 1.0
                    Else If (Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3) Then
                        Call Interpolate(0.984, Tc_1, 0.984, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(0.984, Tc_2, 0.984, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.0, tt_1, 1.0, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.0, tt_2, 1.0, 0.1, Dist_To_Sea, 0.3)
                    Else If (Dist_To_Sea > 0.3 And Dist_To_Sea <= 1) Then
                        Call Interpolate(0.984, Tc_1, 0.984, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(0.984, Tc_2, 0.984, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.0, tt_1, 1.0, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.0, tt_2, 1.0, 0.3, Dist_To_Sea, 1.0)
                    Else If (Dist_To_Sea > 1 And Dist_To_Sea <= 3) Then
                        ' The 1 to 3 pair is the first where both columns change: the 100 column
                        ' goes to 0.948 and 1.14, and the 200 column to 0.98 and 1.07.
                        Call Interpolate(0.984, Tc_1, 0.948, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(0.984, Tc_2, 0.98, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.0, tt_1, 1.14, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.0, tt_2, 1.07, 1.0, Dist_To_Sea, 3.0)
                    Else If (Dist_To_Sea > 3 And Dist_To_Sea <= 10) Then
                        Call Interpolate(0.948, Tc_1, 0.917, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(0.98, Tc_2, 0.947, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.14, tt_1, 1.28, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.07, tt_2, 1.19, 3.0, Dist_To_Sea, 10.0)
                    Else If (Dist_To_Sea > 10 And Dist_To_Sea <= 30) Then
                        Call Interpolate(0.917, Tc_1, 0.894, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(0.947, Tc_2, 0.924, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.28, tt_1, 1.38, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.19, tt_2, 1.31, 10.0, Dist_To_Sea, 30.0)
                    Else
                        Tc_1 = 0.894
                        Tc_2 = 0.924
                        tt_1 = 1.38
                        tt_2 = 1.31
                    End If
                    Call Interpolate(Tc_1, Tc, Tc_2, Tau_1, Hsite, Tau_2)
                    Call Interpolate(tt_1, tt, tt_2, Tau_1, Hsite, Tau_2)
                Else If (Hsite > 200 And Hsite <= 300) Then
                    ' Band (200, 300] is the last band. An Hsite of exactly 300 is included, but
                    ' any larger value matches no branch.
                    Tau_1 = 200 : Tau_2 = 300
                    If (Dist_To_Sea <= 0.1) Then
                        Tc_1 = 0.984
                        Tc_2 = 0.984
                        tt_1 = 1.0
                        tt_2 = 1.0
                    Else If (Dist_To_Sea > 0.1 And Dist_To_Sea <= 0.3) Then
                        Call Interpolate(0.984, Tc_1, 0.984, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(0.984, Tc_2, 0.984, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.0, tt_1, 1.0, 0.1, Dist_To_Sea, 0.3)
                        Call Interpolate(1.0, tt_2, 1.0, 0.1, Dist_To_Sea, 0.3)
                    Else If (Dist_To_Sea > 0.3 And Dist_To_Sea <= 1) Then
                        Call Interpolate(0.984, Tc_1, 0.984, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(0.984, Tc_2, 0.984, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.0, tt_1, 1.0, 0.3, Dist_To_Sea, 1.0)
                        Call Interpolate(1.0, tt_2, 1.0, 0.3, Dist_To_Sea, 1.0)
                    Else If (Dist_To_Sea > 1 And Dist_To_Sea <= 3) Then
                        ' The 300 column stays at 0.984 for Tc up to the 3 row, so within this
                        ' pair only the 200 column's Tc moves with distance.
                        Call Interpolate(0.984, Tc_1, 0.98, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(0.984, Tc_2, 0.984, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.0, tt_1, 1.07, 1.0, Dist_To_Sea, 3.0)
                        Call Interpolate(1.0, tt_2, 1.04, 1.0, Dist_To_Sea, 3.0)
                    Else If (Dist_To_Sea > 3 And Dist_To_Sea <= 10) Then
                        ' Past the 3 row the 300 column drops too, reaching 0.964 at 10 and 0.94
                        ' at 30.
                        Call Interpolate(0.98, Tc_1, 0.947, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(0.984, Tc_2, 0.964, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.07, tt_1, 1.19, 3.0, Dist_To_Sea, 10.0)
                        Call Interpolate(1.04, tt_2, 1.14, 3.0, Dist_To_Sea, 10.0)
                    Else If (Dist_To_Sea > 10 And Dist_To_Sea <= 30) Then
                        Call Interpolate(0.947, Tc_1, 0.924, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(0.964, Tc_2, 0.94, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.19, tt_1, 1.31, 10.0, Dist_To_Sea, 30.0)
                        Call Interpolate(1.14, tt_2, 1.24, 10.0, Dist_To_Sea, 30.0)
                    Else
                        Tc_1 = 0.924
                        Tc_2 = 0.94
                        tt_1 = 1.31
                        tt_2 = 1.24
                    End If
                    ' This is the same height step as in the other bands, bounded by 200 and 300.
                    ' For example, Hsite = 250 with Dist_To_Sea beyond 30 works between Tc corners
                    ' 0.924 and 0.94, and between tt corners 1.31 and 1.24.
                    Call Interpolate(Tc_1, Tc, Tc_2, Tau_1, Hsite, Tau_2)
                    Call Interpolate(tt_1, tt, tt_2, Tau_1, Hsite, Tau_2)
                End If
            Catch ex As Exception
                ' Any exception, including one raised inside Interpolate, goes on to the caller.
                ' Because Tc and tt are ByRef, either may already hold a result written by a call
                ' that finished before the failure.
                Throw ex
            End Try
        End Sub

    End Class

End Module
