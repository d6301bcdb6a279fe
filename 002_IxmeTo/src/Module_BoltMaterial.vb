''' <summary>
''' Defines a plain data class holding a material name, ultimate stress and elasticity modulus.
''' </summary>
Public Module Module_BoltMaterial

    Public Class clsBoltMaterial

        Public Property Material As String
        Public Property UltimateStress As Double
        Public Property ModulusOfElasticity As Double

    End Class


End Module
