' Holds the allowable-stress inputs for one element: EqnH1 and EqnH2 for the allowable-stress
' method, and Rt, Ao, Ah and Scr for the limit-state method.
Partial Public Module Code_ISO13705
    Public Class clsAllow_ISO13705
        Public Property EqnH1 As Double
        Public Property EqnH2 As Double
        Public Property Rt As Double
        Public Property Ao As Double
        Public Property Ah As Double
        Public Property A As Double
        Public Property Scr As Double
        Public Property Su As Double

        Public Sub Set_ASD(ByVal _EqnH1 As Double,
                              ByVal _EqnH2 As Double)

            Me.EqnH1 = _EqnH1
            Me.EqnH2 = _EqnH2

        End Sub
        ''' <summary>
        ''' Copies only EqnH1 and EqnH2; the limit-state fields keep their defaults in the copy.
        ''' </summary>
        Friend Function Clone() As clsAllow_ISO13705
            Dim rVal As New clsAllow_ISO13705
            With rVal
                .EqnH1 = Me.EqnH1
                .EqnH2 = Me.EqnH2
            End With
            Return rVal
        End Function
        ''' <summary>
        ''' The governing allowable is the lower of the two equations; for example, 18,000 and
        ''' 16,026 give 16,026.
        ''' </summary>
        Public Function ASD() As Double
            Return Math.Min(Me.EqnH1, Me.EqnH2)
        End Function
    End Class
End Module
