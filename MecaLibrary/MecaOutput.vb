Imports System.IO
Imports System.Text

Namespace MecaLibrary

    ''' <summary>
    ''' The analysis report. Every analysis adds its lines (values with their unit objects,
    ''' text lines, section headers, tables) to a clsOutput_Collection; the report window
    ''' renders the collection as rich text (RTBAdd) or HTML (HTMLAdd), in the unit system
    ''' chosen, and builds the table of contents from the section headers while it does so.
    ''' </summary>
    Public Module MecaOutput


        '____________________________________________________________________________________
        '   Table of contents
        '____________________________________________________________________________________

        ''' <summary>
        ''' One entry of the table of contents. TOC is the text shown in the contents tree (two
        ''' leading spaces make it a sub-entry), Header the text the section starts with in the
        ''' report, Result the section's verdict (PASS, FAIL, NEUTRAL) and Print whether the
        ''' section goes into the printed report.
        ''' </summary>
        Public Class clsTOC
            Private _TOC As String = ""
            Private _Header As String = ""
            Private _Result As String = "NEUTRAL"
            Private _Print As Boolean = False

            Public Sub New()
            End Sub

            Public Sub New(ByVal TOC As String, ByVal Header As String, ByVal Result As String, Optional ByVal Print As Boolean = False)
                Me.TOC = TOC
                Me.Header = Header
                Me.Result = Result
                Me.Print = Print
            End Sub

            Public Property TOC As String
                Get
                    Return _TOC
                End Get
                Set(value As String)
                    _TOC = If(value, "")
                End Set
            End Property

            Public Property Header As String
                Get
                    Return _Header
                End Get
                Set(value As String)
                    _Header = If(value, "")
                End Set
            End Property

            Public Property Result As String
                Get
                    Return _Result
                End Get
                Set(value As String)
                    _Result = If(value, "")
                End Set
            End Property

            Public Property Print As Boolean
                Get
                    Return _Print
                End Get
                Set(value As Boolean)
                    _Print = value
                End Set
            End Property

            Public Function Clone() As clsTOC
                Return New clsTOC(_TOC, _Header, _Result, _Print)
            End Function
        End Class

        Public Class clsTOC_Collection
            Inherits CollectionBase

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsTOC
                Get
                    Return CType(List.Item(index), clsTOC)
                End Get
            End Property

            ''' <summary>Appends the entries of another table of contents.</summary>
            Public Sub Add(ByVal TOC As clsTOC_Collection)
                If TOC Is Nothing OrElse TOC Is Me Then Exit Sub
                For Each t As clsTOC In TOC
                    List.Add(t)
                Next
            End Sub

            Public Sub Add(ByVal Entry As clsTOC)
                If Entry IsNot Nothing Then List.Add(Entry)
            End Sub

            Public Sub Add(ByVal TOC As String, ByVal Header As String, Optional ByVal Result As String = "NEUTRAL")
                List.Add(New clsTOC(TOC, Header, Result))
            End Sub

            Public Function Clone() As clsTOC_Collection
                Dim c As New clsTOC_Collection
                For Each t As clsTOC In List
                    c.Add(t.Clone)
                Next
                Return c
            End Function
        End Class

        '____________________________________________________________________________________
        '   Report lines
        '____________________________________________________________________________________

        ''' <summary>The kinds of line a report holds.</summary>
        Public Enum enuOutputKind
            Value = 0
            Blank = 1
            Text = 2
            Header = 3
            TwoCol = 4
            Table = 5
            WtCog = 6
        End Enum

        ''' <summary>
        ''' One line of the report. Values are kept in the units they were given in
        ''' (DataUnits) with their unit object and are converted when the report is rendered.
        ''' </summary>
        Public Class clsOutputLine
            Public Kind As enuOutputKind
            Public Name As String = ""
            Public Desc As String = ""
            Public Value As Object
            Public DataUnits As String = "ENGLISH"
            Public UnitType As MecaUnits.clsUnit
            Public DesiredUnits As String
            Public Desc2 As String = ""
            Public Value2 As Object
            Public UnitType2 As MecaUnits.clsUnit
            Public Text As String = ""
            Public Title1 As String = ""
            Public Title2 As String = ""
            Public Result As String = ""
            Public Color As Color
            Public Align As HorizontalAlignment = HorizontalAlignment.Left
            Public Size As Single = 12.0F
            Public Style As FontStyle = FontStyle.Regular
            Public Table As MecaTables.clsTableData

            Public Function Clone() As clsOutputLine
                Dim c As clsOutputLine = CType(Me.MemberwiseClone, clsOutputLine)
                If Table IsNot Nothing Then c.Table = Table.Clone
                Return c
            End Function
        End Class

        Public Class clsOutput_Collection
            Inherits CollectionBase

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsOutputLine
                Get
                    Return CType(List.Item(index), clsOutputLine)
                End Get
            End Property

            ''' <summary>
            ''' Adds a value line: Name, Desc and Value, the units the value is held in (METRIC,
            ''' ENGLISH or NONE), its unit object and the units to show it in (the report's units
            ''' when not given).
            ''' </summary>
            Public Sub Add(ByVal Name As String, ByVal Desc As String, ByVal Value As Object, Optional ByVal DataUnits As String = "NONE", Optional ByVal UnitType As MecaUnits.clsUnit = Nothing, Optional ByVal DesiredUnits As String = Nothing)
                Dim L As New clsOutputLine
                L.Kind = enuOutputKind.Value
                L.Name = If(Name, "")
                L.Desc = If(Desc, "")
                L.Value = Value
                L.DataUnits = If(DataUnits, "ENGLISH")
                L.UnitType = UnitType
                L.DesiredUnits = DesiredUnits
                List.Add(L)
            End Sub

            ''' <summary>Appends the lines of another report.</summary>
            Public Sub Add(ByVal Output As clsOutput_Collection)
                If Output Is Nothing OrElse Output Is Me Then Exit Sub
                For Each L As clsOutputLine In Output
                    List.Add(L)
                Next
            End Sub

            Public Sub AddBlank()
                Dim L As New clsOutputLine
                L.Kind = enuOutputKind.Blank
                List.Add(L)
            End Sub

            ''' <summary>Adds a line of text; Size is on the 12 point scale of the report.</summary>
            Public Sub AddLine(ByVal Text As String, Optional ByVal Color As Color = Nothing, Optional ByVal Align As HorizontalAlignment = HorizontalAlignment.Left, Optional ByVal Size As Single = 12.0F, Optional ByVal Style As FontStyle = FontStyle.Regular)
                Dim L As New clsOutputLine
                L.Kind = enuOutputKind.Text
                L.Text = If(Text, "")
                L.Color = Color
                L.Align = Align
                L.Size = Size
                L.Style = Style
                List.Add(L)
            End Sub

            ''' <summary>
            ''' Starts a section: TOC is its entry in the table of contents (leading spaces make
            ''' it a sub-entry), Title1 and Title2 are printed, Result (PASS, FAIL, NEUTRAL, or
            ''' a note) is kept with the entry.
            ''' </summary>
            Public Sub AddHdr(ByVal TOC As String, Optional ByVal Title1 As String = "", Optional ByVal Title2 As String = "", Optional ByVal Result As String = "NEUTRAL",
                              Optional ByVal Align As HorizontalAlignment = HorizontalAlignment.Center, Optional ByVal Color As Color = Nothing,
                              Optional ByVal Size As Single = 12.0F, Optional ByVal Style As FontStyle = FontStyle.Bold)
                Dim L As New clsOutputLine
                L.Kind = enuOutputKind.Header
                L.Text = If(TOC, "")
                L.Title1 = If(Title1, "")
                L.Title2 = If(Title2, "")
                L.Result = If(Result, "")
                L.Align = Align
                L.Color = Color
                L.Size = Size
                L.Style = Style
                List.Add(L)
            End Sub

            ''' <summary>Adds two values side by side on one line.</summary>
            Public Sub Add2Col(ByVal Desc1 As String, ByVal Value1 As Object, ByVal UnitType1 As MecaUnits.clsUnit,
                               ByVal Desc2 As String, ByVal Value2 As Object, ByVal UnitType2 As MecaUnits.clsUnit,
                               Optional ByVal DataUnits As String = "ENGLISH", Optional ByVal DesiredUnits As String = Nothing)
                Dim L As New clsOutputLine
                L.Kind = enuOutputKind.TwoCol
                L.Desc = If(Desc1, "")
                L.Value = Value1
                L.UnitType = UnitType1
                L.Desc2 = If(Desc2, "")
                L.Value2 = Value2
                L.UnitType2 = UnitType2
                L.DataUnits = If(DataUnits, "ENGLISH")
                L.DesiredUnits = DesiredUnits
                List.Add(L)
            End Sub

            ''' <summary>Adds a table; when TOC is given the table's entry is added to it at once.</summary>
            Public Sub AddTable(ByVal Table As MecaTables.clsTableData, Optional ByVal TOC As clsTOC_Collection = Nothing)
                If Table Is Nothing Then Exit Sub
                Dim L As New clsOutputLine
                L.Kind = enuOutputKind.Table
                L.Table = Table
                List.Add(L)
                If TOC IsNot Nothing Then Table.Add_TOC(TOC)
            End Sub

            ''' <summary>
            ''' Adds the total weight and centre of gravity (held in the stored English units)
            ''' of a part of the structure.
            ''' </summary>
            Public Sub AddWtCog(ByVal Desc As String, ByVal Wt As Double, ByVal COG As Double, Optional ByVal TOC As clsTOC_Collection = Nothing)
                Dim L As New clsOutputLine
                L.Kind = enuOutputKind.WtCog
                L.Desc = If(Desc, "")
                L.Value = Wt
                L.Value2 = COG
                L.UnitType = MecaUnits.Unit_Wt
                L.UnitType2 = MecaUnits.Unit_Elev
                L.DataUnits = "ENGLISH"
                List.Add(L)
            End Sub

            Public Function Clone() As clsOutput_Collection
                Dim c As New clsOutput_Collection
                For Each L As clsOutputLine In List
                    c.List.Add(L.Clone)
                Next
                Return c
            End Function

            '________________________________________________________________________________
            '   Rendering
            '________________________________________________________________________________

            ''' <summary>
            ''' The report as lines of text in Units. With UpdateTOC the table of contents is
            ''' rebuilt from the section headers and the table entries.
            ''' </summary>
            Friend Function Render(ByVal Units As String, ByVal TOC As clsTOC_Collection, ByVal UpdateTOC As Boolean) As List(Of clsReportLine)
                Dim Res As New List(Of clsReportLine)
                Dim T As clsTOC_Collection = Nothing
                If UpdateTOC AndAlso TOC IsNot Nothing Then
                    TOC.Clear()
                    T = TOC
                End If
                For Each L As clsOutputLine In List
                    Select Case L.Kind
                        Case enuOutputKind.Blank
                            Res.Add(New clsReportLine(""))
                        Case enuOutputKind.Text
                            For Each Part As String In Split_Lines(L.Text)
                                Res.Add(New clsReportLine(Part, L.Color, L.Align, L.Size, L.Style))
                            Next
                        Case enuOutputKind.Header
                            Dim Hdr As String = L.Title1.Trim
                            If Hdr = "" Then Hdr = L.Text.Trim
                            Dim HasEntry As Boolean = L.Text.Trim <> ""
                            If HasEntry AndAlso T IsNot Nothing Then T.Add(L.Text, Hdr, L.Result)
                            Hdr_Lines(Res, Hdr, L.Title2, Nothing, L.Result, L.Align, L.Color, L.Size, L.Style, If(HasEntry, Hdr, Nothing))
                        Case enuOutputKind.Value
                            Dim Shown As String = If(L.DesiredUnits, Units)
                            Dim v As String = Value_Str(L.Value, L.UnitType, L.DataUnits, Shown)
                            Dim u As String = Unit_Label(L.Value, L.UnitType, Display_Units(L.DataUnits, Shown))
                            Dim Txt As String = "  " & L.Name.PadRight(10) & " " & L.Desc.PadRight(56) & " " & v.PadLeft(12) & " " & u
                            Res.Add(New clsReportLine(Txt.TrimEnd))
                        Case enuOutputKind.TwoCol
                            Dim Shown As String = If(L.DesiredUnits, Units)
                            Dim v1 As String = Value_Str(L.Value, L.UnitType, L.DataUnits, Shown) & " " & Unit_Label(L.Value, L.UnitType, Display_Units(L.DataUnits, Shown))
                            Dim v2 As String = Value_Str(L.Value2, L.UnitType2, L.DataUnits, Shown) & " " & Unit_Label(L.Value2, L.UnitType2, Display_Units(L.DataUnits, Shown))
                            Dim Txt As String = "  " & L.Desc.PadRight(28) & " " & v1.Trim.PadRight(14) & "    " & L.Desc2.PadRight(28) & " " & v2.Trim
                            Res.Add(New clsReportLine(Txt.TrimEnd))
                        Case enuOutputKind.WtCog
                            Dim w As String = Value_Str(L.Value, L.UnitType, "ENGLISH", Units) & " " & Unit_Label(L.Value, L.UnitType, Units)
                            Dim c As String = Value_Str(L.Value2, L.UnitType2, "ENGLISH", Units) & " " & Unit_Label(L.Value2, L.UnitType2, Units)
                            Res.Add(New clsReportLine("  " & L.Desc.PadRight(40) & " Total Weight = " & w.Trim.PadRight(16) & " COG Elev = " & c.Trim, Color.Black, HorizontalAlignment.Left, 12.0F, FontStyle.Bold))
                        Case enuOutputKind.Table
                            Res.AddRange(L.Table.Lines(T))
                    End Select
                Next
                Return Res
            End Function

            ''' <summary>
            ''' Writes the report into RTB in Units. LineCount is the number of lines already on
            ''' the page and LinesPerPage the lines of a printed page; with UpdateTOC the table of
            ''' contents is rebuilt. FontSize is the base size of the text.
            ''' </summary>
            Public Sub RTBAdd(ByVal Units As String, ByVal TOC As clsTOC_Collection, ByVal RTB As RichTextBox, Optional ByVal LineCount As Integer = 0, Optional ByVal UpdateTOC As Boolean = True, Optional ByVal FontSize As Integer = 10, Optional ByVal LinesPerPage As Integer = 64)
                If RTB Is Nothing Then Exit Sub
                RTB_Write(RTB, Render(Units, TOC, UpdateTOC), FontSize)
            End Sub

            ''' <summary>
            ''' Writes the report as HTML. Each section (from one TOC header to the next) goes into
            ''' Sections under its header, with its line count in SectionLines and its header in
            ''' Index under its TOC position. Page receives the whole report, with page breaks
            ''' where a section would not fit on the page when AutoPageBreak is set; Body receives
            ''' the sections without page breaks.
            ''' </summary>
            Public Sub HTMLAdd(ByVal Units As String, ByVal TOC As clsTOC_Collection, ByVal Page As StringBuilder, ByVal Index As Hashtable, ByVal Sections As Hashtable, ByVal SectionLines As Hashtable, ByVal Body As StringBuilder,
                               Optional ByVal LineCount As Integer = 0, Optional ByVal AutoPageBreak As Boolean = True, Optional ByVal FontSize As Integer = 10, Optional ByVal LinesPerPage As Integer = 64)
                Dim Lines As List(Of clsReportLine) = Render(Units, TOC, True)
                If Index IsNot Nothing Then Index.Clear()
                If Sections IsNot Nothing Then Sections.Clear()
                If SectionLines IsNot Nothing Then SectionLines.Clear()

                ' Split into sections at the lines that carry a TOC header.
                Dim Keys As New List(Of String)
                Dim Frags As New List(Of StringBuilder)
                Dim Counts As New List(Of Integer)
                Dim Cur As New StringBuilder
                Dim CurKey As String = Nothing
                Dim CurCount As Integer = 0
                Dim Flush = Sub()
                                If CurKey IsNot Nothing Then Cur.Append("</div>")
                                If Cur.Length > 0 OrElse CurKey IsNot Nothing Then
                                    Keys.Add(CurKey)
                                    Frags.Add(Cur)
                                    Counts.Add(CurCount)
                                End If
                            End Sub
                For Each L As clsReportLine In Lines
                    If L.TOC_Header IsNot Nothing Then
                        Flush()
                        Cur = New StringBuilder
                        CurKey = L.TOC_Header
                        CurCount = 0
                        Cur.Append("<div id=""" & MecaHtml.Html_Encode(L.TOC_Header.Trim) & """>")
                    End If
                    Cur.Append(MecaHtml.Html_Line(L, FontSize))
                    CurCount += 1
                Next
                Flush()

                Dim PageLines As Integer = LineCount
                For i As Integer = 0 To Keys.Count - 1
                    Dim Frag As String = Frags(i).ToString
                    If Body IsNot Nothing Then Body.Append(Frag)
                    If Page IsNot Nothing Then
                        If AutoPageBreak AndAlso LinesPerPage > 0 AndAlso PageLines > 0 AndAlso PageLines + Counts(i) >= LinesPerPage Then
                            Page.Append(MecaHtml.Html_Page_Break)
                            PageLines = 0
                        End If
                        Page.Append(Frag)
                    End If
                    PageLines += Counts(i)
                    If Keys(i) IsNot Nothing Then
                        Dim k As String = Keys(i)
                        If Sections IsNot Nothing Then
                            If Sections.ContainsKey(k) Then
                                Sections(k) = Sections(k).ToString & Frag
                            Else
                                Sections.Add(k, Frag)
                            End If
                        End If
                        If SectionLines IsNot Nothing Then
                            If SectionLines.ContainsKey(k) Then
                                SectionLines(k) = CInt(SectionLines(k)) + Counts(i)
                            Else
                                SectionLines.Add(k, Counts(i))
                            End If
                        End If
                    End If
                Next
                If Index IsNot Nothing AndAlso TOC IsNot Nothing Then
                    For i As Integer = 0 To TOC.Count - 1
                        Index(i) = TOC(i).Header
                    Next
                End If
            End Sub

            ''' <summary>Writes an HTML document holding Content to FilePath.</summary>
            Public Sub HTMLCreate(ByVal FilePath As String, ByVal Content As StringBuilder)
                MecaHtml.Html_Write_File(FilePath, If(Content Is Nothing, "", Content.ToString))
            End Sub

            Private Shared Function Split_Lines(ByVal s As String) As String()
                If s Is Nothing Then Return New String() {""}
                Return s.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10))
            End Function
        End Class

    End Module

End Namespace
