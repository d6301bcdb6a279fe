' Models one pipe run on a riser and a collection of such runs, turning their sizes, quantities
' and elevations into weight, center of gravity, dead loads and wind areas. Pipes enter through
' Add, through the keyed FileIO read, or through the older text format in FileIO_v5295. Wt_COG and
' WindArea then walk the shared List in order and hand results to output tables, the load
' collection and the riser elements. Outer diameter comes either from the built-in nominal-size
' table in Act_Dia or from PipeData.xml, or is stored directly in Actual_Outer_Dia. An extracting
' FileIO write clips the stored pipes' elevations in place, so later calls on the same collection
' see the clipped values.
Imports System.IO
Imports System.Math
Imports MecaLibrary
Imports MecaLibrary.Meca_CheckOutput
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Meca_RefElevs
Imports IxmeTo.Module_Codes
Public Module Piping
    ''' <summary>
    ''' Holds the inputs for one pipe run. Wt and Wind_Area are only stored here: Wt_Uni and
    ''' Calc_Wind_Area return their results without writing them into these properties.
    ''' </summary>
    Public Class clsPiping
        Private _Desc As String
        Public Property Desc() As String
            Set(value As String)
                _Desc = value
            End Set
            Get
                Return _Desc
            End Get
        End Property
        ''' <summary>
        ''' A zero value has meaning elsewhere: Wt_Uni then takes the explicit outer diameter
        ''' instead of the size table, and Wt_COG skips any pipe whose Nom_Dia is not above zero.
        ''' </summary>
        Private _Nom_Dia As Double
        Public Property Nom_Dia() As Double
            Set(value As Double)
                _Nom_Dia = value
            End Set
            Get
                Return _Nom_Dia
            End Get
        End Property
        ''' <summary>
        ''' WindArea reads this stored value directly rather than calling Act_Dia, so it only
        ''' reflects what Add, FileIO or Wt_Uni put here.
        ''' </summary>
        Private _Actual_Outer_Dia As Double
        Public Property Actual_Outer_Dia() As Double
            Set(value As Double)
                _Actual_Outer_Dia = value
            End Set
            Get
                Return _Actual_Outer_Dia
            End Get
        End Property

        ''' <summary>
        ''' Multiplies both the weight per length and the wind area, so several identical parallel
        ''' pipes can share one record.
        ''' </summary>
        Private _Qty As Double
        Public Property Qty() As Double
            Set(value As Double)
                _Qty = value
            End Set
            Get
                Return _Qty
            End Get
        End Property
        Private _Thk As Double
        Public Property Thk() As Double
            Set(value As Double)
                _Thk = value
            End Set
            Get
                Return _Thk
            End Get
        End Property
        ''' <summary>
        ''' Added on both sides of the pipe, so each diameter formula grows by twice this value.
        ''' </summary>
        Private _Insul_Thk As Double
        Public Property Insul_Thk() As Double
            Set(value As Double)
                _Insul_Thk = value
            End Set
            Get
                Return _Insul_Thk
            End Get
        End Property
        ''' <summary>
        ''' Wt_Uni divides this by 1728, the same scaling it applies to its steel density constant.
        ''' The default here is 8, while the collection's Add and the FileIO read pass 11.
        ''' </summary>
        Private _Insul_Dens As Double
        Public Property Insul_Dens() As Double
            Set(value As Double)
                _Insul_Dens = value
            End Set
            Get
                Return _Insul_Dens
            End Get
        End Property
        Private _Schedule As String
        Public Property Schedule() As String
            Set(value As String)
                _Schedule = value
            End Set
            Get
                Return _Schedule
            End Get
        End Property
        ''' <summary>
        ''' Extraction in FileIO and the length Top_Elev - Bot_Elev in Wt_COG and WindArea both
        ''' assume the top is at or above the bottom.
        ''' </summary>
        Private _Top_Elev As Double
        Public Property Top_Elev() As Double
            Set(value As Double)
                _Top_Elev = value
            End Set
            Get
                Return _Top_Elev
            End Get
        End Property
        Private _Bot_Elev As Double
        Public Property Bot_Elev() As Double
            Set(value As Double)
                _Bot_Elev = value
            End Set
            Get
                Return _Bot_Elev
            End Get
        End Property
        ''' <summary>
        ''' WindArea uses this only when Override_Shape_Fac is True; otherwise it asks the selected
        ''' wind code for a factor.
        ''' </summary>
        Private _Shape_Fac As Double
        Public Property Shape_Fac() As Double
            Set(value As Double)
                _Shape_Fac = value
            End Set
            Get
                Return _Shape_Fac
            End Get
        End Property
        Private _Override_Shape_Fac As Boolean
        Public Property Override_Shape_Fac() As Boolean
            Set(value As Boolean)
                _Override_Shape_Fac = value
            End Set
            Get
                Return _Override_Shape_Fac
            End Get
        End Property
        Private _Wt As Double
        Public Property Wt() As Double
            Set(value As Double)
                _Wt = value
            End Set
            Get
                Return _Wt
            End Get
        End Property
        Private _Wind_Area As Double
        Public Property Wind_Area() As Double
            Set(value As Double)
                _Wind_Area = value
            End Set
            Get
                Return _Wind_Area
            End Get
        End Property
        ''' <summary>
        ''' Set the values of this pipe
        ''' </summary>
        Public Sub Add(_Desc As String, _Nom_Dia As Double, _Qty As Double, _Thk As Double,
                       _Insul_Thk As Double, _Schedule As String, _Top_Elev As Double, _Bot_Elev As Double,
                       Optional _Insul_Dens As Double = 8, Optional _Shape_Fac As Double = 1.2,
                       Optional _Override_Shape_Fac As Boolean = False,
                       Optional _Wt As Double = 0, Optional _Wind_Area As Double = 0, Optional _Actual_Outer_Dia As Double = 0)
            ' Copies each argument straight into its property, with no checks and no derived
            ' values, so Wt and Wind_Area stay at whatever the caller passed (0 by default).
            Me.Desc = _Desc
            Me.Nom_Dia = _Nom_Dia
            Me.Actual_Outer_Dia = _Actual_Outer_Dia
            Me.Qty = _Qty
            Me.Thk = _Thk
            Me.Insul_Thk = _Insul_Thk
            Me.Insul_Dens = _Insul_Dens
            Me.Schedule = _Schedule
            Me.Top_Elev = _Top_Elev
            Me.Bot_Elev = _Bot_Elev
            Me.Shape_Fac = _Shape_Fac
            Me.Override_Shape_Fac = _Override_Shape_Fac
            Me.Wt = _Wt
            Me.Wind_Area = _Wind_Area
        End Sub
            ''' <summary>
            ''' Points to PipeData.xml beside the running program. Only diameters outside the table
            ''' in Act_Dia need this file.
            ''' </summary>
            Dim PipeDataFilePath As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PipeData.xml")
            Dim dsPipeXMLData As DataSet
            ''' <summary>
            ''' Replaced on every ReadDataOfPipeDataXML call, so it always holds the most recently
            ''' loaded copy of the PipeData table.
            ''' </summary>
            Dim dtPipeData As DataTable

            ''' <summary>
            ''' Loads the whole XML file into a new DataSet each time and keeps a detached copy of
            ''' its PipeData table. Any read or parse failure is passed on to the caller.
            ''' </summary>
            Public Sub ReadDataOfPipeDataXML()
                Try
                    dsPipeXMLData = New DataSet
                    dsPipeXMLData.ReadXml(PipeDataFilePath)
                    ' Copy gives a table that does not depend on the DataSet it came from. A file
                    ' with no PipeData table makes Tables return Nothing, and the Copy call then
                    ' fails.
                    dtPipeData = dsPipeXMLData.Tables("PipeData").Copy
                Catch ex As Exception
                    Throw ex
                End Try
            End Sub
            ''' <summary>
            ''' Looks up one nominal diameter in PipeData.xml and returns its ActualDiameter
            ''' converted through Unit_Len. If no row matches, it returns 0. It re-reads the file on
            ''' every call.
            ''' </summary>
            Private Function GetActualOuterDiameter(NomDia As Double) As Object
                Dim res As Double = 0.0

                Try
                    ReadDataOfPipeDataXML()
                    ' The filter compares the column to the text form of NomDia, so 14 becomes
                    ' NominalDiameter= '14'. A match needs that exact string form.
                    Dim rows() As DataRow = dtPipeData.Select("NominalDiameter= '" + NomDia.ToString + "'")
                    If rows.Length > 0 Then
                        ' Only the first matching row is used if the file lists a size more than
                        ' once.
                        res = Unit_Len.SendStrToForm(Convert.ToDouble(rows(0)("ActualDiameter").ToString), "ENGLISH", False, False)
                    End If


                Catch ex As Exception
                    Throw ex
                End Try
                Return res
            End Function
            ''' <summary>
            ''' Maps a nominal size to an outer diameter. Sizes 0.5 through 12 come from the fixed
            ''' cases below; any other value goes to the XML lookup. For example, a Nom_Dia of 4
            ''' returns 4.5 with no file access.
            ''' </summary>
            Public Function Act_Dia() As Double
                With Me
                    ' The match is an exact Double comparison, so a value such as 2.0000001 falls
                    ' through to the file lookup instead of matching 2.
                    Select Case .Nom_Dia
                        Case 0.5
                            Return 0.84
                        Case 0.75
                            Return 1.05
                        Case 1.0
                            Return 1.315
                        Case 1.25
                            Return 1.660
                        Case 1.5
                            Return 1.900
                        Case 2.0
                            Return 2.375
                        Case 2.5
                            Return 2.875
                        Case 3.0
                            Return 3.5
                        Case 4.0
                            Return 4.5
                        Case 5.0
                            Return 5.563
                        Case 6.0
                            Return 6.625
                        Case 8.0
                            Return 8.625
                        Case 10.0
                            Return 10.75
                        Case 12.0
                            Return 12.75
                        Case Else
                        ''look up the actual diameter in the pipe data file
                        Return GetActualOuterDiameter(Unit_Len.GetValFromForm(Nom_Dia, "ENGLISH", False))
                    End Select

                End With
            End Function
        ''' <summary>
        ''' Weight per unit length of a single pipe using english units.
        ''' </summary>
            Public Function Wt_Uni(ByVal _Nom_Dia As Double, ByVal _Thk As Double, ByVal _Insul_Thk As Double, ByVal _Insul_Dens As Double, ByVal _Qty As Double, Optional _actDai As Double = 0) As Double
                ' Nom_Dia must be assigned before Act_Dia is called below, because Act_Dia reads
                ' the instance property, not this argument.
                Nom_Dia = _Nom_Dia
                Try
                    ' Overwrites the stored outer diameter with the argument even when the
                    ' diameter used below comes from the nominal-size lookup.
                    Actual_Outer_Dia = _actDai
                    Dim Actual_Outer_Dia_Final As Double
                    ' A zero nominal size means the caller supplies the outer diameter directly
                    ' through _actDai.
                    If _Nom_Dia = 0 Then
                        Actual_Outer_Dia_Final = _actDai
                    Else
                        Actual_Outer_Dia_Final = Act_Dia()
                    End If
                    ' Inner diameter is the outer diameter less two walls. Insulation OD adds two
                    ' layers.
                    Dim ID As Double = Actual_Outer_Dia_Final - 2 * _Thk
                    Dim Insul_OD As Double = Actual_Outer_Dia_Final + 2 * _Insul_Thk
                    ' Dividing by 1728 (12 cubed) puts the density on a per-cubic-inch basis, so
                    ' it can multiply areas in square inches.
                    Dim Dens_Stl As Double = _
                        490 / 1728

                    Dim Dens_Insul As Double = _Insul_Dens / 1728

                    ' Ring area times density gives weight per inch, and the factor 12 turns that
                    ' into weight per foot. Example: Nom_Dia 2, Thk 0.154, no insulation, Qty 1
                    ' gives OD 2.375 and ID 2.067. The area is about 1.0745, times 0.28356 gives
                    ' 0.3047, times 12 gives about 3.66.
                    Dim Area_Pipe As Double = PI / 4 * (Actual_Outer_Dia_Final ^ 2 - ID ^ 2)
                    Dim Volume_Pipe As Double = Area_Pipe * Dens_Stl * 12

                    Dim Area_Insul As Double = PI / 4 * (Insul_OD ^ 2 - Actual_Outer_Dia_Final ^ 2)
                    Dim Volume_Insul As Double = Area_Insul * Dens_Insul * 12

                    ' Pipe and insulation weights are summed before multiplying by the quantity of
                    ' parallel pipes.
                    Dim Wt_Uni_Val As Double = (Volume_Pipe + Volume_Insul) * _Qty
                    Return Wt_Uni_Val
                Catch ex As Exception
                    Throw ex
                End Try
            End Function
            ''' <summary>
            ''' Width of the insulated pipe, converted from inches to feet by the division by 12,
            ''' times the quantity. Example: OD 4.5, insulation 1, Qty 2 gives 6.5 * 2 / 12, about
            ''' 1.083.
            ''' </summary>
            Public Function Calc_Wind_Area(_Actual_Outer_Dia As Double, _Insul_Thk As Double, _Qty As Double) As Double
                Dim Res As Double = (_Actual_Outer_Dia + 2 * _Insul_Thk) * _Qty / 12
                Return Res
            End Function
        End Class
        ''' <summary>
        ''' Ordered list of clsPiping. Every reporting method walks it by index, so table rows
        ''' follow insertion order.
        ''' </summary>
        Public Class clsPiping_Collection
            Inherits System.Collections.CollectionBase

            Public Elev_Adj As Double

            ''' <summary>
            ''' Reading index Count appends one zero-filled pipe and returns it, so this read-only
            ''' indexer can grow the collection by one.
            ''' </summary>
            Default Public ReadOnly Property Item(ByVal index As Integer) As clsPiping
                Get
                    If index + 1 > List.Count Then
                        ' These positional zeros also set Schedule to "0", Insul_Dens to 0 and
                        ' Shape_Fac to 0, instead of the Add defaults of 11 and 1.2.
                        Add _
                            ("", 0, 0, 0, 0,
                             0, 0, 0, 0, 0, False, 0, 0)
                    End If
                    Return CType(List.Item(index), clsPiping)
                End Get
            End Property

            ''' <summary>
            ''' Stores the caller's instance itself, so later changes through either reference
            ''' affect the collection.
            ''' </summary>
            Public Sub Add(ByVal Inst As clsPiping)
                List.Add(Inst)
            End Sub
            ''' <summary>
            ''' Add a pipe to the collection
            ''' </summary>
            Public Sub Add(ByVal _Desc As String, _Nom_Dia As Double, _Qty As Double, _Thk As Double,
                       _Insul_Thk As Double, ByVal _Schedule As String, ByVal _Top_Elev As Double, _Bot_Elev As Double,
                       Optional _Insul_Dens As Double = 11, Optional _Shape_Fac As Double = 1.2,
                       Optional _Override_Shape_Fac As Boolean = False,
                       Optional _Wt As Double = 0, Optional _Wind_Area As Double = 0, Optional _Actual_Outer_Dia As Double = 0)
                ' Builds a new pipe from the arguments. The default insulation density here is 11,
                ' unlike the 8 in clsPiping.Add.
                Dim Inst As New clsPiping
                Inst.Add(_Desc, _Nom_Dia, _Qty, _Thk, _Insul_Thk, _Schedule, _Top_Elev, _Bot_Elev, _Insul_Dens, _Shape_Fac, _Override_Shape_Fac, _Wt, _Wind_Area, _Actual_Outer_Dia)
                List.Add(Inst)
            End Sub
            ''' <summary>
            ''' An out-of-range index shows a message box and leaves the list unchanged, instead of
            ''' raising an error.
            ''' </summary>
            Public Sub Remove(ByVal index As Integer)
                ' Check to see if there is an item at the supplied index.
                If index > Count - 1 Or index < 0 Then
                    MessageBox.Show("Index Not valid!")
                Else
                    List.RemoveAt(index)
                End If
            End Sub
            ''' <summary>
            ''' Reads or writes the collection through LineIO under keys built from Variable. On
            ''' READ the list is cleared and refilled. On WRITE with Extract, only pipes overlapping
            ''' the range TopEl to BotEl are saved, renumbered from 0, with elevations clipped to
            ''' that range.
            ''' </summary>
            Public Sub FileIO _
                (ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter,
                 ByVal ReadOrWrite As String, Optional ByVal Extract As Boolean = False,
                 Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)
                Try
                    ' A read replaces the collection rather than appending to it.
                    If ReadOrWrite = "READ" Then
                        '----------------------------------------------------------------
                        '----------Initialize variables in case of Read------------------
                        '----------------------------------------------------------------
                        Clear()
                    End If
                    '----------------------------------------------------------------
                    '----------Read/Write Number of pipes----------------------------
                    '----------------------------------------------------------------

                    Dim NumVariable As String = Variable + "_PIPING_NUM"
                    ' Without extraction, the stored count is simply the whole collection.
                    Dim NUM As Integer = Count
                    ''if the extract is set to true then we will only need to save a number of pipes used for 
                    ''this analysis only (within the Botel and Topel range)
                    Dim lstFilterIndex As New ArrayList
                    Dim i As Integer
                    Dim j As Integer
                    ' Builds one True/False entry per pipe, in list order, and counts the True
                    ' ones. The clipping below changes the live pipe objects, not copies.
                    If Extract Then
                        NUM = 0
                        'Extract piping between TopEl and BotEl to NUM

                        For j = 0 To Me.List.Count - 1
                            Dim instPipe As clsPiping
                            Dim Pipe_Inst As clsPiping


                            instPipe = Me.List(j)
                            Pipe_Inst = instPipe
                            With Pipe_Inst
                                ' Example with TopEl 100 and BotEl 50: a pipe from 45 to 20 lies
                                ' wholly below the range and is dropped here or in the next test.
                                ' A pipe from 130 to 110 lies wholly above it and is also dropped.
                                If .Bot_Elev > TopEl Then
                                    ' don't use any part of this pipe
                                    lstFilterIndex.Add(False)
                                ElseIf .Top_Elev < BotEl Then
                                    'don't use any part of this pipe
                                    lstFilterIndex.Add(False)
                                ' Covers the whole range, for example 120 to 30, and is clipped to
                                ' exactly 100 to 50.
                                ElseIf .Top_Elev >= TopEl And .Bot_Elev <= BotEl Then
                                    'entire pipe
                                    If .Top_Elev > TopEl Then .Top_Elev = TopEl ' use the entire pipe
                                    If .Bot_Elev < BotEl Then .Bot_Elev = BotEl 'use the entire pipe
                                    lstFilterIndex.Add(True)
                                ' Crosses only the top, for example 120 to 70, and becomes 100 to
                                ' 70.
                                ElseIf .Top_Elev >= TopEl And .Bot_Elev > BotEl Then
                                    'Crosses TopEl only
                                    'only use part of the pipe
                                    If .Top_Elev > TopEl Then .Top_Elev = TopEl 'use the part of the pipe
                                    lstFilterIndex.Add(True)
                                ' Crosses only the bottom, for example 80 to 40, and becomes 80 to
                                ' 50.
                                ElseIf .Top_Elev < TopEl And .Bot_Elev <= BotEl Then
                                    .Bot_Elev = BotEl
                                    lstFilterIndex.Add(True)
                                ' Lies strictly inside, for example 90 to 60, and is kept
                                ' unchanged.
                                ElseIf .Top_Elev <= TopEl And .Bot_Elev >= BotEl Then
                                    ' Pipe completely inside bounding limited by TopEl& BotEl
                                    lstFilterIndex.Add(True)
                                Else
                                    'Pipe completely outside bounding limited by TopEl & BotEl
                                    lstFilterIndex.Add(False)
                                End If
                                If lstFilterIndex(lstFilterIndex.Count - 1) = True Then NUM = NUM + 1
                            End With
                        Next


                    End If

                    ' NUM goes through LineIO like every other field. On WRITE it holds either
                    ' Count or the extracted count. The loop below runs to the NUM value left
                    ' after this call.
                    LineIO(objSR, objSW, ReadOrWrite, NumVariable, NUM, 0)

                    ' When nothing is filtered, every index from 0 to NUM - 1 is marked for
                    ' processing.
                    If ReadOrWrite = "READ" Or (ReadOrWrite = "WRITE" And Extract = False) Then
                        '----------------------------------------------------------------
                        '----------The number to read into the collection----------------
                        '----------------------------------------------------------------
                        For j = 0 To NUM - 1
                            lstFilterIndex.Add(True)
                        Next
                    End If

                    i = -1
                    ' For an extracting write, the loop must visit every pipe and let the filter
                    ' list pick the kept ones, so the bound goes back to Count.
                    If ReadOrWrite = "WRITE" And Extract Then NUM = Count
                    For j = 0 To NUM - 1
                        Dim instPipe As New clsPiping
                        Dim Pipe_Inst As clsPiping
                        ' On READ a fresh pipe is filled by the LineIO calls and added after the
                        ' block. On WRITE the existing pipe is the source.
                        If ReadOrWrite = "WRITE" Then instPipe = Me.List(j)
                        Pipe_Inst = instPipe
                        With Pipe_Inst
                            If lstFilterIndex(j) = True Then
                                ' i counts only processed pipes, so saved keys run without gaps
                                ' even when extraction skips some pipes.
                                i = i + 1
                                NumVariable = Variable + "_Piping_" + StrInt(i) + "_"
                                '----------------------------------------------------------------
                                '----------Read/Write Piping Collection Items--------------------
                                '----------------------------------------------------------------

                                LineIO(objSR, objSW, ReadOrWrite, NumVariable + "DESC", .Desc, "Utility")

                                LineIO(objSR, objSW, ReadOrWrite, NumVariable + "NOM_DIA", .Nom_Dia, 0)

                                LineIO(objSR, objSW, ReadOrWrite, NumVariable + "ACTUAL_OUTER_DIA", .Actual_Outer_Dia, 0)

                                LineIO(objSR, objSW, ReadOrWrite, NumVariable + "THK", .Thk, 0)

                                LineIO(objSR, objSW, ReadOrWrite, NumVariable + "QTY", .Qty, 0)

                                LineIO(objSR, objSW, ReadOrWrite, NumVariable + "INSUL_THK", .Insul_Thk, 0)

                                LineIO(objSR, objSW, ReadOrWrite, NumVariable + "INSUL_DENS", .Insul_Dens, 11)

                                LineIO(objSR, objSW, ReadOrWrite, NumVariable + "TOP_ELEV", .Top_Elev, 0)

                                LineIO(objSR, objSW, ReadOrWrite, NumVariable + "BOT_ELEV", .Bot_Elev, 0)

                                LineIO(objSR, objSW, ReadOrWrite, NumVariable + "SCHEDULE", .Schedule, "STD")

                                LineIO(objSR, objSW, ReadOrWrite, NumVariable + "SHAPE_FAC", .Shape_Fac, 1.2)

                                LineIO _
                                    (objSR, objSW, ReadOrWrite, NumVariable + "OVERRIDE_SHAPE_FAC", .Override_Shape_Fac, False)

                                LineIO _
                                    (objSR, objSW, ReadOrWrite, NumVariable + "WT", .Wt, 0)
                                LineIO _
                                    (objSR, objSW, ReadOrWrite, NumVariable + "WIND_AREA", .Wind_Area, 0)

                            End If
                        End With
                        ' Appended after all fields are filled, so Count grows by exactly one per
                        ' stored pipe.
                        If ReadOrWrite = "READ" Then
                            Add(instPipe)
                        End If

                    Next
                Catch ex As Exception
                    Throw ex
                End Try
            End Sub
            ''' <summary>
            ''' Sums weight and weight moment over pipes with a positive nominal size. It returns
            ''' total weight in Wt and its centroid elevation in COG, registers a uniform dead load
            ''' per pipe, and adds a weight table with a Total row to Output.
            ''' </summary>
            Public Sub Wt_COG _
                (ByRef Output As clsOutput_Collection, ByRef Wt As Double, ByRef COG As Double, ByRef TOC As clsTOC_Collection,
                 ByRef Loads As MembJointLoads.clsRisMembJointLoad_Collection, ByVal _Units As String)
                Try
                    Dim lstNomDia As New ArrayList
                    Dim lstQty As New ArrayList
                    Dim lstElevTop As New ArrayList
                    Dim lstElevBot As New ArrayList
                    Dim lstInsul_Thk As New ArrayList
                    Dim lstDia_Act As New ArrayList
                    Dim lstTot As New ArrayList
                    Dim lstEl_COG As New ArrayList
                    Dim lstDesc As New ArrayList
                    Dim lstThk As New ArrayList
                    Dim lstElevTot As New ArrayList
                    Wt = 0
                    COG = 0
                    Dim NUM As Integer = List.Count

                    If NUM > 0 Then
                        For Each Inst_Generic As clsPiping In List
                            Dim Inst_Pipe As clsPiping
                            Inst_Pipe = Inst_Generic
                            With Inst_Pipe
                                If .Nom_Dia > 0 Then
                                    ' Diameter and thicknesses are narrowed to Single before
                                    ' PipeWeight, which supplies the weight per length.
                                    Dim Dia_Act As Single = .Act_Dia
                                    Dim Thk As Single = .Thk
                                    Dim Insul_Thk As Single = .Insul_Thk
                                    Dim Wt_Uni As Double =
                                            PipeWeight(Dia_Act, Thk, Insul_Thk, .Insul_Dens)
                                    ' Writes the Single-rounded thicknesses back into the pipe, so
                                    ' the stored values lose the precision they had as Double.
                                    .Insul_Thk = Insul_Thk
                                    .Thk = Thk
                                    Dim Tot As Double = Wt_Uni * .Qty
                                    ' Weight per length times length gives the pipe's weight, and
                                    ' its midpoint serves as its center of gravity.
                                    Dim ElevTot As Double = Tot * (.Top_Elev - .Bot_Elev)
                                    Dim Elev_COG As Double = (.Top_Elev + .Bot_Elev) / 2
                                    lstDia_Act.Add(.Act_Dia)
                                    lstTot.Add(Tot)
                                    lstDesc.Add(Microsoft.VisualBasic.Left(.Desc, 15))
                                    lstNomDia.Add(.Nom_Dia)

                                    lstQty.Add(.Qty)
                                    lstThk.Add(.Thk)
                                    lstInsul_Thk.Add(.Insul_Thk)
                                    lstElevTop.Add(.Top_Elev)
                                    lstElevBot.Add(.Bot_Elev)
                                    lstElevTot.Add(ElevTot)
                                    lstEl_COG.Add(Elev_COG)
                                    ' COG first collects weight times midpoint, then is divided by
                                    ' Wt after the loop. Example: 183 at midpoint 75 and 200 at
                                    ' midpoint 50 give 23725 / 383, about 61.95.
                                    Wt = Wt + ElevTot
                                    COG = COG + ElevTot * Elev_COG
                                    ' Tot is weight per foot for all Qty pipes, applied between
                                    ' the pipe's top and bottom elevations as a dead load.
                                    Loads.AddMembUni_lb_per_ft(.Desc,
                                                               .Top_Elev,
                                                               .Bot_Elev,
                                                               Tot, "Dead", Tot)
                                End If
                            End With
                        Next
                        ' Appends the Total row: blank cells in the columns with no meaningful
                        ' sum, the summed weight, and the combined COG.
                        lstDesc.Add("Total")
                        lstElevTop.Add("")
                        lstElevBot.Add("")
                        lstNomDia.Add("")
                        lstQty.Add("")
                        lstThk.Add("")
                        lstTot.Add("")
                        ' A finite result needs at least one pipe with positive Nom_Dia, otherwise
                        ' Wt is still 0 here.
                        COG = COG / Wt
                        lstElevTot.Add(Arraylist_Summation(lstElevTot))
                        lstEl_COG.Add(COG)
                        ' Reports the piping group's weight and COG, together with the table of
                        ' contents, before the detail table is added.
                        Output.AddWtCog("Piping", Wt, COG, TOC)


                        ' Columns take English-unit lists and are converted to _Units when the
                        ' table is built.
                        Dim Tbl As New clsTableData

                        With Tbl
                            .Cols.AddCol _
                                ("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center,
                                 lstDesc, "ENGLISH", _Units)
                            .Cols.AddCol _
                                ("El Top", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center,
                                 lstElevTop, "ENGLISH", _Units)
                            .Cols.AddCol _
                                ("El Bot", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center,
                                 lstElevBot, "ENGLISH", _Units)
                            .Cols.AddCol _
                                ("El COG", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center,
                                 lstEl_COG, "ENGLISH", _Units)
                            .Cols.AddCol _
                                ("Nom Dia", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, lstNomDia,
                                 "ENGLISH", _Units)
                            .Cols.AddCol _
                                ("Qty", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, lstQty,
                                 "ENGLISH", _Units)
                            .Cols.AddCol _
                                ("Thick", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, lstThk,
                                 "ENGLISH", _Units)
                            .Cols.AddCol _
                                ("Insul Thk", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center,
                                 lstInsul_Thk, "ENGLISH", _Units)
                            .Cols.AddCol _
                                ("Lin Wt", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, lstTot,
                                 "ENGLISH", _Units)
                            .Cols.AddCol _
                                ("Weight", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, lstElevTot,
                                 "ENGLISH", _Units)
                            .SetAll _
                                ("", "", "", 4, 85, Font_Normal, Font_Normal, True, True, False, True, True,
                                 HorizontalAlignment.Left, False)
                        End With
                        Output.AddTable(Tbl, Nothing)
                        Output.AddBlank()
                    End If
                Catch ex As Exception
                    Throw ex
                End Try
            End Sub
            ''' <summary>
            ''' Lists every pipe's inputs, with no Nom_Dia filter, as an input table, and passes the
            ''' same columns to CheckOut keyed by description.
            ''' </summary>
            Public Overloads Function Generate_Output _
                (ByRef TOC As clsTOC_Collection, ByVal _Units As String, ByVal CheckOut As clsCheckOutput_Collection) _
                As clsOutput_Collection
                Dim Loc_Output As New clsOutput_Collection
                Dim Lists_Desc As New ArrayList
                Dim Lists_El_Top As New ArrayList
                Dim Lists_El_Bot As New ArrayList
                Dim Lists_Nom_Dia As New ArrayList
                Dim Lists_Qty As New ArrayList
                Dim Lists_Thk As New ArrayList
                Dim Lists_InsulThk As New ArrayList
                Dim Lists_InsulDens As New ArrayList
                Dim Lists_Sched As New ArrayList
                Try

                    ' One row per pipe in list order, so all the parallel lists stay aligned by
                    ' index.
                    For i As Integer = 0 To List.Count - 1
                        Dim Inst_Generic As clsPiping
                        Inst_Generic = List.Item(i)
                        Dim Inst_Temp As clsPiping
                        Inst_Temp = Inst_Generic
                        Lists_Desc.Add(Inst_Temp.Desc)
                        Lists_El_Top.Add(Inst_Temp.Top_Elev)
                        Lists_El_Bot.Add(Inst_Temp.Bot_Elev)
                        Lists_Nom_Dia.Add(Inst_Temp.Nom_Dia)
                        Lists_Qty.Add(Inst_Temp.Qty)
                        Lists_Thk.Add(Inst_Temp.Thk)
                        Lists_InsulThk.Add(Inst_Temp.Insul_Thk)
                        Lists_InsulDens.Add(Inst_Temp.Insul_Dens)
                        Lists_Sched.Add(Inst_Temp.Schedule)
                    Next

                    Dim Tbl As New clsTableData

                    With Tbl
                        .Cols.AddCol _
                            ("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center,
                             Lists_Desc, "ENGLISH", _Units)
                        .Cols.AddCol _
                            ("Top Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center,
                             Lists_El_Top, "ENGLISH", _Units)
                        .Cols.AddCol _
                            ("Bot Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center,
                             Lists_El_Bot, "ENGLISH", _Units)
                        .Cols.AddCol _
                            ("Nom Dia", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center,
                             Lists_Nom_Dia, "ENGLISH", _Units)
                        .Cols.AddCol _
                            ("Qty", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, Lists_Qty,
                             "ENGLISH", _Units)
                        .Cols.AddCol("Schedule", "", Unit_String, HorizontalAlignment.Right,
                             HorizontalAlignment.Center, Lists_Sched, "ENGLISH", _Units)
                        .Cols.AddCol _
                            ("Thickness", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Lists_Thk,
                             "ENGLISH", _Units)
                        .Cols.AddCol("Insul Thk", "", Unit_Len, HorizontalAlignment.Right,
                             HorizontalAlignment.Center, Lists_InsulThk, "ENGLISH", _Units)
                        .SetAll _
                            ("    Piping", "Piping:", "", 4, 80, Font_Normal, Font_Normal, True, False, True, True,
                             True,
                             HorizontalAlignment.Left, False)
                    End With
                    Loc_Output.AddTable(Tbl, Nothing)
                    Loc_Output.AddBlank()

                    ' Each check list pairs descriptions with a value, so pipes that share a
                    ' description cannot be told apart there.
                    CheckOut.AddLists("Nom Dia", Lists_Desc, Lists_Nom_Dia)
                    CheckOut.AddLists("Qty", Lists_Desc, Lists_Qty)
                    CheckOut.AddLists("Schedule", Lists_Desc, Lists_Sched)
                    CheckOut.AddLists("Thickness", Lists_Desc, Lists_Thk)
                    CheckOut.AddLists("Insul Thk", Lists_Desc, Lists_InsulThk)
                    Return Loc_Output
                Catch ex As Exception
                    Throw ex
                End Try
            End Function
            ''' <summary>
            ''' Flattens the pipes into a list of top and bottom elevations, two entries per pipe in
            ''' list order.
            ''' </summary>
            Public Function Arraylist_Elev() As ArrayList
                Dim res As New ArrayList
                For i As Integer = 0 To List.Count - 1
                    Dim GenEl As clsPiping
                    GenEl = List(i)
                    With GenEl
                        res.Add(.Top_Elev)
                        res.Add(.Bot_Elev)
                    End With
                Next
                Return res
            End Function
            ''' <summary>
            ''' For each pipe, walks the riser elements spanned by its elevations, picks a shape
            ''' factor, adds the pipe's wind area per length to each element, and builds a table
            ''' that merges adjacent elements with equal factor and area into one row.
            ''' </summary>
            Public Function WindArea _
                (ByVal Codes As clsCodes, ByRef RisElems As clsRisElem_Collection, ByVal RefElevs As clsRefElevs,
                 ByVal Units As String) _
                As clsTableData_Collection
                Try
                    Dim Res As New clsTableData_Collection
                    Dim i As Integer = 0
                    For Each Inst_Generic As clsPiping In List
                        'Set the wind projected area and wind length for this pipe
                        'Set length for reference
                        i = i + 1
                        ' FindIndex maps each end elevation to a riser element index. The loop
                        ' runs from Start to Finish - 1, so the top must map to the lower index.
                        Dim Start As Integer = RisElems.FindIndex(Inst_Generic.Top_Elev)
                        Dim Finish As Integer = RisElems.FindIndex(Inst_Generic.Bot_Elev)
                        Dim lstTopEl As New ArrayList
                        Dim lstBotEl As New ArrayList
                        Dim lstODAct As New ArrayList
                        Dim lstQty As New ArrayList
                        Dim lstCf As New ArrayList
                        Dim lstWindArea As New ArrayList
                        Dim lstInsulThk As New ArrayList
                        Dim Note As String = ""
                        With Inst_Generic
                            For i2 As Integer = Start To Finish - 1
                                Dim LocRisElem As clsRisElem
                                LocRisElem = RisElems(i2)
                                Dim InstElev As Double = LocRisElem.Elev
                                Dim instElevBot As Double = RisElems.ElBot(LocRisElem)
                                Dim Cf As Double
                                ' A user override applies the same factor to every element. The
                                ' note text is set once, on the first element.
                                If Inst_Generic.Override_Shape_Fac Then
                                    Cf = Inst_Generic.Shape_Fac
                                    If i2 = Start Then
                                        Note = "Shape factor is based upon value entered by user. "
                                    End If
                                Else
                                    ' Effective width in feet and pipe length feed the code's
                                    ' shape-factor method, together with the element elevation.
                                    Dim Lprime_Cf As Double = ((.Actual_Outer_Dia + 2 * .Insul_Thk) / 12)
                                    Dim L_c_Cf As Double = (.Top_Elev - .Bot_Elev)
                                    ' Selects by the wind code name stored in Codes. An
                                    ' unrecognized name falls back to a factor of 1.2.
                                    Select Case Codes.Wind
                                        Case "Code_Wind_ASCE705"
                                            Cf = Codes.Wind_ASCE705.Calc_Shape_Factor_Round(Lprime_Cf, L_c_Cf, InstElev)
                                        Case "Code_Wind_ASCE710"
                                            Cf = Codes.Wind_ASCE710.Calc_Shape_Factor_Round(Lprime_Cf, L_c_Cf, InstElev)
                                        Case "Code_Wind_CICIND10"
                                            ' This case converts through the unit objects, while
                                            ' the cases below scale by the literal 0.304801.
                                            Cf = Codes.Wind_CICIND10.Cd(InstElev * Unit_Elev.Metric_Per_English, Lprime_Cf * Unit_Len_Big.Metric_Per_English)
                                        Case "Code_Wind_Indian"
                                            Cf = Codes.Wind_Indian.Calc_Shape_Fac()
                                        Case "Code_Wind_NBCC10"
                                            Cf = Codes.Wind_NBCC10.Calc_Shape_Fac(InstElev, Lprime_Cf * 0.304801, Nothing)
                                        Case "Code_Wind_EURO"
                                            Cf = Codes.Wind_EURO.Calc_Cf(L_c_Cf * 0.304801, InstElev * 0.304801, Lprime_Cf * 0.304801, RisElems, Nothing)
                                        Case "Code_Wind_BS6399"
                                            Cf = Codes.Wind_BS6399.Calc_Cpe(InstElev * 0.304801, Lprime_Cf * 0.304801, True)
                                        Case "Code_Wind_BSCP3"
                                            Cf = Codes.Wind_BSCP3.Calc_Shape_Fac(InstElev * 0.304801, Lprime_Cf * 0.304801)
                                        Case "Code_Wind_Manual"
                                            Cf = Codes.Wind_Manual.Calc_Shape_Fac(Lprime_Cf)
                                        Case Else
                                            Cf = 1.2
                                    End Select
                                    If i2 = Start Then
                                        Note = "Shape factor is automatically calculated based upon wind code selected. "
                                    End If
                                End If
                                ' Example: OD 4.5, insulation 1, Qty 2 and Cf 1.2 give 1.2 *
                                ' (0.375 + 0.1667) * 2, about 1.30 area per unit length.
                                Dim WindAreaVal As Double = Cf * (.Actual_Outer_Dia / 12 + 2 * .Insul_Thk / 12) *
                                                            .Qty
                                ' The first element opens a row spanning the pipe's full top to
                                ' bottom, which later merges may adjust.
                                If i2 = Start Then
                                    lstTopEl.Add(Inst_Generic.Top_Elev)
                                    lstBotEl.Add(Inst_Generic.Bot_Elev)
                                    lstQty.Add(.Qty)
                                    lstODAct.Add(.Actual_Outer_Dia)
                                    lstCf.Add(Cf)
                                    lstWindArea.Add(WindAreaVal)
                                    lstInsulThk.Add(.Insul_Thk)
                                Else
                                    'Test to see if we need to combine this elevation with prior elevation
                                    'The criteria here is that the Cf and Wind Area are equal and the Pipe is continuous
                                    ' with at least same qty and pipe O.D.
                                    Dim Last_Cf As Double = CDbl(lstCf(lstCf.Count - 1))
                                    Dim Last_WindArea As Double = CDbl(lstWindArea(lstWindArea.Count - 1))
                                    'Test for combining logic here                      
                                    If Last_Cf = Cf And Last_WindArea = WindAreaVal Then
                                        'If we got a match then extend the prior bottom
                                        lstBotEl(lstBotEl.Count - 1) = instElevBot
                                    Else
                                        ''If we came here then it is new elevs for new 
                                        lstTopEl.Add(InstElev)
                                        lstBotEl.Add(.Bot_Elev)
                                        lstQty.Add(.Qty)
                                        lstODAct.Add(.Actual_Outer_Dia)
                                        lstCf.Add(Cf)
                                        lstWindArea.Add(WindAreaVal)
                                        lstInsulThk.Add(.Insul_Thk)
                                    End If
                                End If
                                ' Adds to the element's existing piping area, so several pipes
                                ' over the same element add up.
                                LocRisElem.WindAreas.Piping = LocRisElem.WindAreas.Piping + (Cf * (.Actual_Outer_Dia / 12 + 2 * .Insul_Thk / 12) * .Qty)
                            Next
                        End With
                        Dim Tbl As New clsTableData

                        With Tbl
                            .Cols.AddCol("Top", "Elev", Unit_Elev2, HorizontalAlignment.Left, HorizontalAlignment.Center,
                                 lstTopEl, "ENGLISH", Units)
                            .Cols.AddCol("Bottom", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center,
                                             lstBotEl, "ENGLISH", Units)
                            .Cols.AddCol("Quantity", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, lstQty, "ENGLISH", Units)
                            .Cols.AddCol("Pipe", "OD", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, lstODAct, "ENGLISH", Units)
                            .Cols.AddCol("Insulation", "Thickness", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, lstInsulThk, "ENGLISH", Units)
                            .Cols.AddCol("Shape Fac", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, lstCf, "ENGLISH", Units)
                            .Cols.AddCol("Wind Area", "", Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, lstWindArea, "ENGLISH", Units)

                            ' The running number i keeps titles distinct for pipes that share a
                            ' description.
                            .SetAll _
                                ("    Piping: " + Inst_Generic.Desc + StrInt(i), "Wind Area: Piping-" + Inst_Generic.Desc + StrInt(i), "", 4, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Left, False)
                        End With
                        Tbl.AddNote("Wind Area = (Pipe_OD + 2 * Insulation_Thk)    Units are in unit area per unit length")
                        Tbl.AddNote(Note)
                        Res.Add(Tbl)
                    Next
                    Return Res
                Catch ex As Exception
                    Throw ex
                End Try

            End Function
            ''' <summary>
            ''' Appends pipes from the older keyword-based text file. It finds the "piping" section,
            ''' skips lines that start with "*", reads a count, then reads the fields per pipe. Top,
            ''' bottom and schedule are read only when versionnum is above 5106.
            ''' </summary>
            Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)

                Try

                    Dim fnum As Integer
                    Dim keyword As String

                    'number of elements to read in
                    Dim NUMELEMS As Integer

                    Dim FoundReturn As Short
                    Dim name As String 'temporary storage 

                    Dim Desc As String
                    Dim Nom_Dia As Double
                    Dim Qty As Double
                    Dim Thk As Double
                    Dim Insul_Thk As Double
                    Dim Schedule As String
                    Dim Top_Elev As Double
                    Dim Bot_Elev As Double
                    ' Gets an unused file number for the legacy VB file functions.
                    fnum = FreeFile()
                    'definitely read in this file
                    FileOpen(fnum, filename, OpenMode.Input, OpenAccess.Default)
                    ' Goes back to the start, so the keyword search scans the whole file.
                    Seek(fnum, 1)
                    'number of piping elements to read in
                    'if any then read them in
                    keyword = "piping"
                    findkeyword(fnum, keyword, FoundReturn)
                    ' 99 means findkeyword reached the end of the file without a match, so no
                    ' pipes are read.
                    If FoundReturn <> 99 Then
                        ' Lines beginning with "*" are skipped. The first other line holds the
                        ' pipe count.
                        Do
                            name = LineInput((fnum))
                            name = LTrim(RTrim(name))
                        Loop Until Left(name, 1) <> "*"
                        'now read in the information
                        Desc = ""
                        Schedule = ""
                        ' Val reads the leading number, and text with no number gives 0 pipes.
                        NUMELEMS = CInt(Val(name))
                        For I As Integer = 1 To NUMELEMS
                            Input(fnum, Desc)
                            Input(fnum, Nom_Dia)
                            Input(fnum, Qty)
                            Input(fnum, Thk)
                            Input(fnum, Insul_Thk)
                            ' For older versions, elevations stay 0 and schedule stays empty,
                            ' since these locals are only assigned here.
                            If versionnum > 5106 Then
                                Input(fnum, Top_Elev)
                                Input(fnum, Bot_Elev)
                                Input(fnum, Schedule)
                            End If
                            ' Uses the collection's Add defaults: insulation density 11 and shape
                            ' factor 1.2.
                            Add(Desc, Nom_Dia, Qty, Thk, Insul_Thk, Schedule, Top_Elev, Bot_Elev)
                        Next I
                    End If
                    FileClose(fnum)
                Catch ex As Exception
                    Throw ex
                End Try
            End Sub
            ''' <summary>
            ''' Reads lines from the open file number until a line whose first non-blank character
            ''' is "=" and whose remaining text equals keyword, ignoring case and outer spaces. On a
            ''' match the file is left just past that line and retval is 0.
            ''' </summary>
            Sub findkeyword _
                (ByRef index As Short, ByRef keyword As String,
                 Optional ByRef retval As Short = 0)
                'this procedure lets user specifies which keyword to find
                'start at index

                'default retval=0
                Static name As String 'temporary storage 
                Static temp As String 'temporary storage 
                Static ch As String

                Static comment As String
                Static Length As Short
                Try
                    retval = 0
                    Do
                        name = LineInput(index)
                        ' Outer quotes are removed before the check, so a quoted "=piping" line
                        ' still matches.
                        temp = StripQuotesEnds(name)
                        ch = Left(LTrim(temp), 1)
                        If ch = "=" Then
                            'now there is comment
                            temp = RTrim(LTrim(Right(temp, Len(temp) - 1)))
                            Length = CInt(Len(temp))
                            comment = Right(temp, Length)
                            'returns true if the keyword matches
                            If UCase(Trim(New String(comment.ToCharArray()))) = _
                                UCase(Trim(New String(keyword.ToCharArray()))) Then
                                Exit Sub
                            End If
                        End If
                        'until we are at end of file
                    Loop Until EOF(CInt(index))
                    ' A match found on the last line exits before this point, so retval stays 0 in
                    ' that case.
                    If (EOF(index)) Then retval = 99
                Catch ex As Exception
                    Throw ex
                End Try
            End Sub
        ''' <summary>
        ''' Joins the user's roaming application-data folder with a fixed subfolder name by plain
        ''' string concatenation.
        ''' </summary>
        Private ReadOnly Property getAppDataPath() As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString() + "\BribeLor"
            End Get
        End Property
    End Class
End Module
