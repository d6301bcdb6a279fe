' Stores uniform general attachments on a riser: each has a description, top and bottom
' elevations, a projected wind area, a linear weight and a load type. The collection writes and
' reads them as keyed lines through MecaFileIO, and can write only the part that lies inside an
' elevation window by clipping items in place. Wt_COG totals the factored weight and centre of
' gravity for one load type, and it also pushes member loads into a riser load collection.
' WindArea spreads each item's area onto the riser elements it spans. FileIO_v5295 imports an
' older text layout that it finds by a keyword line. Elev_Adj only shifts the elevations printed
' by Generate_Output.
Imports MecaLibrary

Public Module GenAttachUni

    '---------------------------------------------------------------------------------------------
    Public Class clsGenAttachUni

        '   Written one per uniform load
        '   Riser Impact Definitions:
        '       1) [F_um – Elev]	(CNode) -//-
        '       2) [TANA Y]	(CNode)
        '           a. CNODE = GENERAL ATTACHMENT UNIFORM {n}
        '               1. DESC   = "ASDF"    ; Description of general attachment
        '               2. BOT_EL = 17.33     ; El Start
        '               3. TOP_EL = 18.00     ; El Start
        '               4. AREA   = 0.1       ; Projected area for wind 
        '               5. WTUNI  = 0.5       ; klf of vertical load
        '               6. TYPE   = DEAD   ; Load type, here assumed to be dead load only

        '   Model definition:
        '       EG $Gattach Uniform
        '           $   1-Elev Top  2-Elev Bot  3-WInd Area 4-Width Along Jnts   5-Lin Wt  6-TYPE
        '               ELTOPGAU    ELBOTGAU	GAUDWAREA	GAUWAREA	GAUWIDTHJT  GAUWEIGHT   GAULTYPE
        '           1   18.0        17.3        20.5        2                   3.62        TOPTANK

        Private _Desc As String
        ''' <summary>
        ''' Wt_COG takes Top_Elev minus Bot_Elev as the loaded length, so an item whose top lies
        ''' below its bottom gives a negative length and a negative weight.
        ''' </summary>
        Private _Top_Elev As Double      ' ELTOPGAU, Feet
        Private _Bot_Elev As Double      ' ELBOTGAU, Feet
        ''' <summary>
        ''' WindArea adds this value unchanged to the Attach area of every riser element the item
        ''' spans.
        ''' </summary>
        Private _Area As Double          ' in square feet
        ''' <summary>
        ''' Wt_COG multiplies this by the load factor and by the loaded length to get the item's
        ''' weight.
        ''' </summary>
        Private _WtUni As Double         ' Uniform load, pounds per linear foot (should be negative for downaward load)
        ''' <summary>
        ''' Wt_COG matches this string exactly against the requested load type. LoadTypeCleanup
        ''' normalizes it only on legacy import.
        ''' </summary>
        Private _Type As String          ' Refers to load type in load tables [DEAD, LIVE, SEISMIC, WIND, USER1-5]

        ''' <summary>
        ''' The properties are plain wrappers with no checks; ranges and the order of top and bottom
        ''' are not enforced.
        ''' </summary>
        Public Property Desc() As String
            Get
                Desc = _Desc
            End Get
            Set(value As String)
                _Desc = value
            End Set
        End Property
        Public Property Top_Elev() As Double
            Get
                Top_Elev = _Top_Elev
            End Get
            Set(value As Double)
                _Top_Elev = value
            End Set
        End Property
        Public Property Bot_Elev() As Double
            Get
                Bot_Elev = _Bot_Elev
            End Get
            Set(value As Double)
                _Bot_Elev = value
            End Set
        End Property
        Public Property Area() As Double
            Get
                Area = _Area
            End Get
            Set(value As Double)
                _Area = value
            End Set
        End Property
        Public Property WtUni() As Double
            Get
                WtUni = _WtUni
            End Get
            Set(value As Double)
                _WtUni = value
            End Set
        End Property
        Public Property Type() As String
            Get
                Type = _Type
            End Get
            Set(value As String)
                _Type = value
            End Set
        End Property
        ''' <summary>
        ''' The parameters share names with the private fields and hide them here, so the body
        ''' assigns through the properties. Writing "_Desc = _Desc" instead would only assign the
        ''' parameter to itself.
        ''' </summary>
        Public Sub Add(ByVal _Desc As String, _
                       ByVal _Top_Elev As Double, _
                       ByVal _Bot_Elev As Double, _
                       ByVal _Area As Double, _
                       ByVal _WtUni As Double, _
                       ByVal _Type As String)

            Desc = _Desc
            Top_Elev = _Top_Elev
            Bot_Elev = _Bot_Elev
            Area = _Area
            WtUni = _WtUni
            Type = _Type

        End Sub
    End Class
    '---------------------------------------------------------------------------------------------
    Public Class clsGenAttachUni_Collection
        Inherits System.Collections.CollectionBase

        '   Special output variables to position component in tank
        Public Elev_Adj As Double

        '-------------------------------------------------------------------------------------------------------------------
        Public Sub Add(ByVal Inst As clsGenAttachUni)

            '   Adds the instance to the collection

            Me.List.Add(Inst)

        End Sub
        '---------------------------------------------------------------------------------------------
        Public Sub Add(ByVal _Desc As String, _
                       ByVal _Top_Elev As Double, _
                       ByVal _Bot_Elev As Double, _
                       ByVal _Area As Double, _
                       ByVal _WtUni As Double, _
                       ByVal _Type As String)

            '   Adds a new instance to the collection with the variables given below 

            Dim New_Cyl As New clsGenAttachUni

            ' A new object is built on every call, so entries added this way never share a
            ' reference.
            New_Cyl.Add(_Desc, _Top_Elev, _Bot_Elev, _Area, _WtUni, _Type)

            ' Add(Inst) stores the caller's object itself, so later changes the caller makes to
            ' Inst show up in the collection.
            Me.List.Add(New_Cyl)

        End Sub
        '---------------------------------------------------------------------------------------------
        Public Sub Remove(ByVal index As Integer)

            '   Check to ensure index in collection is valid
            If index > Me.Count - 1 Or index < 0 Then
                ' An out-of-range index shows a message and returns; nothing is removed and no
                ' exception reaches the caller.
                System.Windows.Forms.MessageBox.Show("Index Not valid!")
                Exit Sub
            End If

            '   Remove Item from collection
            Me.List.RemoveAt(index)

        End Sub
        '--------------------------------------------------------------------------------------------
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsGenAttachUni

            ' Returns a specific member of the collection when requested

            Get
                ' DirectCast throws if the stored object is not a clsGenAttachUni. The
                ' CollectionBase list throws for an index outside 0 to Count-1.
                Return DirectCast(Me.List.Item(index), clsGenAttachUni)
            End Get

        End Property
        '------------------------------------------------------------------------------------------------------------
        Public Sub FileIO(ByVal Variable As String, _
                          ByVal objSR As System.IO.StreamReader, _
                          ByVal objSW As System.IO.StreamWriter, _
                          ByVal ReadOrWrite As String, _
                          Optional ByVal Extract As Boolean = False, _
                          Optional ByVal TopEl As Double = 0, _
                          Optional ByVal BotEl As Double = 0)

            ' The same code path both reads and writes: first a count line keyed
            ' Variable_GenAttachUni_NUM, then six lines per item keyed
            ' Variable_GenAttachUni_{n}_FIELD. ReadOrWrite is compared exactly against "READ" and
            ' "WRITE".
            Try

                '------------
                '   NUMBER
                '------------
                '   Clear collection if loading from file

                If ReadOrWrite = "READ" Then
                    ' Reading replaces the contents, so items from an earlier load do not mix with
                    ' the file's items.
                    Me.Clear()
                End If

                '   Create generic variable name
                Dim VarMain As String = Variable & "_GenAttachUni_NUM"

                '   Determine number of instances to be written
                Dim NumObject As Integer = Me.List.Count

                '   If extracting a finite number of items, alter NumObject
                Dim DoReadInst As New ArrayList
                ' Extraction builds one True/False flag per list item in DoReadInst and counts the
                ' Trues, so the count line matches the number of item blocks that follow. When
                ' reading, the list was just cleared, so this loop does not run.
                If Extract = True Then
                    '   Extracting data
                    NumObject = 0
                    For j As Integer = 0 To Me.List.Count - 1
                        '-----------------------------------------------
                        '   Logic to determine if instance should be written
                        '-----------------------------------------------
                        Dim GABC As clsGenAttachUni = DirectCast(Me.List.Item(j), clsGenAttachUni)

                        ' GABC refers to the stored object itself, so any clamping below changes
                        ' the collection permanently, not only the written file.
                        With GABC

                            ' Example with window 20 to 10: an item from 22 to 21 starts above the
                            ' window and is dropped here. An item from 9 to 5 is dropped by the
                            ' next test.
                            If .Bot_Elev > TopEl Then
                                DoReadInst.Add(False)
                            ElseIf .Top_Elev < BotEl Then
                                DoReadInst.Add(False)
                            ' This branch covers an item that spans the whole window, for example
                            ' 25 to 5, which is clamped to 20 to 10.
                            ElseIf .Top_Elev >= TopEl And .Bot_Elev <= BotEl Then
                                ' "Not Top <= TopEl" means Top > TopEl, so a top exactly at the
                                ' limit is left alone.
                                If Not .Top_Elev <= TopEl Then
                                    .Top_Elev = TopEl
                                End If
                                If Not .Bot_Elev >= BotEl Then
                                    .Bot_Elev = BotEl
                                End If
                                DoReadInst.Add(True)
                            ' An item that pokes out only above the window, for example 25 to 15,
                            ' has only its top cut to 20.
                            ElseIf .Top_Elev >= TopEl And .Bot_Elev > BotEl Then
                                If .Top_Elev > TopEl Then
                                    .Top_Elev = TopEl
                                End If
                                DoReadInst.Add(True)
                            ' An item that pokes out only below the window, for example 15 to 5,
                            ' has its bottom raised to 10.
                            ElseIf .Top_Elev < TopEl And .Bot_Elev <= BotEl Then
                                '   This item partially falls within of bounds of the extraction range
                                '   adjust top and bottom elevations of insulation so data
                                '   only falls within the specified range
                                If .Bot_Elev < BotEl Then
                                    .Bot_Elev = BotEl
                                End If
                                DoReadInst.Add(True)
                            ' An item fully inside the window, for example 18 to 12, is kept as
                            ' is.
                            ElseIf .Top_Elev <= TopEl And .Bot_Elev >= BotEl Then
                                '   Item completely within bounds of specified range
                                '   No adjustment needed
                                DoReadInst.Add(True)
                            Else
                                ' This branch is not reached by the comparisons above for finite
                                ' elevations. It exists so that every item still gets one flag and
                                ' the flags stay aligned with the list indices.
                                DoReadInst.Add(False)
                            End If

                        End With

                        '   Determine whether or not to add to counter
                        If DoReadInst(DoReadInst.Count - 1) = True Then
                            ' NumObject becomes the number of kept items, and that number is what
                            ' the count line records.
                            NumObject = NumObject + 1
                        End If

                    Next
                End If

                '   Read/write to file
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, VarMain, NumObject, 0)

                '   Alter length of DoReadInst to reflect number of instances that will be read
                If ReadOrWrite = "READ" Or (ReadOrWrite = "WRITE" And Not Extract) Then
                    ' On READ, and on a WRITE without extraction, every slot from 0 to NumObject-1
                    ' is flagged True, so all items go through.
                    For j As Integer = 0 To NumObject - 1
                        DoReadInst.Add(True)
                    Next
                End If

                '   Initiate Count
                Dim Count = -1
                ' An extracting WRITE walks the whole list, and the flags skip the excluded items.
                ' Count numbers only the kept items, so with flags T,F,T the file gets blocks _0_
                ' and _1_ and no gaps. A later READ relies on that numbering.
                If ReadOrWrite = "WRITE" And Extract = True Then
                    '   Change to number of elements in instance
                    NumObject = Me.List.Count
                End If
                For i As Integer = 0 To NumObject - 1

                    '   Create new instance of clsload
                    Dim New_Load As New clsGenAttachUni

                    '   Retrieve instance of load if writing to file
                    If ReadOrWrite = "WRITE" Then
                        ' When writing, the existing item is used. When reading, the fresh
                        ' New_Load is filled and then added.
                        New_Load = DirectCast(Me.List.Item(i), clsGenAttachUni)
                    End If

                    With New_Load

                        If DoReadInst(i) = True Then

                            '-------------------------------------------
                            '   Read/Write Items specific to instance
                            '-------------------------------------------
                            '   Increment count only if instance data is actually being read or written
                            Count = Count + 1
                            ' StrInt(Count) puts the running index into the key prefix of every
                            ' field of this item.
                            VarMain = Variable & "_GenAttachUni_" & MecaGeneral.StrInt(Count) & "_"

                            ' The six fields must stay in this order and keep these keys, because
                            ' reading uses the same calls to pull the values back.
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, VarMain & "DESC", .Desc, "")
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, VarMain & "TOP_ELEV", .Top_Elev, 0)
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, VarMain & "BOT_ELEV", .Bot_Elev, 0)
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, VarMain & "AREA", .Area, 0)
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, VarMain & "WTUni", .WtUni, 0)
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, VarMain & "TYPE", .Type, 0)

                        End If

                    End With

                    '   Add New Cylinder to Collection if reading data
                    If ReadOrWrite = "READ" Then
                        ' Every loop pass on READ adds an item, in file order, after its fields
                        ' are filled.
                        Me.Add(New_Load)
                    End If

                Next

            Catch ex As Exception

                Throw ex

            End Try

        End Sub
        '-------------------------------------------------------------------------------------------------------------------
        Public Sub Wt_COG(ByRef output As MecaOutput.clsOutput_Collection, _
                          ByRef Wt As Double, _
                          ByRef COG As Double, _
                          ByRef TOC As MecaOutput.clsTOC_Collection, _
                          ByRef Loads As MembJointLoads.clsRisMembJointLoad_Collection, _
                          ByVal _Units As String, _
                          ByVal LoadType As String, _
                          ByVal LoadFac As Double)

            ' Wt and COG are ByRef results, reset first. Only items whose Type equals LoadType
            ' count. Each one adds a uniform member load to Loads, and then a summary line and a
            ' table are appended to output.
            Try

                '   Initialize values
                Wt = 0
                COG = 0

                Dim Num_Cyls As Integer = Me.List.Count
                ' With an empty collection the method returns with Wt and COG at 0, and nothing is
                ' added to output or Loads.
                If Not Num_Cyls > 0 Then Exit Sub

                '   Initialize variables
                Dim AdjTop As New ArrayList
                Dim AdjBot As New ArrayList
                Dim Area As New ArrayList
                Dim Wt_Elem As New ArrayList
                Dim DescList As New ArrayList
                Dim L_WtUni As New ArrayList
                Dim L_Area As New ArrayList
                Dim L_COG_Elev As New ArrayList

                '   Extract material properties
                For Each Gen As clsGenAttachUni In Me.List

                    With Gen

                        '   Ensure load matches the load type being read
                        If Not .Type = LoadType Then
                            ' The comparison is exact and case-sensitive. A non-matching item
                            ' jumps past the sums and contributes nothing.
                            GoTo Skip
                        End If

                        '   Only calculate weight of riser if weight has been defined
                        If .WtUni > 0 Or (.Area > 0 And UCase(LoadType) = UCase(.Type)) Then

                            '   Calculate properties of current instance
                            Dim El_Len As Double = LoadFac * .WtUni * (.Top_Elev - .Bot_Elev)
                            ' The centre of a uniform load is the midpoint. Example: LoadFac 1.2,
                            ' WtUni 0.5, from 18.00 down to 17.33 gives a weight of 1.2·0.5·0.67 =
                            ' 0.402 and a COG of 17.665.
                            Dim El_COG As Double = (.Top_Elev + .Bot_Elev) / 2

                            '   Add attributes of current instance to output collection
                            AdjTop.Add(.Top_Elev)
                            AdjBot.Add(.Bot_Elev)
                            L_COG_Elev.Add(El_COG)
                            L_WtUni.Add(.WtUni * LoadFac)
                            ' Descriptions are cut to 15 characters for the table only; the load
                            ' added to Loads keeps the full text.
                            DescList.Add(Left(.Desc, 15))
                            Area.Add(.Area)
                            Wt_Elem.Add(El_Len)

                            '   Keep running total of total weight
                            Wt = Wt + El_Len
                            ' COG first collects the moment, the sum of weight times midpoint. It
                            ' becomes an elevation only after the division by the total Wt below.
                            COG = COG + El_Len * El_COG

                            '   Add load to Risers collection
                            Loads.AddMembUni_lb_per_ft(.Desc, .Top_Elev, .Bot_Elev, .WtUni * LoadFac, .Type, .WtUni * LoadFac)

                        End If

                    End With

Skip:

                Next

                '   Calculate center of gravity
                COG = COG / Wt

                ' The blank entries pad every column to the same length as DescList, so the Total
                ' row lines up. The Area list is collected but not tabulated.
                DescList.Add(("Total"))
                AdjTop.Add((""))
                AdjBot.Add((""))
                L_WtUni.Add((""))
                ' The summed Wt_Elem equals Wt, because both are built from the same El_Len
                ' values.
                Wt_Elem.Add(MecaFunctions.Arraylist_Summation(Wt_Elem))
                L_COG_Elev.Add(COG)

                '   Format units
                Dim Wt_Overall_Str As String = MecaUnits.Unit_Wt.SendStrToForm(Wt, _Units, True, False)
                Dim COG_Overall_Str As String = MecaUnits.Unit_Elev.SendStrToForm(COG, "ENGLISH", True, False)

                '   Write weight and COG to output
                output.AddWtCog("General Attach Uniform (" & LoadType & ", Factor = " & LoadFac.ToString & ")", Wt, COG, TOC)

                '   Tabulate Weight and COG calculations
                Dim Tab_Wt As New MecaTables.clsTableData
                With Tab_Wt
                    .Cols.AddCol("Description", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Left, DescList, "ENGLISH", _Units)
                    .Cols.AddCol("El Top", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, AdjTop, "ENGLISH", _Units)
                    .Cols.AddCol("El Bot", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, AdjBot, "ENGLISH", _Units)
                    .Cols.AddCol("El COG", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_COG_Elev, "ENGLISH", _Units)
                    .Cols.AddCol("Lin Wt", "", MecaUnits.Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, L_WtUni, "ENGLISH", _Units)
                    .Cols.AddCol("Tot Wt", "", MecaUnits.Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, Wt_Elem, "ENGLISH", _Units)
                    .SetAll("", "", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, False, True, True, HorizontalAlignment.Left, False)
                End With
                ' The table comes after the weight/COG summary line that AddWtCog wrote.
                output.AddTable(Tab_Wt, Nothing)
                output.AddBlank()

            Catch ex As Exception
                Throw ex
            End Try

        End Sub
        '------------------------------------------------------------------------------------------------------------

        Public Function Generate_Output(ByRef TOC As MecaOutput.clsTOC_Collection, _
                                        ByVal _Units As String) As MecaOutput.clsOutput_Collection

            '   Output general attachment weight
            Dim output As New MecaOutput.clsOutput_Collection

            ' Lists every item of every load type, with the unfactored linear weight. The printed
            ' elevations are shifted by Elev_Adj, so with Elev_Adj = 100 an item at 18 shows 118;
            ' the stored values stay unchanged.
            Try

                Dim GenAttachElement As clsGenAttachUni

                '   Initialize variables for table creation
                Dim Desc As New ArrayList
                Dim Top_Elev As New ArrayList
                Dim Bot_Elev As New ArrayList
                Dim Area As New ArrayList
                Dim WtUni As New ArrayList
                Dim GA_Type As New ArrayList

                '   Load collection of items into tables
                For i = 0 To Me.List.Count - 1

                    GenAttachElement = DirectCast(Me.List.Item(i), clsGenAttachUni)

                    With GenAttachElement

                        Desc.Add(.Desc)
                        Top_Elev.Add(.Top_Elev + Elev_Adj)
                        Bot_Elev.Add(.Bot_Elev + Elev_Adj)
                        Area.Add(.Area)
                        WtUni.Add(.WtUni)
                        GA_Type.Add(.Type)

                    End With

                Next

                Dim Tab_GenAttachUni As New MecaLibrary.MecaTables.clsTableData

                '   Write Tables
                With Tab_GenAttachUni
                    .Cols.AddCol("Description", "", MecaLibrary.MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, Desc, "ENGLISH", _Units)
                    .Cols.AddCol("Top Elev", "", MecaLibrary.MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Top_Elev, "ENGLISH", _Units)
                    .Cols.AddCol("Bot Elev", "", MecaLibrary.MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Bot_Elev, "ENGLISH", _Units)
                    .Cols.AddCol("Area", "", MecaLibrary.MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Area, "ENGLISH", _Units)
                    .Cols.AddCol("Lin Wt", "", MecaLibrary.MecaUnits.Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, WtUni, "ENGLISH", _Units)
                    .Cols.AddCol("Type", "", MecaLibrary.MecaUnits.Unit_String, HorizontalAlignment.Right, HorizontalAlignment.Center, GA_Type, "ENGLISH", _Units)
                    .SetAll("    General Attachment Uniform", "General Attachment Uniform", "", 4, 80, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)
                End With
                output.AddTable(Tab_GenAttachUni, Nothing)
                output.AddBlank()

                ' Setting these locals to Nothing does not affect the output, which already holds
                ' the table.
                GenAttachElement = Nothing
                Tab_GenAttachUni = Nothing

                Return output

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        '-------------------------------------------------------------------
        Public Function Arraylist_Elev() As ArrayList

            ' Returns a flat list of two entries per item, top then bottom, in collection order,
            ' without Elev_Adj. Three items give six entries.
            Dim Elev As New ArrayList

            Try
                For k = 0 To Me.List.Count - 1

                    Dim GenAttach As clsGenAttachUni = DirectCast(Me.List.Item(k), clsGenAttachUni)

                    With GenAttach

                        Elev.Add(.Top_Elev)
                        Elev.Add(.Bot_Elev)

                    End With

                Next
                Return Elev
            Catch ex As Exception
                Throw ex
            End Try

        End Function
        '-----------------------------------------------------------------------------------------------
        Public Function WindArea(ByRef RisElems As Riser_Elements.clsRisElem_Collection, _
                                 ByVal Units As String) As MecaOutput.clsOutput_Collection

            '   Identify elements within riser collection that will be attached to the wind area element
            Dim output As New MecaOutput.clsOutput_Collection

            ' For each item above grade, the riser element whose top elevation matches the item's
            ' top marks the first element. The element whose top matches the item's bottom marks
            ' the end, exclusive. The item's area is added to the elements in between. With an
            ' empty collection the returned output is empty.
            Try

                If Me.List.Count > 0 Then

                    Dim Desc As New ArrayList
                    Dim ElTop As New ArrayList
                    Dim ElBot As New ArrayList
                    Dim WindArea_Vals As New ArrayList

                    For Each GA_Uni As clsGenAttachUni In Me.List

                        With GA_Uni

                            '   Ensure Attachment is not under grade
                            If .Top_Elev <= 0 Then
                                GoTo Skip
                            End If

                            '   Find elements within the attachment height
                            Dim ElemTop As Integer
                            ' These Dims have no initializer, so in VB they keep their value
                            ' across passes of the outer loop. If no element elevation matches,
                            ' the previous item's index, or 0 for the first item, is used.
                            Dim ElemBot As Integer

                            For i = 0 To RisElems.Count - 1

                                Dim RisEl As Riser_Elements.clsRisElem = DirectCast(RisElems(i), Riser_Elements.clsRisElem)

                                '   Declare variables for readability
                                Dim WindAreaElem As Module_WindAreas.clsWindArea = DirectCast(RisEl.WindAreas, Module_WindAreas.clsWindArea)
                                Dim El_Top As Double = RisEl.Elev
                                Dim El_Bot As Double = RisElems.ElBot(RisEl)

                                '   Identify elements where intersect occurs
                                If MecaFunctions.ElevMatch(.Top_Elev, El_Top) Then
                                    ElemTop = i
                                End If
                                If MecaFunctions.ElevMatch(.Bot_Elev, El_Top) Then
                                    ElemBot = i
                                End If

                            Next

                            '   If the weight applies all the way to the bottom of the existing tank
                            If .Bot_Elev = 0 Then
                                ' A bottom exactly at 0 extends the range through the last
                                ' element, since the loop stops at ElemBot-1.
                                ElemBot = RisElems.Count
                            End If

                            '   Assign projected area to each wind area element
                            For i = ElemTop To ElemBot - 1

                                Dim RisEl As Riser_Elements.clsRisElem = DirectCast(RisElems(i), Riser_Elements.clsRisElem)
                                Dim WindAreaElem As Module_WindAreas.clsWindArea = DirectCast(RisEl.WindAreas, Module_WindAreas.clsWindArea)

                                '   Add projected area of attachment onto the wind area of the current element
                                WindAreaElem.Attach = WindAreaElem.Attach + .Area

                            Next

                        End With

Skip:

                        '   Insert information into table
                        Desc.Add(GA_Uni.Top_Elev)
                        ' The three lists feed the table's columns in order: Desc holds the tops,
                        ' ElTop holds the bottoms and ElBot holds the areas.
                        ElTop.Add(GA_Uni.Bot_Elev)
                        ElBot.Add(GA_Uni.Area)

                    Next

                    '   Tabulate General Attachment (Uniform) Items
                    Dim tab_Wind As New MecaTables.clsTableData
                    With tab_Wind
                        .Cols.AddCol("Elev Top", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Desc, "ENGLISH", Units)
                        .Cols.AddCol("Elev Bot", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ElTop, "ENGLISH", Units)
                        .Cols.AddCol("Wind Area", "", MecaUnits.Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, ElBot, "ENGLISH", Units)
                        .SetAll("    General Attachment (Uniform)", "Wind Area: General Attachment (Uniform)", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, False, HorizontalAlignment.Left, False)
                    End With
                    Dim TOC As New MecaOutput.clsTOC_Collection
                    output.AddTable(tab_Wind, Nothing)
                    output.AddBlank()

                End If

                Return output

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        '-------------------------------------------------------------------------------------------------------------------
        Public Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)

            ' Legacy import: the method finds the "ext attach" keyword line, skips the '*' comment
            ' lines, then reads a count and that many comma-delimited records. Records from
            ' version 5104 on carry a sixth field, the load type. If the keyword is missing the
            ' collection is left untouched, and the file is closed in both cases.
            Try

                '   Read data into file according to version being read
                Dim IOline As String
                Dim keyword As Short
                Dim Num_GenAttach As Integer

                Dim fileindex As Integer = FreeFile()

                FileOpen(fileindex, filename, OpenMode.Input)
                ' Seek to position 1 starts the keyword search at the start of the file.
                Seek(fileindex, 1)

                ' findkeyword takes a ByRef Short, so the Integer file number is copied into a
                ' Short and copied back afterwards.
                Dim index As Short = fileindex
                ' The third argument receives the status, not a keyword: 99 means the search
                ' reached the end of the file without a match.
                findkeyword(index, "ext attach", keyword)
                fileindex = index
                If keyword <> 99 Then

                    ' The loop ends on the first line that does not start with '*', and that line
                    ' is taken as the item count.
                    Do
                        IOline = LineInput(fileindex)
                        IOline = LTrim(RTrim(IOline))
                    Loop While Left$(IOline, 1) = "*"

                    ' The collection is cleared only after the keyword has been found, so a file
                    ' without the section keeps the existing items.
                    Dim _Desc As String = ""
                    Dim _Type As String = ""
                    '   Clear collection if reading values from file
                    Me.Clear()

                    ' Val reads the leading number, for example "3" gives 3. Text with no leading
                    ' number gives 0, so no records are read.
                    Num_GenAttach = Val(IOline)
                    For i As Integer = 1 To Num_GenAttach

                        '   Declare variables
                        Input(fileindex, _Desc)         '   Description
                        Dim El_Top As Double
                        Input(fileindex, El_Top)        '   El_top
                        Dim El_Bot As Double
                        Input(fileindex, El_Bot)        ' El_bot
                        Dim _Area As Double
                        Input(fileindex, _Area)         ' _Area
                        Dim Wt As Double
                        Input(fileindex, Wt)            ' Weight

                        '   Input load type/name
                        If versionnum >= 5104 Then
                            '   Newer versions include the load type as a variable
                            Input(fileindex, _Type)
                        Else
                            '   Older versions only include dead load weights
                            _Type = "DEAD"
                        End If
                        ' Normalizing the type lets "Dead", "dead load" and similar spellings
                        ' match the exact comparison in Wt_COG.
                        _Type = LoadTypeCleanup(_Type)

                        '   Add generalized attachment to collection
                        Me.Add(_Desc, El_Top, El_Bot, _Area, Wt, _Type)

                    Next
                End If

                '   Close file
                FileClose(fileindex)

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        '---------------------------------------------------------------------------------------------
        Private FirstChar As String
        ''' <summary>
        ''' These fields only hold the scan state of the last findkeyword call; no other member of
        ''' the class reads them.
        ''' </summary>
        Private LineStripped As String
        Private FoundKeyword As String
        Private LineRead As String
        Private LineLen As Short

        Public Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
            ' Reads line by line from the current file position. A line whose first non-blank
            ' character, after quote stripping, is "=" names a keyword. The match trims both sides
            ' and ignores case, so "= Ext Attach" matches "ext attach". On a match the file is
            ' left just after that line for the caller to read on.
            Try

                retval = 0
                Do
                    LineRead = LineInput(index)
                    LineStripped = MecaFileIO.StripQuotesEnds(LineRead)
                    FirstChar = Left$(LTrim(LineStripped), 1)
                    If FirstChar = "=" Then
                        ' Removes the "=" and the surrounding spaces, leaving only the keyword
                        ' text.
                        LineStripped = RTrim(LTrim(Right$(LineStripped, Len(LineStripped) - 1)))
                        LineLen = Len(LineStripped)
                        ' Right$ with the full length returns the whole stripped text.
                        FoundKeyword = Right$(LineStripped, LineLen)
                        If UCase(Trim(FoundKeyword)) = UCase(Trim(keyword)) Then Exit Sub
                    End If
                Loop Until EOF(index)

                ' A match on the file's last line exits before this point, so retval stays 0 in
                ' that case as well.
                If EOF(index) Then retval = 99

            Catch ex As Exception
                Throw ex
            End Try

        End Sub
        ''' <summary>
        ''' Returns the user's roaming application-data folder with a fixed subfolder name appended.
        ''' </summary>
        Private ReadOnly Property getAppDataPath As String
            Get
                Return System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData).ToString & "\BribeLor"
            End Get
        End Property
        ''' <summary>
        ''' Maps on the first four characters, upper-cased, to a canonical name. "seismic" becomes
        ''' "SEISMIC" and "Live load" becomes "LIVE". Any other text, such as "USER1", is returned
        ''' unchanged, and strings shorter than four characters are compared whole.
        ''' </summary>
        Public Function LoadTypeCleanup(LoadType As String) As String

            LoadTypeCleanup = ""

            Try

                Dim uCaseLoadTypeStr As String = UCase(Left(LoadType, 4))

                If uCaseLoadTypeStr = "DEAD" Then
                    LoadTypeCleanup = "DEAD"
                ElseIf uCaseLoadTypeStr = "LIVE" Then
                    LoadTypeCleanup = "LIVE"
                ElseIf uCaseLoadTypeStr = "OPER" Then
                    LoadTypeCleanup = "OPER"
                ElseIf uCaseLoadTypeStr = "WIND" Then
                    LoadTypeCleanup = "WIND"
                ElseIf uCaseLoadTypeStr = "SEIS" Then
                    LoadTypeCleanup = "SEISMIC"
                Else
                    LoadTypeCleanup = LoadType
                End If

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        '---------------------------------------------------------------------------------------------
    End Class
   
End Module
