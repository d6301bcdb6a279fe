' Builds report tables as monospaced text and renders them through the RichTextBox writer. Each
' column keeps its raw values in an ArrayList, along with the units they are held in and the units
' to show them in. clsTableData.Lines formats every cell with Value_Str and sizes each column to
' its widest title, unit label or cell. It then pads every row into fixed-width text placed by a
' margin and returns clsReportLine objects that RTB_Write turns into RTF. The same call adds the
' table's entry to the given table of contents, and the table's PASS, FAIL or NEUTRAL verdict
' colours the title and failing rows red.
Namespace MecaLibrary

    ''' <summary>
    ''' Report tables: columns of values with a unit object each, shown in monospaced text with
    ''' the column titles, a units row and notes.
    ''' </summary>
    Public Module MecaTables

        ''' <summary>
        ''' Shown in a cell where a column has no value for the row. Callers also pass it as
        ''' the data units of a column; any units text other than METRIC or NONE means values
        ''' held in the stored English units.
        ''' </summary>
        Public Const Str_No_Value As String = "---"
        ''' <summary>Same use as Str_No_Value.</summary>
        Public Const NoDataString As String = "-"

        ''' <summary>Blank space between two columns of a table.</summary>
        Private Const Col_Gap As Integer = 2

        ''' <summary>One column: two title lines, its unit object, alignments and data.</summary>
        Public Class clsTableCol
            Public Title1 As String = ""
            Public Title2 As String = ""
            Public UnitType As MecaUnits.clsUnit
            Public horAlign As HorizontalAlignment = HorizontalAlignment.Right
            Public headhoralign As HorizontalAlignment = HorizontalAlignment.Center
            Public Data As New ArrayList
            ''' <summary>
            ''' Units the Data values are held in. With METRIC or SI, To_English divides each value
            ''' by the unit's Metric_Per_English before formatting; any other text, including NONE,
            ''' "" or Str_No_Value, leaves values as they are.
            ''' </summary>
            Public DataUnits As String = "METRIC"
            ''' <summary>
            ''' Blank means show values in DataUnits. Display_Units then turns a blank or NONE
            ''' result into ENGLISH.
            ''' </summary>
            Public DesiredUnits As String = ""

            ''' <summary>The text of row i, or Str_No_Value past the end of the data.</summary>
            Public Function Cell(ByVal i As Integer) As String
                ' NumRows takes the longest column, so shorter columns show Str_No_Value in their
                ' missing rows. A Nothing or DBNull item inside the data gives an empty cell
                ' instead.
                If Data Is Nothing OrElse i >= Data.Count Then Return Str_No_Value
                Return Value_Str(Data(i), UnitType, DataUnits, DesiredUnits)
            End Function

            Public Function Units_Str() As String
                If UnitType Is Nothing Then Return ""
                If UnitType Is MecaUnits.Unit_String OrElse UnitType Is MecaUnits.Unit_Result Then Return ""
                ' Uses the same display units as Cell, so the units row always matches the unit
                ' system the values are shown in.
                Dim s As String = UnitType.UnitParenthesisStr(Display_Units(DataUnits, DesiredUnits))
                If s Is Nothing Then Return ""
                Return s
            End Function

            Public Function Clone() As clsTableCol
                ' MemberwiseClone shares UnitType and the strings with the original.
                Dim c As clsTableCol = CType(Me.MemberwiseClone, clsTableCol)
                ' ArrayList.Clone is shallow: rows can be added to or removed from the copy
                ' without touching the original, but the value objects themselves are shared.
                If Data IsNot Nothing Then c.Data = CType(Data.Clone, ArrayList)
                Return c
            End Function
        End Class

        ''' <summary>The columns of a table, in the order they are shown.</summary>
        Public Class clsTableCol_Collection
            Inherits CollectionBase

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsTableCol
                Get
                    Return CType(List.Item(index), clsTableCol)
                End Get
            End Property

            ''' <summary>
            ''' Adds a column. Values are held in DataUnits (METRIC when not given) and shown in
            ''' DesiredUnits (the same as DataUnits when not given).
            ''' </summary>
            Public Sub AddCol(ByVal Title1 As String, Optional ByVal Title2 As String = "", Optional ByVal UnitType As MecaUnits.clsUnit = Nothing,
                              Optional ByVal horAlign As HorizontalAlignment = HorizontalAlignment.Right,
                              Optional ByVal headhoralign As HorizontalAlignment = HorizontalAlignment.Center,
                              Optional ByVal data As ArrayList = Nothing, Optional ByVal DataUnits As String = "METRIC", Optional ByVal DesiredUnits As String = "")
                Dim c As New clsTableCol
                ' If(x, "") replaces only Nothing. An explicit "" for DataUnits stays "", which is
                ' not metric, so those values are taken as English.
                c.Title1 = If(Title1, "")
                c.Title2 = If(Title2, "")
                c.UnitType = UnitType
                c.horAlign = horAlign
                c.headhoralign = headhoralign
                ' The caller's ArrayList is stored, not copied, so later changes to it show up in
                ' the table.
                If data IsNot Nothing Then c.Data = data
                ' Nothing becomes METRIC, the same as leaving the argument out.
                c.DataUnits = If(DataUnits, "METRIC")
                c.DesiredUnits = If(DesiredUnits, "")
                List.Add(c)
            End Sub

            Friend Sub Add_Col(ByVal Col As clsTableCol)
                List.Add(Col)
            End Sub

            ''' <summary>The units the program holds its values in (English).</summary>
            Public Function GetDefault() As String
                Return "ENGLISH"
            End Function

            ''' <summary>
            ''' Rows in the table: the largest Data count among the columns. Columns with no data
            ''' list are skipped, and a table without columns has 0 rows.
            ''' </summary>
            Public Function NumRows() As Integer
                Dim n As Integer = 0
                For Each c As clsTableCol In List
                    If c.Data IsNot Nothing Then n = Math.Max(n, c.Data.Count)
                Next
                Return n
            End Function
        End Class

        ''' <summary>
        ''' A table with its TOC entry, two title lines, layout, columns and notes.
        ''' </summary>
        Public Class clsTableData
            Private _Cols As New clsTableCol_Collection
            Private _Notes As New ArrayList
            Private _TOC_Entry As String = ""
            Private _Title1 As String = ""
            Private _Title2 As String = ""
            Private _Indent As Integer = 4
            Private _Width As Integer = 85
            ''' <summary>
            ''' Only the sizes of these two fonts are used, through Font_Size. Nothing means the
            ''' normal 12 scale size.
            ''' </summary>
            Private _HdrFont As Font
            Private _DataFont As Font
            Private _Show_Titles As Boolean = True
            Private _Hdr_Bold As Boolean = False
            Private _Show_Units As Boolean = True
            Private _Show_Col_Titles As Boolean = True
            Private _Show_Lines As Boolean = False
            Private _Alignment As HorizontalAlignment = HorizontalAlignment.Center
            Private _Page_Break As Boolean = False

            Public Sub New()
            End Sub

            Public ReadOnly Property Cols As clsTableCol_Collection
                Get
                    Return _Cols
                End Get
            End Property

            ''' <summary>The note lines printed under the table.</summary>
            Public ReadOnly Property Notes As ArrayList
                Get
                    Return _Notes
                End Get
            End Property

            Public Property TOC_Entry As String
                Get
                    Return _TOC_Entry
                End Get
                Set(value As String)
                    ' The setters store "" for Nothing, so Header, Lines and Add_TOC can call Trim
                    ' without checks.
                    _TOC_Entry = If(value, "")
                End Set
            End Property

            Public Property Title1 As String
                Get
                    Return _Title1
                End Get
                Set(value As String)
                    _Title1 = If(value, "")
                End Set
            End Property

            Public Property Title2 As String
                Get
                    Return _Title2
                End Get
                Set(value As String)
                    _Title2 = If(value, "")
                End Set
            End Property

            Public Sub AddNote(ByVal Note As String)
                ' Notes may hold several lines. Lines splits each note at its line breaks, and
                ' every part becomes its own padded line.
                _Notes.Add(If(Note, ""))
            End Sub

            ''' <summary>
            ''' Sets the table's look. TOC_Entry names the table in the table of contents (blank:
            ''' no entry; leading spaces make it a sub-entry). Indent is the left margin in
            ''' characters for a left-aligned table and Width the line width a centred or
            ''' right-aligned table is placed in. The flags show the titles, bold column
            ''' headings, the units row, the column headings and dashed rule lines; Page_Break
            ''' starts the table on a new page of the HTML report.
            ''' </summary>
            Public Sub SetAll(Optional ByVal TOC_Entry As String = "", Optional ByVal Title1 As String = "", Optional ByVal Title2 As String = "",
                              Optional ByVal Indent As Integer = 4, Optional ByVal Width As Integer = 85,
                              Optional ByVal HdrFont As Font = Nothing, Optional ByVal DataFont As Font = Nothing,
                              Optional ByVal Show_Titles As Boolean = True, Optional ByVal Hdr_Bold As Boolean = False,
                              Optional ByVal Show_Units As Boolean = True, Optional ByVal Show_Col_Titles As Boolean = True,
                              Optional ByVal Show_Lines As Boolean = False,
                              Optional ByVal Alignment As HorizontalAlignment = HorizontalAlignment.Center,
                              Optional ByVal Page_Break As Boolean = False)
                Me.TOC_Entry = TOC_Entry
                Me.Title1 = Title1
                Me.Title2 = Title2
                ' Indent is clamped to 0 or more. Width is not clamped, but Lines clamps the
                ' computed margin at 0 instead.
                _Indent = Math.Max(0, Indent)
                _Width = Width
                _HdrFont = HdrFont
                _DataFont = DataFont
                _Show_Titles = Show_Titles
                _Hdr_Bold = Hdr_Bold
                _Show_Units = Show_Units
                _Show_Col_Titles = Show_Col_Titles
                _Show_Lines = Show_Lines
                _Alignment = Alignment
                _Page_Break = Page_Break
            End Sub

            ''' <summary>The text the table is found by in the report (and its TOC header).</summary>
            Public Function Header() As String
                ' A trimmed Title1 wins. Otherwise the trimmed TOC entry is used, so a table with
                ' neither has an empty header.
                If _Title1.Trim <> "" Then Return _Title1.Trim
                Return _TOC_Entry.Trim
            End Function

            ''' <summary>FAIL when a result column holds a failure, PASS when it holds only passes, else NEUTRAL.</summary>
            Public Function Result() As String
                ' The scan covers only result columns and the raw values, not the formatted cells.
                ' Matching is by upper-cased substring.
                Dim HasResult As Boolean = False
                For Each c As clsTableCol In _Cols
                    If Is_Result_Col(c) AndAlso c.Data IsNot Nothing Then
                        For Each o As Object In c.Data
                            If o Is Nothing Then Continue For
                            Dim s As String = o.ToString.ToUpper
                            ' The first value containing FAIL ends the scan, whatever passes came
                            ' before it.
                            If s.Contains("FAIL") Then Return "FAIL"
                            If s.Contains("PASS") OrElse s.Contains("OK") Then HasResult = True
                        Next
                    End If
                Next
                If HasResult Then Return "PASS"
                Return "NEUTRAL"
            End Function

            ''' <summary>Adds the table's entry to TOC when it has one.</summary>
            Friend Sub Add_TOC(ByVal TOC As MecaOutput.clsTOC_Collection)
                If TOC Is Nothing OrElse _TOC_Entry.Trim = "" Then Exit Sub
                ' The entry is passed untrimmed so leading spaces survive to mark a sub-entry.
                ' Each call adds another entry, so Lines and Table_Create should run once per
                ' table per TOC.
                TOC.Add(_TOC_Entry, Header, Result)
            End Sub

            ''' <summary>The table as report lines; adds its TOC entry to TOC.</summary>
            Friend Function Lines(ByVal TOC As MecaOutput.clsTOC_Collection) As List(Of clsReportLine)
                Dim Res As New List(Of clsReportLine)
                Dim HasEntry As Boolean = _TOC_Entry.Trim <> ""
                Add_TOC(TOC)

                Dim Hdr As String = Header()
                Dim NumCols As Integer = _Cols.Count
                Dim NumRows As Integer = _Cols.NumRows
                ' A jagged array with one string array per column. With zero columns or zero rows
                ' the arrays are empty, and the loops below simply do not run.
                Dim Cells(NumCols - 1)() As String
                Dim Widths(NumCols - 1) As Integer
                For j As Integer = 0 To NumCols - 1
                    Dim c As clsTableCol = _Cols(j)
                    Dim Col(NumRows - 1) As String
                    Dim w As Integer = 0
                    ' Column width is the longest of the shown titles, the shown unit label and
                    ' every cell. For example, "Load", "(kN)", "12.50" and "3.1" give a width of
                    ' 5.
                    If _Show_Col_Titles Then w = Math.Max(c.Title1.Length, c.Title2.Length)
                    If _Show_Units Then w = Math.Max(w, c.Units_Str.Length)
                    For i As Integer = 0 To NumRows - 1
                        Col(i) = c.Cell(i)
                        w = Math.Max(w, Col(i).Length)
                    Next
                    Cells(j) = Col
                    Widths(j) = w
                Next

                ' Sum of the widths plus Col_Gap between neighbours. For example, widths 5, 8 and
                ' 6 give 5+2+8+2+6 = 23.
                Dim TableWidth As Integer = 0
                For j As Integer = 0 To NumCols - 1
                    TableWidth += Widths(j)
                    If j > 0 Then TableWidth += Col_Gap
                Next
                Dim Margin As Integer
                ' Centred in the default Width 85: (85-23)\2 = 31 spaces. Right-aligned: 85-23 =
                ' 62. Left-aligned: the Indent. A table wider than Width gets a margin of 0.
                Select Case _Alignment
                    Case HorizontalAlignment.Center
                        Margin = Math.Max(0, (_Width - TableWidth) \ 2)
                    Case HorizontalAlignment.Right
                        Margin = Math.Max(0, _Width - TableWidth)
                    Case Else
                        Margin = _Indent
                End Select
                Dim Pad As String = Space(Margin)

                ' Both sizes are on the 12 point scale that clsReportLine and Report_Point_Size
                ' expect.
                Dim Body As Single = Font_Size(_DataFont)
                Dim HdrSize As Single = Font_Size(_HdrFont)

                ' Titles: the first line carries the TOC header so the section can be found.
                If _Show_Titles AndAlso (Hdr <> "" OrElse _Title2.Trim <> "") Then
                    ' The title line is left-aligned and padded with spaces by Center_In, so it is
                    ' centred over the table's columns rather than over the page.
                    Dim t As New clsReportLine(Center_In(Hdr, Margin, TableWidth), MecaGeneral.ColorHdr, HorizontalAlignment.Left, HdrSize, FontStyle.Bold)
                    If t.Color.IsEmpty Then t.Color = Color.Blue
                    ' A FAIL verdict overrides the header colour, the same rule Hdr_Lines uses for
                    ' section headers.
                    If Result() = "FAIL" Then t.Color = Color.Red
                    ' The TOC header goes only on a table that has a TOC entry, so that the
                    ' section can be found by that header.
                    If HasEntry Then t.TOC_Header = Hdr
                    t.Page_Break = _Page_Break
                    Res.Add(t)
                    If _Title2.Trim <> "" Then Res.Add(New clsReportLine(Center_In(_Title2.Trim, Margin, TableWidth), Color.Black, HorizontalAlignment.Left, Body, FontStyle.Regular))
                ElseIf HasEntry Then
                    ' The section still needs a line that carries its header.
                    Dim t As New clsReportLine(Center_In(Hdr, Margin, TableWidth), MecaGeneral.ColorHdr, HorizontalAlignment.Left, HdrSize, FontStyle.Bold)
                    If t.Color.IsEmpty Then t.Color = Color.Blue
                    t.TOC_Header = Hdr
                    t.Page_Break = _Page_Break
                    Res.Add(t)
                End If

                ' The rule spans exactly the table width at the same margin as the rows.
                Dim Rule As String = Pad & New String("-"c, TableWidth)
                Dim HdrStyle As FontStyle = If(_Hdr_Bold, FontStyle.Bold, FontStyle.Regular)
                If _Show_Lines Then Res.Add(New clsReportLine(Rule, Color.Black, HorizontalAlignment.Left, Body, FontStyle.Regular))
                If _Show_Col_Titles AndAlso NumCols > 0 Then
                    ' A second heading row is written only when at least one column has a Title2.
                    Dim Has2 As Boolean = False
                    For j As Integer = 0 To NumCols - 1
                        If _Cols(j).Title2.Trim <> "" Then Has2 = True
                    Next
                    ' Heading rows use each column's headhoralign, while data rows below use
                    ' horAlign.
                    Res.Add(New clsReportLine(Pad & Row_Text(NumCols, Widths, Function(j) _Cols(j).Title1, Function(j) _Cols(j).headhoralign), Color.Black, HorizontalAlignment.Left, Body, HdrStyle))
                    If Has2 Then Res.Add(New clsReportLine(Pad & Row_Text(NumCols, Widths, Function(j) _Cols(j).Title2, Function(j) _Cols(j).headhoralign), Color.Black, HorizontalAlignment.Left, Body, HdrStyle))
                End If
                If _Show_Units AndAlso NumCols > 0 Then
                    Dim HasUnits As Boolean = False
                    For j As Integer = 0 To NumCols - 1
                        If _Cols(j).Units_Str <> "" Then HasUnits = True
                    Next
                    ' A units row is written only when at least one column has a unit label.
                    If HasUnits Then Res.Add(New clsReportLine(Pad & Row_Text(NumCols, Widths, Function(j) _Cols(j).Units_Str, Function(j) _Cols(j).headhoralign), Color.Black, HorizontalAlignment.Left, Body, HdrStyle))
                End If
                If _Show_Lines Then Res.Add(New clsReportLine(Rule, Color.Black, HorizontalAlignment.Left, Body, FontStyle.Regular))

                For i As Integer = 0 To NumRows - 1
                    Dim Row As Integer = i
                    ' The lambdas read the Row copy. Row_Text calls them all before this iteration
                    ' ends.
                    Dim Txt As String = Pad & Row_Text(NumCols, Widths, Function(j) Cells(j)(Row), Function(j) _Cols(j).horAlign)
                    Dim Clr As Color = Color.Black
                    For j As Integer = 0 To NumCols - 1
                        ' A row turns red when any result column's formatted cell contains FAIL.
                        If Is_Result_Col(_Cols(j)) AndAlso Cells(j)(Row).ToUpper.Contains("FAIL") Then Clr = Color.Red
                    Next
                    Res.Add(New clsReportLine(Txt, Clr, HorizontalAlignment.Left, Body, FontStyle.Regular))
                Next
                If _Show_Lines Then Res.Add(New clsReportLine(Rule, Color.Black, HorizontalAlignment.Left, Body, FontStyle.Regular))

                For Each n As Object In _Notes
                    Dim s As String = If(n, "").ToString
                    ' CRLF and lone CR become LF, and trailing breaks are dropped before
                    ' splitting. For example, "a" CRLF "b" LF gives two lines, "a" and "b", while
                    ' an empty note gives one blank line.
                    For Each Part As String In s.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
                        Res.Add(New clsReportLine(Pad & Part, Color.Black, HorizontalAlignment.Left, Body, FontStyle.Regular))
                    Next
                Next
                Return Res
            End Function

            ''' <summary>Renders the table into a new RichTextBox and adds its TOC entry to TOC.</summary>
            Public Function Table_Create(ByVal TOC As MecaOutput.clsTOC_Collection) As RichTextBox
                Dim RTB As New RichTextBox
                ' The box is created here and filled with the default report base size. Each call
                ' also adds the table's TOC entry again.
                RTB_Write(RTB, Lines(TOC))
                Return RTB
            End Function

            Public Function Clone() As clsTableData
                ' The fonts and settings are shared with the original. Columns are cloned one by
                ' one, and Notes gets a shallow copy of its list.
                Dim t As clsTableData = CType(Me.MemberwiseClone, clsTableData)
                t._Cols = New clsTableCol_Collection
                For Each c As clsTableCol In _Cols
                    t._Cols.Add_Col(c.Clone)
                Next
                t._Notes = CType(_Notes.Clone, ArrayList)
                Return t
            End Function

            ''' <summary>A column of verdicts: unit Unit_Result, or titled Result or Status.</summary>
            Private Shared Function Is_Result_Col(ByVal c As clsTableCol) As Boolean
                ' Identity comparison with Unit_Result. Otherwise a column titled Result or
                ' Status, in any case and ignoring spaces, counts as a result column.
                If c.UnitType IsNot Nothing AndAlso c.UnitType Is MecaUnits.Unit_Result Then Return True
                Dim t As String = c.Title1.Trim.ToUpper
                Return t = "RESULT" OrElse t = "STATUS"
            End Function

            Private Shared Function Font_Size(ByVal f As Font) As Single
                ' Sizes are on the 12 point scale of the report lines.
                If f Is Nothing Then Return 12.0F
                Dim n As Font = TryCast(CObj(MecaGeneral.Font_Normal), Font)
                If n Is Nothing OrElse n.Size <= 0 Then Return 12.0F
                ' The font's size relative to Font_Normal, on the 12 scale. For example, a 12
                ' point font against a 10 point normal font gives 14.4, which Report_Point_Size at
                ' base 10 renders as 10*14.4/12 = 12 points.
                Return 12.0F * f.Size / n.Size
            End Function

            Private Shared Function Center_In(ByVal s As String, ByVal Margin As Integer, ByVal Width As Integer) As String
                ' A title as wide as the table or wider starts at the margin. Otherwise, with
                ' length 7, width 23 and margin 31, it gets 31+(23-7)\2 = 39 leading spaces.
                If s.Length >= Width Then Return Space(Margin) & s
                Return Space(Margin + (Width - s.Length) \ 2) & s
            End Function

            Private Shared Function Row_Text(ByVal NumCols As Integer, ByVal Widths() As Integer, ByVal Text As Func(Of Integer, String), ByVal Align As Func(Of Integer, HorizontalAlignment)) As String
                Dim sb As New System.Text.StringBuilder
                For j As Integer = 0 To NumCols - 1
                    If j > 0 Then sb.Append(Space(Col_Gap))
                    Dim s As String = If(Text(j), "")
                    Dim w As Integer = Widths(j)
                    ' Left pads on the right and Right pads on the left. Center puts the odd space
                    ' on the right: "ab" in width 5 gives " ab  ". Text wider than the column is
                    ' written whole, since the pad count is clamped at 0.
                    Select Case Align(j)
                        Case HorizontalAlignment.Left
                            sb.Append(s.PadRight(w))
                        Case HorizontalAlignment.Right
                            sb.Append(s.PadLeft(w))
                        Case Else
                            Dim l As Integer = (w - s.Length) \ 2
                            sb.Append((Space(Math.Max(0, l)) & s).PadRight(w))
                    End Select
                Next
                ' TrimEnd removes the last column's padding, so lines carry no trailing spaces. It
                ' also trims trailing spaces from the last cell's own text.
                Return sb.ToString.TrimEnd
            End Function
        End Class

        ''' <summary>
        ''' Tables in the order they were added. Items are cast back to clsTableData on read.
        ''' </summary>
        Public Class clsTableData_Collection
            Inherits CollectionBase

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsTableData
                Get
                    Return CType(List.Item(index), clsTableData)
                End Get
            End Property

            Public Sub Add(ByVal Table As clsTableData)
                List.Add(Table)
            End Sub
        End Class

    End Module

End Namespace
