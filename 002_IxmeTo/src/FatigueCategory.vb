' Stores Euro fatigue categories as elevation/category pairs. It looks up the category that
' applies at a given elevation, reads or writes the pairs through keyed LineIO lines, and builds a
' report table. clsFatigueCategory holds one pair plus a UserInput collection.
' clsFatigueCategory_Collection keeps the pairs in CollectionBase's list in the order they were
' added or read. FindCat walks that list through Find_Cur_Next, and each entry governs from its
' own elevation down to the next entry's, so the list is expected to run from the top down. FILEIO
' handles a count line under CODES.FATIGUECATEGORY.NUM followed by numbered ELEVATION/CATEGORY
' line pairs, in the same order for READ and WRITE.
Option Explicit On

Imports MecaLibrary.MecaXtra
Imports System.IO
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits


Public Module FatigueCategory

    '*****************************************
    '*************   CLASS  ******************
    '*****************************************
    Public Class clsFatigueCategory

        Private _Elev As Double
        Private _Category As Double
        Private _UserInput As New MecaLibrary.MecaInput.clsUserInputCollection

        Public Property UserInput As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = value
            End Set
        End Property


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
        ''' public properties from the arguments.
        ''' </summary>
        Public Sub SetAll(_Elev As Double, _Category As Double)
            Category = _Category
            Elev = _Elev
        End Sub

        ''' <summary>
        ''' Copies Elev and Category only. The copy keeps the fresh UserInput collection created by
        ''' its field initializer rather than this entry's.
        ''' </summary>
        Public Function Clone() As clsFatigueCategory

            Clone = New clsFatigueCategory

            With Clone
                .Elev = Elev
                .Category = Category
            End With

        End Function

    End Class

    '**************************************************
    '*********** CLASS COLLECTION *********************
    '**************************************************
    Public Class clsFatigueCategory_Collection

        Inherits CollectionBase
        Private _UserInput As New MecaLibrary.MecaInput.clsUserInputCollection

        ''' <summary>
        ''' Returns Nothing instead of throwing when the list is empty or Index is past the last
        ''' entry, so callers must check the result.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsFatigueCategory
            Get
                If Me.List.Count > 0 And Index <= List.Count - 1 Then
                    Return CType(List(Index), clsFatigueCategory)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Public Property UserInput As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry is copied through its own Clone, so the new collection shares no entry
        ''' objects with this one. The collection's own UserInput is not carried over.
        ''' </summary>
        Public Function Clone() As clsFatigueCategory_Collection

            Clone = New clsFatigueCategory_Collection
            Dim newTime As New clsFatigueCategory

            If Me.List.Count > 0 Then
                For i As Integer = 0 To List.Count - 1
                    newTime = CType(List(i), clsFatigueCategory)
                    Clone.Add(newTime.Clone)
                Next
            End If


        End Function

        ''' <summary>
        ''' Position matters here, because FindCat pairs each entry with the one after it in list
        ''' order.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal Inst As clsFatigueCategory)
            Me.List.Insert(index, Inst)
        End Sub

        Public Overloads Sub Add(ByVal Inst As clsFatigueCategory)
            Me.List.Add(Inst)
        End Sub

        Public Overloads Sub Add(ByVal Elev As Double, ByVal Category As Double)
            Dim BC As New clsFatigueCategory
            With BC
                .SetAll(Elev, Category)
            End With
            MyBase.List.Add(BC)
        End Sub

        ''' <summary>
        ''' Returns the entry at Index and its successor through the ByRef arguments. For the last
        ''' entry there is no successor, so Elev_Next becomes 0 and Cat_Next repeats Cat_Cur, which
        ''' extends the bottom entry down to elevation 0. An Index outside the list makes
        ''' List(Index) throw, and the error is rethrown.
        ''' </summary>
        Public Sub Find_Cur_Next(ByVal Index As Integer, ByRef Elev_Cur As Double, ByRef Cat_Cur As Double,
                                   ByRef Elev_Next As Double, ByRef Cat_Next As Double)

            Try

                Dim newBC As clsFatigueCategory = CType(List(Index), clsFatigueCategory)

                Elev_Cur = newBC.Elev
                Cat_Cur = newBC.Category

                Dim Counter As Double = 0

                If Index + 1 > List.Count - 1 Then
                    Elev_Next = 0.0#
                    Cat_Next = Cat_Cur
                Else
                    Dim newBC_N As clsFatigueCategory = CType(List(Index + 1), clsFatigueCategory)
                    Elev_Next = newBC_N.Elev
                    Cat_Next = newBC_N.Category
                End If

            Catch ex As Exception

                Throw ex

            End Try
        End Sub

        ''' <summary>
        ''' Returns the category of the entry whose band contains Elev, or 0 if none does. Example
        ''' with entries (80, 71), (40, 90): at Elev 60 the band 80..40 holds it, so the result is
        ''' 71. At Elev 20 the last band 40..0 holds it, so the result is 90. At Elev 100, or with
        ''' an empty list, 0 is returned.
        ''' </summary>
        Public Function FindCat(ByVal Elev As Double) As Double

            Try

                Dim cat As Double

                Dim Elev_Cur As Double, Cat_Cur As Double
                Dim Elev_Next As Double, Cat_Next As Double

                For Index As Integer = 0 To Me.Count - 1 Step 1

                    Find_Cur_Next(Index, Elev_Cur, Cat_Cur, Elev_Next, Cat_Next)
                    ' When ElevMatch reports a match at single precision, Elev is snapped to the
                    ' stored value, so the exact comparisons below treat it as equal.
                    If ElevMatch(CSng(Elev), CSng(Elev_Cur)) Then Elev = Elev_Cur
                    If ElevMatch(CSng(Elev), CSng(Elev_Next)) Then Elev = Elev_Next

                    ' An entry is selected when Elev matches it, when Elev lies strictly between
                    ' it and the next elevation, or when both Elev and the next elevation are 0.
                    If ElevMatch(CSng(Elev), CSng(Elev_Cur)) Or (Elev < Elev_Cur And Elev > Elev_Next) Or
                        (Elev = 0 And Elev_Next = 0) Then

                        ' With a next elevation of 0, the category is kept but the loop carries
                        ' on, so a later selected entry can still overwrite it.
                        If Elev_Next = 0 And Elev_Cur > 0 Then
                            Cat_Next = Cat_Cur
                            cat = Cat_Cur
                        Else
                            ' Any other selected entry ends the search, so the topmost band
                            ' containing Elev decides.
                            cat = Cat_Cur
                            Exit For
                        End If

                    End If

                Next

                ' Visual Basic names are case-insensitive, so cat and Cat are the same variable.
                Cat = cat

                Return Cat

            Catch ex As Exception

                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' On READ, rebuilds the list from the file. On WRITE, writes every entry or, with Extract,
        ''' only entries where BotEl &lt; Elev &lt;= TopEl, with the count written first so that it
        ''' matches the pairs that follow.
        ''' </summary>
        Public Sub FILEIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String,
                     Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)

            Try

                ' Clearing first means read entries replace the current list instead of being
                ' appended to it.
                If ReadOrWrite = "READ" Then
                    Clear()
                End If

                Dim LineKey As String = "CODES.FATIGUECATEGORY.NUM"

                Dim NumCategories As Integer = Count

                Dim Category_TF As New ArrayList

                ' Example: elevations 100, 50 and 10 with TopEl 60 and BotEl 5 give the flags
                ' False, True, True, so a count of 2 is written.
                If Extract = True Then

                    NumCategories = 0

                    For Index As Integer = 0 To List.Count - 1 Step 1
                        Dim Category As clsFatigueCategory = CType(List(Index), clsFatigueCategory)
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

                ' The count line comes first, and the loop bound below is whatever NumCategories
                ' holds after it, which on READ is the value taken from this line.
                Call LineIO(objSR, objSW, ReadOrWrite, LineKey, NumCategories, 0)

                ' Outside WRITE-with-Extract, every index up to the count is flagged as included.
                If ReadOrWrite = "READ" Or (ReadOrWrite = "WRITE" And Extract = False) Then
                    For i = 0 To NumCategories - 1 Step 1
                        Category_TF.Add(True)
                    Next
                End If

                Dim CounterC As Integer = -1

                ' When extracting, every stored entry is visited, and the band test and flags pick
                ' the ones to write.
                If ReadOrWrite = "WRITE" And Extract = True Then NumCategories = List.Count

                For i As Integer = 0 To NumCategories - 1 Step 1

                    ' A blank entry is used on READ to receive values; on WRITE it is swapped for
                    ' the stored entry.
                    Dim newCategory As New clsFatigueCategory

                    If ReadOrWrite = "WRITE" Then
                        newCategory = CType(List(i), clsFatigueCategory)
                    End If

                    With newCategory

                        ' The band test is evaluated on the entry's Elev before any values are
                        ' read into it.
                        If (Extract = True And .Elev <= TopEl And .Elev > BotEl) Or Extract = False Then

                            If Category_TF(i) = True Then

                                ' Pairs are numbered from 0 in the order handled, skipping
                                ' nothing, so extracted entries 50 and 10 become pairs 0 and 1.
                                CounterC = CounterC + 1

                                Dim keydat_category As String = "CODES.FATIGUE_CATEGORY." & StrInt(CounterC) & "_"
                                Call LineIO(objSR, objSW, ReadOrWrite, keydat_category & "ELEVATION", .Elev, 0)
                                Call LineIO(objSR, objSW, ReadOrWrite, keydat_category & "CATEGORY", .Category, 0)

                            End If

                        End If

                    End With

                    ' On READ an entry is added on every pass, giving one entry per counted pair.
                    If ReadOrWrite = "READ" Then
                        Add(newCategory)
                    End If

                Next

            Catch ex As Exception

                Throw ex

            End Try
        End Sub

        ''' <summary>
        ''' Unlike the CICIND table, this returns Nothing for an empty list, so callers must handle
        ''' a missing output collection.
        ''' </summary>
        Public Overloads Function Generate_Output(ByVal Units As String) As clsOutput_Collection

            Generate_Output = New clsOutput_Collection
            Dim Table_Data As clsTableData

            If Count > 0 Then

                With Generate_Output

                    .AddBlank()

                    .AddLine("Fatigue Categories: Euro", ColorHdr, HorizontalAlignment.Left, 12, FontStyle.Regular)

                    ' Parallel lists: index i in both belongs to entry i, which keeps table rows
                    ' aligned.
                    Dim Elev As New ArrayList
                    Dim Cat As New ArrayList

                    Try

                        For i As Integer = 0 To List.Count - 1 Step 1
                            Dim Category As clsFatigueCategory = CType(List(i), clsFatigueCategory)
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

            Else
                Return Nothing
            End If

        End Function

    End Class


End Module
