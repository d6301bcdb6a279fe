' Holds ladder runs for a riser: each ladder spans a top and bottom elevation and gets its unit
' weight and wind area from a LadderTypes table in LadderType.xml beside the executable, unless
' override values are switched on. The collection reads and writes ladders as keyed lines through
' LineIO, can export only the part lying between two elevations, and builds report tables. It also
' totals weight and centre of gravity and passes dead loads to a load collection. It also spreads
' ladder wind area over riser elements. The XML table is loaded the first time a ladder looks up
' its type, and a "READ" pass empties the collection before filling it.
Imports System.Math
Imports MecaLibrary
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaOutput
Imports System.Reflection
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.Riser_Elements

Public Module Ladder

    ''' <summary>
    ''' These type strings are also the lookup keys into the LadderTypes table. A type with no
    ''' matching row gets a standard weight and wind area of 0. Lad_Type_CagedRest is the type used
    ''' for placeholder ladders, for FileIO and for the older file format.
    ''' </summary>
    Public Const Lad_Type_CagedRest = "Caged w/ Plat every 30' (9 m)"
    Public Const Lad_Type_Ladder = "Ladder Only"
    Public Const Lad_Type_Caged = "Caged Ladder Only"

    Public Class clsLadder

        ' LadderTypes xml files path
        Private LadderTypeFilePath As String = IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "LadderType.xml")
        ''' <summary>
        ''' Each clsLadder holds its own copy of the table, filled on its first lookup. Clone does
        ''' not copy it, so a cloned ladder reads the file again.
        ''' </summary>
        Private dsLadderTypeXMLData As DataSet
        Private dtLadderTypeData As DataTable


        ''' <summary>
        ''' Wt_COG treats Top as the upper end: the weight is unit weight times (Top - Bot), and a
        ''' ladder with Top of 0 or less is left out.
        ''' </summary>
        Property Top As Double
        Property Bot As Double
        ''' <summary>
        ''' Orientation is only stored, written, copied and listed in the shown code; no calculation
        ''' uses it.
        ''' </summary>
        Property Orientation As Double
        Property Type As String
        Property Override_Wt As Double
        Property Override_WindArea As Double
        ''' <summary>
        ''' When True, Wt_Uni and Wind_Area return Override_Wt and Override_WindArea and skip the
        ''' table lookup.
        ''' </summary>
        Property Override As Boolean

        ''' <summary>
        ''' The optional arguments default to zero overrides with Override False, so a ladder added
        ''' with four values uses its standard table values.
        ''' </summary>
        Public Sub Add(_Top As Double, _Bot As Double, _Orientation As Double, _Type As String,
                       Optional _Override_Wt As Double = 0, Optional _Override_WindArea As Double = 0, Optional _Override As Boolean = False)
            Me.Top = _Top
            Me.Bot = _Bot
            Me.Orientation = _Orientation
            Me.Type = _Type
            Me.Override_Wt = _Override_Wt
            Me.Override_WindArea = _Override_WindArea
            Me.Override = _Override
        End Sub

        ''' <summary>
        ''' Read Ladder Types Data from XML File
        ''' </summary>
        Public Sub ReadDataOfLadDataXML()
            Try
                ' DTD declarations are skipped and no resolver is set, so the reader does not
                ' fetch external resources named in the file. The rows must be in a "LadderTypes"
                ' table; if that table is missing, the Copy call throws.
                dsLadderTypeXMLData = New DataSet
                Dim settings As New Xml.XmlReaderSettings With {.DtdProcessing = Xml.DtdProcessing.Ignore, .XmlResolver = Nothing}
                Using reader As Xml.XmlReader = Xml.XmlReader.Create(LadderTypeFilePath, settings)
                    dsLadderTypeXMLData.ReadXml(reader)
                End Using
                dtLadderTypeData = dsLadderTypeXMLData.Tables("LadderTypes").Copy()
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Get Weight and WindArea of specified ladder type
        ''' </summary>
        Public Sub GetWeightAndWindArea(ByVal LadderType As String, ByRef Weight As Object, ByRef WindArea As Object)
            Try
                ' The table is loaded lazily here, so any weight or wind-area query triggers the
                ' first file read.
                If dtLadderTypeData Is Nothing Then
                    ReadDataOfLadDataXML()
                End If
                ' Apostrophes in the type are doubled so that a name containing a quote stays
                ' valid inside the filter expression. Only the first matching row is used.
                Dim dr() As DataRow = dtLadderTypeData.Select("LadderType= '" & LadderType.Replace("'", "''") & "'")
                ' With no matching row, Weight and WindArea are left as the caller passed them.
                ' Std_Weight and Std_WindArea pass zeroed locals, so an unknown type yields 0. Val
                ' reads the leading number of the cell text, so a cell of "12.5 lb/ft" gives 12.5.
                If dr.Length > 0 Then
                    Weight = Val(dr(0)("Weight").ToString())
                    WindArea = Val(dr(0)("Wind_Area").ToString())
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Returns the table unit weight for a type and ignores this ladder's override settings.
        ''' Wt_Uni is the method that respects the override.
        ''' </summary>
        Public Function Std_Weight(ByVal LadderType As String) As Double
            Dim Weight, WindArea As Double
            GetWeightAndWindArea(LadderType, Weight, WindArea)
            Return Weight
        End Function

        Public Function Std_WindArea(LadderType As String) As Double
            Dim Weight, WindArea As Double
            GetWeightAndWindArea(LadderType, Weight, WindArea)
            Return WindArea
        End Function

        ''' <summary>
        ''' Returns the ladder's wind area per length: the override value when Override is set,
        ''' otherwise the table value for Type.
        ''' </summary>
        Public Function Wind_Area() As Double
            Dim Val As Double = 0
            If Override Then
                Return Override_WindArea
            Else
                Return Std_WindArea(Me.Type)
            End If

        End Function

        ''' <summary>
        ''' Returns the ladder's weight per length, chosen the same way as Wind_Area. Wt_COG
        ''' multiplies it by the ladder's length.
        ''' </summary>
        Public Function Wt_Uni() As Double
            Dim val As Double = 0
            If Override Then
                val = Override_Wt
            Else
                val = Std_Weight(Me.Type)
            End If
            Return val
        End Function

        ''' <summary>
        ''' Copies the seven properties into a new ladder, so later edits to the copy do not touch
        ''' this one.
        ''' </summary>
        Friend Function Clone() As clsLadder
            Dim ladder As New clsLadder

            With ladder
                .Top = Top
                .Bot = Bot
                .Orientation = Orientation
                .Type = Type
                .Override_Wt = Override_Wt
                .Override_WindArea = Override_WindArea
                .Override = Override
            End With

            Clone = ladder
        End Function

    End Class
    Public Class clsLadder_Collection
        Inherits System.Collections.CollectionBase
        Public Elev_Adj As Double
        Sub New()

        End Sub
        ''' <summary>
        ''' Stores the given instance itself, not a copy. The collection's Clone relies on this to
        ''' keep the ladders it has just cloned.
        ''' </summary>
        Sub Add(Inst As clsLadder)
            MyBase.List.Add(Inst)
        End Sub

        Public Sub Add(_Top As Double, _Bot As Double, _Orientation As Double, _Type As String,
                       Optional _Override_Wt As Double = 0, Optional _Override_WindArea As Double = 0, Optional _Override As Boolean = False)
            Dim Inst As New clsLadder
            Inst.Add(_Top, _Bot, _Orientation, _Type, _Override_Wt, _Override_WindArea, _Override)
            MyBase.List.Add(Inst)
        End Sub

        ''' <summary>
        ''' An out-of-range index shows a message box and leaves the list unchanged instead of
        ''' throwing.
        ''' </summary>
        Sub Remove(index As Integer)
            If (index > Count - 1 Or index < 0) Then
                System.Windows.Forms.MessageBox.Show("Index Not valid!")
            Else
                List.RemoveAt(index)
            End If
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As clsLadder
            Get
                ' Reading at index Count appends one zero-elevation ladder of the
                ' caged-with-platforms type and returns it. Only one ladder is appended, so an
                ' index two or more past the end still fails in List.Item. Delete_Zeros removes
                ' such placeholders.
                If (index + 1 > List.Count) Then
                    Add(0, 0, 0, Lad_Type_CagedRest)
                End If
                Return List.Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Keys are built from the Variable prefix. In "READ" mode the collection is rebuilt from
        ''' the stream. In "WRITE" mode the ladders are written, and with Extract set only the
        ''' ladders overlapping BotEl..TopEl are written, clipped to that range and shifted so that
        ''' BotEl becomes elevation 0.
        ''' </summary>
        Sub FileIO(Variable As String, ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String,
                   Optional Extract As Boolean = False, Optional TopEl As Double = 0, Optional BotEl As Double = 0)
            Try
                If ReadOrWrite = "READ" Then
                    Clear()
                End If

                Dim str_header = Variable & "_Ladder_Num"

                Dim cnt As Integer = List.Count
                Dim ExtractList As New ArrayList
                Dim x As Integer
                Dim PrevNum As Integer
                Dim inst As clsLadder
                ' The extract pass decides, for each ladder, whether it is kept, storing one flag
                ' per list index. It counts the kept ladders so the header can give that number.
                ' The clipping here, and the shift below, change the ladders held in this
                ' collection, not copies.
                If Extract Then
                    cnt = 0
                    For x = 0 To List.Count - 1
                        inst = List.Item(x)
                        With inst
                            ' Worked example with TopEl 50 and BotEl 20. A ladder from 70 to 60 is
                            ' dropped here because its bottom is above the range. A ladder from 60
                            ' to 10 reaches the next case and is clipped to 50..20.
                            If .Bot > TopEl Then
                                ExtractList.Add(False)
                            ElseIf .Top < BotEl Then
                                ExtractList.Add(False)
                            ElseIf .Top >= TopEl And .Bot <= BotEl Then
                                If .Top > TopEl Then
                                    .Top = TopEl
                                End If
                                If .Bot < BotEl Then
                                    .Bot = BotEl
                                End If
                                ExtractList.Add(True)
                            ' This case covers a ladder that passes through the top of the range
                            ' only. For example, 60..30 with TopEl 50 becomes 50..30.
                            ElseIf .Top >= TopEl And .Bot > BotEl Then
                                If .Top > TopEl Then
                                    .Top = TopEl
                                End If
                                ExtractList.Add(True)
                            ' This case covers a ladder that passes through the bottom of the
                            ' range only. For example, 40..10 with BotEl 20 becomes 40..20.
                            ElseIf .Top < TopEl And .Bot <= BotEl Then
                                .Bot = BotEl
                                ExtractList.Add(True)
                            ' A ladder lying wholly inside the range, such as 40..30, is kept
                            ' unchanged.
                            ElseIf .Top <= TopEl And .Bot >= BotEl Then
                                ExtractList.Add(True)
                            Else
                                ExtractList.Add(False)
                            End If

                            If ExtractList(ExtractList.Count - 1) = True Then
                                cnt = cnt + 1
                            End If

                        End With
                    Next
                End If
                ' The header holds the ladder count: in WRITE mode the list size, or the kept
                ' count when extracting. In READ mode the loop below runs on the value handled
                ' under this key.
                LineIO(objSR, objSW, ReadOrWrite, str_header, cnt, 0)
                ' And binds tighter than Or, so this means READ, or WRITE without Extract. In
                ' those cases every index gets a True flag and every ladder is processed. An
                ' extracting write already has one flag per ladder.
                If ReadOrWrite = "READ" Or ReadOrWrite = "WRITE" And Extract = False Then
                    For y = 0 To cnt - 1
                        ExtractList.Add(True)
                    Next
                End If
                PrevNum = -1
                ' An extracting write walks the whole list and uses the flags to skip dropped
                ' ladders, even though the header gave only the kept count.
                If ReadOrWrite = "WRITE" And Extract Then
                    cnt = List.Count
                End If
                For j = 0 To cnt - 1
                    ' In READ mode this fresh ladder receives the values read. In WRITE mode it is
                    ' replaced by the stored ladder.
                    Dim TypeInst As New clsLadder
                    If ReadOrWrite = "WRITE" Then
                        TypeInst = List(j)
                    End If

                    With TypeInst
                        If ExtractList(j) = True Then
                            If Extract Then
                                ' This shifts kept ladders so they are relative to BotEl. In the
                                ' example above, 50..20 becomes 30..0.
                                .Top = .Top - BotEl
                                .Bot = .Bot - BotEl
                            End If

                            ' PrevNum counts only processed ladders, so the written keys are
                            ' numbered 0, 1, 2... with no gaps where ladders were dropped. That
                            ' numbering matches the count in the header.
                            PrevNum = PrevNum + 1
                            str_header = Variable & "_" & "LADDER" & "_" & StrInt(PrevNum) & "_"
                            LineIO(objSR, objSW, ReadOrWrite, str_header & "TOP", .Top, 0)
                            LineIO(objSR, objSW, ReadOrWrite, str_header & "BOT", .Bot, 0)
                            LineIO(objSR, objSW, ReadOrWrite, str_header & "ORIENTATION", .Orientation, 0)
                            LineIO(objSR, objSW, ReadOrWrite, str_header & "TYPE", .Type, Lad_Type_CagedRest)
                            LineIO(objSR, objSW, ReadOrWrite, str_header & "OVERRIDE_WT", .Override_Wt, 0)
                            LineIO(objSR, objSW, ReadOrWrite, str_header & "OVERRIDE_WINDAREA", .Override_WindArea, 0)
                            LineIO(objSR, objSW, ReadOrWrite, str_header & "OVERRIDE", .Override, False)
                        End If
                    End With

                    If ReadOrWrite = "READ" Then
                        Add(TypeInst) 'already has ladders because i used clear above!
                    End If
                Next

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Lists every ladder, including ones with zero elevations, as a row. The Weight column
        ''' shows the unit weight from Wt_Uni, not weight times length.
        ''' </summary>
        Public Function Generate_Output(ByRef TOC As clsTOC_Collection, _Units As String) As clsOutput_Collection
            Dim Output As New clsOutput_Collection
            Try

                Dim ArrayList_TopElev As New ArrayList
                Dim ArrayList_BotElev As New ArrayList
                Dim ArrayList_Orientation As New ArrayList
                Dim ArrayList_Type As New ArrayList
                Dim ArrayList_Wt As New ArrayList
                Dim ArrayList_WindArea As New ArrayList

                For y = 0 To List.Count - 1
                    Dim inst As clsLadder = List(y)
                    With inst
                        ArrayList_TopElev.Add(.Top)
                        ArrayList_BotElev.Add(.Bot)
                        ArrayList_Orientation.Add(.Orientation)
                        ArrayList_Type.Add(.Type)
                        ArrayList_Wt.Add(.Wt_Uni)
                        ArrayList_WindArea.Add(.Wind_Area)
                    End With
                Next

                Dim TableData As New clsTableData
                With TableData
                    .Cols.AddCol("Top Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_TopElev, "ENGLISH", _Units)
                    .Cols.AddCol("Bot Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_BotElev, "ENGLISH", _Units)
                    .Cols.AddCol("Orientation", "", Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_Orientation, "ENGLISH", _Units)
                    .Cols.AddCol("Type of Ladder", "", Unit_String, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_Type, "ENGLISH", _Units)
                    .Cols.AddCol("Weight", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_Wt, "ENGLISH", _Units)
                    .Cols.AddCol("Wind Area", "", Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_WindArea, "ENGLISH", _Units)
                    .SetAll("    Ladders", "Ladders:", "", 4, 70, Font_Normal, Font_Normal, True, False, True, True, True)
                End With
                Output.AddTable(tableData)
                Output.AddBlank()


            Catch ex As Exception
                Throw ex
            End Try
            Return Output
        End Function

        ''' <summary>
        ''' Returns the elevations flattened in pairs, top then bottom, for each ladder in order.
        ''' For example, ladders 50..20 and 30..0 give [50, 20, 30, 0].
        ''' </summary>
        Public Function Arraylist_Elev() As ArrayList
            Dim ArrList As New ArrayList
            Try
                For j = 0 To List.Count - 1
                    Dim inst As clsLadder = List(j)
                    With inst
                        ArrList.Add(.Top)
                        ArrList.Add(.Bot)
                    End With
                Next
                Return ArrList
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Only ladders with Top above 0 are counted. Each adds Wt_Uni × (Top − Bot) to Wt, with
        ''' its centroid at the midpoint. COG becomes the weight-weighted average of those
        ''' midpoints. Wt and COG are reset here, so previous values passed in are discarded.
        ''' </summary>
        Public Sub Wt_COG(ByRef Output As clsOutput_Collection, ByRef Wt As Double, ByRef COG As Double,
                          ByRef Loads As MembJointLoads.clsRisMembJointLoad_Collection, _Units As String, ByRef TOC As clsTOC_Collection)
            Try
                If List.Count > 0 Then
                    Dim TmpTotal As Double = 0
                    Dim NumRng As Integer = 0
                    COG = 0
                    Wt = 0

                    Dim ArrayList_Desc As New ArrayList
                    Dim ArrayList_TopElev As New ArrayList
                    Dim ArrayList_BotElev As New ArrayList
                    Dim ArrayList_Lin_Wt As New ArrayList
                    Dim ArrayList_COG As New ArrayList
                    Dim ArrayList_Wt As New ArrayList

                    For j = 0 To List.Count - 1
                        Dim inst As clsLadder = List(j)
                        With inst
                            If .Top > 0 Then
                                NumRng = NumRng + 1
                                ' Worked example with unit weight 10 for both ladders. A ladder
                                ' 50..20 gives 300 at 35, and a ladder 30..0 gives 300 at 15. Wt
                                ' is then 600 and COG is (300×35 + 300×15) / 600 = 25.
                                Dim myWt As Double = .Wt_Uni * (.Top - .Bot)
                                Dim MyCOG As Double = (.Top + .Bot) / 2

                                ArrayList_Desc.Add(.Type)
                                ArrayList_TopElev.Add(.Top)
                                ArrayList_BotElev.Add(.Bot)
                                ArrayList_Lin_Wt.Add(.Wt_Uni)
                                ArrayList_COG.Add(MyCOG)
                                ArrayList_Wt.Add(myWt)

                                Wt = Wt + myWt
                                ' Each counted ladder is also passed to Loads as a "Dead" load
                                ' spanning Top to Bot, with its unit weight as the load value.
                                COG = COG + (MyCOG * myWt)

                                'add loads
                                Loads.AddMembUni_lb_per_ft("", .Top, .Bot, .Wt_Uni, "Dead", .Wt_Uni)
                            End If

                        End With
                    Next
                    NumRng = NumRng + 1
                    ' If no ladder has Top above 0, Wt stays 0 and this Double division gives NaN.
                    COG = COG / Wt

                    ' The Total row leaves the elevation and unit-weight cells blank. The Weight
                    ' cell holds the summed per-ladder weights, which equal Wt, and the COG cell
                    ' holds the combined centre.
                    ArrayList_Desc.Add("Total")
                    ArrayList_TopElev.Add("")
                    ArrayList_BotElev.Add("")
                    ArrayList_Lin_Wt.Add("")
                    Dim WTTot As Double = Arraylist_Summation(ArrayList_Wt)
                    ArrayList_Wt.Add(WTTot)
                    ArrayList_COG.Add(COG)


                    Dim TableData As New clsTableData
                    With TableData
                        .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, ArrayList_Desc, "ENGLISH", _Units)
                        .Cols.AddCol("Elev Top", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_TopElev, "ENGLISH", _Units)
                        .Cols.AddCol("Elev Bot", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_BotElev, "ENGLISH", _Units)
                        .Cols.AddCol("Elev COG", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_COG, "ENGLISH", _Units)
                        .Cols.AddCol("Lin Wt", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_Lin_Wt, "ENGLISH", _Units)
                        .Cols.AddCol("Weight", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_Wt, "ENGLISH", _Units)
                        .SetAll("", "", "", 4, 85, Font_Normal, Font_Normal, True, True, False, True, True)
                    End With
                    ' The weight and COG summary is added to Output before the table, so it
                    ' precedes the table in the report.
                    Output.AddWtCog("Ladders", WTTot, COG, TOC)
                    Output.AddTable(tableData)
                    Output.AddBlank()
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Sub Delete_Zeros()
            Try
                ' The loop runs backwards so that removing an entry does not shift the entries
                ' still to be visited.
                For j = List.Count - 1 To 0 Step -1
                    Dim inst As clsLadder = List(j)
                    With inst
                        ' Only ladders with both ends at 0 are removed, such as placeholders
                        ' appended by Item.
                        If .Top = 0 And .Bot = 0 Then
                            List.RemoveAt(j)
                        End If
                    End With
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' For each ladder with Top above 0, this finds the riser elements it spans. Each spanned
        ''' element receives the ladder's wind area times the element's Cf_LandP shape factor, and
        ''' one table row is added per ladder and element pair.
        ''' </summary>
        Public Function WindArea(ByRef RisElems As clsRisElem_Collection, Units As String) As clsOutput_Collection
            Dim Output As New clsOutput_Collection
            ' TopNum and BotNum are declared once for all ladders. A ladder whose elevation
            ' matches no element keeps the index found for the previous ladder.
            Dim TopNum As Integer = 0
            Dim BotNum As Integer = 0
            Try
                If List.Count > 0 Then
                    Dim ArrayList_Top As New ArrayList
                    Dim ArrayList_Bot As New ArrayList
                    Dim ArrayList_WindArea As New ArrayList
                    Dim ArrayList_CF_LP As New ArrayList
                    Dim ArrayList_OverLap As New ArrayList

                    For y = 0 To List.Count - 1
                        Dim inst As clsLadder = List(y)
                        With inst
                            If .Top > 0 Then

                                For x = 0 To RisElems.Count - 1
                                    Dim myWindAreas = RisElems.Item(x).WindAreas
                                    Dim myTop = RisElems.Item(x).Elev
                                    Dim myBot = RisElems.ElBot(RisElems.Item(x))

                                    ' An element whose Elev matches the ladder top is the first
                                    ' element spanned.
                                    If ElevMatch(.Top, myTop) Then TopNum = x
                                    ' The element whose Elev matches the ladder bottom lies below
                                    ' the ladder, so the span stops at the element before it.
                                    If ElevMatch(.Bot, myTop) Then BotNum = x - 1
                                Next
                                ' A ladder down to elevation 0 with no bottom match runs to the
                                ' last element.
                                If .Bot = 0 And BotNum = 0 Then BotNum = RisElems.Count - 1

                                For x = TopNum To BotNum
                                    Dim myTop = RisElems.Item(x).Elev
                                    Dim myBot = RisElems.ElBot(RisElems.Item(x))
                                    Dim myWindAreas = RisElems.Item(x).WindAreas
                                    ' Worked example: Cf_LandP 1.2 and ladder wind area 2 give a
                                    ' windward area of 2.4 for this element.
                                    Dim WindwardArea = myWindAreas.Cf_LandP * .Wind_Area
                                    Dim Overlap As String = ""
                                    ' A positive Ladder value on the element's WindAreas, for
                                    ' example one added by an earlier ladder, marks overlap.
                                    If myWindAreas.Ladder > 0 Then
                                        'overlap
                                        WindwardArea = WindwardArea * 0.5
                                        ' With overlap, the table shows half the windward area,
                                        ' 1.2 in the example above. The element's Ladder total
                                        ' gains half of that, 0.6.
                                        myWindAreas.Ladder = myWindAreas.Ladder + (WindwardArea * 0.5)
                                        Overlap = "Yes"
                                    Else
                                        myWindAreas.Ladder = myWindAreas.Ladder + WindwardArea
                                        Overlap = "No"
                                    End If
                                    ArrayList_Top.Add(myTop)
                                    ArrayList_Bot.Add(myBot)
                                    ArrayList_CF_LP.Add(myWindAreas.Cf_LandP)
                                    ArrayList_WindArea.Add(WindwardArea)
                                    ArrayList_OverLap.Add(Overlap)

                                Next
                            End If
                        End With
                    Next

                    Dim TableData As New clsTableData
                    With TableData
                        .Cols.AddCol("Elev Bot", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_Bot, "ENGLISH", Units)
                        .Cols.AddCol("Elev Top", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_Top, "ENGLISH", Units)
                        .Cols.AddCol("Shape Factor", "", Unit_None3, HorizontalAlignment.Center, HorizontalAlignment.Center, ArrayList_CF_LP, "ENGLISH", Units)
                        .Cols.AddCol("Overlap", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, ArrayList_OverLap, "ENGLISH", Units)
                        .Cols.AddCol("Wind Area", "", Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrayList_WindArea, "ENGLISH", Units)
                        .SetAll("    Ladders", "Wind Area: Ladders", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True, False)
                        .AddNote("Overlap : When 2 ladders overlap only 50% of one ladder is considered due to shielding.")
                    End With
                    Dim TOC As New clsTOC_Collection
                    Output.AddTable(tableData)
                    Output.AddBlank()
                End If
                Return Output
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Reads ladders from the older keyword-based file format. The collection is cleared and
        ''' refilled only when the "ladder" keyword line is found; otherwise it is left unchanged.
        ''' </summary>
        Public Sub FileIO_v5295(filename As String, versionnum As Integer)
            Try
                Dim retval As Short
                ' FreeFile supplies an unused VB file number. findkeyword takes it as a Short and
                ' by reference, which is why it passes through rwFileNumber and back.
                Dim inum As Integer = FreeFile()
                FileOpen(inum, filename, OpenMode.Input)
                Seek(inum, 1)
                Dim rwFileNumber As Short = inum
                Dim rwKeyword As String = "ladder"
                findkeyword(rwFileNumber, rwKeyword, retval)
                inum = rwFileNumber
                ' A retval of 99 from findkeyword means the end of the file was reached without
                ' finding the keyword.
                If retval <> 99 Then
                    Dim ltype As String = ""
                    Clear()
                    Dim ltop As Double
                    Dim lbot As Double
                    Dim lorientation As Double

                    ' Files above version 5099 store a count followed by top, bottom, orientation
                    ' and type for each ladder.
                    If versionnum > 5099 Then
                        Dim cnt As Integer
                        Input(inum, cnt)
                        For j = 1 To cnt
                            Input(inum, ltop)
                            Input(inum, lbot)
                            Input(inum, lorientation)
                            Input(inum, ltype)
                            Add(ltop, lbot, lorientation, ltype)
                        Next
                    Else
                        ' Older files always hold 12 entries of top, bottom and type. This adds 12
                        ' ladders, and any entries with both elevations at 0 can later be dropped
                        ' by Delete_Zeros.
                        For j = 1 To 12
                            Input(inum, ltop)
                            Input(inum, lbot)
                            Input(inum, ltype)
                            ' The type read from the file is not used: each old ladder gets
                            ' orientation 0 and the caged-with-platforms type.
                            Add(ltop, lbot, 0, Lad_Type_CagedRest)
                        Next
                    End If
                End If
                FileClose(inum)
            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' These are scratch strings for findkeyword, kept as class fields, so they hold the last
        ''' line scanned between calls.
        ''' </summary>
        Dim ha, hb, hc, hd As String
        Dim he As Short
        ''' <summary>
        ''' Reads lines until one whose first non-blank character is "=" and whose remaining text,
        ''' trimmed, equals the keyword regardless of case. The file is then positioned just after
        ''' that line, and retval stays 0.
        ''' </summary>
        Public Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
            Try
                retval = 0
                Do
                    hd = LineInput(index)
                    hb = StripQuotesEnds(hd)
                    ha = Left(LTrim(hb), 1)
                    If ha = "=" Then
                        ' This drops the first character and trims the rest. For example,
                        ' "=LADDER" leaves "LADDER", which matches the keyword "ladder".
                        hb = RTrim(LTrim(Right(hb, Len(hb) - 1)))
                        he = Len(hb)
                        hc = Right$(hb, he)
                        ' Both sides are upper-cased and trimmed, so " Ladder " and "LADDER"
                        ' compare equal.
                        If UCase(Trim(hc.ToCharArray())) = UCase(Trim(keyword.ToCharArray())) Then
                            Exit Sub
                        End If
                    End If
                Loop Until EOF(index)
                ' This is reached only when the loop ends at end of file without a match.
                If EOF(index) Then
                    retval = 99
                    Exit Sub
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Makes a deep copy: each ladder is cloned before being added. Only the ladders are
        ''' copied, so the new collection's Elev_Adj keeps its default of zero.
        ''' </summary>
        Public Function Clone() As clsLadder_Collection
            Dim ladders As New clsLadder_Collection

            For Each laddr As clsLadder In List
                Dim tmpLadder As clsLadder = laddr.Clone
                ladders.Add(tmpLadder)
            Next

            Clone = ladders
        End Function

        ''' <summary>
        ''' Builds a path to a subfolder of the current user's roaming application-data folder.
        ''' </summary>
        Private ReadOnly Property getAppDataPath As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString() & "\BribeLor"
            End Get
        End Property
    End Class

End Module
