' Converts a wind speed measured over one gust duration and return period into the equivalent
' speed for another duration and period. clsWindSpeed holds the velocity, gust seconds and
' recurrence it describes. Convert_Wind_Speed calls Vt_V3600 to rescale between gust durations and
' Vt_V50 to rescale between recurrences, then combines the two ratios.
Imports Bluebit.MatrixLibrary
Imports MecaLibrary
Imports MecaLibrary.MecaFunctions
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Serialization
Imports System.Math
Imports System.Reflection

Public Module Module_Wind

    Public Const ASCE_Exp_A = "A"
    Public Const ASCE_Exp_B = "B"
    Public Const ASCE_Exp_C = "C"
    Public Const ASCE_Exp_D = "D"

    ''' <summary>
    ''' SetAll or direct field assignment must fill all three fields before converting, since
    ''' Convert_Wind_Speed reads each of them.
    ''' </summary>
    Public Class clsWindSpeed
        Public Velocity As Double
        Public Gust_Sec As Double
        Public Recurrence As Double

        Public Sub New()

        End Sub

        Public Sub SetAll(_Velocity As Double, _Gust_Sec As Double, _Recurrence As Double)
            Velocity = _Velocity
            Gust_Sec = _Gust_Sec
            Recurrence = _Recurrence
        End Sub

        ''' <summary>
        ''' Builds a new instance with the three field values, so later changes to the copy leave
        ''' this instance unchanged.
        ''' </summary>
        Public Function Clone() As clsWindSpeed
            Clone = New clsWindSpeed
            With Clone
                .Velocity = Me.Velocity
                .Gust_Sec = Me.Gust_Sec
                .Recurrence = Me.Recurrence
            End With
        End Function

        ''' <summary>
        ''' Divides Velocity by the factor for the current gust and multiplies by the factor for the
        ''' new gust. It then multiplies by Vt_V50(New_Recurrence) / Vt_V50(Recurrence). Example:
        ''' 100 over 3 s with recurrence 50, converted to 10 s with recurrence 50, gives 100 / 1.525
        ''' * 1.43 ≈ 93.77.
        ''' </summary>
        Public Function Convert_Wind_Speed(New_Gust_Sec As Double, New_Recurrence As Double) As Double
            'Returns Wind Speed
            Try
                Dim V3600, V3600_New, v50_uncorrected, ratio_V3600_corrected_uncorrected, V50_New, ratio_V50_New_Old As Double
                V3600 = Vt_V3600(Gust_Sec)
                V3600_New = Vt_V3600(New_Gust_Sec)
                v50_uncorrected = Velocity / V3600
                ratio_V3600_corrected_uncorrected = V3600_New * v50_uncorrected
                V50_New = Vt_V50(Recurrence)
                ratio_V50_New_Old = Vt_V50(New_Recurrence)
                Convert_Wind_Speed = ratio_V50_New_Old * (ratio_V3600_corrected_uncorrected / V50_New)

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Factors fall from 1.57 at 1 s to 1 at 10000 s; durations outside that range are clamped
        ''' to the end values.
        ''' </summary>
        Public Function Vt_V3600(Gust_Seconds As Double) As Double
            'Receives Gust in seconds. Returns multiplying Factor
            Try
                Dim G_speed = New ArrayList
                Dim V_factor = New ArrayList

                G_speed.Add(1)
                V_factor.Add(1.57)

                G_speed.Add(3)
                V_factor.Add(1.525)

                G_speed.Add(5)
                V_factor.Add(1.485)

                G_speed.Add(10)
                V_factor.Add(1.43)

                G_speed.Add(30)
                V_factor.Add(1.325)

                G_speed.Add(50)
                V_factor.Add(1.27)

                G_speed.Add(100)
                V_factor.Add(1.18)

                G_speed.Add(200)
                V_factor.Add(1.13)

                G_speed.Add(300)
                V_factor.Add(1.1)

                G_speed.Add(400)
                V_factor.Add(1.08)

                G_speed.Add(700)
                V_factor.Add(1.06)

                G_speed.Add(1000)
                V_factor.Add(1.04)

                G_speed.Add(2000)
                V_factor.Add(1.02)

                G_speed.Add(3000)
                V_factor.Add(1.01)

                G_speed.Add(10000)
                V_factor.Add(1)

                If Gust_Seconds <= 1 Then Return 1.57
                If Gust_Seconds >= 10000 Then Return 1

                ' Finds the pair of tabulated durations that brackets the input and hands both
                ' factors and both durations to InterpolateFunc. For 20 s, the bracketing pair is
                ' 10 s (1.43) and 30 s (1.325).
                For i = 0 To G_speed.Count - 1
                    If Gust_Seconds > G_speed(i) And Gust_Seconds <= G_speed(i + 1) Then
                        Return InterpolateFunc(V_factor(i), V_factor(i + 1), G_speed(i), Gust_Seconds, G_speed(i + 1))
                    End If
                Next

                Return 0

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Function Vt_V50(T As Double) As Double
            'Receives the time for probability exceedance of 1%
            Try
                ' Grows with the logarithm of T; T = 50 gives 0.36 + 0.1 * ln(600) ≈ 1.0. T must
                ' be positive, because Log returns -Infinity at zero and NaN below it.
                Return 0.36 + 0.1 * Log(12 * T)

            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class

End Module
