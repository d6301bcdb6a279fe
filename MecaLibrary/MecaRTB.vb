Imports System.Text

Namespace MecaLibrary

    ''' <summary>
    ''' Writing report text into a RichTextBox. Every report line is plain monospaced text so
    ''' that the columns of the tables line up; a line carries its own colour, alignment, size
    ''' and style. Sizes given by callers are on a 12 point scale (12 = normal text) and are
    ''' scaled to the report's base font size.
    ''' </summary>
    Public Module MecaRTB

        ''' <summary>Base font size of the report text when the caller gives none.</summary>
        Friend Const Report_Base_Size As Single = 10.0F

        ''' <summary>
        ''' One rendered line of the report. TOC_Header is set on the first line of a section
        ''' that has an entry in the table of contents (its clsTOC.Header).
        ''' </summary>
        Public Class clsReportLine
            Public Text As String = ""
            Public Color As Color = Color.Black
            Public Align As HorizontalAlignment = HorizontalAlignment.Left
            Public Size As Single = 12.0F
            Public Style As FontStyle = FontStyle.Regular
            Public TOC_Header As String = Nothing
            Public Page_Break As Boolean = False

            Public Sub New()
            End Sub

            Public Sub New(ByVal _Text As String, Optional ByVal _Color As Color = Nothing, Optional ByVal _Align As HorizontalAlignment = HorizontalAlignment.Left, Optional ByVal _Size As Single = 12.0F, Optional ByVal _Style As FontStyle = FontStyle.Regular)
                If _Text Is Nothing Then _Text = ""
                Text = _Text
                If _Color.IsEmpty Then _Color = Color.Black
                Color = _Color
                Align = _Align
                If _Size <= 0 Then _Size = 12.0F
                Size = _Size
                Style = _Style
            End Sub
        End Class

        ''' <summary>
        ''' Family name of the report font: that of MecaGeneral.Font_Normal, or Courier New when
        ''' none is set. The tables need a monospaced font to line up.
        ''' </summary>
        Friend Function Report_Font_Name() As String
            Dim f As Font = TryCast(CObj(MecaGeneral.Font_Normal), Font)
            If f IsNot Nothing Then Return f.FontFamily.Name
            Return "Courier New"
        End Function

        ''' <summary>Point size of a line of size Size (12 scale) in a report of base size BaseSize.</summary>
        Friend Function Report_Point_Size(ByVal Size As Single, ByVal BaseSize As Single) As Single
            If Size <= 0 Then Size = 12.0F
            If BaseSize <= 0 Then BaseSize = Report_Base_Size
            Return BaseSize * Size / 12.0F
        End Function

        ''' <summary>Appends one line of text with its format at the end of the RichTextBox.</summary>
        Friend Sub RTB_Write(ByVal RTB As RichTextBox, ByVal Text As String, ByVal Color As Color, ByVal Align As HorizontalAlignment, ByVal Size As Single, ByVal Style As FontStyle, Optional ByVal BaseSize As Single = Report_Base_Size, Optional ByVal FontName As String = Nothing)
            Dim Lines As New List(Of clsReportLine)
            Lines.Add(New clsReportLine(Text, Color, Align, Size, Style))
            RTB_Write(RTB, Lines, BaseSize, FontName)
        End Sub

        Friend Sub RTB_Write(ByVal RTB As RichTextBox, ByVal Line As clsReportLine, Optional ByVal BaseSize As Single = Report_Base_Size)
            Dim Lines As New List(Of clsReportLine)
            Lines.Add(Line)
            RTB_Write(RTB, Lines, BaseSize)
        End Sub

        ''' <summary>
        ''' Appends the lines at the end of the RichTextBox as one piece of rich text (much faster
        ''' than formatting the box line by line).
        ''' </summary>
        Friend Sub RTB_Write(ByVal RTB As RichTextBox, ByVal Lines As List(Of clsReportLine), Optional ByVal BaseSize As Single = Report_Base_Size, Optional ByVal FontName As String = Nothing)
            If RTB Is Nothing OrElse Lines Is Nothing OrElse Lines.Count = 0 Then Exit Sub
            RTB.Select(RTB.TextLength, 0)
            RTB.SelectedRtf = Lines_To_Rtf(Lines, BaseSize, FontName)
            RTB.Select(RTB.TextLength, 0)
        End Sub

        ''' <summary>The lines as an RTF document, one paragraph per line.</summary>
        Friend Function Lines_To_Rtf(ByVal Lines As List(Of clsReportLine), ByVal BaseSize As Single, Optional ByVal FontName As String = Nothing) As String
            If String.IsNullOrEmpty(FontName) Then FontName = Report_Font_Name()
            Dim Colors As New List(Of Integer)
            Dim Body As New StringBuilder
            For Each L As clsReportLine In Lines
                Dim c As Color = If(L.Color.IsEmpty, Color.Black, L.Color)
                Dim Key As Integer = (CInt(c.R) << 16) Or (CInt(c.G) << 8) Or CInt(c.B)
                Dim ci As Integer = Colors.IndexOf(Key)
                If ci < 0 Then
                    Colors.Add(Key)
                    ci = Colors.Count - 1
                End If
                Body.Append("\pard")
                Select Case L.Align
                    Case HorizontalAlignment.Center
                        Body.Append("\qc")
                    Case HorizontalAlignment.Right
                        Body.Append("\qr")
                    Case Else
                        Body.Append("\ql")
                End Select
                Body.Append("\f0\fs").Append(CInt(Math.Round(Report_Point_Size(L.Size, BaseSize) * 2)))
                Body.Append("\cf").Append(ci + 1)
                Body.Append(If((L.Style And FontStyle.Bold) <> 0, "\b", "\b0"))
                Body.Append(If((L.Style And FontStyle.Italic) <> 0, "\i", "\i0"))
                Body.Append(If((L.Style And FontStyle.Underline) <> 0, "\ul", "\ulnone"))
                Body.Append(" ")
                Rtf_Escape(Body, L.Text)
                Body.Append("\par").Append(vbLf)
            Next
            Dim sb As New StringBuilder
            sb.Append("{\rtf1\ansi\deff0{\fonttbl{\f0\fmodern ").Append(FontName).Append(";}}")
            sb.Append("{\colortbl ;")
            For Each k As Integer In Colors
                sb.Append("\red").Append((k >> 16) And 255).Append("\green").Append((k >> 8) And 255).Append("\blue").Append(k And 255).Append(";")
            Next
            sb.Append("}").Append(vbLf)
            sb.Append(Body)
            sb.Append("}")
            Return sb.ToString
        End Function

        Private Sub Rtf_Escape(ByVal sb As StringBuilder, ByVal Text As String)
            If Text Is Nothing Then Exit Sub
            For Each ch As Char In Text
                Select Case ch
                    Case "\"c, "{"c, "}"c
                        sb.Append("\"c).Append(ch)
                    Case ChrW(9)
                        sb.Append("\tab ")
                    Case ChrW(10), ChrW(13)
                        sb.Append(" ")
                    Case Else
                        Dim n As Integer = AscW(ch)
                        If n < 128 Then
                            sb.Append(ch)
                        Else
                            If n > 32767 Then n -= 65536
                            sb.Append("\u").Append(n).Append("?")
                        End If
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Writes a line of text. Indent is a number of leading spaces. Format is either a font
        ''' family name (a String) or a FontStyle given as a number; an empty string keeps the
        ''' report font.
        ''' </summary>
        Public Sub RTB_Norm_Line(ByVal RTB As RichTextBox, ByVal Indent As Integer, Optional ByVal Line As String = "", Optional ByVal Format As Object = Nothing, Optional ByVal Color As Color = Nothing, Optional ByVal Style As FontStyle = FontStyle.Regular)
            Dim FontName As String = Nothing
            If TypeOf Format Is String Then
                If CStr(Format).Trim <> "" Then FontName = CStr(Format).Trim
            ElseIf Format IsNot Nothing AndAlso IsNumeric(Format) Then
                Style = CType(CInt(Format), FontStyle)
            End If
            If Line Is Nothing Then Line = ""
            RTB_Write(RTB, Space(Math.Max(0, Indent)) & Line, Color, HorizontalAlignment.Left, 12.0F, Style, Report_Base_Size, FontName)
        End Sub

        ''' <summary>
        ''' Writes "Desc  value unit" for a value given in Units (METRIC, ENGLISH or NONE), with
        ''' the format and label of its unit object in those units. A String value is shown as it is.
        ''' </summary>
        Public Sub RTB_Norm_Line_Units(ByVal RTB As RichTextBox, ByVal Desc As String, ByVal Value As Object, ByVal UnitType As MecaUnits.clsUnit, ByVal Units As String, Optional ByVal Style As FontStyle = FontStyle.Regular, Optional ByVal Size As Single = 12.0F, Optional ByVal Align As HorizontalAlignment = HorizontalAlignment.Left)
            Dim Txt As String = Value_Str(Value, UnitType, Units, Units)
            Dim UnitTxt As String = Unit_Label(Value, UnitType, Units)
            If Desc Is Nothing Then Desc = ""
            RTB_Write(RTB, Desc.PadRight(60) & " " & Txt.PadLeft(12) & " " & UnitTxt, Color.Black, Align, Size, Style)
        End Sub

        Public Sub RTB_Blank_Line(ByVal RTB As RichTextBox)
            RTB_Write(RTB, "", Color.Black, HorizontalAlignment.Left, 12.0F, FontStyle.Regular)
        End Sub

        ''' <summary>
        ''' Writes a section header: Title in bold header colour, then the two sub-title lines.
        ''' Result (PASS, FAIL, NEUTRAL) colours the title when it is a pass or a failure.
        ''' </summary>
        Public Sub RTB_Hdr_Line2(ByVal RTB As RichTextBox, ByVal Title As String, ByVal Result As String, ByVal Line1 As String, ByVal Line2 As String)
            Dim Lines As New List(Of clsReportLine)
            Hdr_Lines(Lines, Title, Line1, Line2, Result, HorizontalAlignment.Center, Nothing, 12.0F, FontStyle.Bold, Nothing)
            RTB_Write(RTB, Lines)
        End Sub

        ''' <summary>Appends the whole formatted content of Source at the end of RTB.</summary>
        Public Sub RTBAppend(ByVal RTB As RichTextBox, ByVal Source As RichTextBox, Optional ByVal Indent As Integer = 0)
            If RTB Is Nothing OrElse Source Is Nothing Then Exit Sub
            If Indent > 0 Then
                For i As Integer = 0 To Source.Lines.Length - 1
                    Dim p As Integer = Source.GetFirstCharIndexFromLine(i)
                    If p >= 0 Then
                        Source.Select(p, 0)
                        Source.SelectedText = Space(Indent)
                    End If
                Next
            End If
            Source.SelectAll()
            RTB.Select(RTB.TextLength, 0)
            RTB.SelectedRtf = Source.SelectedRtf
            RTB.Select(RTB.TextLength, 0)
        End Sub

        ''' <summary>
        ''' Formats Value with Decimals decimal places, right-aligned in a field of at least
        ''' Digits integer digits, for example FmtStr(1.23456, 1, 3) = "1.235".
        ''' </summary>
        Public Function FmtStr(ByVal Value As Double, ByVal Digits As Integer, ByVal Decimals As Integer) As String
            Dim Fmt As String = "0"
            If Decimals > 0 Then Fmt &= "." & New String("0"c, Decimals)
            Dim s As String = Value.ToString(Fmt, Globalization.CultureInfo.InvariantCulture)
            Dim Width As Integer = Math.Max(Digits, 1) + If(Decimals > 0, Decimals + 1, 0)
            Return s.PadLeft(Width)
        End Function

        '____________________________________________________________________________________
        '   Value formatting shared by the output lines, tables and input grids
        '____________________________________________________________________________________

        ''' <summary>True when the value is shown as text rather than converted as a number.</summary>
        Friend Function Is_Text_Value(ByVal Value As Object, ByVal UnitType As MecaUnits.clsUnit) As Boolean
            If Value Is Nothing OrElse IsDBNull(Value) Then Return True
            If TypeOf Value Is String OrElse TypeOf Value Is Boolean OrElse TypeOf Value Is Char Then Return True
            If Not IsNumeric(Value) Then Return True
            If UnitType IsNot Nothing AndAlso (UnitType Is MecaUnits.Unit_String OrElse UnitType Is MecaUnits.Unit_Result) Then Return True
            Return False
        End Function

        ''' <summary>The unit system a value is shown in: DesiredUnits, or DataUnits when none is given.</summary>
        Friend Function Display_Units(ByVal DataUnits As String, ByVal DesiredUnits As String) As String
            If String.IsNullOrEmpty(DesiredUnits) OrElse DesiredUnits.Trim = "" Then DesiredUnits = DataUnits
            If String.IsNullOrEmpty(DesiredUnits) OrElse DesiredUnits.Trim.ToUpper = "NONE" Then Return "ENGLISH"
            Return DesiredUnits
        End Function

        ''' <summary>True for the metric unit system (METRIC or SI); anything else is English.</summary>
        Friend Function Is_Metric_Units(ByVal Units As String) As Boolean
            If Units Is Nothing Then Return False
            Dim u As String = Units.Trim.ToUpper
            Return u = "METRIC" OrElse u = "SI"
        End Function

        ''' <summary>Converts a value held in DataUnits (METRIC, ENGLISH, NONE) to the stored English units.</summary>
        Friend Function To_English(ByVal Value As Double, ByVal UnitType As MecaUnits.clsUnit, ByVal DataUnits As String) As Double
            If UnitType Is Nothing OrElse DataUnits Is Nothing Then Return Value
            If Is_Metric_Units(DataUnits) Then
                Dim f As Double = UnitType.Metric_Per_English
                If f <> 0 Then Return Value / f
            End If
            Return Value
        End Function

        ''' <summary>Converts a value in the stored English units to DataUnits (METRIC, ENGLISH, NONE).</summary>
        Friend Function From_English(ByVal Value As Double, ByVal UnitType As MecaUnits.clsUnit, ByVal DataUnits As String) As Double
            If UnitType Is Nothing OrElse DataUnits Is Nothing Then Return Value
            If Is_Metric_Units(DataUnits) Then Return Value * UnitType.Metric_Per_English
            Return Value
        End Function

        ''' <summary>
        ''' Text of a value held in DataUnits, shown in DesiredUnits (or DataUnits when none is
        ''' given) through its unit object. Text values are shown as they are.
        ''' </summary>
        Friend Function Value_Str(ByVal Value As Object, ByVal UnitType As MecaUnits.clsUnit, ByVal DataUnits As String, ByVal DesiredUnits As String) As String
            If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
            If Is_Text_Value(Value, UnitType) Then Return Value.ToString
            Dim v As Double = CDbl(Value)
            If UnitType Is Nothing Then Return v.ToString("0.###", Globalization.CultureInfo.InvariantCulture)
            Return UnitType.SendStrToForm(To_English(v, UnitType, DataUnits), Display_Units(DataUnits, DesiredUnits))
        End Function

        ''' <summary>Unit label of a value shown in Units; empty for text values and unitless objects.</summary>
        Friend Function Unit_Label(ByVal Value As Object, ByVal UnitType As MecaUnits.clsUnit, ByVal Units As String) As String
            If UnitType Is Nothing Then Return ""
            If UnitType Is MecaUnits.Unit_String OrElse UnitType Is MecaUnits.Unit_Result Then Return ""
            Dim s As String = UnitType.UnitStr(Display_Units(Units, Units))
            If s Is Nothing Then Return ""
            Return s
        End Function

        ''' <summary>Header lines: the title, then the sub-titles when they are not blank.</summary>
        Friend Sub Hdr_Lines(ByVal Lines As List(Of clsReportLine), ByVal Title As String, ByVal Line1 As String, ByVal Line2 As String, ByVal Result As String, ByVal Align As HorizontalAlignment, ByVal Color As Color, ByVal Size As Single, ByVal Style As FontStyle, ByVal TOC_Header As String)
            If Color.IsEmpty Then
                Color = MecaGeneral.ColorHdr
                If Result IsNot Nothing Then
                    If Result.ToUpper.Contains("FAIL") Then
                        Color = Color.Red
                    End If
                End If
                If Color.IsEmpty Then Color = Color.Blue
            End If
            Dim First As New clsReportLine(If(Title, ""), Color, Align, Size, Style Or FontStyle.Bold)
            First.TOC_Header = TOC_Header
            Lines.Add(First)
            If Line1 IsNot Nothing AndAlso Line1.Trim <> "" Then Lines.Add(New clsReportLine(Line1, Color.Black, Align, 12.0F, FontStyle.Regular))
            If Line2 IsNot Nothing AndAlso Line2.Trim <> "" Then Lines.Add(New clsReportLine(Line2, Color.Black, Align, 12.0F, FontStyle.Regular))
        End Sub

    End Module

End Namespace
