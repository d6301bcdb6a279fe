' Computes a length-weighted average diameter over a band of elevations. Zelevs holds segment
' elevations from the top downward, and d_list holds the diameter of each segment. In mode 1, the
' band runs from the top h down to the segment that contains two-thirds of the height. In other
' modes, the band is six diameters wide, centred on Zcr, or it hangs down from the top when Zcr is
' at h. Both branches sum each diameter times its segment length and divide by the height they
' cover.
Imports MecaLibrary
Imports System.Math
Imports System.Linq
Imports Bluebit.MatrixLibrary
Imports System.Drawing.Point


Partial Module Code_CICIND10

    Partial Public Class clsVortex_CICIND10

        Public Function d_avg() As Double
            Dim sumdAz As Double
            Dim ZLim As Single
            Dim iZLim As Integer
            If DynMode.ModeNum = 1 Then
                ZLim = CSng(2 * h() / 3)
                ' Finds the segment whose top is at or above ZLim and whose bottom is below it.
                ' ElevMatch first snaps near-equal elevations onto ZLim, so a boundary lying on
                ' ZLim still counts.
                For i = 0 To Zelevs.Count - 2
                    Dim element1 As Single = CSng(Zelevs.Item(i))
                    Dim element2 As Single = CSng(Zelevs.Item(i + 1))
                    If ElevMatch(element1, ZLim) = True Then
                        element1 = ZLim
                    End If
                    If ElevMatch(element2, ZLim) = True Then
                        element2 = ZLim
                    End If
                    If ZLim <= element1 And ZLim > element2 Then
                        iZLim = i
                        Exit For
                    End If
                Next
                For i = 0 To iZLim
                    Dim dval As Double = CDbl(d_list.Item(i))
                    Dim currZ As Double = CDbl(Zelevs.Item(i))
                    Dim nextZ As Double = CDbl(Zelevs.Item(i + 1))
                    ' On this pass nextZ equals currZ, so the segment that holds ZLim adds
                    ' nothing. Example: Zelevs 60, 50, 30, 0 with h 60 gives ZLim 40 and iZLim 1,
                    ' so the result is 10·d0/(60−50) = d0.
                    If i = iZLim Then
                        nextZ = CDbl(Zelevs.Item(iZLim))
                    End If
                    sumdAz += dval * (currZ - nextZ)
                Next
                d_avg = sumdAz / (h() - Zelevs.Item(iZLim))
            Else
                Dim iZcr As Integer
                Dim Z1 As Integer
                Dim Z2 As Integer
                Dim d As Double
                Dim Z_upper As Single
                Dim Z_lower As Single

                ' The band spans six diameters of the first segment when Zcr is at the top, and
                ' three diameters either side of Zcr otherwise.
                If ElevMatch(CSng(Zcr), CSng(h())) = True Then
                    d = CDbl(d_list.Item(0))
                    Z_upper = CSng(h())
                    Z_lower = CSng(h() - 6 * d)
                Else
                    For i = 0 To Zelevs.Count - 1
                        Dim currZ1 As Double = CDbl(Zelevs.Item(i))
                        Dim nextZ1 As Double = CDbl(Zelevs.Item(i + 1))
                        Dim zcrit As Double = Zcr()
                        If currZ1 = zcrit Then
                            iZcr = i
                            Exit For
                        End If
                        If (currZ1 > zcrit And nextZ1 < zcrit) Then
                            iZcr = i
                            Exit For
                        End If
                    Next

                    d = CDbl(d_list.Item(iZcr))
                    Z_upper = CSng(Zcr() + 3 * d)
                    Z_lower = CSng(Zcr() - 3 * d)
                End If

                ' Z1 keeps the last segment that contains Z_upper. Z2 takes the first segment that
                ' contains Z_lower, and the loop stops there.
                For i = 0 To Zelevs.Count - 2
                    Dim currElev As Double = CDbl(Zelevs.Item(i))
                    Dim nextElev As Double = CDbl(Zelevs.Item(i + 1))
                    If Z_upper < currElev And Z_upper >= nextElev Then
                        Z1 = i
                    End If
                    If Z_lower <= currElev And Z_lower > nextElev Then
                        Z2 = i
                        Exit For
                    End If
                Next

                Dim sumdZ As Double = 0
                ' Sums whole segments from Z1 down to the top of segment Z2. Example: Zelevs 60,
                ' 50, 40, 30, 0 with Zcr 45 and d 4 gives a band from 57 to 33, so Z1 is 0, Z2 is
                ' 2, and the result is (10·d0 + 10·d1)/20.
                For i = Z1 To Z2 - 1
                    Dim dval As Double = CDbl(d_list.Item(i))
                    sumdZ += dval * (Zelevs.Item(i) - Zelevs.Item(i + 1))
                Next
                d_avg = sumdZ / (Zelevs.Item(Z1) - Zelevs.Item(Z2))
            End If
        End Function
    End Class

End Module
