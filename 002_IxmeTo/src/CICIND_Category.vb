' Stores CICIND fatigue categories as elevation/category pairs. It looks up the category that
' applies at a given elevation, reads or writes the pairs through keyed LineIO lines, and builds a
' report table. clsCICINDCategory holds one pair. clsCICINDCategory_Collection keeps the pairs in
' CollectionBase's list in the order they were added or read. FindCat walks that list through
' Find_Cur_Next, and each entry governs from its own elevation down to the next entry's, so the
' list is expected to run from the top down. FILEIO handles one count line followed by numbered
' ELEVATION/CATEGORY line pairs, in the same order for READ and WRITE.
Option Explicit On

Imports MecaLibrary.MecaXtra
Imports System.IO
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits


Public Module CICIND_Category

    '*****************************************
    '*************   CLASS  ******************
    '*****************************************
    Public Class clsCICINDCategory
        Private _Elev As Double
        Private _Category As Double

        Public Property Elev As Double
            Get
                Return _Elev
            End Get
            Set(value As Double)
                _Elev = value
            End Set
        End Property

        Public Property Category As Double
            Get
                Return _Category
            End Get
            Set(value As Double)
                _Category = value
            End Set
        End Property

        ''' <summary>
        ''' The parameters shadow the private fields of the same name, so these assignments set the
        ''' public properties from the arguments, not from the fields.
        ''' </summary>
        Public Sub SetAll(_Elev As Double, _Category As Double)
            Category = _Category
            Elev = _Elev
        End Sub

        ''' <summary>
        ''' Copies both values into a new instance, so later edits to the copy leave this entry
        ''' unchanged.
        ''' </summary>
        Public Function Clone() As clsCICINDCategory

            Clone = New clsCICINDCategory

            With Clone
                .Elev = Elev
                .Category = Category
            End With

        End Function

    End Class

    '**************************************************
    '*********** CLASS COLLECTION *********************
    '**************************************************
    Public Class clsCICINDCategory_Collection

        Inherits CollectionBase

        ''' <summary>
        ''' Returns Nothing instead of throwing when the list is empty or Index is past the last
        ''' entry, so callers must check the result.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsCICINDCategory
            Get
                If Me.List.Count > 0 And Index <= List.Count - 1 Then
                    Return CType(List(Index), clsCICINDCategory)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Position matters here, because FindCat reads entries in list order and pairs each one
        ''' with the entry after it.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal Inst As clsCICINDCategory)
            Me.List.Insert(index, Inst)
        End Sub

        Public Overloads Sub Add(ByVal Inst As clsCICINDCategory)
            Me.List.Add(Inst)
        End Sub

        ''' <summary>
        ''' Each entry is copied through its own Clone, so the new collection shares no entry
        ''' objects with this one.
        ''' </summary>
        Public Function Clone() As clsCICINDCategory_Collection

            Clone = New clsCICINDCategory_Collection
            Dim newTime As New clsCICINDCategory

            If Me.List.Count > 0 Then
                For i As Integer = 0 To List.Count - 1
                    newTime = CType(List(i), clsCICINDCategory)
                    Clone.Add(newTime.Clone)
                Next
            End If


        End Function

        Public Overloads Sub Add(ByVal Elev As Double, ByVal Category As Double)
            Dim BC As New clsCICINDCategory
            With BC
                .SetAll(Elev, Category)
            End With
            MyBase.List.Add(BC)
        End Sub

        ''' <summary>
        ''' Returns the entry at Index and the one after it through the ByRef arguments. For the
        ''' last entry there is no next one, so Elev_Next becomes 0 and Cat_Next repeats Cat_Cur,
        ''' which lets the bottom entry reach down to elevation 0. An Index outside the list makes
        ''' List(Index) throw, and the error is rethrown.
        ''' </summary>
        Public Sub Find_Cur_Next(ByVal Index As Integer, ByRef Elev_Cur As Double, ByRef Cat_Cur As Double,
                                   ByRef Elev_Next As Double, ByRef Cat_Next As Double)

            Try

                Dim newBC As clsCICINDCategory = CType(List(Index), clsCICINDCategory)

                Elev_Cur = newBC.Elev
                Cat_Cur = newBC.Category

                Dim Counter As Double = 0

                If Index + 1 > List.Count - 1 Then
                    Elev_Next = 0.0#
                    Cat_Next = Cat_Cur
                Else
                    Dim newBC_N As clsCICINDCategory = CType(List(Index + 1), clsCICINDCategory)
                    Elev_Next = newBC_N.Elev
                    Cat_Next = newBC_N.Category
                End If

            Catch ex As Exception

                Throw ex

            End Try
        End Sub

        ''' <summary>
        ''' Returns the category of the entry whose band contains Elev, or 0 if none does. Example
        ''' with entries (100, 3), (50, 5): at Elev 75 the first band 100..50 holds it, so the
        ''' result is 3. At Elev 30 the last band 50..0 holds it, so the result is 5. At Elev 120 no
        ''' case fires and 0 is returned, as it is for an empty list.
        ''' </summary>
        Public Function FindCat(ByVal Elev As Double) As Double

            Try

                Dim Cat As Double

                Dim Elev_Cur As Double, Cat_Cur As Double
                Dim Elev_Next As Double, Cat_Next As Double

                For Index As Integer = 0 To Me.Count - 1 Step 1

                    Find_Cur_Next(Index, Elev_Cur, Cat_Cur, Elev_Next, Cat_Next)
                    ' When ElevMatch reports a match at single precision, Elev is snapped to the
                    ' stored value, so the exact comparisons below treat it as equal.
                    If ElevMatch(CSng(Elev), CSng(Elev_Cur)) Then Elev = Elev_Cur
                    If ElevMatch(CSng(Elev), CSng(Elev_Next)) Then Elev = Elev_Next

                    ' Three cases select an entry: Elev matches its elevation; Elev lies strictly
                    ' between it and the next one; or both Elev and the next elevation are 0.
                    If ElevMatch(CSng(Elev), CSng(Elev_Cur)) Or (Elev < Elev_Cur And Elev > Elev_Next) Or
                        (Elev = 0 And Elev_Next = 0) Then

                        ' The next elevation is 0 for the bottom entry or for a following entry
                        ' stored at 0. In that case the category is recorded but the loop
                        ' continues, so a later selected entry can still replace it.
                        If Elev_Next = 0 And Elev_Cur > 0 Then
                            Cat_Next = Cat_Cur
                            Cat = Cat_Cur
                        Else
                            ' Otherwise the first selected entry from the top wins.
                            Cat = Cat_Cur
                            Exit For
                        End If

                    End If

                Next

                Cat = Cat

                Return Cat

            Catch ex As Exception

                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' On READ, rebuilds the list from the file. On WRITE, writes either every entry or, with
        ''' Extract, only entries where BotEl &lt; Elev &lt;= TopEl. The written count then matches
        ''' the number of numbered pairs that follow it.
        ''' </summary>
        Public Sub FILEIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String,
                     Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)

            Try

                ' Clearing first means read entries replace the current list instead of being
                ' appended to it.
                If ReadOrWrite = "READ" Then
                    Clear()
                End If

                Dim LineKey As String = "CODES.CICINDCATEGORY.NUM"

                Dim NumCategories As Integer = Count

                Dim Category_TF As New ArrayList

                ' Example: entries at 100, 50 and 10 with TopEl 60 and BotEl 5 give the flags
                ' False, True, True and a count of 2.
                If Extract = True Then

                    NumCategories = 0

                    For Index As Integer = 0 To List.Count - 1 Step 1
                        Dim Category As clsCICINDCategory = CType(List(Index), clsCICINDCategory)
                        With Category
                            If .Elev <= TopEl And .Elev > BotEl Then
                                Category_TF.Add(True)
                            Else
                                Category_TF.Add(False)
                            End If
                            If Category_TF(Category_TF.Count - 1) = True Then NumCategories = NumCategories + 1
                        End With
                    Next

                End If

                ' The loop below uses NumCategories as its bound, so on READ it depends on the
                ' value left here after the count line is handled.
                Call LineIO(objSR, objSW, ReadOrWrite, LineKey, NumCategories, 0)

                ' Without extraction, every index is flagged, so each of the NumCategories entries
                ' takes part.
                If ReadOrWrite = "READ" Or (ReadOrWrite = "WRITE" And Extract = False) Then
                    For i = 0 To NumCategories - 1 Step 1
                        Category_TF.Add(True)
                    Next
                End If

                Dim CounterC As Integer = -1

                ' When extracting, the loop visits every stored entry, and the flags and band test
                ' decide which ones are written.
                If ReadOrWrite = "WRITE" And Extract = True Then NumCategories = List.Count

                For i As Integer = 0 To NumCategories - 1 Step 1

                    ' On READ this blank entry receives the values read; on WRITE it is replaced
                    ' by the stored entry.
                    Dim newCategory As New clsCICINDCategory

                    If ReadOrWrite = "WRITE" Then
                        newCategory = CType(List(i), clsCICINDCategory)
                    End If

                    With newCategory

                        ' This test uses the entry's Elev before anything is read into it.
                        If (Extract = True And .Elev <= TopEl And .Elev > BotEl) Or Extract = False Then

                            If Category_TF(i) = True Then

                                ' CounterC numbers the handled pairs from 0 without gaps, so the
                                ' extracted entries 50 and 10 above are written as pairs 0 and 1.
                                CounterC = CounterC + 1

                                Dim keydat_category As String = "CODES.CICIND_CATEGORY." & StrInt(CounterC) & "_"
                                Call LineIO(objSR, objSW, ReadOrWrite, keydat_category & "ELEVATION", .Elev, 0)
                                Call LineIO(objSR, objSW, ReadOrWrite, keydat_category & "CATEGORY", .Category, 0)

                            End If

                        End If

                    End With

                    ' On READ every pass adds an entry, one per counted pair.
                    If ReadOrWrite = "READ" Then
                        Add(newCategory)
                    End If

                Next

            Catch ex As Exception

                Throw ex

            End Try
        End Sub

        ''' <summary>
        ''' Always emits the header and a table, even when the list is empty.
        ''' </summary>
        Public Overloads Function Generate_Output(ByVal Units As String) As clsOutput_Collection

            Generate_Output = New clsOutput_Collection
            Dim Table_Data As clsTableData

            With Generate_Output

                .AddBlank()

                .AddLine("Fatigue Categories: CICIND",
                     ColorHdr, HorizontalAlignment.Left, 12, FontStyle.Regular)

                ' These two lists stay parallel: row i of the table is entry i.
                Dim Elev As New ArrayList
                Dim Cat As New ArrayList

                Try

                    For i As Integer = 0 To List.Count - 1 Step 1
                        Dim Category As clsCICINDCategory = CType(List(i), clsCICINDCategory)
                        With Category
                            Elev.Add(.Elev)
                            Cat.Add(.Category)
                        End With
                    Next

                    Table_Data = New clsTableData

                    With Table_Data

                        ' Elevations are passed tagged as ENGLISH together with the caller's
                        ' Units; categories go in as plain strings.
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elev,
                                "ENGLISH", Units)
                        .Cols.AddCol("Cat", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Left, Cat,
                                "ENGLISH", Units)
                        .SetAll("", "", "", 12, 85, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal,
                                True, False, False, True, False, HorizontalAlignment.Center, False)

                    End With

                    .AddTable(Table_Data, Nothing)

                    .AddBlank()

                Catch ex As Exception
                    Throw ex
                End Try

            End With
        End Function

    End Class


End Module
