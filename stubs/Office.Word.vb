' Stand-in for Microsoft.Office.Interop.Word (automation of the Word program). No office program is
' rebuilt: a document opened here is its plain text (a rich text file read through a RichTextBox),
' and SaveAs writes that text as a small PDF file, as the SelectPdf stand-in does.
Imports System.IO

Namespace Microsoft.Office.Interop.Word

    Public Enum WdSaveFormat
        wdFormatPDF = 17
    End Enum

    ''' <summary>The program instance; its documents are opened through Documents.</summary>
    Public Class Application
        Private _documents As New Documents

        Public ReadOnly Property Documents() As Documents
            Get
                Return _documents
            End Get
        End Property

        Public Sub Quit()
        End Sub
    End Class

    Public Class Documents
        ''' <summary>Opens a rich text or plain text file.</summary>
        Public Function Open(ByVal FileName As String) As Document
            Return New Document(File.ReadAllText(FileName))
        End Function
    End Class

    Public Class Document
        Private _text As String

        Friend Sub New(ByVal content As String)
            If content.TrimStart().StartsWith("{\rtf") Then
                Using rtb As New RichTextBox
                    rtb.Rtf = content
                    _text = rtb.Text
                End Using
            Else
                _text = content
            End If
        End Sub

        ''' <summary>Saves the document's text as a PDF file with one-inch margins.</summary>
        Public Sub SaveAs(ByVal FileName As String, ByVal FileFormat As WdSaveFormat)
            Dim pdf As New SelectPdf.PdfDocument(_text, 72, 72, 72, 72)
            pdf.Save(FileName)
        End Sub
    End Class

End Namespace
