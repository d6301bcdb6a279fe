' Fits a least-squares polynomial to the points collected by XYAdd and evaluates it. MathNet
' recomputes the fit from all stored points on every call to Coefficients, and therefore on every
' call to RegVal.
Namespace MecaLibrary

    ''' <summary>Least-squares polynomial through a set of points.</summary>
    Public Module Meca_Poly_Curve_Fit

        Public Class clsPoly_Curve_Fit
            Private _Degree As Integer = 1
            Private _X As New List(Of Double)
            Private _Y As New List(Of Double)

            Public Property Degree() As Integer
                Get
                    Return _Degree
                End Get
                Set(ByVal value As Integer)
                    _Degree = value
                End Set
            End Property

            Public Sub XYAdd(ByVal X As Object, ByVal Y As Object)
                _X.Add(CDbl(X))
                _Y.Add(CDbl(Y))
            End Sub

            ''' <summary>Coefficients a0, a1, ... of the fit; the degree is cut to the points available.</summary>
            Public Function Coefficients() As Double()
                ' The degree is capped at the point count minus one, so three points give at most
                ' a quadratic. With no points Deg is -1 and an empty array comes back, which makes
                ' RegVal return 0.
                Dim Deg As Integer = Math.Min(_Degree, _X.Count - 1)
                If Deg < 0 Then Return New Double() {}
                Return MathNet.Numerics.Fit.Polynomial(_X.ToArray, _Y.ToArray, Deg)
            End Function

            ''' <summary>Value of the fitted polynomial at X.</summary>
            Public Function RegVal(ByVal X As Double) As Double
                Dim C() As Double = Coefficients()
                Dim V As Double = 0
                ' Horner's rule, starting from the highest coefficient. For a0 = 1, a1 = 2, a2 = 3
                ' at X = 2, V goes 3, 8, 17.
                For i As Integer = C.Length - 1 To 0 Step -1
                    V = V * X + C(i)
                Next
                Return V
            End Function
        End Class

    End Module

End Namespace
