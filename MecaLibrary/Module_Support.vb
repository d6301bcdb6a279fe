Namespace MecaLibrary
    ''' <summary>
    ''' Supports of the riser: at an elevation, which of the six degrees of freedom are held
    ''' (1 = held, 0 = free).
    ''' </summary>
    Public Module Module_Support

        Public Class clsSupport
            Private _Desc As String = ""
            Private _Elev As Double
            Private _Fx As Integer
            Private _Fy As Integer
            Private _Fz As Integer
            Private _Mx As Integer
            Private _My As Integer
            Private _Mz As Integer
            Private _Code As Integer

            Public Property Desc() As String
                Get
                    Return _Desc
                End Get
                Set(ByVal value As String)
                    _Desc = value
                End Set
            End Property
            ''' <summary>Elevation of the support (ft).</summary>
            Public Property Elev() As Double
                Get
                    Return _Elev
                End Get
                Set(ByVal value As Double)
                    _Elev = value
                End Set
            End Property
            Public Property Fx() As Integer
                Get
                    Return _Fx
                End Get
                Set(ByVal value As Integer)
                    _Fx = value
                End Set
            End Property
            Public Property Fy() As Integer
                Get
                    Return _Fy
                End Get
                Set(ByVal value As Integer)
                    _Fy = value
                End Set
            End Property
            Public Property Fz() As Integer
                Get
                    Return _Fz
                End Get
                Set(ByVal value As Integer)
                    _Fz = value
                End Set
            End Property
            Public Property Mx() As Integer
                Get
                    Return _Mx
                End Get
                Set(ByVal value As Integer)
                    _Mx = value
                End Set
            End Property
            Public Property My() As Integer
                Get
                    Return _My
                End Get
                Set(ByVal value As Integer)
                    _My = value
                End Set
            End Property
            Public Property Mz() As Integer
                Get
                    Return _Mz
                End Get
                Set(ByVal value As Integer)
                    _Mz = value
                End Set
            End Property
            ''' <summary>Support code, kept with the support.</summary>
            Public Property Code() As Integer
                Get
                    Return _Code
                End Get
                Set(ByVal value As Integer)
                    _Code = value
                End Set
            End Property

            Public Sub SetAll(ByVal _Desc As String, ByVal _Elev As Double, ByVal _Fx As Double, ByVal _Fy As Double, ByVal _Fz As Double,
                              ByVal _Mx As Double, ByVal _My As Double, ByVal _Mz As Double, ByVal _Code As Integer)
                Desc = _Desc
                Elev = _Elev
                Fx = CInt(_Fx)
                Fy = CInt(_Fy)
                Fz = CInt(_Fz)
                Mx = CInt(_Mx)
                My = CInt(_My)
                Mz = CInt(_Mz)
                Code = _Code
            End Sub

            Public Function Clone() As clsSupport
                Return DirectCast(Me.MemberwiseClone, clsSupport)
            End Function
        End Class

        Public Class clsSupport_Collection
            Inherits CollectionBase

            Public Sub Add(ByVal Desc As String, ByVal Elev As Double, ByVal Fx As Double, ByVal Fy As Double, ByVal Fz As Double,
                           ByVal Mx As Double, ByVal My As Double, ByVal Mz As Double, ByVal Code As Integer)
                Dim Inst As New clsSupport
                Inst.SetAll(Desc, Elev, Fx, Fy, Fz, Mx, My, Mz, Code)
                List.Add(Inst)
            End Sub

            Public Sub Add(ByVal Inst As clsSupport)
                List.Add(Inst)
            End Sub

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsSupport
                Get
                    Return CType(List.Item(index), clsSupport)
                End Get
            End Property

            Public Function Clone() As clsSupport_Collection
                Dim Inst As New clsSupport_Collection
                For Each S As clsSupport In List
                    Inst.Add(S.Clone)
                Next
                Return Inst
            End Function

            ''' <summary>Elevations of the supports, in list order.</summary>
            Public Function Arraylist_Elev() As ArrayList
                Dim AL As New ArrayList
                For Each S As clsSupport In List
                    AL.Add(S.Elev)
                Next
                Return AL
            End Function

            ''' <summary>
            ''' Elevation of the base plate: the lowest support, or 0 without supports.
            ''' </summary>
            Public Function FindBaseplateEl() As Double
                If List.Count = 0 Then Return 0
                Dim El As Double = Double.MaxValue
                For Each S As clsSupport In List
                    If S.Elev < El Then El = S.Elev
                Next
                Return El
            End Function

            ''' <summary>
            ''' Reads or writes the supports. When extracting a part between BotEl and TopEl,
            ''' only the supports in it are written, measured from BotEl.
            ''' </summary>
            Public Sub FileIO(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter,
                              ByVal ReadOrWrite As String, ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double)
                Dim Items As New List(Of clsSupport)
                If ReadOrWrite = "WRITE" Then
                    For Each S As clsSupport In List
                        If Extract Then
                            If S.Elev <= TopEl And S.Elev >= BotEl Then
                                Dim S2 As clsSupport = S.Clone
                                S2.Elev = S.Elev - BotEl
                                Items.Add(S2)
                            End If
                        Else
                            Items.Add(S)
                        End If
                    Next
                End If
                Dim Cnt As Integer = Items.Count
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Support_Count", Cnt, 0)
                If ReadOrWrite = "READ" Then
                    List.Clear()
                    For i As Integer = 0 To Cnt - 1
                        Items.Add(New clsSupport)
                    Next
                End If
                For i As Integer = 0 To Cnt - 1
                    Dim S As clsSupport = Items(i)
                    Dim K As String = Variable & "_Support_" & MecaGeneral.StrInt(i) & "_"
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Desc", S.Desc, "")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Elev", S.Elev, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Fx", S.Fx, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Fy", S.Fy, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Fz", S.Fz, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Mx", S.Mx, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "My", S.My, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Mz", S.Mz, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Code", S.Code, 0)
                    If ReadOrWrite = "READ" Then List.Add(S)
                Next
            End Sub

            ''' <summary>
            ''' Reads the supports of an old (v5295) file: section "=supports", a count and then
            ''' per support: description, elevation, Fx, Fy, Fz, Mx, My, Mz.
            ''' </summary>
            Public Sub FileIO_v5295(ByVal filename As String, ByVal VersionNumber As Integer)
                Dim V As List(Of String) = Meca_RefElevs.Read_v5295_Section(filename, "supports")
                If V Is Nothing OrElse V.Count = 0 Then Exit Sub
                Dim Cnt As Integer = CInt(Val(V(0)))
                List.Clear()
                For i As Integer = 0 To Cnt - 1
                    Dim k As Integer = 1 + i * 8
                    If k + 7 > V.Count - 1 Then Exit For
                    Add(V(k), Val(V(k + 1)), Val(V(k + 2)), Val(V(k + 3)), Val(V(k + 4)), Val(V(k + 5)), Val(V(k + 6)), Val(V(k + 7)), 0)
                Next
            End Sub
        End Class

    End Module
End Namespace
