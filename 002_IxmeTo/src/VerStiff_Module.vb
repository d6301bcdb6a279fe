' Models vertical stiffeners on a shell as elevation spans, each with plate depth, thickness,
' quantity, shape factor and orientation, and keeps them in a typed collection. The collection
' saves and loads them as keyed entries through LineIO. Before writing, it can clip each stiffener
' to an elevation window. It can also load them from an older text layout found by keyword. For
' reporting, Delete_Zeros first drops entries whose top and bottom are both zero. Wt_COG then
' totals weight and a weight-averaged centre of gravity and feeds each span's linear load to the
' riser mass collection, while Generate_Output builds a plain input table; both shift reported
' elevations by Elev_Adj.
Imports MecaLibrary
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions

Public Module VerStiff_Module
    ''' <summary>
    ''' One stiffener group running from Bot_Elev up to Top_Elev. Its elevations are stored relative
    ''' to its shell segment; the collection's Elev_Adj is added only when results are reported.
    ''' </summary>
    Public Class clsVerStiff
        Private _Top_Elev As Double
        Private _Bot_Elev As Double
        Private _Depth As Double
        Private _Thk As Double
        Private _Qty As Integer
        Private _Shape_Fac As Double
        ''' <summary>
        ''' Persisted by FileIO through ArrayListIO. Nothing in this class adds to it, so it only
        ''' holds what callers or a file read put there.
        ''' </summary>
        Private _OrientalList As ArrayList = New ArrayList
        ''' <summary>
        ''' Public field with a ready default instance, so FileIO can write the stiffener profile
        ''' fields without a null check failing on new stiffeners; the Stiffener property exposes
        ''' this same field.
        ''' </summary>
        Public _Stiffener As MecaLibrary.Stiffening_Rings.clsStiffener = New MecaLibrary.Stiffening_Rings.clsStiffener 'Added 5.2.96
        Public _Rectangles As MecaLibrary.Module_Rectangle.clsRectangle_Collection = New MecaLibrary.Module_Rectangle.clsRectangle_Collection  'Custom cross-sectional area
        Public _Dim_Collection As MecaLibrary.Module_Eyeshot.clsLinearDimCollection = New MecaLibrary.Module_Eyeshot.clsLinearDimCollection
        '------- Custom ---------------
        Private _Orientation As Double

        '************************************************************
        '*  Members
        '************************************************************


        Public Property Top_Elev() As Double
            Get
                Return _Top_Elev
            End Get
            Set(ByVal Value As Double)
                _Top_Elev = Value
            End Set
        End Property

        Public Property Bot_Elev() As Double
            Get
                Return _Bot_Elev
            End Get
            Set(ByVal Value As Double)
                _Bot_Elev = Value
            End Set
        End Property

        Public Property Depth() As Double
            Get
                Return _Depth
            End Get
            Set(ByVal Value As Double)
                _Depth = Value
            End Set
        End Property

        Public Property Thk() As Double
            Get
                Return _Thk
            End Get
            Set(ByVal Value As Double)
                _Thk = Value
            End Set
        End Property
        Public Property Qty() As Integer
            Get
                Return _Qty
            End Get
            Set(ByVal Value As Integer)
                _Qty = Value
            End Set
        End Property
        Public Property Shape_Fac() As Double
            Get
                Return _Shape_Fac
            End Get
            Set(ByVal Value As Double)
                _Shape_Fac = Value
            End Set
        End Property

        Public Property Stiffener() As MecaLibrary.Stiffening_Rings.clsStiffener
            Get
                Return _Stiffener
            End Get
            Set(ByVal Value As MecaLibrary.Stiffening_Rings.clsStiffener)
                _Stiffener = Value
            End Set
        End Property
        Public Property Rectangles() As MecaLibrary.Module_Rectangle.clsRectangle_Collection
            Get
                Return _Rectangles
            End Get
            Set(ByVal Value As MecaLibrary.Module_Rectangle.clsRectangle_Collection)
                _Rectangles = Value
            End Set
        End Property
        Public Property Dim_Collection() As MecaLibrary.Module_Eyeshot.clsLinearDimCollection
            Get
                Return _Dim_Collection
            End Get
            Set(ByVal Value As MecaLibrary.Module_Eyeshot.clsLinearDimCollection)
                _Dim_Collection = Value
            End Set
        End Property
        Public Property OrientalList As ArrayList
            Get
                Return _OrientalList
            End Get
            Set(ByVal Value As ArrayList)
                _OrientalList = Value
            End Set
        End Property
        Public Property Orientation As Double
            Get
                Return _Orientation
            End Get
            Set(value As Double)
                _Orientation = value
            End Set
        End Property
        '************************************************************
        '*  Methods
        '************************************************************


        Sub Add(ByVal _Top_Elev As Double, _Bot_Elev As Double, _Depth As Double, _Thk As Double, _Qty As Integer, _Shape_Fac As Double, _Orientation As Double)
            ' The parameters share names with the private fields and hide them inside this method,
            ' so values must go through the properties; writing _Depth = _Depth here would only
            ' assign the parameter to itself.
            Depth = _Depth
            Top_Elev = _Top_Elev
            Bot_Elev = _Bot_Elev
            Thk = _Thk
            Qty = _Qty
            Shape_Fac = _Shape_Fac
            Orientation = _Orientation
        End Sub

        ''' <summary>
        ''' Half-open span test that excludes the bottom and includes the top. With Top 10 and Bot
        ''' 5, Elev 5 gives False and Elev 10 gives True, so two stacked stiffeners sharing the
        ''' boundary 5 never both claim it.
        ''' </summary>
        Function Elev_In_VerStiff(Elev As Double) As Boolean
            If Elev <= Top_Elev And Elev > Bot_Elev Then
                Return True
            Else
                Return False
            End If
        End Function

    End Class

    ''' <summary>
    ''' Ordered list of clsVerStiff with file persistence, weight and centre-of-gravity reporting,
    ''' and an input table; several reporting methods change the list by deleting zero entries
    ''' first.
    ''' </summary>
    Public Class clsVerStiff_Collection
        Inherits CollectionBase

        ''' <summary>
        ''' Added to the final COG in Wt_COG and to both elevation columns in Generate_Output. It is
        ''' not applied to the per-row elevations of the Wt_COG table, to the loads sent to
        ''' RisMasses, or to Arraylist_Elev.
        ''' </summary>
        Public Elev_Adj As Double  'Rise: Difference in elevation between top of shell and shell segment containing current ring

        Public Sub Add(ByVal Inst As clsVerStiff)
            Me.List.Add(Inst)
        End Sub

        ''' <summary>
        ''' Convenience overload that builds and fills a new instance, so callers need not create
        ''' clsVerStiff themselves.
        ''' </summary>
        Public Sub Add(ByVal _Top_Elev As Double, _Bot_Elev As Double, _Depth As Double, _Thk As Double, _Qty As Integer, _Shape_Fac As Double, _Orientation As Double)
            Dim NewInst As clsVerStiff = New clsVerStiff
            NewInst.Add(_Top_Elev, _Bot_Elev, _Depth, _Thk, _Qty, _Shape_Fac, _Orientation)
            Me.List.Add(NewInst)
        End Sub

        ''' <summary>
        ''' An out-of-range index shows a message box and removes nothing, instead of raising an
        ''' error to the caller.
        ''' </summary>
        Public Sub Remove(ByVal index As Integer)
            ' Check to see if there is an object at the suppplied index.
            If index > Count - 1 Or index < 0 Then
                System.Windows.Forms.MessageBox.Show("Index Not valid!")
            Else
                List.RemoveAt(index)
            End If
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As clsVerStiff
            Get
                ' The appropriate item is retrieved from the List object and
                ' explicitly cast to the clsVerStiff type, then returned to the 
                ' caller.
                If (index + 1) > Me.List.Count Then
                End If
                ' An index beyond the list raises from the underlying CollectionBase list rather
                ' than returning Nothing.
                Return CType(Me.List.Item(index), clsVerStiff)
            End Get
        End Property

        ''' <summary>
        ''' One routine serves both directions: ReadOrWrite is "READ" or "WRITE", and the same
        ''' LineIO sequence either fills or emits each value. With Extract set on WRITE, only
        ''' stiffeners overlapping TopEl..BotEl are written, clipped to that window, and renumbered
        ''' from 0.
        ''' </summary>
        Public Sub FileIO(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String, Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)
            Try
                Dim Var As String
                Dim NumInstances As Integer
                Dim ActiveArray As ArrayList
                Dim Counter As Integer

                '====== READ: Clear Collection  =================================
                If ReadOrWrite = "READ" Then Me.Clear()

                ' Key for the stiffener count, which is stored before any per-stiffener entry.
                Var = Variable & "_VerStiff_NUM"
                NumInstances = Me.List.Count
                ActiveArray = New ArrayList

                ' Extraction pass: builds ActiveArray with one flag per item in list order and
                ' counts the active ones. Clipping changes the stored instances themselves, so the
                ' collection keeps the clipped spans afterwards. Example with TopEl 50 and BotEl
                ' 20: a span 60..10 becomes 50..20; 60..30 becomes 50..30; 40..10 becomes 40..20;
                ' 45..25 is kept unchanged; 80..55 is skipped.
                If Extract Then
                    NumInstances = 0
                    For i = 0 To Me.List.Count - 1
                        With CType(Me.List.Item(i), clsVerStiff)

                            'Conditions 1-4 - Structure completely outside region of interest
                            '--------------------------------------------------------------------
                            If .Bot_Elev > TopEl Then
                                ' Lies entirely above the window. A bottom exactly equal to TopEl
                                ' is not caught here: with Bot 50, Top 60 and TopEl 50, a later
                                ' branch clips the span to 50..50 and marks it active.
                                ActiveArray.Add(False)
                            ' Lies entirely below the window.
                            ElseIf .Top_Elev < BotEl Then
                                ActiveArray.Add(False)
                                '--------------------------------------------------------------------

                                'Conditions 5-8 - Structure completely blocks region of interest
                                '----------------------------------------------------------------
                            ElseIf .Top_Elev >= TopEl And .Bot_Elev <= BotEl Then
                                If .Top_Elev > TopEl Then .Top_Elev = TopEl
                                If .Bot_Elev < BotEl Then .Bot_Elev = BotEl
                                ActiveArray.Add(True)
                                '--------------------------------------------------------------------

                                'Conditions 9-11 - Partial intersection
                                '--------------------------------------------------------------------
                            ElseIf .Top_Elev >= TopEl And .Bot_Elev > BotEl Then
                                If .Top_Elev > TopEl Then .Top_Elev = TopEl
                                ActiveArray.Add(True)

                            ElseIf .Top_Elev < TopEl And .Bot_Elev <= BotEl Then
                                .Bot_Elev = BotEl
                                ActiveArray.Add(True)
                                '--------------------------------------------------------------------
                                'Condition 12 - Structure completely contains region of interest
                                '--------------------------------------------------------------------
                            ElseIf .Top_Elev <= TopEl And .Bot_Elev >= BotEl Then
                                ActiveArray.Add(True)
                            Else
                                ' The branches above cover every ordering of comparable numbers,
                                ' so this is reached only when every comparison is false, as with
                                ' NaN elevations.
                                ActiveArray.Add(False)
                            End If

                            ' Reads back the flag just added; ActiveArray holds Objects, so this
                            ' comparison relies on late-bound conversion.
                            If ActiveArray.Item(ActiveArray.Count - 1) = True Then NumInstances = NumInstances + 1
                        End With
                    Next i
                End If

                ' On WRITE this emits the active count; on READ the loop below runs to whatever
                ' NumInstances holds after this call.
                LineIO(objSR, objSW, ReadOrWrite, Var, NumInstances)

                ' Outside extraction every item is written or read, so all flags are True. For
                ' READ, ActiveArray is still empty at this point, and the flags are sized to the
                ' count taken from the file.
                If ReadOrWrite = "READ" Or (ReadOrWrite = "WRITE" And Extract = False) Then
                    'restart array
                    For i = 0 To NumInstances - 1
                        ActiveArray.Add(True)
                    Next i
                End If

                ' Counter numbers only the active items, so keys stay consecutive: if items 0 and
                ' 2 are active, they are written as entries 0 and 1.
                Counter = -1
                ' The per-item loop must visit every item, because ActiveArray holds one flag per
                ' item; NumInstances held only the active count written above.
                If ReadOrWrite = "WRITE" And Extract = True Then NumInstances = Me.List.Count
                For i = 0 To NumInstances - 1
                    ' On READ this fresh instance is filled by the LineIO calls and appended
                    ' below; on WRITE it is replaced by the existing item.
                    Dim Inst As New clsVerStiff
                    If ReadOrWrite = "WRITE" Then
                        Inst = CType(Me.List.Item(i), clsVerStiff)
                    End If

                    With Inst
                        If ActiveArray.Item(i) = True Then
                            Counter = Counter + 1
                            Var = Variable & "_VerStiff_" & StrInt(Counter) & "_"

                            LineIO(objSR, objSW, ReadOrWrite, Var & "TOP_ELEV", .Top_Elev)
                            LineIO(objSR, objSW, ReadOrWrite, Var & "BOT_ELEV", .Bot_Elev)
                            ArrayListIO(objSR, objSW, ReadOrWrite, Var & "Orientation", .OrientalList, True)

                            LineIO(objSR, objSW, ReadOrWrite, Var & "DEPTH", .Depth)
                            LineIO(objSR, objSW, ReadOrWrite, Var & "THK", .Thk)
                            LineIO(objSR, objSW, ReadOrWrite, Var & "QTY", .Qty)
                            LineIO(objSR, objSW, ReadOrWrite, Var & "SHAPE_FAC", .Shape_Fac)
                            LineIO(objSR, objSW, ReadOrWrite, Var & "Orientation", .Orientation)

                            'Additional code added 5.2.96
                            If .Stiffener IsNot Nothing Then
                                ' Stiffener profile fields follow under the same key prefix, each
                                ' with the trailing argument passed as its default.
                                With .Stiffener
                                    LineIO(objSR, objSW, ReadOrWrite, Var & "Number", .Number) 'Practically destroys any the concept of convenient default values, but I wanted to have at least one field with a 0 default to prevent mosting existing stiffeners from being saved unintentionally.
                                    LineIO(objSR, objSW, ReadOrWrite, Var & "Country", .Country, "American")
                                    LineIO(objSR, objSW, ReadOrWrite, Var & "Shape", .Shape, "FLAT")

                                    LineIO(objSR, objSW, ReadOrWrite, Var & "Config", .Config, "Not Applicable")
                                    LineIO(objSR, objSW, ReadOrWrite, Var & "Size", .Size, "")
                                    LineIO(objSR, objSW, ReadOrWrite, Var & "Material", .Material, "A-36")
                                    LineIO(objSR, objSW, ReadOrWrite, Var & "Flat_Depth", .Flat_Depth, 3)
                                    LineIO(objSR, objSW, ReadOrWrite, Var & "Flat_Thk", .Flat_Thk, 5)
                                    ' Custom section rectangles are stored as a count followed by
                                    ' one block of Desc, Dx, Dy, Xc and Yc per rectangle.
                                    If .Custom IsNot Nothing Then
                                        With .Custom
                                            Dim Cnt As Integer = .Count
                                            LineIO(objSR, objSW, ReadOrWrite, Var & "Custom_Count", Cnt)
                                            For j = 0 To Cnt - 1
                                                With .Item(j)
                                                    Dim Var2 As String = "Custom_" & StrInt(j) & "_"
                                                    LineIO(objSR, objSW, ReadOrWrite, Var2 & "Desc", .Desc, "")
                                                    LineIO(objSR, objSW, ReadOrWrite, Var2 & "Dx", .Dx)
                                                    LineIO(objSR, objSW, ReadOrWrite, Var2 & "Dy", .Dy)
                                                    LineIO(objSR, objSW, ReadOrWrite, Var2 & "Xc", .Xc)
                                                    LineIO(objSR, objSW, ReadOrWrite, Var2 & "Yc", .Yc)
                                                End With
                                            Next
                                        End With
                                    End If
                                    ' Viewport settings are saved under the same per-stiffener
                                    ' prefix.
                                    .chg_Viewport.FileIO(Var, objSR, objSW, ReadOrWrite)
                                End With
                            End If

                        End If

                    End With

                    ' Loaded instances are appended in key order, so after READ the list index
                    ' matches the stored entry number.
                    If ReadOrWrite = "READ" Then Me.Add(Inst)

                Next i

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Wt and COG are returned ByRef. Wt is the summed stiffener weight, and COG is the
        ''' weight-averaged mid-height of the spans plus Elev_Adj. It also registers each span as a
        ''' uniform dead load in RisMasses, adds a summary line and a detail table to Output, and
        ''' first deletes zero entries from the collection.
        ''' </summary>
        Public Sub Wt_COG(ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection, ByRef Wt As Double, ByRef COG As Double, ByVal Units As String,
                          ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection, RisMatl As Riser_Material.clsRisMatl_Collection,
                          ByVal RisMasses As MecaLibrary.MembJointLoads.clsRisMembJointLoad_Collection)


            Dim ArrListElevTop As New ArrayList
            Dim ArrListElevBot As New ArrayList
            Dim ArrListDepth As New ArrayList
            Dim ArrListThk As New ArrayList
            Dim ArrListQty As New ArrayList
            Dim ArrListElevCOG As New ArrayList
            Dim ArrListDensity As New ArrayList
            Dim ArrListWt_Per_Ft As New ArrayList
            Dim ArrListWt_Tot As New ArrayList
            Dim ArrListCOG_Tot As New ArrayList

            ' Outputs are reset first, so an empty collection returns 0 and 0 and adds nothing to
            ' Output or RisMasses.
            Wt = 0.0
            COG = 0.0

            Try

                ' Removes all-zero rows permanently, not only from this report.
                Call Delete_Zeros()
                If Me.List.Count > 0 Then
                    Dim j As Integer
                    j = 1

                    For Each Inst As clsVerStiff In Me.List
                        With Inst
                            ' Rows with any non-positive dimension add no weight, no load and no
                            ' table row.
                            If .Depth > 0 And .Thk > 0 And .Qty > 0 Then

                                Dim datElevCOG As Double = (.Top_Elev + .Bot_Elev) / 2
                                ' Density is looked up once at the top elevation and used for the
                                ' whole span.
                                Dim datAverageMatl As Riser_Material.clsRisMatl = RisMatl.Find_Matl(.Top_Elev)

                                ' Weight per unit length. The 1/144 matches depth and thickness in
                                ' inches with density per cubic foot. Example: depth 4, thickness
                                ' 0.5, quantity 2, density 490 gives 4*0.5*2*490/144 ≈ 13.61 per
                                ' foot.
                                Dim datLinWt As Double = Math.Abs(.Depth) * .Thk * .Qty * datAverageMatl.Density * 1 / 144
                                ' Linear weight times span height; the example above over a 10 ft
                                ' span gives about 136.1.
                                Dim datTotWt As Double = datLinWt * (.Top_Elev - .Bot_Elev)

                                ArrListElevTop.Add(.Top_Elev)
                                ArrListElevBot.Add(.Bot_Elev)
                                ArrListElevCOG.Add(datElevCOG)

                                ArrListDepth.Add(.Depth)
                                ArrListThk.Add(.Thk)
                                ArrListQty.Add(.Qty)
                                ArrListDensity.Add(datAverageMatl.Density)
                                ArrListWt_Per_Ft.Add(datLinWt)
                                ArrListWt_Tot.Add(datTotWt)

                                Wt = Wt + datTotWt
                                ' Accumulates weight times mid-elevation; dividing by the total
                                ' weight after the loop turns this into the centre of gravity.
                                COG = COG + datTotWt * datElevCOG
                                ' Uses unadjusted segment elevations, unlike the reported COG.
                                RisMasses.AddMembUni_lb_per_ft("Vert Stiffener", .Top_Elev, .Bot_Elev, datLinWt, "Dead", datLinWt)


                                j = j + 1
                            End If
                        End With
                    Next Inst

                    ' Total row: the label goes in the top elevation column, blanks go in the text
                    ' columns, and the summed weight and combined COG fill their own columns.
                    ArrListElevTop.Add("Total")
                    ArrListElevBot.Add("")
                    ArrListDepth.Add("")
                    ArrListThk.Add("")
                    ArrListQty.Add("")
                    ArrListDensity.Add("")

                    ' Example: 100 at mid-height 10 and 300 at mid-height 30 give (1000 + 9000) /
                    ' 400 = 25, and then Elev_Adj is added.
                    COG = COG / Wt + Me.Elev_Adj
                    ' The sum is evaluated before its result is appended, so it covers only the
                    ' per-stiffener rows.
                    ArrListWt_Tot.Add(Arraylist_Summation(ArrListWt_Tot))
                    ArrListElevCOG.Add(COG)
                    Dim strWt As String = Unit_Wt.SendStrToForm(Wt, "ENGLISH", True)
                    Dim strCOG As String = Unit_Elev.SendStrToForm(COG, "ENGLISH", True)
                    ' Adds the one-line weight and COG summary and registers it with the table of
                    ' contents.
                    Output.AddWtCog("Vertical Stiffeners", Wt, COG, TOC)

                    Dim oTable As New MecaTables.clsTableData
                    With oTable
                        .Cols.AddCol("El Top", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListElevTop, "ENGLISH", Units)
                        .Cols.AddCol("El Bot", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListElevBot, "ENGLISH", Units)
                        .Cols.AddCol("El COG", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListElevCOG, "ENGLISH", Units)
                        .Cols.AddCol("Depth", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListDepth, "ENGLISH", Units)
                        .Cols.AddCol("Thk", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListThk, "ENGLISH", Units)
                        .Cols.AddCol("Qty", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListQty, "ENGLISH", Units)
                        .Cols.AddCol("Density", "", Unit_Density, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListDensity, "ENGLISH", Units)
                        .Cols.AddCol("Lin Wt", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListWt_Per_Ft, "ENGLISH", Units)
                        .Cols.AddCol("Tot Wt", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListWt_Tot, "ENGLISH", Units)

                        .SetAll("", "", "", 4, 90, Font_Normal, Font_Normal, True, True, False, True, True, HorizontalAlignment.Left, False)

                    End With
                    Output.AddTable(oTable)
                    Output.AddBlank()

                End If


            Catch ex As Exception
                Throw ex
            End Try


        End Sub

        ''' <summary>
        ''' Walks backwards so that RemoveAt does not shift items that have not been visited yet.
        ''' Only entries with both elevations zero are removed; for example, Top 0 with Bot -5 is
        ''' kept.
        ''' </summary>
        Public Sub Delete_Zeros()
            Try
                For ii = Me.List.Count - 1 To 0 Step -1
                    With CType(Me.List.Item(ii), clsVerStiff)
                        If Val(.Top_Elev) = 0 And Val(.Bot_Elev) = 0 Then
                            Me.List.RemoveAt(ii)
                        End If
                    End With
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Returns Nothing when no stiffeners remain after zero entries are deleted, so callers
        ''' must test the result before using it. Elevations are shown shifted by Elev_Adj, unlike
        ''' the stored values.
        ''' </summary>
        Public Function Generate_Output(ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection, ByVal Units As String) As MecaLibrary.MecaOutput.clsOutput_Collection
            Dim oOut As MecaLibrary.MecaOutput.clsOutput_Collection = New MecaLibrary.MecaOutput.clsOutput_Collection
            Dim i As clsVerStiff
            Dim ArrListElevTop As New ArrayList
            Dim ArrListElevBot As New ArrayList
            Dim ArrListDepth As New ArrayList
            Dim ArrListThk As New ArrayList
            Dim ArrListQty As New ArrayList
            Dim ArrListShapeFac As New ArrayList
            Dim ArrListOrientation As New ArrayList

            Try
                'delete all elevations that are 0
                Call Delete_Zeros()

                If Me.List.Count = 0 Then
                    Generate_Output = Nothing
                    Exit Function
                End If

                For ii = 0 To Me.List.Count - 1
                    i = CType(Me.List.Item(ii), clsVerStiff)
                    With i

                        ArrListElevTop.Add(.Top_Elev + Me.Elev_Adj)
                        ArrListElevBot.Add(.Bot_Elev + Me.Elev_Adj)
                        ArrListDepth.Add(.Depth)
                        ArrListThk.Add(.Thk)
                        ArrListQty.Add(.Qty)
                        ArrListShapeFac.Add(.Shape_Fac)
                        ArrListOrientation.Add(.Orientation)

                    End With
                Next ii

                Dim oTable As New MecaLibrary.MecaTables.clsTableData
                With oTable
                    .Cols.AddCol("El Top", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListElevTop, "ENGLISH", Units)
                    .Cols.AddCol("El Bot", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListElevBot, "ENGLISH", Units)
                    .Cols.AddCol("Depth", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListDepth, "ENGLISH", Units)
                    .Cols.AddCol("Thk", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListThk, "ENGLISH", Units)
                    .Cols.AddCol("Qty", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListQty, "ENGLISH", Units)
                    .Cols.AddCol("Shape_Fac", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListShapeFac, "ENGLISH", Units)
                    .Cols.AddCol("Orient", "", Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrListOrientation, "ENGLISH", Units)

                    .SetAll("    Vertical Stiffeners", "Vertical Stiffeners:", "", 4, 80, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)


                End With
                oOut.AddTable(oTable)
                oOut.AddBlank()

                Return oOut


            Catch ex As Exception
                Throw ex
            End Try


        End Function

        ''' <summary>
        ''' Flattened list with each item's top and then its bottom, giving 2 × Count entries in
        ''' list order without Elev_Adj.
        ''' </summary>
        Function Arraylist_Elev() As ArrayList
            Dim oList As New ArrayList
            Try
                For i = 0 To Me.List.Count - 1
                    With CType(Me.List.Item(i), clsVerStiff)
                        oList.Add(.Top_Elev)
                        oList.Add(.Bot_Elev)
                    End With
                Next
                Arraylist_Elev = oList
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        ''' <summary>
        ''' Reads the older text layout. It finds the line marked with the keyword "vstiff", skips
        ''' one description line, reads the count (fixed at 6 when versionnum &lt;= 5158), then six
        ''' values per entry. The collection is cleared only when the keyword is found, so a file
        ''' without it leaves the existing stiffeners untouched.
        ''' </summary>
        Sub FileIO_v5295(ByVal filename As String, versionnum As Integer)
            Try

                Dim Inst As clsVerStiff
                Dim ifilenum As Integer, NumVert As Integer
                Dim strInput As String, I As Integer
                Dim Top_Elev As Double, Bot_Elev As Double, Depth As Double, Thk As Double, Qty As Integer, Shape_Fac As Double, Orientation As Double
                Dim VertWeldBool As Boolean
                Dim retval As Short
                Dim Index As Short

                ifilenum = FreeFile()
                FileOpen(ifilenum, filename, OpenMode.Input)
                ' VB file positions start at 1, so this rewinds to the start of the file before
                ' searching.
                Seek(ifilenum, 1)

                ' findkeyword takes a Short ByRef, so the file number is passed through this Short
                ' copy and copied back.
                Index = ifilenum
                findkeyword(Index, "vstiff", retval)
                ifilenum = Index

                If retval <> 99 Then
                    strInput = LineInput(ifilenum) 'Read description line
                    VertWeldBool = False
                    If versionnum <= 5158 Then
                        ' Files at or below that version number hold a fixed six stiffener rows
                        ' and no count line.
                        NumVert = 6
                    Else
                        Input(ifilenum, NumVert)
                    End If
                    Orientation = 0.0
                    Clear()
                    For I = 1 To NumVert
                        Input(ifilenum, Top_Elev)
                        Input(ifilenum, Bot_Elev)
                        Input(ifilenum, Depth)
                        Input(ifilenum, Thk)
                        Input(ifilenum, Qty)
                        Input(ifilenum, Shape_Fac)
                        If Top_Elev > 0 Then VertWeldBool = True
                        ' Only rows with positive top elevation, depth, thickness and quantity are
                        ' kept; a row with Top 0 is dropped even when its other values are filled
                        ' in.
                        If Top_Elev > 0 And Depth > 0 And Thk > 0 And Qty > 0 Then
                            Me.Add(Top_Elev, Bot_Elev, Depth, Thk, Qty, Shape_Fac, Orientation)
                        End If
                    Next
                End If
                FileClose(ifilenum)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub


        ''' <summary>
        ''' Scratch values for findkeyword, kept as fields, so they persist on the collection
        ''' between calls.
        ''' </summary>
        Dim iv, iw, ix, iy As String
        Dim iz As Short
        ''' <summary>
        ''' Reads lines until it finds one whose text, after StripQuotesEnds, begins with "=" and
        ''' whose remainder equals the keyword, ignoring case and outer spaces; for example, "=
        ''' VSTIFF" matches "vstiff". On a match the file is left just after that line and retval
        ''' stays 0. If the matching line is the last in the file, the sub exits before the EOF
        ''' check, so retval is still 0.
        ''' </summary>
        Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
            Try
                retval = 0
                Do
                    iy = LineInput(index)
                    iw = StripQuotesEnds(iy)
                    iv = Left(LTrim(iw), 1)
                    If iv = "=" Then
                        iw = RTrim(LTrim(Right(iw, Len(iw) - 1)))
                        iz = Len(iw)
                        ix = Right(iw, iz)
                        If UCase(Trim(New String(ix.ToCharArray))) = UCase(Trim(New String(keyword.ToCharArray))) Then Exit Sub
                    End If
                Loop Until EOF(index)
                ' Set only when the loop reached end of file without a match; the caller treats 99
                ' as "section not present".
                If EOF(index) Then retval = 99
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Joins the per-user application data folder with a fixed subfolder name.
        ''' </summary>
        Private ReadOnly Property getAppDataPath() As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString & "\" & "BribeLor"
            End Get

        End Property

    End Class
End Module
