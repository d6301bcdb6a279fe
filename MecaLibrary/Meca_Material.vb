Namespace MecaLibrary
    ''' <summary>
    ''' Material properties at a temperature, from the material data Material.xml: the user's
    ''' copy in %APPDATA%\MecaMaterial when there is one, else the file beside the program.
    ''' Table MaterialSpecification (MaterialSpecification_Id, MaterialValue, Density) names the
    ''' materials; table MaterialData (MaterialSpecification_Id, Temperature, ModulusOfElasticity,
    ''' YieldStress, Tensile, Allow, Alpha) holds their properties by temperature, stresses in
    ''' ksi. Between two temperatures the properties are interpolated linearly; outside the
    ''' table the nearest temperature is taken.
    ''' </summary>
    Public Module Meca_Material

        Public Class RetrieveMaterialProperties
            Public Property ModulusOfElasticity As Double
            Public Property YieldStress As Double
            Public Property Tensile As Double
            Public Property Allow As Double
            Public Property Alpha As Double
            Public Property Density As Double
            ''' <summary>False when the material is not in the data.</summary>
            Public Property Found As Boolean

            ''' <summary>Properties at the lowest temperature of the data (ambient).</summary>
            Public Sub New(ByVal MaterialSpecification As String)
                Retrieve(MaterialSpecification, Double.NaN, 1)
            End Sub

            ''' <summary>
            ''' Properties at a temperature (°F); the stresses and the modulus are multiplied by
            ''' Factor.
            ''' </summary>
            Public Sub New(ByVal MaterialSpecification As String, ByVal Temperature As Double, ByVal Factor As Double)
                Retrieve(MaterialSpecification, Temperature, Factor)
            End Sub

            ''' <summary>Path of the material data that is read.</summary>
            Public Shared Function Material_File() As String
                Dim UserFile As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "MecaMaterial", "Material.xml")
                If System.IO.File.Exists(UserFile) Then Return UserFile
                Return System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Material.xml")
            End Function

            Private Shared Function Num(ByVal R As DataRow, ByVal Col As String) As Double
                If Not R.Table.Columns.Contains(Col) OrElse IsDBNull(R(Col)) Then Return 0
                Return Val(CStr(R(Col)))
            End Function

            Private Sub Retrieve(ByVal Spec As String, ByVal Temperature As Double, ByVal Factor As Double)
                Dim Path As String = Material_File()
                If Not System.IO.File.Exists(Path) Then Exit Sub
                Dim DS As New DataSet
                DS.ReadXml(Path)
                If Not DS.Tables.Contains("MaterialSpecification") Or Not DS.Tables.Contains("MaterialData") Then Exit Sub
                Dim Id As String = Nothing
                For Each R As DataRow In DS.Tables("MaterialSpecification").Rows
                    If String.Compare(CStr(R("MaterialValue")).Trim, Spec.Trim, True) = 0 Then
                        Id = CStr(R("MaterialSpecification_Id"))
                        Density = Num(R, "Density")
                        Exit For
                    End If
                Next
                If Id Is Nothing Then Exit Sub
                Dim Rows As New List(Of DataRow)
                For Each R As DataRow In DS.Tables("MaterialData").Rows
                    If CStr(R("MaterialSpecification_Id")) = Id Then Rows.Add(R)
                Next
                If Rows.Count = 0 Then Exit Sub
                Found = True
                Rows.Sort(Function(a, b) Num(a, "Temperature").CompareTo(Num(b, "Temperature")))
                Dim Lo As DataRow = Rows(0), Hi As DataRow = Rows(0)
                If Not Double.IsNaN(Temperature) Then
                    If Temperature >= Num(Rows(Rows.Count - 1), "Temperature") Then
                        Lo = Rows(Rows.Count - 1)
                        Hi = Lo
                    Else
                        For i As Integer = 0 To Rows.Count - 2
                            If Temperature >= Num(Rows(i), "Temperature") And Temperature <= Num(Rows(i + 1), "Temperature") Then
                                Lo = Rows(i)
                                Hi = Rows(i + 1)
                                Exit For
                            End If
                        Next
                    End If
                End If
                Dim T1 As Double = Num(Lo, "Temperature"), T2 As Double = Num(Hi, "Temperature")
                Dim f As Double = If(T2 > T1 And Not Double.IsNaN(Temperature), (Temperature - T1) / (T2 - T1), 0)
                Dim Interp = Function(Col As String) Num(Lo, Col) + f * (Num(Hi, Col) - Num(Lo, Col))
                ModulusOfElasticity = Interp("ModulusOfElasticity") * Factor
                YieldStress = Interp("YieldStress") * Factor
                Tensile = Interp("Tensile") * Factor
                Allow = Interp("Allow") * Factor
                Alpha = Interp("Alpha")
            End Sub
        End Class

    End Module
End Namespace
