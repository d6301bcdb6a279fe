' Stores jacket intervals, each an elevation span with a radial distance and a weight per area,
' and turns them into saved keyed lines, weights, centres of gravity and report tables. The
' collection's FileIO writes a count line and then four keyed lines per interval. In extraction
' mode it clips intervals to a TopEl/BotEl window and writes only the overlapping ones, numbered
' from zero. Wt_COG walks the riser elements between an interval's elevations, builds a ring
' weight per element and sums weight and weight-moment into a centre of gravity. It also registers
' each element's weight as a dead uniform load in RisMasses. FileIO_v5295 reads a single interval
' from a plain text file, locating it with findkeyword.
Imports System.IO
Imports System.Windows.Forms
Imports System
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports System.Drawing.Font
Imports System.Drawing.Graphics
Imports System.Drawing.Pen
Imports System.Collections.Generic
Imports System.ComponentModel
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaStrucSect
Imports MecaLibrary.MatlProp
Imports MecaLibrary.GeometryFunctions
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaRTB
Imports MecaLibrary.MecaTables
Imports System.Math
Imports MecaLibrary.MecaStrucSectProp

Imports MecaLibrary.MecaTables.clsColCollection
Imports MecaLibrary.MecaTables.clsColData
Imports MecaLibrary.MecaTables.clsTableData
Imports MecaLibrary.MecaTables.clsTableSubHdr
Imports MecaLibrary.MembJointLoads


Public Module Jacket

    ''' <summary>
    ''' Ordered set of clsJacket intervals held in CollectionBase's inner list; every method casts
    ''' List items back to clsJacket, so only clsJacket instances may be added.
    ''' </summary>
    Public Class clsJacket_Collection
        Inherits CollectionBase   'uses an arraylist to store Instances of Base Elev

        ''' <summary>
        ''' Offset added to top and bottom elevations only when Generate_Output fills its table; the
        ''' stored elevations are not changed by it.
        ''' </summary>
        Public Elev_Adj As Double

        Public Sub Add(ByVal Inst As clsJacket)
            List.Add(Inst)
        End Sub

        ''' <summary>
        ''' Convenience overload that fills a new clsJacket through its own Add and appends it, so
        ''' callers need not build the object themselves.
        ''' </summary>
        Public Sub Add(ByVal _Top_Elev As Double, ByVal _Bot_Elev As Double, ByVal _Dist As Double, ByVal _Wt As Double)
            Dim objTemp As New clsJacket
            With objTemp
                .Add(_Top_Elev, _Bot_Elev, _Dist, _Wt)
            End With
            List.Add(objTemp)
        End Sub

        ''' <summary>
        ''' An out-of-range index shows a message box and returns with the list unchanged instead of
        ''' throwing.
        ''' </summary>
        Public Sub Remove(ByVal index As Integer)
            ' Check to see if there is an item to remove.
            If index > Count - 1 Or index < 0 Then
                MessageBox.Show("Index Not valid!")
                Exit Sub
            End If
            List.RemoveAt(index)
        End Sub

        ''' <summary>
        ''' Default property, so coll(i) returns the i-th interval cast back from the untyped inner
        ''' list.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsJacket
            Get
                If (index + 1) > List.Count Then
                End If
                Return (CType(List.Item(index), clsJacket))   'use CTYPE with an array list
            End Get
        End Property

        ''' <summary>
        ''' Variable is the key prefix for every line; ReadOrWrite is compared exactly with "READ"
        ''' and "WRITE", so other casing does neither. When reading, the collection is cleared
        ''' first, so the extraction pass finds no items and the count comes from the file.
        ''' </summary>
        Sub FileIO(ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String, Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)

            Try
                If ReadOrWrite = "READ" Then Me.Clear() '  if reading then clear collection
                Dim _VarName As String = Variable & "_Jacket_NUM"

                ' For a plain write this count is what is saved; on a read, the loop below uses
                ' whatever value LineIO leaves in Num as the number of intervals to read.
                Dim Num As Integer = List.Count  'number of objects in collection
                ' One Boolean per visited index, in list order; the read/write loop looks up the
                ' flag by the same index i to decide whether that item is transferred.
                Dim CollNum As New ArrayList

                ' Intervals wholly above the window (bottom above TopEl) or wholly below it (top
                ' below BotEl) are dropped, and any overlapping part is clipped to the window.
                ' Example with TopEl 100, BotEl 50: 120..40 becomes 100..50, 120..70 becomes
                ' 100..70, 80..60 stays unchanged, 30..10 is excluded. The clipping writes into
                ' the stored objects, so after an extracting write the collection itself holds the
                ' clipped elevations.
                If Extract = True Then
                    Num = 0
                    For i = 0 To List.Count - 1
                        Dim Objloc As clsJacket = CType(List.Item(i), clsJacket)
                        With Objloc
                            'Default = -1
                            ' 0 = top above funny buoy, bot above
                            ' 1 = top above funny buoy, bot within
                            ' 3 = top within funny buoy, bot within
                            ' 4 = top within funny buoy, bot below
                            ' 5 = top above funny buoy, bot below

                            If .Bot_Elev > TopEl Then
                                'not included 
                                CollNum.Add(False)
                            ElseIf .Top_Elev < BotEl Then
                                'not included
                                CollNum.Add(False)
                            ElseIf .Top_Elev >= TopEl And .Bot_Elev <= BotEl Then
                                ' Top above the window and bottom at or below it: both ends are
                                ' pulled in to the window limits.
                                If .Top_Elev > TopEl Then .Top_Elev = TopEl
                                If .Bot_Elev < BotEl Then .Bot_Elev = BotEl
                                CollNum.Add(True)
                                'is included
                            ElseIf .Top_Elev >= TopEl And .Bot_Elev > BotEl Then
                                ' Top at or above the window but bottom inside it: only the top is
                                ' clipped.
                                If .Top_Elev > TopEl Then .Top_Elev = TopEl
                                'is included
                                CollNum.Add(True)
                            ' Top inside the window, bottom at or below it: the bottom is set to
                            ' BotEl, which leaves it unchanged when it already equals BotEl.
                            ElseIf .Top_Elev < TopEl And .Bot_Elev <= BotEl Then
                                .Bot_Elev = BotEl
                                'is included
                                CollNum.Add(True)
                            ' Both ends inside the window, so the interval is kept as it is.
                            ElseIf .Top_Elev <= TopEl And .Bot_Elev >= BotEl Then
                                'is included
                                CollNum.Add(True)
                            Else
                                ' Reached only when none of the comparisons above hold, such as
                                ' with NaN elevations.
                                CollNum.Add(False)
                            End If
                            ' Num counts only included items, and it is written as the _NUM value,
                            ' so a reader of an extracted file sees just the overlapping
                            ' intervals.
                            If CollNum.Item(CollNum.Count - 1) = True Then Num += 1

                        End With
                    Next
                End If
                ' Count key is Variable & "_Jacket_NUM"; it precedes all interval keys in the
                ' stream.
                LineIO(objSR, objSW, ReadOrWrite, _VarName, Num, 0) 'reads the number of intervals

                '   if reading with extraction then add number of items included with actual number of buoy
                '   if writing with extraction then write no number and first if added to write everyting
                If ReadOrWrite = "READ" Or (ReadOrWrite = "WRITE" And Extract = False) Then
                    'create dummy booleans so code dont bomb below by having no boolen for when ver<5.2  
                    'here any Flag (true or false) will do as the booleans are only used for writing(for reading it just goes a head)
                    For k = 0 To Num - 1
                        CollNum.Add(True)
                    Next
                End If


                ' Instance advances only for transferred items, so the keys run 0, 1, 2 with no
                ' gaps even when extraction skips list items between them.
                Dim Instance As Integer = -1 '  initialize counter FOR EACH EXTRACTED NUMBER ONLY 
                '  Get the number of interval OBJECTS to read from the input file

                If ReadOrWrite = "WRITE" And Extract = True Then Num = List.Count '  when writing with extraction use list count

                ' On an extracting write Num has just been reset to List.Count, so every list item
                ' is visited and its CollNum flag decides whether it is written; otherwise Num is
                ' the read count or the list size.
                For i = 0 To Num - 1
                    ' On a read this fresh object receives the four values from LineIO; on a write
                    ' it is replaced by the existing list item.
                    Dim Obj As New clsJacket
                    'to be used for writing that has return more than one OBJECT 
                    If ReadOrWrite = "WRITE" Then Obj = CType(List.Item(i), clsJacket) ' if writing then use the object already in the collection

                    'Write only if extract flag is set to true
                    With Obj
                        ' For reads and plain writes the padding added above makes every flag
                        ' True, so each of the Num items is transferred.
                        If CollNum.Item(i) = True Then
                            Instance = Instance + 1
                            ' Per-interval key prefix built from Variable, the running Instance
                            ' number via StrInt and a trailing underscore, followed by the field
                            ' suffixes TOP_ELEV, BOT_ELEV, DIST and WT in that fixed order.
                            _VarName = Variable & "_Jacket_" & StrInt(Instance) & "_"
                            LineIO(objSR, objSW, ReadOrWrite, _VarName & "TOP_ELEV", .Top_Elev, 0)     'stored in inches
                            LineIO(objSR, objSW, ReadOrWrite, _VarName & "BOT_ELEV", .Bot_Elev, 0)
                            LineIO(objSR, objSW, ReadOrWrite, _VarName & "DIST", .Dist, 0)     'stored in inches
                            LineIO(objSR, objSW, ReadOrWrite, _VarName & "WT", .Wt, 0)
                        End If
                    End With
                    If ReadOrWrite = "READ" Then
                        ' Intervals are appended in the order they appear in the file.
                        Add(Obj)   'ADD FROM MODULE READING VARIABLE READ IN AND ADDING TO COLLECTION
                    End If
                Next i

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Reads one interval from a plain text file through VB file-number I/O: finds the "jacket"
        ''' keyword line, skips one line, then reads distance, top, bottom and weight in that order
        ''' and appends them. If the keyword is absent nothing is added.
        ''' </summary>
        Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)
            Dim retline As String
            Dim errval As Short
            Try
                Dim fnum As Integer
                Dim indx As Short
                ' FreeFile supplies an unused file number for FileOpen; FileClose below releases
                ' it.
                fnum = FreeFile()
                FileOpen(fnum, filename, OpenMode.Input)
                ' Position 1 is the start of the file, so the keyword search scans from the
                ' beginning.
                Seek(fnum, 1)
                Dim Top_Elev As Double
                Dim Bot_Elev As Double
                Dim Dist As Double
                Dim Wt As Double
                ' findkeyword takes its file number as a ByRef Short, so the number is copied into
                ' indx and back.
                indx = fnum
                findkeyword(indx, "jacket", errval)
                fnum = indx
                ' 99 is findkeyword's signal that end of file was reached without a match; in that
                ' case nothing is read or added.
                If errval <> 99 Then
                    retline = LineInput(fnum)
                    ' The file holds the distance first, so the values are reordered into Add's
                    ' top, bottom, distance, weight order.
                    Input(fnum, Dist)
                    Input(fnum, Top_Elev)
                    Input(fnum, Bot_Elev)
                    Input(fnum, Wt)
                    Add(Top_Elev, Bot_Elev, Dist, Wt)
                    retline = LineInput(fnum)
                End If
                FileClose(fnum)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Reads lines from the open file number until one that, after StripQuotesEnds and left
        ''' trimming, starts with "=" and whose remaining text equals keyword ignoring case and
        ''' outer spaces. On a match it returns with retval 0 and the file positioned after that
        ''' line. If the last line is read without a match, retval becomes 99. The Static locals
        ''' persist between calls but each is reassigned before it is used.
        ''' </summary>
        Public Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
            Static firstChar As String
            Static trimmedLine As String
            Static keyText As String
            Static rawLine As String
            Static keyLen As Short
            Try
                retval = 0
                Do
                    rawLine = LineInput(index)
                    trimmedLine = StripQuotesEnds(rawLine)
                    firstChar = Left(LTrim(trimmedLine), 1)
                    If firstChar = "=" Then
                        ' Removes the leading "=" and surrounding spaces; for "=jacket" this
                        ' leaves "jacket", which matches a keyword of "JACKET" because both sides
                        ' are upper-cased.
                        trimmedLine = RTrim(LTrim(Right(trimmedLine, Len(trimmedLine) - 1)))
                        keyLen = Len(trimmedLine)
                        keyText = Right(trimmedLine, keyLen)
                        If UCase(Trim(New String(keyText.ToCharArray()))) = UCase(Trim(New String(keyword.ToCharArray()))) Then Exit Sub
                    End If
                Loop Until EOF(index)
                ' A match leaves through Exit Sub before this test, so 99 is set only when the
                ' loop ran out of lines.
                If EOF(index) Then retval = 99
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Private ReadOnly Property getAppDataPath() As String
            Get
                ' Path of a subfolder under the user's roaming application-data folder.
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString() & "\BribeLor"
            End Get
        End Property

        ''' <summary>
        ''' Totals the ring weight of every interval whose top is above zero and whose bottom is not
        ''' below zero. The weight is summed over riser elements from Elems.FindIndex(top) up to,
        ''' but not including, Elems.FindIndex(bottom). If the top index is not smaller than the
        ''' bottom index, that interval contributes nothing. Results are returned through Wt and COG
        ''' and reported as a table added to Output.
        ''' </summary>
        Sub Wt_COG(ByRef Output As clsOutput_Collection, ByRef Wt As Double, ByRef COG As Double, ByVal Elems As clsRisElem_Collection, Units As String, RisMatl As clsRisMatl_Collection, ByRef TOC As clsTOC_Collection, RisMasses As clsRisMembJointLoad_Collection)
            Dim arr_ElevTop As New ArrayList
            Dim arr_ElevBot As New ArrayList
            Dim arr_OD As New ArrayList
            Dim arr_wt As New ArrayList
            Dim arr_ElevCOG As New ArrayList
            Dim arr_LinWt As New ArrayList
            Dim arr_Weight As New ArrayList

            Dim objLodPrev As clsRisElem
            Dim objLodCurr As clsRisElem
            Dim CurrOD As Double
            Dim PrevOD As Double

            Wt = 0
            COG = 0

            Try
                ' With an empty collection Wt and COG stay zero and no output or loads are added.
                If List.Count > 0 Then

                    Dim _Jkt_ As Integer = 1

                    For Each Obj As clsJacket In List
                        With Obj
                            ' Intervals with a top at or below zero or a negative bottom are
                            ' skipped entirely.
                            If .Top_Elev > 0 And .Bot_Elev >= 0 Then

                                Dim Lodtop As Integer = Elems.FindIndex(.Top_Elev)
                                Dim Lodbot As Integer = Elems.FindIndex(.Bot_Elev)
                                Dim LodPrev As clsRisElem = Elems.Item(Lodtop)
                                For indx = Lodtop To Lodbot - 1

                                    objLodCurr = Elems.Item(indx)

                                    CurrOD = objLodCurr.OD
                                    Dim CurrElev As Double = objLodCurr.Elev
                                    Dim PrevElev As Double = Elems.ElBot(objLodCurr)
                                    ' An element whose bottom elevation is zero uses its own OD
                                    ' for both ends; otherwise the OD of the element at the next
                                    ' index is averaged in.
                                    If PrevElev = 0 Then
                                        PrevOD = CurrOD
                                    Else
                                        objLodPrev = Elems.Item(indx + 1)
                                        PrevOD = objLodPrev.OD
                                    End If
                                    ' Diameter of the jacket ring: average steel OD plus the
                                    ' radial distance on both sides. Example: ODs 24 and 24 with
                                    ' Dist 2 give 28, so the weight per unit length below is
                                    ' 3.14159 * 28 * 0.5 ≈ 43.98 for Wt 0.5, and 439.8 over an
                                    ' element 10 long.
                                    Dim CurrOD_avg = (CurrOD + PrevOD) / 2 + 2 * .Dist

                                    Dim lodWt As Double = 3.14159 * CurrOD_avg * 1 * .Wt ':   wt per area)
                                    ' Element length, from its top elevation down to the bottom
                                    ' elevation reported by ElBot.
                                    Dim loddepth As Double = CurrElev - PrevElev
                                    Dim LodVol As Double = lodWt * loddepth
                                    ' Each element's weight acts at its mid-height, so the running
                                    ' sum of weight times mid-height divided by the total weight
                                    ' gives the centre of gravity.
                                    Dim Elev_Cog As Double = (CurrElev + PrevElev) / 2
                                    arr_ElevTop.Add(CurrElev)
                                    arr_ElevBot.Add(PrevElev)
                                    arr_ElevCOG.Add(Elev_Cog)
                                    arr_OD.Add(CurrOD_avg)
                                    arr_LinWt.Add(lodWt)
                                    arr_Weight.Add(LodVol)

                                    Wt += LodVol
                                    COG += LodVol * Elev_Cog

                                    '   add any DEAD MASS (ie marine growth that we can input with progressive BUOY LOAD but not BUOY WT AND VOL) linear weight for bending moment calcs
                                    RisMasses.AddMembUni_lb_per_ft("Jacket", CurrElev, PrevElev, lodWt, "Dead", lodWt)

                                Next
                            End If

                        End With
                    Next
                    ' Weighted mean of the element mid-heights. Example: 100 at mid-height 50 and
                    ' 300 at mid-height 10 give (5000 + 3000) / 400 = 20.
                    COG = COG / Wt

                    ' Appends a totals row: a "Total" label, blank text cells, the weight column's
                    ' sum and the overall COG, so every column gains one row past the per-element
                    ' rows.
                    arr_ElevTop.Add("Total")
                    arr_ElevBot.Add("")
                    arr_OD.Add("")
                    arr_LinWt.Add("")
                    arr_Weight.Add(Arraylist_Summation(arr_Weight))
                    arr_ElevCOG.Add(COG)

                    Dim Wt_str As String = Unit_Wt.SendStrToForm(Wt, Units, True, False)
                    Dim COG_str As String = Unit_Elev.SendStrToForm(COG, Units, True, False)

                    ' Registers the totals under "Jacket Wt" with TOC before the detail table is
                    ' added.
                    Output.AddWtCog("Jacket Wt", Wt, COG, TOC)

                    Dim objTableDataWT As New clsTableData
                    With objTableDataWT
                        .Cols.AddCol("Elev", "Top", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_ElevTop, "ENGLISH", Units)
                        .Cols.AddCol("Elev", "Bot", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_ElevBot, "ENGLISH", Units)
                        .Cols.AddCol("Elev", "COG", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_ElevCOG, "ENGLISH", Units)
                        .Cols.AddCol("Jacket", "OD", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_OD, "ENGLISH", Units)
                        .Cols.AddCol("Lin Wt", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_LinWt, "ENGLISH", Units)
                        .Cols.AddCol("Weight", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_Weight, "ENGLISH", Units)
                        .SetAll("", "Jacket Weight", "", 4, 85, Font_Normal, Font_Normal, True, True, False, True, True, HorizontalAlignment.Left, False)
                    End With

                    Output.AddTable(objTableDataWT)
                    Output.AddBlank()
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Builds a table of the stored inputs, one row per interval, with Elev_Adj added to both
        ''' elevations. It returns Nothing when no intervals remain, so callers must test the
        ''' result.
        ''' </summary>
        Public Function Generate_Output(ByRef TOC As clsTOC_Collection, Units As String) As clsOutput_Collection
            Dim Output = New clsOutput_Collection
            Try

                Dim arr_ElevTop As New ArrayList
                Dim arr_ElevBot As New ArrayList
                Dim arr_Dist As New ArrayList
                Dim arr_wt As New ArrayList

                ' Zero intervals are removed from the collection itself, not just left out of this
                ' table.
                Delete_Zeros()

                If List.Count = 0 Then Return Nothing

                For i = 0 To List.Count - 1
                    Dim Obj = CType(List.Item(i), clsJacket)
                    With Obj
                        arr_ElevTop.Add(.Top_Elev + Elev_Adj)
                        arr_ElevBot.Add(.Bot_Elev + Elev_Adj)
                        arr_Dist.Add(.Dist)
                        arr_wt.Add(.Wt)

                    End With
                Next

                Dim objTableDataAdd = New clsTableData
                With objTableDataAdd
                    .Cols.AddCol("El Top", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_ElevTop, "ENGLISH", Units)
                    .Cols.AddCol("El Bot", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_ElevBot, "ENGLISH", Units)
                    .Cols.AddCol("Dist", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_Dist, "ENGLISH", Units)
                    .Cols.AddCol("Wt", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_wt, "ENGLISH", Units)
                    .SetAll("    Jacket", "Jacket:", "", 4, 80, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Left)
                End With

                Output.AddTable(objTableDataAdd)
                Output.AddBlank()

                Return Output
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Flat list alternating top and bottom of each interval: intervals 100..50 and 40..20 give
        ''' 100, 50, 40, 20, so its length is twice Count.
        ''' </summary>
        Function Arraylist_Elev() As ArrayList  'used for plotting
            Dim arrlistLocal As New ArrayList
            Try
                Dim counter As Integer
                For counter = 0 To List.Count - 1
                    Dim Obj = CType(List.Item(counter), clsJacket)
                    With Obj
                        arrlistLocal.Add(.Top_Elev)
                        arrlistLocal.Add(.Bot_Elev)
                    End With
                Next
                Return arrlistLocal
            Catch ex As Exception
                Throw ex
            End Try
        End Function



        ''' <summary>
        ''' Removes every interval whose top and bottom are both zero; an interval with only one
        ''' zero elevation is kept.
        ''' </summary>
        Sub Delete_Zeros()
            Try

                ' Walking from the end keeps RemoveAt from shifting items that have not been
                ' checked yet.
                For i = List.Count - 1 To 0 Step -1
                    Dim Obj = CType(List.Item(i), clsJacket)
                    With Obj
                        If Val(.Top_Elev) = 0 And Val(.Bot_Elev) = 0 Then
                            List.RemoveAt(i)
                        End If
                    End With
                Next


            Catch ex As Exception
                Throw ex
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' One jacket interval: top and bottom elevations, radial distance added to each side of the
    ''' riser OD, and a weight per area that is multiplied by the ring circumference.
    ''' </summary>
    Public Class clsJacket
        Private _Top_Elev As Double
        Private _Bot_Elev As Double
        Private _Dist As Double
        Private _Wt As Double
        Private _Elev_Adj As Double

        Property Top_Elev() As Double
            Get
                Return _Top_Elev
            End Get
            Set(ByVal value As Double)
                _Top_Elev = value
            End Set
        End Property

        Property Bot_Elev() As Double
            Get
                Return _Bot_Elev
            End Get
            Set(ByVal value As Double)
                _Bot_Elev = value
            End Set
        End Property

        Property Dist() As Double
            Get
                Return _Dist
            End Get
            Set(ByVal value As Double)
                _Dist = value
            End Set
        End Property

        Property Wt() As Double
            Get
                Return _Wt
            End Get
            Set(ByVal value As Double)
                _Wt = value
            End Set
        End Property

        ''' <summary>
        ''' Offset added to the elevations only in RTB_Out's table; it is separate from the
        ''' collection's Elev_Adj field and starts at zero.
        ''' </summary>
        Property Elev_Adj() As Double
            Get
                Return _Elev_Adj
            End Get
            Set(value As Double)
                _Elev_Adj = value
            End Set
        End Property

        ''' <summary>
        ''' Sets the four interval values; Elev_Adj is left as it was.
        ''' </summary>
        Sub Add(ByVal _Top_Elev As Double, ByVal _Bot_Elev As Double, ByVal _Dist As Double, ByVal _Wt As Double)
            Top_Elev = _Top_Elev
            Bot_Elev = _Bot_Elev
            Dist = _Dist
            Wt = _Wt
        End Sub

        ''' <summary>
        ''' Reads or writes this single interval without a count line. On a read the fields are
        ''' zeroed first. With Extract set it applies the same window classification and clipping as
        ''' the collection's FileIO to this object's own elevations, and skips the transfer when the
        ''' interval lies outside the window.
        ''' </summary>
        Sub FileIO(ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String, Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)
            Try
                If ReadOrWrite = "READ" Then
                    Top_Elev = 0
                    Bot_Elev = 0
                    Dist = 0
                    Wt = 0
                End If
                Dim _VarName As String = Variable & "_JACKET"

                Dim Flag As Boolean

                If Extract = True Then
                    Dim Num As Integer = 0
                    'Default = -1
                    ' 0 = top above funny buoy, bot above
                    ' 1 = top above funny buoy, bot within
                    ' 3 = top within funny buoy, bot within
                    ' 4 = top within funny buoy, bot below
                    ' 5 = top above funny buoy, bot below

                    If Bot_Elev > TopEl Then
                        'not included 
                        Flag = False
                    ElseIf Top_Elev < BotEl Then
                        'not included
                        Flag = False
                    ElseIf Top_Elev >= TopEl And Bot_Elev <= BotEl Then
                        If Top_Elev > TopEl Then Top_Elev = TopEl
                        If Bot_Elev < BotEl Then Bot_Elev = BotEl
                        Flag = True
                        'is included
                    ElseIf Top_Elev >= TopEl And Bot_Elev > BotEl Then
                        If Top_Elev > TopEl Then Top_Elev = TopEl
                        'is included
                        Flag = True
                    ElseIf Top_Elev < TopEl And Bot_Elev <= BotEl Then
                        Bot_Elev = BotEl
                        'is included
                        Flag = True
                    ElseIf Top_Elev <= TopEl And Bot_Elev >= BotEl Then
                        'is included
                        Flag = True
                    Else
                        Flag = False
                    End If
                Else
                    ' Without extraction the interval is transferred unconditionally.
                    Flag = True
                End If

                If Flag = True Then
                    Dim Num As Integer = -1

                    Num += 1
                    ' Num is 0 at this point, so the keys use instance 0, the same prefix the
                    ' collection format gives its first interval.
                    _VarName = Variable & "_Jacket_" & StrInt(Num) & "_"
                    LineIO(objSR, objSW, ReadOrWrite, _VarName & "TOP_ELEV", Top_Elev, 0)
                    LineIO(objSR, objSW, ReadOrWrite, _VarName & "BOT_ELEV", Bot_Elev, 0)
                    LineIO(objSR, objSW, ReadOrWrite, _VarName & "DIST", Dist, 0)
                    LineIO(objSR, objSW, ReadOrWrite, _VarName & "WT", Wt, 0)
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Totals this interval's ring weight into Wt_Tot and COG and prints a heading and a table
        ''' into rtbOut. Unlike the collection version, it requires both the top and the bottom
        ''' elevation to be strictly above zero.
        ''' </summary>
        Sub Wt_COG(ByRef rtbOut As RichTextBox, ByRef Wt_Tot As Double, ByRef COG As Double, ByVal Units As String, ByRef TOC As clsTOC_Collection, RisElems As clsRisElem_Collection, RisMasses As clsRisMembJointLoad_Collection)

            Dim arr_ElevTop As New ArrayList
            Dim arr_ElevBot As New ArrayList
            Dim arr_OD As New ArrayList
            Dim arr_wt As New ArrayList
            Dim arr_ElevCOG As New ArrayList
            Dim arr_LinWt As New ArrayList
            Dim arr_Weight As New ArrayList

            Wt_Tot = 0
            COG = 0

            Try
                If Top_Elev > 0 And Bot_Elev > 0 Then

                    Const _Jkt_ As Integer = 1

                    Dim Lodtop As Integer = RisElems.FindIndex(Top_Elev)
                    ' One is subtracted here so that the inclusive loop below covers the same
                    ' element range as the collection version's Lodtop To Lodbot - 1.
                    Dim Lodbot As Integer = (RisElems.FindIndex(Bot_Elev)) - 1
                    Dim CurrOD As Double
                    Dim PrevOD As Double


                    For indx = Lodtop To Lodbot
                        ' The ring diameter averages the OD of the element at the top index with
                        ' the one at the adjusted bottom index, then adds twice the radial
                        ' distance.
                        CurrOD = RisElems.Item(Lodtop).OD  '  do this so we get here when there is not jkt and pile is mudline to bottom
                        PrevOD = RisElems.Item(Lodbot).OD  '  do this so we get here when there is not jkt and pile is mudline to bottom
                        Dim CurrElev As Double = RisElems.Item(Lodtop).Elev
                        Dim PrevElev As Double = RisElems.ElBot(RisElems.Item(Lodtop))
                        Dim CurrOD_avg = (CurrOD + PrevOD) / 2 + 2 * Dist

                        Dim lodWt As Double = 3.14159 * CurrOD_avg * 1 * Wt ':   wt per area)

                        Dim loddepth As Double = CurrElev - PrevElev

                        Dim LodVol As Double = lodWt * loddepth

                        Dim Elev_Cog As Double = (CurrElev + PrevElev) / 2
                        ' Table rows record the interval's own top and bottom elevations alongside
                        ' the element-based COG, linear weight and weight.
                        arr_ElevTop.Add(Top_Elev)
                        arr_ElevBot.Add(Bot_Elev)
                        arr_ElevCOG.Add(Elev_Cog)
                        arr_OD.Add(CurrOD_avg)
                        arr_wt.Add(Wt)
                        arr_LinWt.Add(lodWt)
                        arr_Weight.Add(LodVol)


                        Wt_Tot += LodVol
                        COG += LodVol * Elev_Cog

                        '   add any DEAD MASS (ie marine growth that we can input with progressive BUOY LOAD but not BUOY WT AND VOL) linear weight for bending moment calcs
                        RisMasses.AddMembUni_lb_per_ft("Jacket", CurrElev, PrevElev, lodWt, "Dead", lodWt)

                    Next
                    ' Weighted mean of the element mid-heights, computed the same way as in the
                    ' collection version.
                    COG = COG / Wt_Tot

                    Dim Wt_str As String = Unit_Wt.SendStrToForm(Wt, Units, True, False)
                    Dim COG_str As String = Unit_Elev.SendStrToForm(COG, Units, True, False)

                    ' Writes a heading line before the table that Table_Create builds from the
                    ' columns below.
                    RTB_Norm_Line(rtbOut, 0, "Jacket (Wt = " & Wt_str & ", El COG = " & COG_str)

                    Dim objTableDataWT As New clsTableData
                    With objTableDataWT
                        .Cols.AddCol("Elev Top", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_ElevTop, "ENGLISH", Units)
                        .Cols.AddCol("Elev Bot", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_ElevBot, "ENGLISH", Units)
                        .Cols.AddCol("Elev COG", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_ElevCOG, "ENGLISH", Units)
                        .Cols.AddCol("Jacket OD", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_OD, "ENGLISH", Units)
                        .Cols.AddCol("Jacket Wt", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_wt, "ENGLISH", Units)
                        .Cols.AddCol("Lin Wt", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_LinWt, "ENGLISH", Units)
                        .Cols.AddCol("Weight", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_Weight, "ENGLISH", Units)
                        .SetAll("    Jacket Weight", "Jacket Weight", "", 4, 90, Font_Normal, Font_Normal, True, False, False, True, True, HorizontalAlignment.Left, False)
                    End With

                    RTBAppend(rtbOut, objTableDataWT.Table_Create(TOC))
                    RTB_Norm_Line(rtbOut, 0, " ")

                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Returns a new RichTextBox holding a colored "Jacket:" heading and a one-row table of
        ''' this interval's inputs, with Elev_Adj added to both elevations; TOC is passed to
        ''' Table_Create for its entries.
        ''' </summary>
        Function RTB_Out(ByVal _Units As String, ByRef TOC As clsTOC_Collection) As RichTextBox
            Dim rtb As New RichTextBox
            Try
                Dim arr_ElevTop As New ArrayList
                Dim arr_ElevBot As New ArrayList
                Dim arr_Dist As New ArrayList
                Dim arr_wt As New ArrayList
                arr_ElevTop.Add(Top_Elev + Elev_Adj)
                arr_ElevBot.Add(Bot_Elev + Elev_Adj)
                arr_Dist.Add(Dist)
                arr_wt.Add(Wt)
                RTB_Norm_Line(rtb, 0, "Jacket:", 1, ColorHdr)
                Dim objTableData = New clsTableData
                With objTableData
                    .Cols.AddCol("Top Elev", "", Unit_Elev, HorizontalAlignment.Left, HorizontalAlignment.Center, arr_ElevTop, "ENGLISH", _Units)
                    .Cols.AddCol("Bot Elev", "", Unit_Elev, HorizontalAlignment.Left, HorizontalAlignment.Center, arr_ElevBot, "ENGLISH", _Units)
                    .Cols.AddCol("Radial Distance", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_Dist, "ENGLISH", _Units)
                    .Cols.AddCol("Weight", "", Unit_WtperArea, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_wt, "ENGLISH", _Units)
                    .SetAll("    Jacket", "Jacket", "", 4, 80, Font_Normal, Font_Normal, True, False, False, True, True, HorizontalAlignment.Left)
                End With
                RTBAppend(rtb, objTableData.Table_Create(TOC))
                RTB_Norm_Line(rtb, 0, " ")
                Return rtb
            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class
End Module
