' Stores a riser's pressure profile as an ordered list of points, each holding an elevation, a
' pressure and circumferential and longitudinal joint efficiencies, and uses that list for file
' storage, report tables and a tensile stress check. Each point covers the span from its own
' elevation down to the next point's elevation, or down to zero for the last point, so Extraction,
' Find_Press and Find_Cur_Next all assume the points run from the top elevation downward. Data
' enters through Add or one of three readers: FileIO_v5295 for a free-format file, FileIO_v5300
' for the 1-based keyed layout, and FileIO for the current prefixed layout. It leaves through
' FileIO writing, through Convert_To_Arraylist into the table builders, and through
' PressureStress, which takes its pressures from the riser elements of the supplied FEA object
' rather than from this list. Values are held in English units, and metric or display units come
' from the *_metric helpers and the table and formatting calls.
Imports System.IO
Imports MecaLibrary
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Meca_Loading


Public Module Riser_Pressure
''' <summary>
''' One point of the pressure profile. Its elevation marks the top of the span it governs, and that
''' span ends at the next point's elevation in the owning collection.
''' </summary>
Public Class clsPressure
    Private _Elevation As Double
    Public Property Elevation() As Double
        Get
            Return _Elevation
        End Get
        Set(ByVal value As Double)
            _Elevation = value
        End Set
    End Property

    Private _Pressure As Double
    Public Property Pressure() As Double
        Get
            Return _Pressure
        End Get
        Set(ByVal value As Double)
            _Pressure = value
        End Set
    End Property

    Private _Circ_Joint_Eff As Double
    Public Property Circ_Joint_Eff() As Double
        Get
            Return _Circ_Joint_Eff
        End Get
        Set(ByVal value As Double)
            _Circ_Joint_Eff = value
        End Set
    End Property

    Private _Long_Joint_Eff As Double
    Public Property Long_Joint_Eff() As Double
        Get
            Return _Long_Joint_Eff
        End Get
        Set(ByVal value As Double)
            _Long_Joint_Eff = value
        End Set
    End Property

    ''' <summary>
    ''' The parameters shadow the backing field names, so inside this method the bare names refer to
    ''' the arguments and the assignments go through the public properties.
    ''' </summary>
    Public Sub SetAll(ByVal _Elevation As Double, ByVal _Pressure As Double, ByVal _Circ_Joint_Eff As Double, ByVal _Long_Joint_Eff As Double)

        Elevation = _Elevation
        Pressure = _Pressure
        Circ_Joint_Eff = _Circ_Joint_Eff
        Long_Joint_Eff = _Long_Joint_Eff

    End Sub

    ''' <summary>
    ''' The stored elevation is in English units, and the result is that value scaled by the
    ''' Unit_Elev conversion factor. Pressure_metric does the same with Unit_Stress.
    ''' </summary>
    Public Function Elevation_metric() As Double
        Dim Elevation_met As Double = Unit_Elev.Metric_Per_English * Elevation
        Return Elevation_met
    End Function
    Public Function Pressure_metric() As Double
        Dim Pressure_met As Double = Unit_Stress.Metric_Per_English * Pressure
        Return Pressure_met
    End Function

End Class
''' <summary>
''' Typed list of pressure points built on CollectionBase, so the inner List keeps points in
''' insertion order, and that order is the top-to-bottom order the span logic relies on. Add does
''' not sort, so points must be added from the highest elevation to the lowest.
''' </summary>
Public Class clsPressure_Collection
    Inherits CollectionBase
    ''' <summary>
    ''' Offset added to the elevation returned by Get_Elev and Get_Elev_Str. It is not applied to
    ''' stored elevations, file output, tables, Extraction or Find_Press, and it stays 0 unless a
    ''' caller sets it.
    ''' </summary>
    Public Elev_Adj As Double
    Private _CodeName As String
    Public Property CodeName() As String
        Get
            Return _CodeName
        End Get
        Set(ByVal value As String)
            _CodeName = value
        End Set
    End Property

    ''' <summary>
    ''' Casts from the untyped inner list. An index outside 0..Count-1 raises the list's
    ''' out-of-range exception instead of the message box that Remove shows.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As clsPressure
        Get
            Return CType(List(index), clsPressure)
        End Get
    End Property

    Private _CodeDesc As String
    Public Property CodeDesc() As String
        Get
            Return _CodeDesc
        End Get
        Set(ByVal value As String)
            _CodeDesc = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the collection last built by UserInput_Setup and stays Nothing until that method runs.
    ''' </summary>
    Private _UserInput As clsUserInputCollection
    Public Property UserInput() As clsUserInputCollection
        Get
            Return _UserInput
        End Get
        Set(ByVal value As clsUserInputCollection)
            _UserInput = value
        End Set
    End Property

    'Working values used by findkeyword
    Private strpos As String
    ''' <summary>
    ''' These are class fields rather than locals, so they keep the last line scanned after
    ''' findkeyword returns.
    ''' </summary>
    Private token As String
    Private value_name As String
    Private line_from_file As String
    Private size_of_value As Short

    Public Sub Add(ByVal Inst As clsPressure)
        List.Add(Inst)
    End Sub

    ''' <summary>
    ''' Places a point at index and shifts the later points down, which is the way to put a point
    ''' inside the top-to-bottom order rather than at the end.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal Inst As clsPressure)
        List.Insert(index, Inst)
    End Sub

    ''' <summary>
    ''' Builds a new point from raw values and appends it, so each call adds a distinct point
    ''' object.
    ''' </summary>
    Public Sub Add(ByVal Elevation As Double, ByVal Pressure As Double, ByVal Circ_Joint_Eff As Double, ByVal Long_Joint_Eff As Double)

        Dim _Inst_Add As New clsPressure
        _Inst_Add.SetAll(Elevation, Pressure, Circ_Joint_Eff, Long_Joint_Eff)
        List.Add(_Inst_Add)

    End Sub

    ''' <summary>
    ''' An out-of-range index shows a message box and leaves the list unchanged instead of throwing,
    ''' so the caller gets no error back.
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
    ''' Fills the four lists with the points whose span overlaps the band from BotEl up to TopEl.
    ''' The stored elevation is the clipped top of the span minus BotEl, so it is relative to the
    ''' band bottom. Example: with points at 100 and 50, TopEl 80 and BotEl 20, the first point
    ''' gives min(80,100)-20 = 60 and the second gives min(80,50)-20 = 30, each with that point's
    ''' own pressure and efficiencies.
    ''' </summary>
    Public Sub Extraction(ByVal TopEl As Double, ByVal BotEl As Double, ByRef List_Elev As ArrayList, ByRef List_Press As ArrayList, ByRef List_CJE As ArrayList, ByRef List_LJE As ArrayList)
        '-------------------------------------------------------------------------------------
        'This function extracts all of the data for the section of riser specified by TopEl and BotEl
        '-------------------------------------------------------------------------------------
        List_Elev.Clear()
        List_Press.Clear()
        List_CJE.Clear()
        List_LJE.Clear()

        Try

            If List.Count > 0 Then

                For i As Integer = 0 To List.Count - 1

                    Dim _Inst1 As clsPressure = List(i)

                    Dim Elev_Top_Cur As Double = _Inst1.Elevation
                    Dim Elev_Top_Next As Double
                    Dim Press_Cur As Double = _Inst1.Pressure
                    Dim CJE_Cur As Double = _Inst1.Circ_Joint_Eff
                    Dim LJE_Cur As Double = _Inst1.Long_Joint_Eff
                    ' The last point has no successor, so its span is taken to reach down to
                    ' elevation zero.
                    If i = List.Count - 1 Then
                        'last element
                        Elev_Top_Next = 0.0
                    Else
                        Dim _Inst2 As clsPressure = List(i + 1)
                        Elev_Top_Next = _Inst2.Elevation
                    End If

                    ' When ElevMatch pairs a span end with a band limit, that end is replaced by
                    ' the limit itself, so the overlap test below compares against TopEl and BotEl
                    ' directly.
                    If ElevMatch(Elev_Top_Cur, TopEl) Then
                        Elev_Top_Cur = TopEl
                    End If
                    If ElevMatch(Elev_Top_Next, BotEl) Then
                        Elev_Top_Next = BotEl
                    End If

                    ' Skips a span that lies wholly above the band (its bottom is at or above
                    ' TopEl) or wholly below it (its top is at or below BotEl).
                    If Not (TopEl <= Elev_Top_Next Or BotEl >= Elev_Top_Cur) Then

                        'Check to see if any part of this section is within the stress range
                        If TopEl > Elev_Top_Next Then   'This is a bottom-up check!

                            Dim El_Elem_Top As Double = Math.Min(TopEl, Elev_Top_Cur)
                            Dim El_Elem_Bot As Double = Math.Max(BotEl, Elev_Top_Next)
                            ' Only the clipped top is stored, shifted so that the band bottom
                            ' becomes elevation zero in the extracted data.
                            List_Elev.Add(El_Elem_Top - BotEl)
                            List_Press.Add(Press_Cur)
                            List_CJE.Add(CJE_Cur)
                            List_LJE.Add(LJE_Cur)

                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Reads the 1-based keyed layout: a PressLines count followed by PressEl_n, Press_n,
    ''' PressLJE_n and PressCJE_n for each n. The list is cleared first, and Variable is not part of
    ''' any key.
    ''' </summary>
    Public Sub FileIO_v5300(ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)
        'this was used 5300 and before.

        List.Clear()
        Dim PressCount As Integer
        Try
            'Variable Definitions:
            'Variable = Variable Name
            'objSR = File to read from
            'objSW = File to write to
            'ReadOrWrite = Specifies if read from or write to file
            'PressCount = Number of pressure data lines
            LineIO(objSR, objSW, ReadOrWrite, "PressLines", PressCount, 0)
            If PressCount > 0 Then
                For PressLine As Integer = 1 To PressCount     'Loop through no add. pressures

                    ' Str puts a leading space before a positive number, and the trims remove it,
                    ' so the key reads PressEl_1 rather than PressEl_ 1.
                    Dim CurChar As String = LTrim(RTrim(Str(PressLine)))

                    Dim Elev_Press As Double
                    LineIO(objSR, objSW, ReadOrWrite, "PressEl_" & CurChar, Elev_Press, 0)

                    Dim Press As Double
                    LineIO(objSR, objSW, ReadOrWrite, "Press_" & CurChar, Press, 0)

                    ' The file stores the longitudinal efficiency before the circumferential one,
                    ' but Add takes the circumferential value first, which is why the Add call
                    ' below passes PresCJE before PresLJE.
                    Dim PresLJE As Double
                    LineIO(objSR, objSW, ReadOrWrite, "PressLJE_" & CurChar, PresLJE, 0)

                    Dim PresCJE As Double
                    LineIO(objSR, objSW, ReadOrWrite, "PressCJE_" & CurChar, PresCJE, 0)

                    Add(Elev_Press, Press, PresCJE, PresLJE)
                Next
            Else
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Reads or writes the current keyed layout. Every key is prefixed with Variable, which lets
    ''' several collections share one file: Variable_Pressure_Count, then Variable_Pressure_Elev_i,
    ''' _Pressure_i, _Pressure_Circ_Joint_Eff_i and _Pressure_Long_Joint_Eff_i with a zero-based i.
    ''' ReadOrWrite must be exactly "READ" to read, and any other value writes. When writing,
    ''' Extract chooses between the band-clipped data from Extraction, which uses TopEl and BotEl,
    ''' and the full list.
    ''' </summary>
    Public Sub FileIO(ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String, ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double)

        'Modified to include variable name as prefix, 03/22/04

        Try
            'Variable Definitions:
            'Variable = Variable Name
            'Objsr = File to read from
            'Objsw = File to write to
            'ReadOrWrite = Specifies if read from or write to file
            Dim PressCount As Integer
            If ReadOrWrite = "READ" Then
                'Reads in Data from Datafile

                If Meca_Version.Ver.VerNum < 5299 Then
                    'This is the prior way
                    'keeping for backwards compatibility
                    FileIO_v5300(Variable, objSR, objSW, ReadOrWrite)
                    Exit Sub
                End If

                ' Entries read here are appended to whatever the list already holds, because this
                ' branch does not clear it.
                PressCount = 0
                LineIO(objSR, objSW, ReadOrWrite, Variable & "_Pressure_Count", PressCount, 0)
                For I As Integer = 0 To PressCount - 1

                    Dim Elevation As Double = 0
                    Dim Pressure As Double = 0
                    Dim Circ_Joint_Eff As Double = 0
                    Dim Long_Joint_Eff As Double = 0

                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_Pressure_Elev_" & StrInt(I), Elevation, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_Pressure_" & StrInt(I), Pressure, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_Pressure_Circ_Joint_Eff_" & StrInt(I), Circ_Joint_Eff, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_Pressure_Long_Joint_Eff_" & StrInt(I), Long_Joint_Eff, 0)

                    Add(Elevation, Pressure, Circ_Joint_Eff, Long_Joint_Eff)

                Next I

            Else
                'Writes out to Datafile
                Dim Elev_Array As New ArrayList
                Dim Press_Array As New ArrayList
                Dim CJE_Array As New ArrayList
                Dim LJE_Array As New ArrayList

                ' With Extract, only overlapping points are written and their elevations are
                ' relative to BotEl (see Extraction). Without it, the stored values are written
                ' unchanged.
                If Extract Then
                    Extraction(TopEl, BotEl, Elev_Array, Press_Array, CJE_Array, LJE_Array)
                Else
                    Convert_To_Arraylist(Elev_Array, Press_Array, CJE_Array, LJE_Array)
                End If
                ' The count line is taken from List.Count, while the loop below writes one entry
                ' per element of Elev_Array. Without Extract, both equal the number of points.
                LineIO(objSR, objSW, ReadOrWrite, Variable & "_Pressure_Count", List.Count, 0)
                For i As Integer = 0 To Elev_Array.Count - 1

                    Dim _Inst As clsPressure = List(i)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_Pressure_Elev_" & StrInt(i), Elev_Array(i), 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_Pressure_" & StrInt(i), Press_Array(i), 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_Pressure_Circ_Joint_Eff_" & StrInt(i), CJE_Array(i), 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_Pressure_Long_Joint_Eff_" & StrInt(i), LJE_Array(i), 0)

                Next i
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Clears the four lists and then copies each point's fields into them index for index, so
    ''' entry i of every list belongs to the same point. Values stay in the stored English units.
    ''' </summary>
    Public Sub Convert_To_Arraylist(ByRef List_Elev As ArrayList, ByRef List_Press As ArrayList, ByRef List_CJE As ArrayList, ByRef List_LJE As ArrayList)
        '-------------------------------------------------------------------------------------
        'This function converts the _Pressure collection info into arraylists  (these can be viewed better)
        '-------------------------------------------------------------------------------------

        List_Elev.Clear()
        List_Press.Clear()
        List_CJE.Clear()
        List_LJE.Clear()

        Try

            For i As Integer = 0 To List.Count - 1

                Dim _Inst As clsPressure = List(i)

                With _Inst
                    Dim Elev As Double = .Elevation
                    Dim Press As Double = .Pressure
                    Dim CJE As Double = .Circ_Joint_Eff
                    Dim LJE As Double = .Long_Joint_Eff

                    List_Elev.Add(Elev)
                    List_Press.Add(Press)
                    List_CJE.Add(CJE)
                    List_LJE.Add(LJE)

                End With

            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds all four lists through Convert_To_Arraylist and returns only the elevations.
    ''' </summary>
    Public Function Arraylist_Elev() As ArrayList
        '-------------------------------------------------------------------------------------
        'This function returns only the pressure elevations in a arraylist for ease of use
        '-------------------------------------------------------------------------------------

        Try
            Dim List_Elev As New ArrayList
            Dim List_Press As New ArrayList
            Dim List_CJE As New ArrayList
            Dim List_LJE As New ArrayList

            Convert_To_Arraylist(List_Elev, List_Press, List_CJE, List_LJE)

            Return List_Elev

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the Pressure of the point at rownum. Get_Thk_Str formats this same value.
    ''' </summary>
    Public Function Get_Thk(ByVal rownum As Integer) As Double
        Try

            Dim _Inst As clsPressure = List(rownum)
            Dim Get_Val As Double = _Inst.Pressure

            Return Get_Val

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Formats the value from Get_Thk through Unit_Len for display in units_current.
    ''' </summary>
    Public Function Get_Thk_Str(ByVal rownum As Integer, ByVal units_current As String) As String
        Try

            Dim Get_Val As Double = Get_Thk(rownum)
            Dim Get_Val_Str As String = Unit_Len.SendStrToForm(Get_Val, units_current)
            Return Get_Val_Str

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Formats the result of Get_Elev, so the displayed elevation includes Elev_Adj.
    ''' </summary>
    Public Function Get_Elev_Str(ByVal rownum As Integer, ByVal units_current As String) As String
        Try

            Dim Get_Val As Double = Get_Elev(rownum)
            Dim Get_Val_Str As String = Unit_Elev.SendStrToForm(Get_Val, units_current)
            Return Get_Val_Str

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Example: a stored elevation of 120 with Elev_Adj set to 5 returns 125.
    ''' </summary>
    Public Function Get_Elev(ByVal rownum As Integer) As Double
        Try

            Dim _Inst As clsPressure = List(rownum)
            Dim Get_Val As Double = _Inst.Elevation + Elev_Adj

            Return Get_Val

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the point at Index and the one after it, the pair that bounds that point's span. For
    ''' the last point, the next elevation is 0 and the next pressure and efficiencies repeat the
    ''' current ones, so the span reads as uniform down to zero. An Index outside the list throws
    ''' from the List lookup.
    ''' </summary>
    Public Sub Find_Cur_Next(ByVal Index As Integer, ByRef Elev_Cur As Double, ByRef Elev_Next As Double, ByRef Press_Cur As Double, ByRef Press_Next As Double, ByRef CJE_Cur As Double, ByRef CJE_Next As Double, ByRef LJE_Cur As Double, ByRef LJE_Next As Double)
        'Find the top and bottom point of a pressure using the stress pt collection
        'this makes the size, shape and location more user friendly
        Try
            Dim _Inst1 As clsPressure = List(Index)

            Elev_Cur = _Inst1.Elevation
            Press_Cur = _Inst1.Pressure
            LJE_Cur = _Inst1.Long_Joint_Eff
            CJE_Cur = _Inst1.Circ_Joint_Eff

            If Index + 1 > List.Count - 1 Then
                Elev_Next = 0.0
                Press_Next = Press_Cur
                LJE_Next = LJE_Cur
                CJE_Next = CJE_Cur
            Else
                Dim _Inst2 As clsPressure = List(Index + 1)
                Elev_Next = _Inst2.Elevation
                Press_Next = _Inst2.Pressure
                LJE_Next = _Inst2.Long_Joint_Eff
                CJE_Next = _Inst2.Circ_Joint_Eff
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Removes points whose four fields are all exactly zero. Walking from the end means each
    ''' RemoveAt shifts only entries that have already been checked.
    ''' </summary>
    Public Sub Delete_Zeros()
        Try
            For I As Integer = List.Count - 1 To 0 Step -1
                Dim _Inst As clsPressure = List(I)
                With _Inst
                    If .Elevation = 0.0 And _
                           .Pressure = 0.0 And _
                           .Circ_Joint_Eff = 0.0 And _
                           .Long_Joint_Eff = 0.0 Then

                        List.RemoveAt(I)
                    End If
                End With
            Next
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Returns a rich text block with a PRESSURE heading and a four-column table of the stored
    ''' points, with values declared as English and shown in Units. It uses the same columns and
    ''' notes as Generate_Output but a different title, width 90 instead of 85, and one different
    ''' SetAll flag.
    ''' </summary>
    Public Function RTBinputs(ByVal Units As String) As RichTextBox

        Dim RTB_Temp As New RichTextBox

        Dim _Table_Data As New MecaTables.clsTableData

        Try
            Dim Arr_Press As New ArrayList
            Dim Arr_CJE As New ArrayList
            Dim Arr_LJE As New ArrayList
            Dim Arr_Elevation As New ArrayList
            Convert_To_Arraylist(Arr_Elevation, Arr_Press, Arr_CJE, Arr_LJE)

            With _Table_Data

                .Cols.AddCol("Elevation", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Arr_Elevation, "ENGLISH", Units)
                .Cols.AddCol("Pressure", "", Unit_Stress, HorizontalAlignment.Right, HorizontalAlignment.Center, Arr_Press, "ENGLISH", Units)
                .Cols.AddCol("Joint Eff Circum", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Arr_CJE, "ENGLISH", Units)
                .Cols.AddCol("Joint Eff Longitudinal", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Arr_LJE, "ENGLISH", Units)

                .SetAll("    Pressure Summary", "Pressure Summary", , 4, 90, Font_Normal, Font_Normal, True, False, True, True, False, _
                        HorizontalAlignment.Left, False)

                .AddNote("It is recommended that a complete pressure vessel design be performed using")
                .AddNote("a pressure vessel code.  BribeLor only checks hoop and longitudinal stresses")
                .AddNote("and combines wind/seismic, dead loads, and thermal.")

            End With

            ' Blank lines before and after the table separate this block from surrounding text
            ' when the caller appends it.
            RTB_Norm_Line(RTB_Temp, 0, " ")
            RTB_Norm_Line(RTB_Temp, 0, "PRESSURE:")

            Dim TOC_Table As New clsTOC_Collection
            RTBAppend(RTB_Temp, _Table_Data.Table_Create(TOC_Table), 0)
            RTB_Norm_Line(RTB_Temp, 0, " ")

            Return RTB_Temp

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Returns the point whose span contains Elev. Each span runs from a point's elevation down to
    ''' the next point's elevation, or to zero after the last point. The returned object is the
    ''' list's own point, not a copy, so editing it changes the collection. When no span matches, a
    ''' new clsPressure with all fields zero is returned.
    ''' </summary>
    Public Function Find_Press(ByVal Elev As Double) As clsPressure
        '-----------------------------------------------------------------------
        'Given an elevation, this funciton finds a pressure value to return
        '-----------------------------------------------------------------------
        Dim Riser_Pressure_Count As Integer = List.Count

        Dim _Inst_Press_Out As New clsPressure

        Try

            For i As Integer = 0 To Riser_Pressure_Count - 1

                Dim _Inst_Press As clsPressure = List(i)
                Dim Press_Top_Cur As Double = _Inst_Press.Elevation

                Dim _Inst_Next As New clsPressure
                Dim Press_Top_Next As Double = 0.0
                If i + 1 > Riser_Pressure_Count - 1 Then
                    Press_Top_Next = 0.0
                Else
                    _Inst_Next = List(i + 1)
                    Press_Top_Next = _Inst_Next.Elevation
                End If

                ' When Elev is paired with the span's lower end, it is moved onto that end, so the
                ' strict range test below rejects it and the loop carries it on to the next point,
                ' where it matches that point's top. Assuming ElevMatch treats equal values as
                ' matching, points at 100 and 50 send Elev 75 to the first point and Elev 50 or 30
                ' to the second.
                If ElevMatch(Elev, Press_Top_Next) Then
                    Elev = Press_Top_Next
                End If

                ' Three ways to match: Elev equals this point's top; Elev lies strictly inside the
                ' span; or Elev is zero at the last point, which the strict greater-than test
                ' cannot catch because the span bottom there is also zero.
                If ElevMatch(Elev, Press_Top_Cur) Then
                    'Elevations are equal, get this press
                    _Inst_Press_Out = _Inst_Press
                    Exit For
                ElseIf Elev < Press_Top_Cur And Elev > Press_Top_Next And Not ElevMatch(Elev, Press_Top_Next) Then
                    'in break
                    _Inst_Press_Out = _Inst_Press
                    Exit For
                ElseIf Elev = 0 And Press_Top_Next = 0 Then
                    'This should only be here if you are at the last element
                    _Inst_Press_Out = _Inst_Press
                    Exit For
                End If

            Next

            Return _Inst_Press_Out

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns a new collection holding the same point objects, not copies, so changing a point
    ''' through either collection changes it in both. Elev_Adj, CodeName, CodeDesc and UserInput are
    ''' not carried over.
    ''' </summary>
    Public Function Clone() As clsPressure_Collection

        Dim Clone_Collection = New clsPressure_Collection

        For Each item As clsPressure In List
            Dim Add_Clone As clsPressure = item
            Clone_Collection.Add(Add_Clone)
        Next item

        Return Clone_Collection


    End Function

    ''' <summary>
    ''' Builds a two-row input description, a title row from CodeDesc and a button row keyed
    ''' Pressure. It stores the result in UserInput and also returns it.
    ''' </summary>
    Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection
        '----------------------------------------------------------------------------------------------------------------------------------------------------
        'This function supports set up of the user input collection
        '----------------------------------------------------------------------------------------------------------------------------------------------------
        Dim UserInput_Temp As New clsUserInputCollection

        Try

            With UserInput_Temp
                .Add("", CodeDesc, , "ENGLISH", Unit_None3, "TITLE", CodeDesc)
                .Add("Pressure", "Launch Pressure", , Units, Unit_None3, "BUTTON", "Checking the button", , "Pressure")
            End With

            UserInput = UserInput_Temp
            Return UserInput_Temp

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Produces the same four-column pressure table as RTBinputs, but as an entry in an output
    ''' collection followed by a blank entry, with a shorter title and width 85.
    ''' </summary>
    Public Function Generate_Output(ByVal Units As String) As clsOutput_Collection
        '
        'Generates output from pressure data input
        '
        Dim Output_Temp As New clsOutput_Collection

        Dim _Table_Data As New MecaTables.clsTableData

        Try
            Dim Arr_Press As New ArrayList
            Dim Arr_CJE As New ArrayList
            Dim Arr_LJE As New ArrayList
            Dim Arr_Elevation As New ArrayList
            Convert_To_Arraylist(Arr_Elevation, Arr_Press, Arr_CJE, Arr_LJE)

            With _Table_Data

                .Cols.AddCol("Elevation", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Arr_Elevation, "ENGLISH", Units)
                .Cols.AddCol("Pressure", "", Unit_Stress, HorizontalAlignment.Right, HorizontalAlignment.Center, Arr_Press, "ENGLISH", Units)
                .Cols.AddCol("Joint Eff Circum", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Arr_CJE, "ENGLISH", Units)
                .Cols.AddCol("Joint Eff Longitudinal", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Arr_LJE, "ENGLISH", Units)

                .SetAll("    Pressure", "Pressure:", , 4, 85, Font_Normal, Font_Normal, True, False, False, True, False, HorizontalAlignment.Left, False)

                .AddNote("It is recommended that a complete pressure vessel design be performed using")
                .AddNote("a pressure vessel code.  BribeLor only checks hoop and longitudinal stresses")
                .AddNote("and combines wind/seismic, dead loads, and thermal.")

            End With

            Output_Temp.AddTable(_Table_Data)
            Output_Temp.AddBlank()

            _Table_Data = Nothing
            Return Output_Temp

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reads a free-format file. findkeyword positions the file just past the line naming pressure,
    ''' the next line is skipped, and the values are then read with Input. Before version 5006, the
    ''' file held one base elevation, a mid elevation, the base pressure, and the longitudinal and
    ''' then the circumferential efficiency, and these are expanded into points using Stack_Ht. From
    ''' 5006 on, a count is followed by that many groups of elevation, pressure, circumferential and
    ''' longitudinal values.
    ''' </summary>
    Public Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer, ByVal Stack_Ht As Double)
        '
        'Note:
        'This does not return any values
        'this was previously Loadpressurefile in the general module
        '
        Try
            Dim retval As Short
            Dim pressfile As Integer = FreeFile()          'get a free file number
            FileOpen(pressfile, filename, OpenMode.Input)  'open the file
            Seek(pressfile, 1)                             'go to the beginning of the file
            Dim fp As Short = CShort(pressfile)            'cast this to the data type that the findkeyword method expects
            findkeyword(fp, "pressure", retval)            'find the pressure data
            pressfile = fp
            ' A retval of 99 means the keyword was not found before the end of file. In that case
            ' the list is left as it was and the file is only closed.
            If Not (retval = 99) Then
                Dim temp_string As String = LineInput(pressfile)  'skip a line'
                Clear()
                If versionnum < 5006 Then
                    'old way of doing things
                    Dim BaseEL, MidEL As Single
                    Dim BasePress As Single
                    Dim Circ_Joint_Eff_Press, Long_Joint_Eff_Press As Single
                    Input(pressfile, BaseEL)
                    Input(pressfile, MidEL)
                    Input(pressfile, BasePress)
                    Input(pressfile, Long_Joint_Eff_Press)
                    Input(pressfile, Circ_Joint_Eff_Press)
                    ' When the base is below Stack_Ht, the profile gets a zero-pressure point at
                    ' Stack_Ht with efficiencies of 1. It then gets the base point, but only if
                    ' its elevation, efficiencies and pressure pass the check below, and finally a
                    ' zero-pressure point at MidEL when MidEL is positive.
                    If BaseEL < Stack_Ht Then
                        Dim _Elev As Double
                        Dim _Press As Double
                        Dim _Circ_Joint_Eff As Double
                        Dim _Long_Joint_Eff As Double

                        'Add data point for base elevation
                        'Setting the pressure to zero and the joint efficiencies to one
                        '
                        _Elev = Stack_Ht
                        _Press = 0.0
                        _Circ_Joint_Eff = 1.0
                        _Long_Joint_Eff = 1.0
                        Add(_Elev, _Press, _Circ_Joint_Eff, _Long_Joint_Eff)

                        'Add data point for elevation below legs
                        _Elev = BaseEL
                        _Press = BasePress
                        _Circ_Joint_Eff = Circ_Joint_Eff_Press
                        _Long_Joint_Eff = Long_Joint_Eff_Press
                        ' The base point is kept only with a positive elevation, non-zero pressure
                        ' and positive efficiencies, so a blank base entry adds nothing.
                        If _Elev > 0.0 And _Press <> 0.0 And _Circ_Joint_Eff > 0 And _Long_Joint_Eff > 0 Then
                            Add(_Elev, _Press, _Circ_Joint_Eff, _Long_Joint_Eff)
                        End If

                        'Add data point for midpoint if pressure is detected at that level
                        If MidEL > 0 Then
                            _Elev = MidEL
                            _Press = 0.0
                            _Circ_Joint_Eff = 1.0
                            _Long_Joint_Eff = 1.0
                            Add(_Elev, _Press, _Circ_Joint_Eff, _Long_Joint_Eff)
                        End If
                    Else
                        Dim _Elev As Double
                        Dim _Press As Double
                        Dim _Circ_Joint_Eff As Double
                        Dim _Long_Joint_Eff As Double
                        ' When the base is at or above Stack_Ht, a single point at Stack_Ht
                        ' carries the base pressure and efficiencies.
                        _Elev = Stack_Ht
                        _Press = BasePress
                        _Circ_Joint_Eff = Circ_Joint_Eff_Press
                        _Long_Joint_Eff = Long_Joint_Eff_Press
                        Add(_Elev, _Press, _Circ_Joint_Eff, _Long_Joint_Eff)

                        'Add data point for midpoint if pressure is detected at that level
                        If MidEL > 0 Then
                            _Elev = MidEL
                            _Press = 0.0
                            _Circ_Joint_Eff = 1.0
                            _Long_Joint_Eff = 1.0
                            Add(_Elev, _Press, _Circ_Joint_Eff, _Long_Joint_Eff)
                        End If
                    End If
                Else
                    '6.00 way of doing things
                    'Pressure can be specified anywhere
                    Dim BasePressCount As Integer
                    Dim _Elev As Double
                    Dim _Press As Double
                    Dim _Circ_Joint_Eff As Double
                    Dim _Long_Joint_Eff As Double
                    ' The count is read first, and each group is read as elevation, pressure,
                    ' circumferential and then longitudinal efficiency before it is appended.
                    Input(pressfile, BasePressCount)
                    For I As Integer = 1 To BasePressCount
                        Input(pressfile, _Elev)
                        Input(pressfile, _Press)
                        Input(pressfile, _Circ_Joint_Eff)
                        Input(pressfile, _Long_Joint_Eff)
                        Add(_Elev, _Press, _Circ_Joint_Eff, _Long_Joint_Eff)
                    Next I
                End If
            End If
            FileClose(pressfile)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Reads lines from the open file numbered index until a line, after StripQuotesEnds, starts
    ''' with "=" followed by a name equal to keyword, ignoring case and surrounding spaces. On a
    ''' match it returns at once with retval 0, and since LineInput has already consumed that line,
    ''' the next read starts on the following line. If the end of file is reached without a match,
    ''' retval becomes 99, even when the match would have been on the last line checked, because
    ''' that case exits before the check.
    ''' </summary>
    Public Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
        Try
            'It scans the file until it finds the keyword and leaves the
            'file open and the file pointer at the beginning of the line
            'containing the keyword.
            'retval is set to 99 when the end of the file is reached
            retval = 0
            Do
                line_from_file = LineInput(index)           'get the next line
                token = StripQuotesEnds(line_from_file)        'strip off the name
                strpos = Left(LTrim(token), 1)                  'get the first character of the next name
                If strpos = "=" Then                            'see if it is an "="
                    ' Drops the leading "=" and trims, leaving only the name to compare with
                    ' keyword.
                    token = RTrim(LTrim(Right(token, Len(token) - 1)))  'yes=> strip everthng but value name
                    size_of_value = Len(token)                      'get the size of the value name
                    value_name = Right(token, size_of_value)        'get the value name
                    If UCase(Trim(value_name)) = UCase(Trim(keyword)) Then Exit Sub     'is value name what we re looking for?
                End If
            Loop Until EOF(index)                     'Go until a match occurs or the end of the file
            If EOF(index) Then retval = 99
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private ReadOnly Property getAppDataPath() As String
        Get
            ' Path of a subfolder under the current user's application-data folder.
            Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString + "\BribeLor"
        End Get
    End Property

    ''' <summary>
    ''' Returns True as soon as any point has a non-zero pressure. An empty list, or one where every
    ''' pressure is zero, gives False.
    ''' </summary>
    Public Function IsPressure() As Boolean
        'This is used to see if there is any pressure defined.
        'If there is, then this returns true... if not the _Return false (No Pressure)
        '
        For Each _Inst As clsPressure In List
            If Not _Inst.Pressure = 0.0 Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Builds one table row per riser element in FEA for load combination Combo and passes each
    ''' row's result to that element's worst-stress record. Pressure, efficiencies and sizes come
    ''' from the element, not from this list's points. fa(i), fb(i) and WorstRisStresses(i) are read
    ''' with the element index, so each needs at least as many entries as FEA.RisElems. Stresses are
    ''' computed in the input units and divided by 1000 only for the table columns.
    ''' </summary>
    Public Function PressureStress(ByVal FEA As clsRisFEA, ByVal Combo As clsLoadCombo, ByVal fa As ArrayList, ByVal fb As ArrayList, ByRef WorstRisStresses As clsWorstRisStress_Collection, ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
        '
        'Calculate pressure stresses on stack
        'THIS ASSUMES JUNCTION STRESSES ARE NOT CALCULATED HERE
        '
        Dim Output_Temp As New clsOutput_Collection

        ' Load factor for pressure in this combination. It scales fpl and fcp directly and is
        ' printed in the table subtitle.
        Dim fac_press As Double = Combo.Load_Factors.Get_Factor("Pressure")

        Dim fpl_Trunc_Array As New ArrayList
        Dim fcp_Trunc_Array As New ArrayList
        Dim Circ_Ratio As New ArrayList
        Dim Long_Ratio As New ArrayList
        Dim ResultOverall_Array As New ArrayList
        Dim Result_CJE_Array As New ArrayList
        Dim Eq39_Result_Check_Array As New ArrayList
        Dim OD_Array As New ArrayList
        Dim St_Array As New ArrayList
        Dim Eq39_Result_Array As New ArrayList
        Dim S_Allow_Array As New ArrayList
        Dim Circ_Joint_Eff_Array As New ArrayList
        Dim Long_Joint_Eff_Array As New ArrayList

        Try
            For i As Integer = 0 To FEA.RisElems.Count - 1

                Dim _Inst As Riser_Elements.clsRisElem = FEA.RisElems(i)

                'Calculate elevations
                Dim Elev_Top_Cur As Double = FEA.RisElems.El(i)
                Dim Elev_Bot_Cur As Double = FEA.RisElems.ElBot(_Inst)

                'Get some values
                Dim thk_cor As Double = _Inst.Thick(FEA.Config.Corroded)
                Dim OD_Cur As Double = _Inst.OD

                'Add values to output arrays
                OD_Array.Add(Elev_Top_Cur)
                St_Array.Add(Elev_Bot_Cur)

                Circ_Joint_Eff_Array.Add(_Inst.Circ_Joint_Eff)
                Long_Joint_Eff_Array.Add(_Inst.Long_Joint_Eff)

                Dim fpl As Double
                Dim fcp As Double
                ' When the element pressure is zero, the formulas are skipped, so such elements
                ' never divide by their joint efficiencies. Example with factor 1, pressure 100,
                ' OD 2, corroded thickness 0.5 and both efficiencies 1: OD*12/2 is 12, fpl =
                ' 100*(12-0.7)/(2*1*0.5) = 1130 and fcp = 100*(12-0.2)/(1*0.5) = 2360, which are
                ' stored for the table as 1.13 and 2.36.
                If _Inst.Press <> 0 Then
                    'Calculate Axial and Circumferential Stress
                    fpl = fac_press * _Inst.Press * (OD_Cur * 12 / 2 - 1.4 * thk_cor) / (2 * _Inst.Circ_Joint_Eff * thk_cor)
                    fcp = fac_press * _Inst.Press * (OD_Cur * 12 / 2 - 0.4 * thk_cor) / (_Inst.Long_Joint_Eff * thk_cor)

                    fpl_Trunc_Array.Add(fpl / 1000)
                    fcp_Trunc_Array.Add(fcp / 1000)
                Else
                    fpl = 0
                    fcp = 0
                    fpl_Trunc_Array.Add(fpl)
                    fcp_Trunc_Array.Add(fcp)
                End If

                '---------------------------------------------------------------------
                'Longitudinal tensile stress: pressure stress plus bending, less axial
                '---------------------------------------------------------------------
                'The axial stress is compressive, so it is subtracted from the
                'longitudinal pressure stress instead of being added.
                '
                Dim ft_Cur As Object = fpl + fb(i) - fa(i)

                ' Allowable stress for the hot condition. Both ratios are divided by it, so a zero
                ' allowable gives infinite or undefined ratios.
                Dim S_Allow_Hot As Double = _Inst.Allow(FEA.Config.Hot)     'Maximum allowable allowable stress

                Dim Result_CJE_Check As String = "PASS"
                Dim Result_LJE_Check As String = ""

                ' fcp/Sa goes to the Circ ratio column and ft/Sa to the Long column, matching the
                ' notes below. Both are recorded before the clamp to zero, so the table can show a
                ' negative ratio while the pass/fail test and the worst-case record see zero.
                ' Example: ft of -500 with Sa 20000 prints -0.025 but is checked as 0.
                Dim Long_Ratio_Cur As Double = fcp / S_Allow_Hot
                Dim Circ_Ratio_Cur As Double = ft_Cur / S_Allow_Hot

                Circ_Ratio.Add(Long_Ratio_Cur)
                Long_Ratio.Add(Circ_Ratio_Cur)
                Result_CJE_Array.Add(Result_CJE_Check)
                S_Allow_Array.Add(S_Allow_Hot / 1000)
                Eq39_Result_Array.Add(ft_Cur / 1000)

                If Long_Ratio_Cur < 0.0 Then
                    Long_Ratio_Cur = 0.0
                End If
                If Circ_Ratio_Cur < 0.0 Then
                    Circ_Ratio_Cur = 0.0
                End If

                ' A row fails when either clamped ratio exceeds 1.0, and a ratio of exactly 1.0
                ' passes.
                If Long_Ratio_Cur > 1.0 Or Circ_Ratio_Cur > 1.0 Then
                    Result_CJE_Check = "FAIL"
                    Result_LJE_Check = "FAIL"
                Else
                    Result_LJE_Check = "PASS"
                End If
                Eq39_Result_Check_Array.Add(Result_LJE_Check)

                '---------------------------------------------------------------------------
                'Check if the stress combination is the controlling case
                '---------------------------------------------------------------------------
                Dim WorstRisStress_Cur As New clsWorstRisStress
                With WorstRisStress_Cur
                    .ElTop = Elev_Top_Cur     'Elevation at top of element
                    .ElBot = Elev_Bot_Cur     'Elevation at bottom of element
                    .LoadNum = Combo.Number
                    .LoadCase = Combo.Desc_Long
                    ' The larger clamped ratio decides the controlling case. On a tie, for example
                    ' 0.4 and 0.4, the longitudinal tensile case is reported.
                    If Long_Ratio_Cur > Circ_Ratio_Cur Then
                        'Controlled by circumferential stress
                        .ControllingCase = "Circumferential Tensile"
                        .Ratio = Long_Ratio_Cur
                    Else
                        'Controlled by longitudinal stress
                        .ControllingCase = "Longitudinal Tensile"
                        .Ratio = Circ_Ratio_Cur
                    End If
                End With
                '---------------------------------------------------------------------
                'Check for worst ratio case for this element.
                '---------------------------------------------------------------------
                Dim WorstRisStress_Cur_Check As clsWorstRisStress = WorstRisStresses(i)
                WorstRisStress_Cur_Check.CheckWorst(WorstRisStress_Cur)

            Next i

            ' ------------------------------------------------------------------------
            ' truncate all variables before printing out.. use only truncated values for rest of output
            ' ------------------------------------------------------------------------
            Dim fa_trunc As ArrayList = Arraylist_Factor(fa, 0.001)
            Dim fb_trunc As ArrayList = Arraylist_Factor(fb, 0.001)

            Dim _Table_Data As New MecaTables.clsTableData

            With _Table_Data
                .Cols.AddCol("Top", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, OD_Array, "ENGLISH", Units)
                .Cols.AddCol("Bot", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, St_Array, "ENGLISH", Units)
                .Cols.AddCol("fa", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fa_trunc, "ENGLISH", Units)
                .Cols.AddCol("fb", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fb_trunc, "ENGLISH", Units)
                .Cols.AddCol("fpl", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fpl_Trunc_Array, "ENGLISH", Units)
                .Cols.AddCol("fpc", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fcp_Trunc_Array, "ENGLISH", Units)
                .Cols.AddCol("Sa", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, S_Allow_Array, "ENGLISH", Units)
                .Cols.AddCol("ft", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Eq39_Result_Array, "ENGLISH", Units)
                .Cols.AddCol("Ratio", "Circ", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Circ_Ratio, "ENGLISH", Units)
                .Cols.AddCol("Ratio", "Long", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Long_Ratio, "ENGLISH", Units)
                .Cols.AddCol("Result", "", Unit_Result, HorizontalAlignment.Center, HorizontalAlignment.Center, Eq39_Result_Check_Array, "ENGLISH", Units)

                ' The subtitle prints the pressure load factor with ToString, with no unit
                ' formatting.
                .SetAll("    Stack Tensile Stress: Load # " & Combo.Number.ToString, "Stack Tensile Stress, Load # " & Combo.Number.ToString, _
                             "Load Combination: " & Combo.Desc_Long & ", Pressure Load Factor = " & fac_press.ToString, 4, 85, Font_Normal, Font_Normal, True, False, True, True, False, _
                             HorizontalAlignment.Center, False)
                '

                .AddNote("fa   = Axial Compressive Stress   fb  = Bending Stress       ft = Tensile: fpl+fb-fa")
                .AddNote("OD   = Outer Diameter             T   = Corroded Thickness   Fac= Press Load Fac")
                .AddNote("JEC  = Joint Eff Circ             JEL = Joint Eff Long")
                .AddNote("Long = Long Tensile Ratio: ft/Sa  Circ = Circ Stress Ratio: fpc/Sa")
                .AddNote("fpl  = Long Stress due to Press:  Fac*P*(OD/2 - 1.4*T) / (2*JEC * T)")
                .AddNote("fpc  = Circ Tensile Stress:  Fac*P*(OD/2 - 0.4*T) / (JEL * T)")
                .AddNote("")
                .AddNote("The unity ratios for tensile stress use the entered allowable tensile stress (Sa)")
                .AddNote("and the factor of safety entered for the load combination is not used for this ratio.")
                .AddNote("A negative (-) value for ft indicates that the shell will never be in tension.")

            End With

            Output_Temp.AddTable(_Table_Data)
            Output_Temp.AddBlank()

            Return Output_Temp

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class


End Module
