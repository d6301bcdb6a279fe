' Rescales a ring load from a reference case (Load at Length and Thickness) to another length and
' thickness. ComputeFactor divides Load by the amplification for the reference length and
' multiplies by the amplification for the target length. It then divides by the log factor of the
' reference thickness and multiplies by the log factor of the target thickness.
' LookupAmplification reads the length factor from a fixed table, and CalculateLogFactor gives the
' thickness factor. On error, each method rethrows unless ShowErrors is set; otherwise it logs,
' turns autosave off and returns 0.
Imports AppState
Imports ErrorLogging

Namespace RiserCalculations
Module RingCalculator

    Public Class RingLoadCase
        Public Load As Double
        Public Length As Double
        Public Thickness As Double

        Public Sub SetValues(ByVal loadValue As Double, ByVal lengthValue As Double, ByVal thicknessValue As Double)
            Load = loadValue
            Length = lengthValue
            Thickness = thicknessValue
        End Sub

        ''' <summary>
        ''' The three fields are Doubles, so changes to the copy never affect this instance.
        ''' </summary>
        Public Function Clone() As RingLoadCase
            Dim copy As New RingLoadCase
            With copy
                .Load = Load
                .Length = Length
                .Thickness = Thickness
            End With
            Return copy
        End Function

        Public Function ComputeFactor(ByVal targetLength As Double, ByVal targetThickness As Double) As Double
            Try
                Dim lengthFactor As Double = LookupAmplification(Length)
                Dim targetLengthFactor As Double = LookupAmplification(targetLength)
                ' Example: Load 100, Length 10 and target length 100 give 100 / 1.43 × 1.18 ≈
                ' 82.52. With equal thicknesses, the thickness factors cancel and 82.52 is the
                ' result.
                Dim loadRatio As Double = Load / lengthFactor
                Dim amplifiedLoad As Double = targetLengthFactor * loadRatio
                Dim thicknessFactor As Double = CalculateLogFactor(Thickness)
                Dim targetThicknessFactor As Double = CalculateLogFactor(targetThickness)
                ' A thickness where 0.36 + 0.1·ln(12·t) is 0 makes this division yield Infinity or
                ' NaN rather than an exception.
                Dim reducedLoad As Double = amplifiedLoad / thicknessFactor
                Dim result As Double = targetThicknessFactor * reducedLoad
                Return result
            Catch ex As Exception
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try
        End Function

        ''' <summary>
        ''' Piecewise lookup: limits and factors are parallel lists, so entry i of one matches entry
        ''' i of the other. The factor falls from 1.57 at 1 to 1 at 10000.
        ''' </summary>
        Public Function LookupAmplification(ByVal value As Double) As Double
            Try
                Dim limits As New ArrayList
                Dim factors As New ArrayList

                limits.Add(1)
                factors.Add(1.57)
                limits.Add(3)
                factors.Add(1.525)
                limits.Add(5)
                factors.Add(1.485)
                limits.Add(10)
                factors.Add(1.43)
                limits.Add(30)
                factors.Add(1.325)
                limits.Add(50)
                factors.Add(1.27)
                limits.Add(100)
                factors.Add(1.18)
                limits.Add(200)
                factors.Add(1.13)
                limits.Add(300)
                factors.Add(1.1)
                limits.Add(400)
                factors.Add(1.08)
                limits.Add(700)
                factors.Add(1.06)
                limits.Add(1000)
                factors.Add(1.04)
                limits.Add(2000)
                factors.Add(1.02)
                limits.Add(3000)
                factors.Add(1.01)
                limits.Add(10000)
                factors.Add(1)

                ' Values outside 1..10000 are clamped to the end factors.
                If value <= 1 Then Return 1.57
                If value >= 10000 Then Return 1

                For i As Integer = 0 To limits.Count - 1
                    If value > limits(i) And value <= limits(i + 1) Then
                        ' For a value of 20 the bracket is (10, 30]. Factors 1.43 and 1.325,
                        ' limits 10 and 30, and the value are passed to InterpolateFunc as Single.
                        LookupAmplification = MecaLibrary.MecaFunctions.InterpolateFunc(CSng(factors(i)), CSng(factors(i + 1)), CSng(limits(i)), CSng(value), CSng(limits(i + 1)))
                        Return LookupAmplification
                    End If
                Next

                Return 0
            Catch ex As Exception
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try
        End Function

        Public Function CalculateLogFactor(ByVal value As Double) As Double
            Try
                ' For a thickness of 1 this gives 0.36 + 0.1·ln 12 ≈ 0.608, and for 0.5 it gives ≈
                ' 0.539. A value ≤ 0 yields -Infinity or NaN from Math.Log rather than throwing.
                CalculateLogFactor = 0.36 + 0.1 * Math.Log(12 * value)
            Catch ex As Exception
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try
        End Function
    End Class

End Module
End Namespace
