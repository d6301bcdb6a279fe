' Computes a factor that depends on height and distance for the wind class. It uses a two-stage
' table lookup and reads the class fields Terrain and Dist_To_Sea. Calc_Table4 picks a height band
' from Z, with bounds at 2, 5, 10, 15, 20, 30, 50 and 100. Inside that band it picks a distance
' range (up to 2, 2 to 10, 10 to 100, 100 and over), and each range holds hard-coded factors for
' the band's lower and upper heights. Interpolate is called first along distance to get the
' factors at the two band heights, then once along height to reach Z. Terrain "A" has its own
' table, while any other terrain uses a second table and first raises Dist_To_Sea to at least 2.
Imports MecaLibrary.MecaFunctions
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports System.Security

Partial Public Module Code_BS

    Partial Public Class clsWind_BS6399

#Region "Private Function"

        ''' <summary>
        ''' This function gives the appropriate velocity factor.
        ''' Table 1 of V Cook and M.W.Hopkins, Aerodynamic Design
        ''' To BS 6399:Part2 : 1995 "Wind Loads"
        ''' </summary>
        Private Function Calc_Table4(ByVal Z As Double) As Single
            ' Everything below runs inside one Try. Any exception, including one raised inside
            ' Interpolate, ends the calculation and goes to the Catch at the end, so no partial
            ' factor is returned.
            Try
                ' Lower height of the selected band, paired with HB_ in the final height
                ' interpolation. For Z of 2 or less it is set to Z itself.
                Dim IZI_ As Single
                ' Factor at the upper band height ZH_. It comes from a distance interpolation or
                ' from a far-distance constant.
                Dim LB_ As Single
                ' Factor at the lower band height IZI_, obtained the same way as LB_ but from the
                ' column one band lower.
                Dim HB_ As Single
                ' The value returned. For Z of 2 or less it is the distance result directly;
                ' otherwise the final height interpolation receives into it.
                Dim VB_ As Single
                ' Upper height of the selected band; equals Z when Z is 2 or less.
                Dim ZH_ As Single

                ' Scratch values for the Interpolate calls. Their names do not fix their role:
                ' some blocks pass XL_ and XH_ as the two factors and ZI_ as the distance, others
                ' pass ZR_ and ZI_ as factors and XH_ as the distance. Read each call by argument
                ' position.
                Dim XL_ As Single
                Dim XH_ As Single
                Dim ZL_ As Single
                Dim ZI_ As Single
                Dim ZR_ As Single


                ''Hyp : Inside site
                If Terrain = "A" Then

                    ' Terrain "A" table. Heights of 2 or less need no separate height columns: one
                    ' distance interpolation goes straight into VB_.
                    If Z <= 2 Then
                        ' Distances of 2 or less use the pair at distances 0 and 2. The test has
                        ' no lower bound, so zero and negative distances also land here.
                        If Dist_To_Sea <= 2 Then
                            XL_ = 1.48
                            XH_ = 1.4
                            ZL_ = 0.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 2.0
                            ' Every distance call in this method uses this argument layout: factor
                            ' at the lower distance, receiving variable, factor at the upper
                            ' distance, lower distance, queried distance, upper distance. With
                            ' Dist_To_Sea = 1 the query sits halfway between 0 and 2, between the
                            ' factors 1.48 and 1.4.
                            Interpolate(XL_, VB_, XH_, ZL_, ZI_, ZR_)
                            ' The queried distance variable is copied back into the field after
                            ' the call, so Dist_To_Sea holds whatever the fifth argument holds
                            ' afterwards. Every distance call below repeats this write-back.
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 2 And Dist_To_Sea <= 10 Then
                            ' Same layout with the names swapped: ZR_ and ZI_ carry the factors
                            ' 1.4 and 1.35 at distances 2 and 10, and XH_ carries the queried
                            ' distance.
                            ZR_ = 1.4
                            ZI_ = 1.35
                            ZL_ = 2.0
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, VB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_
                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ' The upper test is strictly below 100, so a distance of exactly 100
                            ' falls to the Else constant. That constant equals this pair's upper
                            ' factor of 1.26.
                            XL_ = 1.35
                            XH_ = 1.26
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, VB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            ' Distances of 100 and over take the far value with no interpolation
                            ' and leave Dist_To_Sea unchanged.
                            VB_ = 1.26
                        End If

                        ' Both bound factors are set to VB_ and both bound heights to Z, so the
                        ' final height call gets a single point instead of a band.
                        HB_ = VB_
                        IZI_ = Z
                        LB_ = VB_
                        ZH_ = Z

                    ElseIf Z > 2 And Z <= 5 Then
                        ' Band 2 to 5. Each distance range now needs two distance interpolations:
                        ' one for the 2 m column (HB_) and one for the 5 m column (LB_).
                        IZI_ = 2.0
                        ZH_ = 5

                        ' Distances of 2 or less, with both columns interpolated between distances
                        ' 0 and 2.
                        If Dist_To_Sea <= 2 Then
                            ZR_ = 1.48
                            ZI_ = 1.4
                            ZL_ = 0.0
                            XH_ = Dist_To_Sea
                            XL_ = 2.0
                            ' The HB_ pair 1.48 to 1.4 is the same pair the Z up to 2 block uses
                            ' for VB_, so the 2 m column matches at the band boundary.
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            ' LB_ comes from the 5 m column. The pair 1.65 to 1.62 reappears as
                            ' HB_ in the 5 to 10 band, so neighbouring bands share their boundary
                            ' column.
                            XL_ = 1.65
                            XH_ = 1.62
                            ZL_ = 0.0
                            ' This second call reads Dist_To_Sea after the first call's
                            ' write-back. Keep the two calls and their write-backs in this order.
                            ZI_ = Dist_To_Sea
                            ZR_ = 2.0
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_

                        ElseIf Dist_To_Sea > 2 And Dist_To_Sea <= 10 Then
                            ' 2 m column for distances 2 to 10, the same pair as the Z up to 2
                            ' block uses.
                            ZR_ = 1.4
                            ZI_ = 1.35
                            ZL_ = 2.0
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            ' 5 m column for distances 2 to 10, falling from 1.62 to 1.57.
                            XL_ = 1.62
                            XH_ = 1.57
                            ZL_ = 2.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_

                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ' For distances 10 to 100 the HB_ pair ends at 1.26 and the LB_ pair
                            ' at 1.45. These are the same values the Else below uses for 100 and
                            ' over.
                            ZR_ = 1.35
                            ZI_ = 1.26
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.57
                            XH_ = 1.45
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            ' Far-distance column values at 2 m and 5 m.
                            HB_ = 1.26
                            LB_ = 1.45

                        End If

                    ElseIf Z > 5 And Z <= 10 Then
                        ' Band 5 to 10. Example: Z = 8 with Dist_To_Sea = 6 takes the 2 to 10
                        ' block below. HB_ comes from 1.62 and 1.57 at distances 2 and 10, and LB_
                        ' from 1.78 and 1.73. The final call then places 8 between heights 5 and
                        ' 10.
                        IZI_ = 5.0
                        ZH_ = 10

                        ' Distances of 2 or less; HB_ repeats the 5 m pair of the 2 to 5 band.
                        If Dist_To_Sea <= 2 Then
                            ZR_ = 1.65
                            ZI_ = 1.62
                            ZL_ = 0.0
                            XH_ = Dist_To_Sea
                            XL_ = 2.0
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            ' Both ends of the 10 m pair are 1.78 here, so LB_ does not vary with
                            ' distance in this range.
                            XL_ = 1.78
                            XH_ = 1.78
                            ZL_ = 0.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 2
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 1.62
                            ZI_ = 1.57
                            ZL_ = 2.0
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            ' 10 m column for distances 2 to 10, 1.78 down to 1.73.
                            XL_ = 1.78
                            XH_ = 1.73
                            ZL_ = 2.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_

                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ZR_ = 1.57
                            ZI_ = 1.45
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.73
                            XH_ = 1.62
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            HB_ = 1.45
                            LB_ = 1.62
                        End If

                    ElseIf Z > 10 And Z <= 15 Then
                        ' Band 10 to 15. Its 10 m column is the LB_ column of the 5 to 10 band.
                        IZI_ = 10.0
                        ZH_ = 15

                        If Dist_To_Sea <= 2 Then
                            ' Equal end factors again: for distances up to 2, HB_ is 1.78 whatever
                            ' the distance.
                            ZR_ = 1.78
                            ZI_ = 1.78
                            ZL_ = 0.0
                            XH_ = Dist_To_Sea
                            XL_ = 2.0
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.85
                            XH_ = 1.85
                            ZL_ = 0.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 2
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 1.78
                            ZI_ = 1.73
                            ZL_ = 2.0
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            ' The 15 m pair 1.85 to 1.82 and every column above it carry the same
                            ' numbers as the other terrain's table further below, for distances
                            ' over 2.
                            XL_ = 1.85
                            XH_ = 1.82
                            ZL_ = 2.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_

                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ' For distances 10 to 100 the 10 m column runs from 1.73 to 1.62.
                            ZR_ = 1.73
                            ZI_ = 1.62
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.82
                            XH_ = 1.71
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            HB_ = 1.62
                            LB_ = 1.71
                        End If

                    ElseIf Z > 15 And Z <= 20 Then
                        ' Band 15 to 20. The 15 m and 20 m columns are flat for distances up to 2.
                        IZI_ = 15.0
                        ZH_ = 20

                        If Dist_To_Sea <= 2 Then
                            ZR_ = 1.85
                            ZI_ = 1.85
                            ZL_ = 0.0
                            XH_ = Dist_To_Sea
                            XL_ = 2.0
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.9
                            XH_ = 1.9
                            ZL_ = 0.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 2
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 1.85
                            ZI_ = 1.82
                            ZL_ = 2.0
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.9
                            XH_ = 1.89
                            ZL_ = 2.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_

                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ' For distances 10 to 100 the 15 m column runs from 1.82 to 1.71,
                            ' matching the far value 1.71 set in the Else.
                            ZR_ = 1.82
                            ZI_ = 1.71
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.89
                            XH_ = 1.77
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            HB_ = 1.71
                            LB_ = 1.77
                        End If

                    ElseIf Z > 20 And Z <= 30 Then
                        ' Band 20 to 30. The 30 m column is 1.96 at both 2 and 10.
                        IZI_ = 20.0
                        ZH_ = 30

                        If Dist_To_Sea <= 2 Then
                            ZR_ = 1.9
                            ZI_ = 1.9
                            ZL_ = 0.0
                            XH_ = Dist_To_Sea
                            XL_ = 2.0
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.96
                            XH_ = 1.96
                            ZL_ = 0.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 2.0
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 1.9
                            ZI_ = 1.89
                            ZL_ = 2.0
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            ' 1.96 at both 2 and 10, so LB_ does not vary with distance in this
                            ' range.
                            XL_ = 1.96
                            XH_ = 1.96
                            ZL_ = 2.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_

                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ZR_ = 1.89
                            ZI_ = 1.77
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.96
                            XH_ = 1.85
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            HB_ = 1.77
                            LB_ = 1.85
                        End If

                    ElseIf Z > 30 And Z <= 50 Then

                        ' Band 30 to 50. For distances up to 10 both columns are flat: 1.96 at 30
                        ' m and 2.04 at 50 m.
                        IZI_ = 30.0
                        ZH_ = 50

                        If Dist_To_Sea <= 2 Then
                            ZR_ = 1.96
                            ZI_ = 1.96
                            ZL_ = 0.0
                            XH_ = Dist_To_Sea
                            XL_ = 2.0
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 2.04
                            XH_ = 2.04
                            ZL_ = 0.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 2.0
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 1.96
                            ZI_ = 1.96
                            ZL_ = 2.0
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 2.04
                            XH_ = 2.04
                            ZL_ = 2.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_

                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ' Only beyond distance 10 do the 30 m and 50 m factors fall, to 1.85
                            ' and 1.95 at 100.
                            ZR_ = 1.96
                            ZI_ = 1.85
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 2.04
                            XH_ = 1.95
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            HB_ = 1.85
                            LB_ = 1.95
                        End If

                    ElseIf Z > 50 And Z <= 100 Then
                        ' Band 50 to 100, the highest band in this table.
                        IZI_ = 50.0
                        ZH_ = 100

                        If Dist_To_Sea <= 2 Then
                            ZR_ = 2.04
                            ZI_ = 2.04
                            ZL_ = 0.0
                            XH_ = Dist_To_Sea
                            XL_ = 2.0
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 2.12
                            XH_ = 2.12
                            ZL_ = 0.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 2.0
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 2.04
                            ZI_ = 2.04
                            ZL_ = 2.0
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 2.12
                            XH_ = 2.12
                            ZL_ = 2.0
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_

                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ' 50 m column from 2.04 at distance 10 to 1.95 at 100; the 100 m
                            ' column follows from 2.12 to 2.07.
                            ZR_ = 2.04
                            ZI_ = 1.95
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 2.12
                            XH_ = 2.07
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            ' Far values for the top band: 1.95 at 50 m and 2.07 at 100 m.
                            HB_ = 1.95
                            LB_ = 2.07
                        End If
                    Else
                    End If

                    ' Height step. For Z above 100 no band above matches, so HB_, LB_, IZI_ and
                    ' ZH_ still hold their initial zero before this call.
                    ZR_ = Z
                    ' Same argument layout as the distance calls, now along height: factor at
                    ' IZI_, receiving VB_, factor at ZH_, lower height, Z, upper height. In the
                    ' example Z = 8, 8 lies three fifths of the way from 5 to 10.
                    Interpolate(HB_, VB_, LB_, IZI_, ZR_, ZH_)
                    ' Z is passed ByVal, so copying ZR_ back changes only the local copy and not
                    ' the caller's height.
                    Z = ZR_

                Else ''Hyp : Outside site and 

                    ' This table starts at distance 2, so smaller distances are raised to 2. The
                    ' assignment changes the Dist_To_Sea field itself, so later reads of the field
                    ' see 2 instead of the original value.
                    If Dist_To_Sea < 2 Then Dist_To_Sea = 2

                    ' Heights of 2 or less: one distance interpolation straight into VB_, as in
                    ' the "A" branch.
                    If Z <= 2 Then
                        ' After the clamp the lower test always holds, so this block takes every
                        ' distance from 2 to 10.
                        If Dist_To_Sea >= 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 1.18
                            ZI_ = 1.15
                            ZL_ = 2
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, VB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_
                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ' Strictly below 100 again. A distance of 100 or more uses 1.07, this
                            ' pair's upper factor.
                            XL_ = 1.15
                            XH_ = 1.07
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, VB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            VB_ = 1.07
                        End If

                        ' Single-point setup for the final height call, as in the "A" branch.
                        HB_ = VB_
                        IZI_ = Z
                        LB_ = VB_
                        ZH_ = Z

                    ElseIf Z > 2 And Z <= 5 Then

                        ' Band 2 to 5. The 2 m column repeats the Z up to 2 pairs, 1.18 to 1.15
                        ' and 1.15 to 1.07.
                        IZI_ = 2
                        ZH_ = 5

                        If Dist_To_Sea >= 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 1.18
                            ZI_ = 1.15
                            ZL_ = 2
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            ' 5 m column for distances 2 to 10, 1.5 down to 1.45.
                            XL_ = 1.5
                            XH_ = 1.45
                            ZL_ = 2
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ' For distances 10 to 100 both columns are interpolated again, and the
                            ' second call reads the written-back Dist_To_Sea.
                            ZR_ = 1.15
                            ZI_ = 1.07
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.45
                            XH_ = 1.36
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            ' Far values at 2 m and 5 m.
                            HB_ = 1.07
                            LB_ = 1.36
                        End If

                    ElseIf Z > 5 And Z <= 10 Then
                        ' Band 5 to 10. HB_ reuses the 5 m pairs of the previous band.
                        IZI_ = 5
                        ZH_ = 10

                        If Dist_To_Sea >= 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 1.5
                            ZI_ = 1.45
                            ZL_ = 2
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.73
                            XH_ = 1.69
                            ZL_ = 2
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ' 5 m column from 1.45 to 1.36 and 10 m column from 1.69 to 1.58 over
                            ' distances 10 to 100.
                            ZR_ = 1.45
                            ZI_ = 1.36
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.69
                            XH_ = 1.58
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            HB_ = 1.36
                            LB_ = 1.58
                        End If

                    ElseIf Z > 10 And Z <= 15 Then
                        ' Band 10 to 15. HB_ uses this table's own 10 m column, which differs from
                        ' the "A" table.
                        IZI_ = 10
                        ZH_ = 15

                        If Dist_To_Sea >= 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 1.73
                            ZI_ = 1.69
                            ZL_ = 2
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            ' From this 15 m pair upward the numbers match the "A" table for
                            ' distances over 2.
                            XL_ = 1.85
                            XH_ = 1.82
                            ZL_ = 2
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ZR_ = 1.69
                            ZI_ = 1.58
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.82
                            XH_ = 1.71
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            HB_ = 1.58
                            LB_ = 1.71
                        End If

                    ElseIf Z > 15 And Z <= 20 Then
                        ' Band 15 to 20.
                        IZI_ = 15
                        ZH_ = 20

                        If Dist_To_Sea >= 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 1.85
                            ZI_ = 1.82
                            ZL_ = 2
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.9
                            XH_ = 1.89
                            ZL_ = 2
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ' 15 m column 1.82 to 1.71 and 20 m column 1.89 to 1.77 for distances
                            ' 10 to 100.
                            ZR_ = 1.82
                            ZI_ = 1.71
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.89
                            XH_ = 1.77
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            HB_ = 1.71
                            LB_ = 1.77
                        End If

                    ElseIf Z > 20 And Z <= 30 Then
                        ' Band 20 to 30.
                        IZI_ = 20
                        ZH_ = 30

                        If Dist_To_Sea >= 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 1.9
                            ZI_ = 1.89
                            ZL_ = 2
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.96
                            XH_ = 1.96
                            ZL_ = 2
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ZR_ = 1.89
                            ZI_ = 1.77
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 1.96
                            XH_ = 1.85
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            HB_ = 1.77
                            LB_ = 1.85
                        End If

                    ElseIf Z > 30 And Z <= 50 Then
                        ' Band 30 to 50, flat at 1.96 and 2.04 for distances 2 to 10.
                        IZI_ = 30
                        ZH_ = 50

                        If Dist_To_Sea >= 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 1.96
                            ZI_ = 1.96
                            ZL_ = 2
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 2.04
                            XH_ = 2.04
                            ZL_ = 2
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ' Beyond distance 10 the 30 m and 50 m factors fall to 1.85 and 1.95
                            ' at 100.
                            ZR_ = 1.96
                            ZI_ = 1.85
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 2.04
                            XH_ = 1.95
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            HB_ = 1.85
                            LB_ = 1.95
                        End If

                    ElseIf Z > 50 And Z <= 100 Then
                        ' Band 50 to 100. As in the "A" branch, no Else follows, so Z above 100
                        ' matches no band.
                        IZI_ = 50
                        ZH_ = 100

                        If Dist_To_Sea >= 2 And Dist_To_Sea <= 10 Then
                            ZR_ = 2.04
                            ZI_ = 2.04
                            ZL_ = 2
                            XH_ = Dist_To_Sea
                            XL_ = 10
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 2.12
                            XH_ = 2.12
                            ZL_ = 2
                            ZI_ = Dist_To_Sea
                            ZR_ = 10
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        ElseIf Dist_To_Sea > 10 And Dist_To_Sea < 100 Then
                            ' 50 m column 2.04 to 1.95 and 100 m column 2.12 to 2.07 over
                            ' distances 10 to 100.
                            ZR_ = 2.04
                            ZI_ = 1.95
                            ZL_ = 10
                            XH_ = Dist_To_Sea
                            XL_ = 100
                            Interpolate(ZR_, HB_, ZI_, ZL_, XH_, XL_)
                            Dist_To_Sea = XH_

                            XL_ = 2.12
                            XH_ = 2.07
                            ZL_ = 10
                            ZI_ = Dist_To_Sea
                            ZR_ = 100
                            Interpolate(XL_, LB_, XH_, ZL_, ZI_, ZR_)
                            Dist_To_Sea = ZI_
                        Else
                            HB_ = 1.95
                            LB_ = 2.07
                        End If

                    End If

                    ' Height step for this terrain, with the same layout as in the "A" branch.
                    ZR_ = Z
                    Interpolate(HB_, VB_, LB_, IZI_, ZR_, ZH_)
                    ' Only the local copy of Z changes.
                    Z = ZR_

                End If

                ' Returned as Single. For Z of 2 or less this is the distance factor; otherwise it
                ' is whatever the height call left in VB_.
                Return VB_

            Catch ex As Exception
                ' Rethrows the caught exception. Throw ex starts a new stack trace here, so the
                ' trace points at this line rather than at where the error arose inside the Try.
                Throw ex
            End Try

        End Function

#End Region

    End Class
End Module
