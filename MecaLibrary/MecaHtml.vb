Imports System.IO
Imports System.Text

Namespace MecaLibrary

    ''' <summary>
    ''' HTML form of the report: each report line is a preformatted block with its colour, size,
    ''' weight and alignment, so the tables keep their columns.
    ''' </summary>
    Public Module MecaHtml

        ''' <summary>Lines already on the current page of the HTML report being put together.</summary>
        Public Class HtmlPageBreakSetting
            Public Shared HtmlLineCounter As Integer = 0
        End Class

        ''' <summary>Block that starts a new printed page.</summary>
        Friend Const Html_Page_Break As String = "<div style=""page-break-before: always""></div>"

        Friend Function Html_Encode(ByVal s As String) As String
            If s Is Nothing Then Return ""
            Return System.Net.WebUtility.HtmlEncode(s)
        End Function

        Friend Function Html_Color(ByVal c As Color) As String
            If c.IsEmpty Then c = Color.Black
            Return "#" & c.R.ToString("X2") & c.G.ToString("X2") & c.B.ToString("X2")
        End Function

        ''' <summary>One report line as HTML, at base font size BaseSize.</summary>
        Friend Function Html_Line(ByVal L As clsReportLine, ByVal BaseSize As Single) As String
            Dim sb As New StringBuilder
            If L.Page_Break Then sb.Append(Html_Page_Break)
            sb.Append("<pre style=""margin:0;font-family:'")
            sb.Append(Report_Font_Name())
            sb.Append("',monospace;font-size:")
            sb.Append(Report_Point_Size(L.Size, BaseSize).ToString("0.#", Globalization.CultureInfo.InvariantCulture))
            sb.Append("pt;color:")
            sb.Append(Html_Color(L.Color))
            Select Case L.Align
                Case HorizontalAlignment.Center
                    sb.Append(";text-align:center")
                Case HorizontalAlignment.Right
                    sb.Append(";text-align:right")
            End Select
            If (L.Style And FontStyle.Bold) <> 0 Then sb.Append(";font-weight:bold")
            If (L.Style And FontStyle.Italic) <> 0 Then sb.Append(";font-style:italic")
            If (L.Style And FontStyle.Underline) <> 0 Then sb.Append(";text-decoration:underline")
            sb.Append(""">")
            If L.Text = "" Then sb.Append("&nbsp;") Else sb.Append(Html_Encode(L.Text))
            sb.Append("</pre>")
            sb.Append(vbLf)
            Return sb.ToString
        End Function

        ''' <summary>Writes Body as a complete HTML page to FilePath, creating its folder if needed.</summary>
        Friend Sub Html_Write_File(ByVal FilePath As String, ByVal Body As String)
            Dim Dir As String = Path.GetDirectoryName(FilePath)
            If Not String.IsNullOrEmpty(Dir) AndAlso Not Directory.Exists(Dir) Then Directory.CreateDirectory(Dir)
            Dim sb As New StringBuilder
            sb.Append("<!DOCTYPE html>" & vbLf & "<html><head><meta charset=""utf-8""><title>Report</title>")
            sb.Append("<style>body{font-family:'" & Report_Font_Name() & "',monospace;}</style></head><body>" & vbLf)
            sb.Append(Body)
            sb.Append(vbLf & "</body></html>" & vbLf)
            File.WriteAllText(FilePath, sb.ToString, New UTF8Encoding(False))
        End Sub

    End Module

End Namespace
