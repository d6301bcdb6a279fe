Imports System.Drawing.Printing

Namespace MecaLibrary.RTBPrintCtrl

    ''' <summary>
    ''' A RichTextBox that can print its content page by page through a PrintDocument: each
    ''' PrintPage event calls Print with the first character still to print and gets back the
    ''' first character of the next page.
    ''' </summary>
    Public Class RichTextBoxPrintCtrl
        Inherits RichTextBox

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Draws the text from charFrom up to charTo inside the page margins of e, line by line
        ''' with the font, colour and alignment each line starts with. Returns the index of the
        ''' first character that did not fit (charTo when everything was printed).
        ''' </summary>
        Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As PrintPageEventArgs) As Integer
            Dim Txt As String = Me.Text
            If charTo > Txt.Length Then charTo = Txt.Length
            If charFrom < 0 Then charFrom = 0
            Dim g As Graphics = e.Graphics
            Dim Area As RectangleF = e.MarginBounds
            Dim y As Single = Area.Top
            Dim Pos As Integer = charFrom
            Dim SelStart As Integer = Me.SelectionStart
            Dim SelLength As Integer = Me.SelectionLength
            Try
                While Pos < charTo
                    Dim Eol As Integer = Txt.IndexOf(ChrW(10), Pos)
                    If Eol < 0 OrElse Eol > charTo Then Eol = charTo
                    Dim Line As String = Txt.Substring(Pos, Eol - Pos).TrimEnd(ChrW(13))

                    Me.Select(Pos, If(Eol > Pos, 1, 0))
                    Dim f As Font = If(Me.SelectionFont, Me.Font)
                    Dim c As Color = Me.SelectionColor
                    If c.IsEmpty Then c = Me.ForeColor
                    Dim Sf As New StringFormat
                    Select Case Me.SelectionAlignment
                        Case HorizontalAlignment.Center
                            Sf.Alignment = StringAlignment.Center
                        Case HorizontalAlignment.Right
                            Sf.Alignment = StringAlignment.Far
                        Case Else
                            Sf.Alignment = StringAlignment.Near
                    End Select

                    Dim h As Single = g.MeasureString(If(Line = "", " ", Line), f, CInt(Area.Width), Sf).Height
                    ' A line that does not fit goes to the next page, unless the page is empty.
                    If y + h > Area.Bottom AndAlso y > Area.Top Then Exit While
                    Using b As New SolidBrush(c)
                        g.DrawString(Line, f, b, New RectangleF(Area.Left, y, Area.Width, h), Sf)
                    End Using
                    y += h
                    Pos = Eol + 1
                End While
            Finally
                Me.Select(SelStart, SelLength)
            End Try
            If Pos > charTo Then Pos = charTo
            Return Pos
        End Function

    End Class

End Namespace
