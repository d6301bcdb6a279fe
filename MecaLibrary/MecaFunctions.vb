Namespace MecaLibrary
Partial Public Module MecaFunctions

    Function Interpolate_LinLin(ByVal x1 As Object, ByVal x As Object, ByVal x2 As Object, ByVal y1 As Object, ByVal y2 As Object) As Double
        Dim const1 As Double
        Dim dLow As Double
        Dim dHigh As Double

        'uses a linear/linear interpolation scheme to get y value
        'given interpolated x value, based on x1,y1,x2 & y2 values

        Try


            'UPGRADE_WARNING: Couldn't resolve default property of object x . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            dLow = x - x1
            dHigh = x2 - x
            ' For example, x1 = 0, x = 2.5, x2 = 10, y1 = 4 and y2 = 8 give const1 = 0.25 and a
            ' result of 5. An x outside x1..x2 extrapolates.
            const1 = dLow / (dLow + dHigh)
            'UPGRADE_WARNING: Couldn't resolve default property of object y2 . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object y1 . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Interpolate_LinLin = const1 * y2 + (1 - const1) * y1

            Exit Function
        Catch ex As Exception
            Throw ex

        End Try
        Exit Function
    End Function

    Function Interpolate_LogLin(ByVal x1 As Object, ByVal x As Object, ByVal x2 As Object, ByVal y1 As Object, ByVal y2 As Object) As Double
        Dim Const1 As Double
        Dim dLow As Double
        Dim dHigh As Double
        'uses a log/linear interpolation scheme to get y value
        'given interpolated x value, based on x1,y1,x2 & y2 values
        Try


            'UPGRADE_WARNING: Couldn't resolve default property of object x . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            dLow = Math.Log(x) - Math.Log(x1)
            dHigh = Math.Log(x2) - Math.Log(x)
            ' The fraction is taken on log(x), so every x must be above zero. For example, x1 = 1,
            ' x = 10, x2 = 100, y1 = 0 and y2 = 4 give 2.
            Const1 = dLow / (dLow + dHigh)
            'UPGRADE_WARNING: Couldn't resolve default property of object y2 . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object y1 . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Interpolate_LogLin = Const1 * y2 + (1 - Const1) * y1
            Exit Function

        Catch ex As Exception
            Throw ex

        End Try

        Exit Function
    End Function
End Module
End Namespace
