' Holds wind pressures entered by hand as elevation/pressure pairs, and turns them into member
' wind loads for a riser model. clsWind_Manual_Collection stores the pairs and reads or writes
' them through LineIO under keys that begin with "CODES.WIND_MANUAL_". It also builds an input
' table and a report. Calc_Wind_Press looks up a pressure for each riser element at its top
' elevation, multiplies it by the element's wind area, and fills WindLoads and WindPress. These
' two collections are kept in element order. Get_Wind_Press gives a stepwise pressure for a single
' elevation and assumes the pairs are sorted from highest to lowest elevation.
Option Explicit On
Imports System.IO
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaForces
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaRTB
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.Hor_Twr_Loads
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaSections
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary

Public Module Wind_Manual

    ''' <summary>
    ''' One row of the manual wind table: a pressure that applies from this elevation downward.
    ''' </summary>
    Public Class clsWind_Manual
        Private _Elev As Double
        Private _Pressure As Double
        Property Elev() As Double
            Get
                Elev = _Elev
            End Get
            Set(ByVal value As Double)
                _Elev = value
            End Set
        End Property
        Property Pressure() As Double
            Get
                Pressure = _Pressure
            End Get
            Set(ByVal value As Double)
                _Pressure = value
            End Set
        End Property

        ''' <summary>
        ''' The parameters have the same names as the fields, so the assignments go through the
        ''' properties to reach the fields.
        ''' </summary>
        Public Sub SetAll(ByVal _Elev As Double, ByVal _Pressure As Double)
            Elev = _Elev
            Pressure = _Pressure
        End Sub
    End Class

    ''' <summary>
    ''' Collection of manual wind rows, plus the model and the outputs that Calc_Wind_Press creates
    ''' from them.
    ''' </summary>
    Public Class clsWind_Manual_Collection
        Inherits CollectionBase

        Private _CodeName As String
        Public Property CodeName As String
            Get
                CodeName = _CodeName
            End Get
            Set(value As String)
                _CodeName = value
            End Set
        End Property
        ''' <summary>
        ''' Casts the stored object back to clsWind_Manual; an index outside the list raises the
        ''' list's exception.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsWind_Manual
            Get
                Return CType(list.Item(Index), clsWind_Manual)
            End Get
        End Property

        Private _CodeDesc As String
        Public Property CodeDesc() As String
            Get
                CodeDesc = _CodeDesc
            End Get
            Set(ByVal value As String)
                _CodeDesc = value
            End Set
        End Property

        Private _UserInput As clsUserInputCollection
        Public Property UserInput() As clsUserInputCollection
            Get
                UserInput = _UserInput
            End Get
            Set(ByVal value As clsUserInputCollection)
                _UserInput = value
            End Set
        End Property

        Private _FEA As New clsRisFEA
        Public Property FEA() As clsRisFEA
            Get
                FEA = _FEA
            End Get
            Set(ByVal value As clsRisFEA)
                _FEA = value
            End Set
        End Property

        Private _WindLoads As New clsMembJointLoad_Collection
        Public Property WindLoads() As clsMembJointLoad_Collection
            Get
                WindLoads = _WindLoads
            End Get
            Set(ByVal value As clsMembJointLoad_Collection)
                _WindLoads = value
            End Set
        End Property

        Private _DampCriteria As New clsDamp_Criteria
        Public Property DampCriteria() As clsDamp_Criteria
            Get
                DampCriteria = _DampCriteria
            End Get
            Set(ByVal value As clsDamp_Criteria)
                _DampCriteria = value
            End Set
        End Property

        ''' <summary>
        ''' Filled by Calc_Wind_Press with one pressure per riser element, in the same order as
        ''' FEA.RisElems.
        ''' </summary>
        Private _WindPress As New ArrayList
        Public Property WindPress() As ArrayList
            Get
                WindPress = _WindPress
            End Get
            Set(ByVal value As ArrayList)
                _WindPress = value
            End Set
        End Property

        Public Sub Add(ByVal _Elev As Double, ByVal _Pressure As Double)
            Dim Inst As New clsWind_Manual
            With Inst
                .SetAll(_Elev, _Pressure)
            End With
            list.Add(Inst)
        End Sub
        Public Sub Add(ByVal Inst As clsWind_Manual)
            list.Add(Inst)
        End Sub

        ''' <summary>
        ''' Gives each dependent object a fresh instance and builds the two user-input rows, so a
        ''' new collection can be used without calling PassParams.
        ''' </summary>
        Public Sub New()
            WindLoads.Clear()
            FEA = New clsRisFEA
            DampCriteria = New clsDamp_Criteria
            UserInput = New clsUserInputCollection
            UserInput_Setup()
        End Sub
        Public Sub PassParams(ByVal _FEA As clsRisFEA, ByVal _DampCriteria As clsDamp_Criteria)
            FEA = _FEA
            DampCriteria = _DampCriteria
        End Sub
        ''' <summary>
        ''' An index outside 0..Count-1 only shows a message box and returns, leaving the list
        ''' unchanged.
        ''' </summary>
        Public Sub Remove(ByVal index As Integer)
            Try
                If index > Count - 1 Or index < 0 Then
                    MsgBox("Index Not Valid!")
                    Exit Sub
                Else
                    list.RemoveAt(index)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        Public Sub Insert(ByVal index As Integer, ByVal Inst As clsWind_Manual)
            list.Insert(index, Inst)
        End Sub

        ''' <summary>
        ''' Reads or writes the pairs as a count header followed by _ELEV and _PRESSURE keys indexed
        ''' from 0. With Extract on a write, only rows whose elevation is in (BotEl, TopEl] are
        ''' saved, and they are renumbered with no gaps.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String,
                          Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)
            Try
                ' Reading replaces the current contents instead of adding to them.
                If ReadOrWrite = "READ" Then Clear()

                Dim strHdr As String = "CODES.WIND_MANUAL_NUM"
                Dim intCount As Integer = list.Count
                Dim blnPrint As Boolean
                Dim arrPrint As New ArrayList, intI, intJ As Integer
                Dim Inst As clsWind_Manual, Wind As clsWind_Manual

                ' Example: elevations 100, 80 and 50 with TopEl 90 and BotEl 40 give flags False,
                ' True, True and a header count of 2. Only 80 and 50 are then written, under
                ' indices 0 and 1.
                If Extract = True Then
                    'Set Criteria for Printing Element - Then Adjust Header Count to total Number of Elements to Print
                    intCount = 0
                    For intI = 0 To list.Count - 1
                        Inst = CType(list.Item(intI), clsWind_Manual)
                        With Inst
                            If CDbl(.Elev) <= TopEl And CDbl(.Elev) > BotEl Then
                                arrPrint.Add(True)
                            Else
                                arrPrint.Add(False)
                            End If
                            If arrPrint(arrPrint.Count - 1) = True Then intCount = intCount + 1
                        End With
                    Next
                End If

                'Read Header - For Writing, can adjust count if Extract is True and not all elements are Printed
                Call LineIO(objSR, objSW, ReadOrWrite, strHdr, intCount, 0)

                'Write Array List to Described Whether to Write ALl Elements or not
                If ReadOrWrite = "READ" Or ReadOrWrite = "WRITE" And Extract = False Then
                    ' Because And binds tighter than Or, this runs for any READ and for a WRITE
                    ' without Extract, and flags every row to be processed.
                    For intI = 0 To intCount - 1
                        arrPrint.Add(True)
                    Next
                End If

                ' intJ counts only the rows actually processed, so the key indices stay
                ' consecutive even when rows are skipped.
                intJ = -1
                ' The header count may have dropped to the number of rows in range, so the loop
                ' goes back to the full list length in order to visit every flag.
                If ReadOrWrite = "WRITE" And Extract = True Then intCount = list.Count
                For intI = 0 To intCount - 1
                    'For Reading - Need to Create a Wind Instance and Add to Wind Collection (with Read Info) after going through code
                    'For Wrting, Need to Grab Next Criteria defined in Wind List
                    Wind = New clsWind_Manual
                    ' On a write, the new instance is replaced by the stored row. On a read, the
                    ' new instance is filled by LineIO and then added.
                    If ReadOrWrite = "WRITE" Then Wind = CType(list.Item(intI), clsWind_Manual)

                    With Wind
                        'Set Whether to Write Element or not (will always be true for reading, can store print info in array if needed)
                        If arrPrint(intI) = True Then
                            intJ = intJ + 1
                            strHdr = "CODES.WIND_MANUAL_" & StrInt(intJ) & "_"
                            Call LineIO(objSR, objSW, ReadOrWrite, strHdr & "ELEV", .Elev, 0)
                            Call LineIO(objSR, objSW, ReadOrWrite, strHdr & "PRESSURE", .Pressure, 0)
                        End If
                    End With

                    If ReadOrWrite = "READ" Then Add(CType(Wind, clsWind_Manual))
                Next

            Catch ex As Exception : Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' The new collection holds the same clsWind_Manual objects, not copies. Its CodeName,
        ''' CodeDesc and FEA are not carried over.
        ''' </summary>
        Public Function Clone() As clsWind_Manual_Collection
            Dim NewCollection As New clsWind_Manual_Collection
            Dim Inst As clsWind_Manual
            For Each Inst In list
                With Inst
                    NewCollection.Add(CType(Inst, clsWind_Manual))
                End With
            Next

            Clone = NewCollection
        End Function

        ''' <summary>Setup UserInputs</summary>
        ''' <remarks></remarks>
        Public Function UserInput_Setup() As clsUserInputCollection
            ' Builds a title row from CodeDesc and a button row tagged "WM". The result is both
            ' stored in UserInput and returned.
            Dim Inputs As New clsUserInputCollection
            Try
                With Inputs
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc, "", "", Nothing, False)
                    .Add("Wind Manual", "Launch Wind Manual", "", "NONE", Unit_None3, "BUTTON", "Checking the button", "", "WM", Nothing, False)
                End With

                UserInput = Inputs
                UserInput_Setup = Inputs
            Catch ex As Exception : Throw ex
            End Try
        End Function

        ''' <summary>
        ''' RichText Inputs for Wind Criteria
        ''' </summary>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RTBinputs(ByVal Units As String) As RichTextBox
            ' Shows the manual pairs as a two-column elevation/pressure table with a blank line
            ' above and below. The table of contents is local and is discarded.
            Dim _RTB As New RichTextBox, TableInfo As New clsTableData
            Dim arrElev As New ArrayList, arrPress As New ArrayList
            Dim TOC As clsTOC_Collection
            Try
                'Setup Arraylists
                For intI As Integer = 0 To list.Count - 1
                    With CType(list.Item(intI), clsWind_Manual)
                        arrElev.Add(.Elev)
                        arrPress.Add(.Pressure)
                    End With
                Next

                With TableInfo
                    .Cols.AddCol("Elevation", "", Unit_Elev, HorizontalAlignment.Left, HorizontalAlignment.Center, arrElev, "ENGLISH", Units)
                    .Cols.AddCol("Pressure", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, arrPress, "ENGLISH", Units)
                    .SetAll("    ", "", "", 4, 85, Font_Normal, Font_Normal, True, False, False, True, True)
                End With

                'Create Table Based Upon Arrays
                TOC = New clsTOC_Collection
                Call RTB_Blank_Line(_RTB)
                RTBAppend(_RTB, TableInfo.Table_Create(TOC), 0)
                Call RTB_Blank_Line(_RTB)

                RTBinputs = _RTB
            Catch ex As Exception : Throw ex
            End Try
        End Function

        ''' <summary>Calculate Shape Factor based upon O.D.</summary>
        ''' <param name="OD_ft">Diameter</param>
        ''' <remarks></remarks>
        Public Function Calc_Shape_Fac(ByVal OD_ft As Double) As Double
            ' The diameter is converted to inches and compared with 6.625. For example, 0.5 ft is
            ' 6 in, which gives 1.2; 0.6 ft is 7.2 in, which gives 0.7.
            Dim OD_in As Double = OD_ft * 12
            If OD_in >= 6.625 Then
                Calc_Shape_Fac = 0.7
            Else
                Calc_Shape_Fac = 1.2
            End If
        End Function

        ''' <summary>
        ''' Compute Wind Forces on Structure
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Calc_Wind_Press(ByVal _FEA As clsRisFEA,
                                    ByVal Units As String,
                                    ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            Dim Output As New clsOutput_Collection
            Dim arrElev As New ArrayList, arrPress As New ArrayList

            ' Replaces the stored model, so WindLoads and WindPress match the model passed in.
            FEA = _FEA

            Try
                ' Old loads are cleared so that repeated runs do not add duplicate member loads.
                WindLoads.Clear()

                'Variables for Wind Table
                Dim arrElev2 As New ArrayList, arrHt As New ArrayList, arrPress2 As New ArrayList
                Dim arrWindAreaUni As New ArrayList, arrWindAreaTot As New ArrayList
                Dim arrFU As New ArrayList, arrFT As New ArrayList

                'Write Heading
                Call Output.AddHdr("Wind Pressures Manual", "Wind Pressures Manually Entered", "",
                                   "NEUTRAL", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
                Call Output.AddBlank()

                ' These arrays are both the first report table and the lookup source for each
                ' element's pressure.
                For intI As Integer = 0 To list.Count - 1
                    With CType(list.Item(intI), clsWind_Manual)
                        arrElev.Add(.Elev)
                        arrPress.Add(.Pressure)
                    End With
                Next

                'Table for Wind Pressures
                Dim WindTable As New clsTableData
                With WindTable
                    With .Cols
                        .AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arrElev, "ENGLISH", Units)
                        .AddCol("Press", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, arrPress, "ENGLISH", Units)
                    End With

                    .SetAll("", "", "", 40, 70, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                    .AddNote("This data was manually entered by the user.")

                End With
                Call Output.AddTable(WindTable, Nothing)
                Call Output.AddBlank()

                WindPress.Clear()

                With FEA
                    ' Each element spans from its top elevation (.Elev) down to ElBot. Its height
                    ' is the difference between the two.
                    For intI As Integer = 0 To .RisElems.Count - 1
                        With .RisElems(intI)
                            'Elevations
                            Dim StartEl As Double = .Elev
                            Dim EndEl As Double = FEA.RisElems.ElBot(FEA.RisElems(intI))
                            Dim dblHt As Double = StartEl - EndEl
                            arrElev2.Add(StartEl)
                            arrHt.Add(dblHt)

                            'Wind Pressures and Areas
                            Dim dblWindAreaUni As Double = .WindAreas.Total
                            Dim dblWindAreaTot As Double = dblWindAreaUni * dblHt
                            ' The pressure is looked up at the element's top elevation from the
                            ' manual pairs.
                            Dim dblPress As Double = CDbl(ArrayList_Lookup(arrElev, arrPress, StartEl, True))
                            ' Example: 20 pressure times 1.5 uniform area gives 30 per length.
                            ' Over a 10 height this is a total force of 300.
                            Dim dblFU As Double = dblPress * dblWindAreaUni
                            Dim dblFT As Double = dblFU * dblHt
                            arrPress2.Add(dblPress)
                            arrWindAreaUni.Add(dblWindAreaUni) : arrWindAreaTot.Add(dblWindAreaTot)
                            arrFU.Add(dblFU) : arrFT.Add(dblFT)

                            'Save Wind Pressures at each Element
                            WindPress.Add(dblPress)

                            'Store in WindLoads Collection
                            WindLoads.AddMembUni_lb_per_ft("Wind Loads", FEA.Members(intI).Num, dblFU, "Wind")
                        End With
                    Next

                    ' Each total is appended as an extra last row of its own column. Columns
                    ' without a total therefore have one row fewer.
                    Dim dblTotal As Double = Arraylist_Summation(arrHt) : arrHt.Add(dblTotal)
                    dblTotal = Arraylist_Summation(arrWindAreaTot) : arrWindAreaTot.Add(dblTotal)
                    dblTotal = Arraylist_Summation(arrFT) : arrFT.Add(dblTotal)

                    Dim WindTable2 As New clsTableData
                    With WindTable2
                        With .Cols
                            .AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arrElev2, "ENGLISH", Units)
                            .AddCol("Ht", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arrHt, "ENGLISH", Units)
                            .AddCol("Press", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, arrPress2, "ENGLISH", Units)
                            .AddCol("Area", "Uniform", Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, arrWindAreaUni, "ENGLISH", Units)
                            .AddCol("Area", "Total", Unit_Len_Big_2, HorizontalAlignment.Right, HorizontalAlignment.Center, arrWindAreaTot, "ENGLISH", Units)
                            .AddCol("Force", "Uniform", Unit_UniForce_lb_ft, HorizontalAlignment.Right, HorizontalAlignment.Center, arrFU, "ENGLISH", Units)
                            .AddCol("Force", "Total", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, arrFT, "ENGLISH", Units)
                        End With

                        .SetAll("", "Wind Loads", "", 9, 85, Font_Normal, Font_Normal, True, True, True, True, False, HorizontalAlignment.Center, False)

                        .AddNote("Press        = Wind pressure at elevation, interpolated based upon manual values entered")
                        .AddNote("Area Uniform = Uniform wind area per unit length, includes shape factors.")
                        .AddNote("Area Total   = Total Wind Area for element:  Area_Uniform * Ht")
                        .AddNote("Force Uniform= Uniform force:  Press * Area_Uniform")
                        .AddNote("Force Total  = Total Force on Element:  Force_Uniform*Ht")

                    End With
                    Call Output.AddTable(WindTable2, Nothing)
                    Call Output.AddBlank()

                End With

                Calc_Wind_Press = Output
            Catch ex As Exception : Throw ex
            End Try

        End Function

        ''' <summary>Get Pressure</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Get_Wind_Press(ByVal Elev As Double) As Double
            ' Returns the pressure of the first pair whose band (next elevation, this elevation]
            ' contains Elev. The list must be sorted from high to low elevation. Any elevation
            ' outside every band gets the last row's pressure.
            Try

                'Find Elevation Range which Spans the User Specified Elevation

                For intI As Integer = 0 To list.Count - 2
                    Dim Inst1 As clsWind_Manual = CType(list.Item(intI), clsWind_Manual)
                    Dim Inst2 As clsWind_Manual = CType(list.Item(intI + 1), clsWind_Manual)

                    ' Example: rows at 100 and 50 with Elev 60 return the pressure stored at 100.
                    ' Elev 50 falls to the next band, or to the fallback.
                    If Elev <= Inst1.Elev And Elev > Inst2.Elev Then
                        Return Inst1.Pressure
                    End If
                Next

                'If Not Found in Range, Then Set Equal to Last Wind Pressure in Criteria
                Return list.Item(list.Count - 1).pressure
            Catch ex As Exception : Throw ex
            End Try
        End Function
    End Class

End Module
