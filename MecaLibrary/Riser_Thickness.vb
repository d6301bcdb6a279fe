Namespace MecaLibrary
    ''' <summary>
    ''' Shell thicknesses by elevation. Rows are kept from the top down; a row's thickness
    ''' applies from its elevation down to the next row (the last row down to 0).
    ''' </summary>
    Public Module Riser_Thickness

        Public Class clsThickness
            Private _Elevation As Double
            Private _Thickness As Double

            ''' <summary>Top elevation of the course (ft).</summary>
            Public Property Elevation() As Double
                Get
                    Return _Elevation
                End Get
                Set(ByVal value As Double)
                    _Elevation = value
                End Set
            End Property
            ''' <summary>Shell thickness (in).</summary>
            Public Property Thickness() As Double
                Get
                    Return _Thickness
                End Get
                Set(ByVal value As Double)
                    _Thickness = value
                End Set
            End Property

            Public Sub SetAll(ByVal _Elevation As Double, ByVal _Thickness As Double)
                Elevation = _Elevation
                Thickness = _Thickness
            End Sub

            Public Function Clone() As clsThickness
                Dim Inst As New clsThickness
                Inst.SetAll(Elevation, Thickness)
                Return Inst
            End Function
        End Class

        Public Class clsThickness_Collection
            Inherits CollectionBase

            Public Sub Add(ByVal Elevation As Double, ByVal Thickness As Double)
                Dim Inst As New clsThickness
                Inst.SetAll(Elevation, Thickness)
                List.Add(Inst)
            End Sub

            Public Sub Add(ByVal Inst As clsThickness)
                List.Add(Inst)
            End Sub

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsThickness
                Get
                    Return CType(List.Item(index), clsThickness)
                End Get
            End Property

            Public Function Clone() As clsThickness_Collection
                Dim Inst As New clsThickness_Collection
                For Each T As clsThickness In List
                    Inst.Add(T.Clone)
                Next
                Return Inst
            End Function

            ''' <summary>Elevations of the rows, in list order.</summary>
            Public Function Arraylist_Elev() As ArrayList
                Dim AL As New ArrayList
                For Each T As clsThickness In List
                    AL.Add(T.Elevation)
                Next
                Return AL
            End Function

            ''' <summary>
            ''' The row at Index and the one below it; the last row reaches down to 0 with its
            ''' own thickness.
            ''' </summary>
            Public Sub Find_Cur_Next(ByVal Index As Integer, ByRef Elev_Cur As Double, ByRef Thk_Cur As Double,
                                     ByRef Elev_Next As Double, ByRef Thk_Next As Double)
                Dim Inst As clsThickness = Item(Index)
                Elev_Cur = Inst.Elevation
                Thk_Cur = Inst.Thickness
                If Index + 1 > List.Count - 1 Then
                    Elev_Next = 0
                    Thk_Next = Thk_Cur
                Else
                    Elev_Next = Item(Index + 1).Elevation
                    Thk_Next = Item(Index + 1).Thickness
                End If
            End Sub

            ''' <summary>
            ''' Removes rows at or below 0 that have no thickness.
            ''' </summary>
            Public Sub Delete_Zeros()
                For i As Integer = List.Count - 1 To 0 Step -1
                    If Item(i).Elevation <= 0 And Item(i).Thickness = 0 Then List.RemoveAt(i)
                Next
            End Sub

            ''' <summary>
            ''' Thickness at an elevation: the row whose span (its elevation down to the next row)
            ''' holds the elevation. An elevation on a row boundary takes the row below it.
            ''' </summary>
            Public Function FindThk(ByVal Elev As Double) As Double
                Dim Result As Double = 0
                For i As Integer = 0 To List.Count - 1
                    Dim Elev_Cur, Thk_Cur, Elev_Next, Thk_Next As Double
                    Find_Cur_Next(i, Elev_Cur, Thk_Cur, Elev_Next, Thk_Next)
                    If MecaFunctions.ElevMatch(Elev, Elev_Cur) Then Elev = Elev_Cur
                    If MecaFunctions.ElevMatch(Elev, Elev_Next) Then Elev = Elev_Next
                    If (Elev <= Elev_Cur And Elev > Elev_Next) Or (Elev <= 0 And Elev_Next = 0) Then
                        Result = Thk_Cur
                        Exit For
                    End If
                Next
                ' Above the top row the top thickness applies.
                If Result = 0 And List.Count > 0 Then
                    If Elev > Item(0).Elevation Then Result = Item(0).Thickness
                End If
                Return Result
            End Function

            ''' <summary>
            ''' Reads or writes the thicknesses. When extracting the part between BotEl and TopEl,
            ''' the rows of that part are written measured from BotEl, the row above TopEl being
            ''' cut at TopEl.
            ''' </summary>
            Public Sub FileIO(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter,
                              ByVal ReadOrWrite As String, ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double)
                If ReadOrWrite = "READ" Then
                    Dim Cnt As Integer = 0
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Thk_Count", Cnt, 0)
                    List.Clear()
                    For i As Integer = 0 To Cnt - 1
                        Dim El As Double = 0, Thk As Double = 0
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_ElevThk_" & MecaGeneral.StrInt(i), El, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Thk_" & MecaGeneral.StrInt(i), Thk, 0)
                        Add(El, Thk)
                    Next
                Else
                    Dim L_El As New ArrayList, L_Thk As New ArrayList
                    For i As Integer = 0 To List.Count - 1
                        Dim Elev_Cur, Thk_Cur, Elev_Next, Thk_Next As Double
                        Find_Cur_Next(i, Elev_Cur, Thk_Cur, Elev_Next, Thk_Next)
                        If Not Extract Then
                            L_El.Add(Elev_Cur)
                            L_Thk.Add(Thk_Cur)
                        ElseIf Elev_Cur > TopEl And Elev_Next < TopEl Then
                            L_El.Add(TopEl - BotEl)
                            L_Thk.Add(Thk_Cur)
                        ElseIf Elev_Cur <= TopEl And Elev_Cur >= BotEl Then
                            L_El.Add(Elev_Cur - BotEl)
                            L_Thk.Add(Thk_Cur)
                        End If
                    Next
                    Dim Cnt As Integer = L_El.Count
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Thk_Count", Cnt, 0)
                    For i As Integer = 0 To Cnt - 1
                        Dim El As Double = L_El(i), Thk As Double = L_Thk(i)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_ElevThk_" & MecaGeneral.StrInt(i), El, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Thk_" & MecaGeneral.StrInt(i), Thk, 0)
                    Next
                End If
            End Sub

            ''' <summary>
            ''' Reads the thicknesses of an old (v5295) file: section "=thickness", a count and
            ''' then elevation, thickness pairs.
            ''' </summary>
            Public Sub FileIO_v5295(ByVal filename As String)
                Dim V As List(Of String) = Meca_RefElevs.Read_v5295_Section(filename, "thickness")
                If V Is Nothing OrElse V.Count = 0 Then Exit Sub
                Dim Cnt As Integer = CInt(Val(V(0)))
                List.Clear()
                For i As Integer = 0 To Cnt - 1
                    If 2 + 2 * i > V.Count - 1 Then Exit For
                    Add(Val(V(1 + 2 * i)), Val(V(2 + 2 * i)))
                Next
            End Sub
        End Class

    End Module
End Namespace
