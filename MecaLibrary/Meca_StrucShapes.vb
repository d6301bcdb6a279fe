Namespace MecaLibrary
    ''' <summary>
    ''' Structural shapes by country, shape and size, read from the shapes table StrucShapes.xml
    ''' beside the program: table StrucShape with columns Country, Shape, Size, D (depth, in),
    ''' Bf (flange width, in), Tw (web thickness, in) and Tf (flange thickness, in). The shapes
    ''' FLAT and CUSTOM are defined by the user and have no rows.
    ''' </summary>
    Public Module Meca_StrucShapes

        Public Const StrucShapes_File As String = "StrucShapes.xml"
        Public Const StrucShapes_Table As String = "StrucShape"

        Public Class clsStrucShape
            Public Property Country As String = ""
            Public Property Shape As String = ""
            Public Property Size As String = ""
            ''' <summary>Depth (in); for an angle the first leg.</summary>
            Public Property D As Double
            ''' <summary>Flange width (in); for an angle the second leg.</summary>
            Public Property Bf As Double
            ''' <summary>Web thickness (in).</summary>
            Public Property Tw As Double
            ''' <summary>Flange thickness (in).</summary>
            Public Property Tf As Double
        End Class

        ''' <summary>The shapes table.</summary>
        Public Class clsShapeDatabase
            Private _Table As DataTable

            Public Sub New(ByVal Table As DataTable)
                _Table = Table
            End Sub

            Public ReadOnly Property Table() As DataTable
                Get
                    Return _Table
                End Get
            End Property

            Private Shared Function Txt(ByVal R As DataRow, ByVal Col As String) As String
                If Not R.Table.Columns.Contains(Col) OrElse IsDBNull(R(Col)) Then Return ""
                Return CStr(R(Col)).Trim
            End Function
            Private Shared Function Num(ByVal R As DataRow, ByVal Col As String) As Double
                If Not R.Table.Columns.Contains(Col) OrElse IsDBNull(R(Col)) Then Return 0
                Return Val(CStr(R(Col)))
            End Function

            ''' <summary>Rows matching a country, shape and size; an empty criterion matches all.</summary>
            Public Function Rows(ByVal Country As String, ByVal Shape As String, ByVal Size As String) As List(Of DataRow)
                Dim L As New List(Of DataRow)
                If _Table Is Nothing Then Return L
                For Each R As DataRow In _Table.Rows
                    If Country <> "" AndAlso String.Compare(Txt(R, "Country"), Country, True) <> 0 Then Continue For
                    If Shape <> "" AndAlso String.Compare(Txt(R, "Shape"), Shape, True) <> 0 Then Continue For
                    If Size <> "" AndAlso String.Compare(Txt(R, "Size"), Size, True) <> 0 Then Continue For
                    L.Add(R)
                Next
                Return L
            End Function

            ''' <summary>True when the table holds the size of that shape for that country.</summary>
            Public Function FindMember(ByVal Country As String, ByVal Shape As String, ByVal Size As String) As Boolean
                If Size Is Nothing OrElse Size = "" Then Return False
                Return Rows(Country, Shape, Size).Count > 0
            End Function

            Public Function ToShape(ByVal R As DataRow) As clsStrucShape
                Dim S As New clsStrucShape
                S.Country = Txt(R, "Country")
                S.Shape = Txt(R, "Shape")
                S.Size = Txt(R, "Size")
                S.D = Num(R, "D")
                S.Bf = Num(R, "Bf")
                S.Tw = Num(R, "Tw")
                S.Tf = Num(R, "Tf")
                Return S
            End Function
        End Class

        Public Class clsShapes
            Private Shared _Shared As clsShapeDatabase
            Private _Database As clsShapeDatabase

            Public ReadOnly Property Database() As clsShapeDatabase
                Get
                    If _Database Is Nothing Then Setup_Shapes(False)
                    Return _Database
                End Get
            End Property

            ''' <summary>
            ''' Reads the shapes table (once per program run, or again with Reload). A missing
            ''' file gives an empty table.
            ''' </summary>
            Public Sub Setup_Shapes(ByVal Reload As Boolean)
                If _Shared Is Nothing Or Reload Then
                    Dim Tab As DataTable = Nothing
                    Dim Path As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, StrucShapes_File)
                    If System.IO.File.Exists(Path) Then
                        Dim DS As New DataSet
                        DS.ReadXml(Path)
                        If DS.Tables.Contains(StrucShapes_Table) Then Tab = DS.Tables(StrucShapes_Table)
                    End If
                    If Tab Is Nothing Then
                        Tab = New DataTable(StrucShapes_Table)
                        For Each C As String In New String() {"Country", "Shape", "Size", "D", "Bf", "Tw", "Tf"}
                            Tab.Columns.Add(C)
                        Next
                    End If
                    _Shared = New clsShapeDatabase(Tab)
                End If
                _Database = _Shared
            End Sub

            Private Shared Sub Add_Unique(ByVal L As ArrayList, ByVal S As String)
                If S = "" Then Exit Sub
                For Each X As Object In L
                    If String.Compare(CStr(X), S, True) = 0 Then Exit Sub
                Next
                L.Add(S)
            End Sub

            ''' <summary>Countries of the table; with IncludeNotApplicable also "Not Applicable".</summary>
            Public Function Country_List(ByVal IncludeNotApplicable As Boolean) As ArrayList
                Dim L As New ArrayList
                For Each R As DataRow In Database.Rows("", "", "")
                    Add_Unique(L, Database.ToShape(R).Country)
                Next
                If L.Count = 0 Then L.Add("American")
                If IncludeNotApplicable Then L.Add("Not Applicable")
                Return L
            End Function

            ''' <summary>Shapes of a country, then FLAT and CUSTOM.</summary>
            Public Function Shape_List(ByVal Country As String) As ArrayList
                Dim L As New ArrayList
                For Each R As DataRow In Database.Rows(Country, "", "")
                    Add_Unique(L, Database.ToShape(R).Shape)
                Next
                Add_Unique(L, "FLAT")
                Add_Unique(L, "CUSTOM")
                Return L
            End Function

            ''' <summary>Sizes of a shape of a country, in table order.</summary>
            Public Function Size_List(ByVal Country As String, ByVal Shape As String) As ArrayList
                Dim L As New ArrayList
                If Shape Is Nothing OrElse Shape = "" Then Return L
                For Each R As DataRow In Database.Rows(Country, Shape, "")
                    Add_Unique(L, Database.ToShape(R).Size)
                Next
                Return L
            End Function

            ''' <summary>
            ''' The shape of a size of a country (the first matching row from index Start on);
            ''' an empty shape when the size is not in the table.
            ''' </summary>
            Public Function StrucShape(ByVal Country As String, ByVal Size As String, ByVal Start As Integer, ByVal Unused As Integer) As clsStrucShape
                If Size Is Nothing OrElse Size = "" Then Return New clsStrucShape
                Dim Found As List(Of DataRow) = Database.Rows(Country, "", Size)
                If Found.Count = 0 Then Found = Database.Rows("", "", Size)
                If Found.Count = 0 Then Return New clsStrucShape With {.Country = Country, .Size = Size}
                Return Database.ToShape(Found(Math.Min(Math.Max(Start, 0), Found.Count - 1)))
            End Function
        End Class

    End Module
End Namespace
