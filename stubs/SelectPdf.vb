' Stand-in for SelectPdf, a commercial HTML-to-PDF converter. No HTML renderer is rebuilt here:
' the converter takes the plain text out of the HTML and writes it as a small valid PDF file
' (Courier, letter pages, the margins set in Options), which lets the report be saved as PDF.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace SelectPdf

    ''' <summary>Settings shared by all converters.</summary>
    Public NotInheritable Class GlobalProperties
        Private Shared _licenseKey As String = String.Empty

        Public Shared Property LicenseKey() As String
            Get
                Return _licenseKey
            End Get
            Set(ByVal value As String)
                _licenseKey = value
            End Set
        End Property
    End Class

    ''' <summary>Page margins of the converted document, in points.</summary>
    Public Class HtmlToPdfOptions
        Public Property MarginTop As Integer
        Public Property MarginBottom As Integer
        Public Property MarginLeft As Integer
        Public Property MarginRight As Integer
    End Class

    ''' <summary>Converts an HTML string into a PdfDocument holding its text.</summary>
    Public Class HtmlToPdf
        Private _options As New HtmlToPdfOptions

        Public ReadOnly Property Options() As HtmlToPdfOptions
            Get
                Return _options
            End Get
        End Property

        ''' <summary>
        ''' Builds the document from the text of the HTML. baseUrl would resolve relative links
        ''' and images, which a text document does not hold.
        ''' </summary>
        Public Function ConvertHtmlString(ByVal htmlString As String, ByVal baseUrl As String) As PdfDocument
            Return New PdfDocument(HtmlToText(htmlString), _options.MarginLeft, _options.MarginRight, _options.MarginTop, _options.MarginBottom)
        End Function

        ''' <summary>
        ''' The text a reader sees: head, scripts and styles dropped, block ends and line breaks
        ''' made new lines, table cells parted by spaces, the other tags removed, entities decoded.
        ''' </summary>
        Private Shared Function HtmlToText(ByVal html As String) As String
            Dim s As String = Regex.Replace(html, "<(head|script|style)\b.*?</\1\s*>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            s = Regex.Replace(s, "<!--.*?-->", "", RegexOptions.Singleline)
            s = Regex.Replace(s, "\s+", " ")
            s = Regex.Replace(s, "<br\s*/?>|</(p|div|tr|h[1-6]|li|table|pre)\s*>", vbLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "</t[dh]\s*>", "  ", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<[^>]*>", "")
            s = Net.WebUtility.HtmlDecode(s)
            Return Regex.Replace(s, " *\n *", vbLf).Trim()
        End Function
    End Class

    ''' <summary>A PDF document made of plain text lines.</summary>
    Public Class PdfDocument
        Private Const PageWidth As Single = 612
        Private Const PageHeight As Single = 792
        Private Const FontSize As Single = 9
        Private Const Leading As Single = 11

        Private _text As String
        Private _left, _right, _top, _bottom As Single

        Friend Sub New(ByVal text As String, ByVal marginLeft As Single, ByVal marginRight As Single, ByVal marginTop As Single, ByVal marginBottom As Single)
            _text = text
            _left = marginLeft : _right = marginRight : _top = marginTop : _bottom = marginBottom
        End Sub

        ''' <summary>Writes the document as a PDF file, long lines wrapped, as many pages as needed.</summary>
        Public Sub Save(ByVal filePath As String)
            ' Courier is 0.6 em wide per character.
            Dim charsPerLine As Integer = Math.Max(1, CInt(Math.Floor((PageWidth - _left - _right) / (FontSize * 0.6F))))
            Dim linesPerPage As Integer = Math.Max(1, CInt(Math.Floor((PageHeight - _top - _bottom) / Leading)))

            Dim lines As New List(Of String)
            For Each raw As String In _text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
                Dim s As String = raw.Replace(vbTab, "    ")
                Do While s.Length > charsPerLine
                    lines.Add(s.Substring(0, charsPerLine))
                    s = s.Substring(charsPerLine)
                Loop
                lines.Add(s)
            Next
            Dim pageCount As Integer = Math.Max(1, CInt(Math.Ceiling(lines.Count / linesPerPage)))

            ' Objects: 1 catalog, 2 page tree, 3 font, then a page and its content stream per page.
            Dim objects As New List(Of String)
            objects.Add("<< /Type /Catalog /Pages 2 0 R >>")
            Dim kids As New StringBuilder
            For p As Integer = 0 To pageCount - 1
                kids.Append(4 + 2 * p).Append(" 0 R ")
            Next
            objects.Add("<< /Type /Pages /Kids [" & kids.ToString.Trim() & "] /Count " & pageCount & " >>")
            objects.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>")
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            For p As Integer = 0 To pageCount - 1
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & PageWidth.ToString(inv) & " " & PageHeight.ToString(inv) &
                            "] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + 2 * p) & " 0 R >>")
                Dim content As New StringBuilder
                content.Append("BT /F1 ").Append(FontSize.ToString(inv)).Append(" Tf ").Append(Leading.ToString(inv)).Append(" TL ")
                content.Append(_left.ToString(inv)).Append(" ").Append((PageHeight - _top - FontSize).ToString(inv)).Append(" Td").Append(vbLf)
                For i As Integer = p * linesPerPage To Math.Min(lines.Count, (p + 1) * linesPerPage) - 1
                    content.Append("(").Append(PdfString(lines(i))).Append(") Tj T*").Append(vbLf)
                Next
                content.Append("ET")
                objects.Add("<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content.ToString & vbLf & "endstream")
            Next

            ' Latin-1 writes one byte per character, so the offsets are character counts.
            Dim pdf As New StringBuilder("%PDF-1.4" & vbLf)
            Dim offsets As New List(Of Integer)
            For i As Integer = 0 To objects.Count - 1
                offsets.Add(pdf.Length)
                pdf.Append(i + 1).Append(" 0 obj").Append(vbLf).Append(objects(i)).Append(vbLf).Append("endobj").Append(vbLf)
            Next
            Dim xref As Integer = pdf.Length
            pdf.Append("xref").Append(vbLf).Append("0 ").Append(objects.Count + 1).Append(vbLf)
            pdf.Append("0000000000 65535 f ").Append(vbLf)
            For Each o As Integer In offsets
                pdf.Append(o.ToString("0000000000")).Append(" 00000 n ").Append(vbLf)
            Next
            pdf.Append("trailer").Append(vbLf).Append("<< /Size ").Append(objects.Count + 1).Append(" /Root 1 0 R >>").Append(vbLf)
            pdf.Append("startxref").Append(vbLf).Append(xref).Append(vbLf).Append("%%EOF").Append(vbLf)
            File.WriteAllBytes(filePath, Encoding.GetEncoding("iso-8859-1").GetBytes(pdf.ToString))
        End Sub

        Public Sub Close()
        End Sub

        ''' <summary>A line as a PDF literal string: \ ( ) escaped, controls as spaces, beyond Latin-1 as ?.</summary>
        Private Shared Function PdfString(ByVal s As String) As String
            Dim sb As New StringBuilder
            For Each c As Char In s
                Select Case c
                    Case "\"c, "("c, ")"c : sb.Append("\"c).Append(c)
                    Case Is < " "c : sb.Append(" "c)
                    Case Is > ChrW(255) : sb.Append("?"c)
                    Case Else : sb.Append(c)
                End Select
            Next
            Return sb.ToString
        End Function
    End Class

End Namespace
