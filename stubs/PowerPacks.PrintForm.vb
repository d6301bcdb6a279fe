' Stand-in for Microsoft.VisualBasic.PowerPacks.Printing.PrintForm (VB PowerPacks), which is not on
' this machine. It prints an image of the form: the form and its controls are drawn into a bitmap
' (Control.DrawToBitmap), which goes through a PrintDocument to the printer or a print preview,
' or is written to a file, as PrintAction says.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Namespace Microsoft.VisualBasic.PowerPacks.Printing

    ''' <summary>
    ''' Prints the image of a form. With PrintToFile the image is written to PrintFileName as a PNG
    ''' file: Mono's PrinterSettings.PrintToFile needs an installed printer too.
    ''' </summary>
    Public Class PrintForm
        Inherits Component

        Private _form As Form
        Private _documentName As String = "document"
        Private _printAction As PrintAction = PrintAction.PrintToPrinter
        Private _printFileName As String
        Private _printerSettings As PrinterSettings

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>The form whose image is printed.</summary>
        Public Property Form() As Form
            Get
                Return _form
            End Get
            Set(ByVal value As Form)
                _form = value
            End Set
        End Property

        ''' <summary>The name of the print job.</summary>
        Public Property DocumentName() As String
            Get
                Return _documentName
            End Get
            Set(ByVal value As String)
                _documentName = value
            End Set
        End Property

        Public Property PrintAction() As PrintAction
            Get
                Return _printAction
            End Get
            Set(ByVal value As PrintAction)
                _printAction = value
            End Set
        End Property

        ''' <summary>The file written when PrintAction is PrintToFile.</summary>
        Public Property PrintFileName() As String
            Get
                Return _printFileName
            End Get
            Set(ByVal value As String)
                _printFileName = value
            End Set
        End Property

        ''' <summary>The printer and its default page settings; a default printer's when none was set.</summary>
        Public Property PrinterSettings() As PrinterSettings
            Get
                If _printerSettings Is Nothing Then _printerSettings = New PrinterSettings
                Return _printerSettings
            End Get
            Set(ByVal value As PrinterSettings)
                _printerSettings = value
            End Set
        End Property

        ''' <summary>
        ''' Prints the image of Form: to the printer, to a preview dialog or to PrintFileName. On
        ''' paper the image keeps its proportions and is shrunk to fit the margins when larger.
        ''' </summary>
        Public Sub Print()
            Dim f As Form = _form
            Using image As New Bitmap(Math.Max(1, f.ClientSize.Width), Math.Max(1, f.ClientSize.Height))
                f.DrawToBitmap(image, New Rectangle(Point.Empty, image.Size))
                DrawChildren(f, image, Point.Empty)

                If _printAction = PrintAction.PrintToFile Then
                    image.Save(_printFileName, ImageFormat.Png)
                    Return
                End If

                Using doc As New PrintDocument
                    doc.DocumentName = _documentName
                    doc.PrinterSettings = Me.PrinterSettings
                    doc.DefaultPageSettings = Me.PrinterSettings.DefaultPageSettings
                    AddHandler doc.PrintPage,
                        Sub(sender As Object, e As PrintPageEventArgs)
                            Dim area As Rectangle = e.MarginBounds
                            Dim scale As Double = Math.Min(1.0, Math.Min(area.Width / image.Width, area.Height / image.Height))
                            e.Graphics.DrawImage(image, area.X, area.Y, CInt(image.Width * scale), CInt(image.Height * scale))
                            e.HasMorePages = False
                        End Sub
                    If _printAction = PrintAction.PrintToPreview Then
                        Using preview As New PrintPreviewDialog
                            preview.Document = doc
                            preview.ShowDialog(f)
                        End Using
                    Else
                        doc.Print()
                    End If
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Draws the visible child controls of parent into the image, back to front, each at its
        ''' place (offset is the parent's client origin in the image), then their own children.
        ''' Mono's DrawToBitmap draws the one control it is called on, not its children.
        ''' </summary>
        Private Shared Sub DrawChildren(ByVal parent As Control, ByVal image As Bitmap, ByVal offset As Point)
            For i As Integer = parent.Controls.Count - 1 To 0 Step -1
                Dim c As Control = parent.Controls(i)
                If c.Visible AndAlso c.Width > 0 AndAlso c.Height > 0 Then
                    Dim at As New Point(offset.X + c.Left, offset.Y + c.Top)
                    c.DrawToBitmap(image, New Rectangle(at, c.Size))
                    DrawChildren(c, image, at)
                End If
            Next
        End Sub

    End Class

End Namespace
