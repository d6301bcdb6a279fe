' Holds descriptive records for the columns of a load matrix, each with a load number, short and
' long text, a direction, two indexes and a PrimaryLoad flag, and a typed list of them. Records
' can be built field by field, in one call through SetAll, or through the collection's seven-value
' Add, which calls SetAll. Nothing here checks that the flag agrees with which index is filled, or
' that load numbers are unique.
Namespace MecaLibrary

    ''' <summary>What each column of the FE load matrix holds.</summary>
    Public Module Meca_LoadInfo

        ''' <summary>
        ''' A plain data record: integers and the direction start at 0 and the flag at False until
        ''' set.
        ''' </summary>
        Public Class clsLoadInfo
            Private _LoadNum As Integer
            ''' <summary>
            ''' Both descriptions start as "" rather than Nothing, so reading them before they are
            ''' set gives an empty string.
            ''' </summary>
            Private _LoadDesc_Short As String = ""
            Private _LoadDesc_Long As String = ""
            Private _Direction As Double
            Private _PrimaryIndex As Integer
            Private _ComboColIndex As Integer
            Private _PrimaryLoad As Boolean

            ''' <summary>Load number, the load matrix column plus one.</summary>
            Public Property LoadNum() As Integer
                Get
                    Return _LoadNum
                End Get
                Set(ByVal value As Integer)
                    _LoadNum = value
                End Set
            End Property
            Public Property LoadDesc_Short() As String
                Get
                    Return _LoadDesc_Short
                End Get
                Set(ByVal value As String)
                    _LoadDesc_Short = value
                End Set
            End Property
            Public Property LoadDesc_Long() As String
                Get
                    Return _LoadDesc_Long
                End Get
                Set(ByVal value As String)
                    _LoadDesc_Long = value
                End Set
            End Property
            ''' <summary>Wind direction of the configuration, degrees.</summary>
            Public Property Direction() As Double
                Get
                    Return _Direction
                End Get
                Set(ByVal value As Double)
                    _Direction = value
                End Set
            End Property
            ''' <summary>Index of the primary load (primary columns).</summary>
            Public Property PrimaryIndex() As Integer
                Get
                    Return _PrimaryIndex
                End Get
                Set(ByVal value As Integer)
                    _PrimaryIndex = value
                End Set
            End Property
            ''' <summary>Index of the load combination (combination columns).</summary>
            Public Property ComboColIndex() As Integer
                Get
                    Return _ComboColIndex
                End Get
                Set(ByVal value As Integer)
                    _ComboColIndex = value
                End Set
            End Property
            Public Property PrimaryLoad() As Boolean
                Get
                    Return _PrimaryLoad
                End Get
                Set(ByVal value As Boolean)
                    _PrimaryLoad = value
                End Set
            End Property

            ''' <summary>
            ''' Assigns every field through its property in one call; no value is checked, so
            ''' negative indexes or a flag that does not match the filled index are stored as given.
            ''' </summary>
            Public Sub SetAll(ByVal LoadNum As Integer, ByVal LoadDesc_Short As String, ByVal LoadDesc_Long As String, ByVal Direction As Double, ByVal PrimaryIndex As Integer, ByVal ComboColIndex As Integer, ByVal PrimaryLoad As Boolean)
                Me.LoadNum = LoadNum
                Me.LoadDesc_Short = LoadDesc_Short
                Me.LoadDesc_Long = LoadDesc_Long
                Me.Direction = Direction
                Me.PrimaryIndex = PrimaryIndex
                Me.ComboColIndex = ComboColIndex
                Me.PrimaryLoad = PrimaryLoad
            End Sub

            ''' <summary>
            ''' MemberwiseClone makes a shallow copy, but every field is a value type or an
            ''' immutable string, so changing the copy never changes the original.
            ''' </summary>
            Public Function Clone() As clsLoadInfo
                Return CType(Me.MemberwiseClone(), clsLoadInfo)
            End Function
        End Class

        ''' <summary>
        ''' A typed wrapper over CollectionBase; Item casts each stored object back to clsLoadInfo,
        ''' and an index outside the list throws.
        ''' </summary>
        Public Class clsLoadInfo_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal index As Integer) As clsLoadInfo
                Get
                    Return CType(List.Item(index), clsLoadInfo)
                End Get
                Set(ByVal value As clsLoadInfo)
                    List.Item(index) = value
                End Set
            End Property

            ''' <summary>
            ''' Builds a fresh record per call, so two calls with equal values give two separate
            ''' entries; duplicate load numbers are not rejected.
            ''' </summary>
            Public Sub Add(ByVal LoadNum As Integer, ByVal LoadDesc_Short As String, ByVal LoadDesc_Long As String, ByVal Direction As Double, ByVal PrimaryIndex As Integer, ByVal ComboColIndex As Integer, ByVal PrimaryLoad As Boolean)
                Dim L As New clsLoadInfo
                L.SetAll(LoadNum, LoadDesc_Short, LoadDesc_Long, Direction, PrimaryIndex, ComboColIndex, PrimaryLoad)
                List.Add(L)
            End Sub

            ''' <summary>
            ''' Stores the caller's object itself, so later changes made through Info also show in
            ''' the collection; use Clone first to keep them apart.
            ''' </summary>
            Public Sub Add(ByVal Info As clsLoadInfo)
                List.Add(Info)
            End Sub
        End Class

    End Module

End Namespace
