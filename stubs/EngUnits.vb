' Stand-in for the curve-loop helper that the stack drawing (001 Riser.7.vb) reaches through its
' EngUnits import, which is not in the repository. Environment.MakeLoop joins curves end to end
' into one closed polyline for the viewport stand-in: the start point of each line in turn,
' closed on the first; another kind of curve gives its vertices.
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities

Namespace EngUnits
    Public NotInheritable Class Environment
        Public Shared Function MakeLoop(ByVal curves() As ICurve, ByVal tolerance As Double,
                                        ByVal chordalError As Double, ByVal sense As Boolean) As Point3D()
            Dim pts As New List(Of Point3D)
            For Each c As ICurve In curves
                If TypeOf c Is Line Then
                    pts.Add(CType(c, Line).StartPoint)
                Else
                    Dim v As Object = CallByName(c, "Vertices", CallType.Get)
                    If v IsNot Nothing Then pts.AddRange(CType(v, Point3D()))
                End If
            Next
            If pts.Count > 0 Then pts.Add(pts(0))
            Return pts.ToArray()
        End Function
    End Class
End Namespace
