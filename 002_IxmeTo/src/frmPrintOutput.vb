' Shows a generated output file either as rich text in RTBPrintOutput or as HTML in WebBrowser1,
' and lets the user print, preview, set up pages and save it. The shared IsRTB flag decides which
' control Load fills and which branch every button takes, so the buttons act on the control that
' Load filled. Rich text printing goes through PrintDocument1, whose BeginPrint and PrintPage
' handlers share the checkPrint offset across pages. Preview uses the same PrintDocument1, so it
' follows any Page Setup choice. Saving copies the output file or converts it to PDF or RTF; for
' certain projects an HTML save also copies an image folder beside the file.
Imports MecaLibrary.MecaFunctions

Public Class frmPrintOutput
    ''' <summary>
    ''' True only while Load assigns the browser Url, so the Navigating handler lets that navigation
    ''' through and redirects any other.
    ''' </summary>
    Dim IsLoading As Boolean = False

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Closes the viewer without saving anything, disposing the form and the rich text box
        ' first.
        Dispose()
        RTBPrintOutput.Dispose()
        Me.Close()
    End Sub

    Private Sub btnSaveFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveFile.Click
        Try

            ' The filters depend on the viewer mode, but the branch below is picked by the
            ' extension of the chosen name, not by the selected filter. Extensions are compared
            ' case-sensitively, so a name such as report.PDF matches no branch and nothing is
            ' written.
            With CommonDialog1Save
                If IsRTB Then
                    .Title = "Save output to rich text file or a pdf file."
                    .DefaultExt = "*.rtf"
                    .Filter = "Rich Text File|*.rtf|PDF File|*.pdf"
                Else
                    .Title = "Save output to html file or a pdf file."
                    .DefaultExt = "*.html"
                    .Filter = "Html File|*.html|PDF File|*.pdf|RTF File|*.rtf"
                End If

                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' Used only for its Extension and DirectoryName; the save itself uses the
                    ' dialog's FileName or this object's full path.
                    Dim fi As System.IO.FileInfo = New System.IO.FileInfo(.FileName)


                    If IsRTB Then
                        If fi.Extension = ".pdf" Then

                            ' Word automation opens the rich text output and saves it again as
                            ' PDF. Quit ends the Word instance started here, and this branch needs
                            ' Word installed.
                            Dim app As New Microsoft.Office.Interop.Word.Application

                            Dim doc As Microsoft.Office.Interop.Word.Document

                            doc = app.Documents.Open(getOutputFileName())

                            doc.SaveAs(.FileName, Microsoft.Office.Interop.Word.WdSaveFormat.wdFormatPDF)

                            app.Quit()
                            doc = Nothing
                            app = Nothing
                        ElseIf fi.Extension = ".rtf" Then

                            ' File.Copy without the overwrite argument throws when the target
                            ' exists, so an existing file is deleted first.
                            If System.IO.File.Exists(.FileName) Then
                                System.IO.File.Delete(.FileName)
                            End If
                            System.IO.File.Copy(getOutputFileName(), .FileName)
                        End If

                    Else

                        If fi.Extension = ".pdf" Then

                            Dim pdf As SelectPdf.PdfDocument

                            ' The HTML is converted from its text. The file path is passed as the
                            ' base URL so that relative references resolve against the file's own
                            ' folder.
                            Dim htmlinput As String = getSelectedOutputFileName()


                            Try
                                Cursor = Cursors.WaitCursor
                                ' read a html file

                                Dim htmlcodes As String = System.IO.File.ReadAllText(htmlinput)

                                ' instantiate a html to pdf converter object
                                Dim converter As New SelectPdf.HtmlToPdf()

                                SelectPdf.GlobalProperties.LicenseKey = "YOUR-SELECTPDF-LICENSE-KEY"

                                ' set margins
                                converter.Options.MarginTop = 30
                                converter.Options.MarginBottom = 20
                                ' The right margin is left at the converter's default.
                                converter.Options.MarginLeft = 30

                                ' create a new pdf document converting the html code
                                pdf = converter.ConvertHtmlString(htmlcodes, htmlinput)


                                ' save pdf document
                                pdf.Save(fi.ToString())

                                ' close pdf document 
                                pdf.Close()
                                ' The cursor is reset both here and in the Catch, so a failed
                                ' conversion does not leave the wait cursor showing.
                                Cursor = Cursors.Default

                            Catch ex As Exception
                                Me.Cursor = Cursors.Default
                                MessageBox.Show(ex.Message)
                            End Try

                        ElseIf fi.Extension = ".rtf" Then
                            ' Convert html to rich text. 
                            Try
                                Dim outputFile As String = getSelectedOutputFileName()
                                WebBrowser1.DocumentText = outputFile
                                ' The conversion goes through the clipboard. Everything in the
                                ' browser is selected and copied, then pasted into the rich text
                                ' box at its caret. Whatever the user had on the clipboard is
                                ' replaced.
                                WebBrowser1.Document.ExecCommand("SelectAll", False, vbNullString)
                                WebBrowser1.Document.ExecCommand("Copy", False, vbNullString)
                                RTBPrintOutput.Margin = New Padding(0, 0, 0, 0)
                                RTBPrintOutput.Paste()

                                ' The one-argument SaveFile writes the box's contents in rich text
                                ' format.
                                RTBPrintOutput.SaveFile(fi.ToString())

                            Catch ex As Exception
                                Me.Cursor = Cursors.Default
                                MessageBox.Show(ex.Message)
                            End Try

                        ElseIf fi.Extension = ".html" Then

                            If System.IO.File.Exists(.FileName) Then
                                System.IO.File.Delete(.FileName)
                            End If
                            System.IO.File.Copy(getSelectedOutputFileName(), .FileName)
                            ' For two specific project names, the Image folder under the project's
                            ' app data path is copied to an Image folder next to the saved HTML
                            ' file. A missing source folder makes GetFiles throw, which the outer
                            ' Catch reports.
                            If ValretroProjectName.ToUpper = "MECAWIND" Or
                           ValretroProjectName.ToUpper = "MECALUG" Then
                                ' Copy image folder
                                Dim imageFolder As String = getAppDataPath(ValretroProjectName) & "\Image"
                                Dim outputDirectory As String = fi.DirectoryName & "\Image"

                                CopyDirectory(imageFolder, outputDirectory)

                            End If

                        End If

                    End If

                    ' Reached after any extension branch, including one that matched nothing.
                    MessageBox.Show("The file has been saved.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    MsgBox("Due to an error the file was not saved.")
                End If
            End With

        Catch ex As System.Exception
            ' Any failure in the dialog, the copy or the Word conversion ends here. PDF and RTF
            ' conversion errors are caught and shown earlier.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        Try
            If IsRTB Then
                ' The preview reuses PrintDocument1, so it runs the same BeginPrint and PrintPage
                ' handlers as real printing, with any settings chosen in Page Setup.
                pdPrintPreview.Document = PrintDocument1
                pdPrintPreview.ShowDialog()
            Else

                WebBrowser1.ShowPrintPreviewDialog()
            End If
        Catch ex As System.Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnPageSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPageSetup.Click
        Try
            If IsRTB Then
                ' New settings objects are created on each call, so the dialog opens with defaults
                ' rather than the previous choice. PrintDocument1 receives them only when the user
                ' presses OK.
                PageSetupDialog1.PageSettings = New System.Drawing.Printing.PageSettings()
                PageSetupDialog1.PrinterSettings = New System.Drawing.Printing.PrinterSettings()
                PageSetupDialog1.ShowNetwork = False

                Dim PTDresults As DialogResult = Me.PageSetupDialog1.ShowDialog()

                If PTDresults = System.Windows.Forms.DialogResult.OK Then
                    'print documet is bound to print properties
                    Dim ps() As Object = {
                           PageSetupDialog1.PageSettings.Margins,
                           PageSetupDialog1.PageSettings.PaperSize,
                           PageSetupDialog1.PageSettings.Landscape,
                           PageSetupDialog1.PrinterSettings.PrinterName,
                           PageSetupDialog1.PrinterSettings.PrintRange
                       }

                    ' Assigning these objects to PrintDocument1 makes the chosen margins, paper
                    ' and orientation apply to both the preview and the print.
                    PrintDocument1.PrinterSettings = PageSetupDialog1.PrinterSettings
                    PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings

                    'set the page setup dialog's document property for the print preview dialog
                    PageSetupDialog1.Document = PrintDocument1

                End If
            Else
                ' In HTML mode the browser's own dialogs handle page setup, preview and printing.
                WebBrowser1.ShowPageSetupDialog()

            End If

        Catch ex As System.Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try

            If IsRTB Then

                ' Printing starts only after the user confirms the print dialog.
                If PrintDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    PrintDocument1.Print()
                End If

            Else
                WebBrowser1.ShowPrintDialog()
            End If

        Catch ex As System.Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


    ''' <summary>
    ''' Index of the next character to print. BeginPrint resets it, and each PrintPage advances it.
    ''' </summary>
    Dim checkPrint As Integer
    Dim streamToPrint As System.IO.StreamReader
    Dim printFont As System.Drawing.Font

    Private Sub frmPrintOutput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If IsRTB Then
                RTBPrintOutput.Visible = True
                WebBrowser1.Visible = False
                ' The one-argument LoadFile expects a rich text file and throws for other content,
                ' which the Catch reports.
                RTBPrintOutput.LoadFile(getOutputFileName())
            Else
                RTBPrintOutput.Visible = False
                WebBrowser1.Visible = True
                IsLoading = True
                ' A local path becomes a file URI here, and the flag around the assignment lets
                ' this navigation pass the Navigating handler.
                Dim myURL As New System.Uri(getSelectedOutputFileName())
                WebBrowser1.Url = myURL
                IsLoading = False

            End If

            ' The menu is attached to the rich text box even in HTML mode, where that box is
            ' hidden.
            AddContextMenu()

        Catch ex As System.Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Reset so that a second print, or a print after a preview, starts again from the first
        ' character.
        checkPrint = 0
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            If IsRTB Then
                ' The range from checkPrint to the end is passed in, and the returned index
                ' becomes the next start. For example, if a 5000-character text returns 1800 for
                ' page one, HasMorePages is True and page two starts at 1800. This repeats until
                ' the return value reaches TextLength.
                checkPrint = RTBPrintOutput.Print(checkPrint, RTBPrintOutput.TextLength, e)

                If checkPrint < RTBPrintOutput.TextLength Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                End If
            End If

        Catch ex As System.Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Builds a cut, copy and paste menu with no Click handlers attached, so its items do nothing.
    ''' AddContextMenu is the version that wires up handlers.
    ''' </summary>
    Private Sub InitializeMyContextMenu()


        'Create some menuitems to display in the text box context menu.


        Dim newContextMenu As New ContextMenu()
        Dim cut1 As New MenuItem("C&ut")
        Dim copy1 As New MenuItem("&Copy")
        Dim paste1 As New MenuItem("&Paste")


        'Now Add the menu items to our main menu.

        newContextMenu.MenuItems.Add(cut1)
        newContextMenu.MenuItems.Add(copy1)
        newContextMenu.MenuItems.Add(paste1)

        'Finally assign this menu to our textbox.
        With RTBPrintOutput
            .ContextMenu = newContextMenu
        End With
    End Sub


    ''' <summary>
    ''' Has no Handles clause, so it runs only if something calls it.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs)

        AddContextMenu()


    End Sub

    ''' <summary>
    ''' Replaces the box's context menu on each call. The handlers take no parameters, which VB's
    ''' relaxed delegate conversion allows for Click.
    ''' </summary>
    Private Sub AddContextMenu()
        Try
            Dim newContextMenu As New ContextMenu()
            Dim cut1 As New MenuItem("Cut")
            AddHandler cut1.Click, AddressOf menuItem1Cut_Click

            Dim copy1 As New MenuItem("Copy")
            AddHandler copy1.Click, AddressOf menuItem2Copy_Click

            Dim paste1 As New MenuItem("Paste")
            AddHandler paste1.Click, AddressOf menuItem3Paste_Click

            newContextMenu.MenuItems.Add(cut1)
            newContextMenu.MenuItems.Add(copy1)
            newContextMenu.MenuItems.Add(paste1)

            'Add the ContextMenu and MenuItems to the Form
            RTBPrintOutput.ContextMenu = newContextMenu

        Catch ex As Exception
            ' Rethrows to the caller, whose own Catch shows the message.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' The menu handlers act on the current selection and the clipboard of the rich text box.
    ''' </summary>
    Private Sub menuItem1Cut_Click()
        RTBPrintOutput.Cut()

    End Sub

    Private Sub menuItem2Copy_Click()
        RTBPrintOutput.Copy()
    End Sub

    Private Sub menuItem3Paste_Click()
        RTBPrintOutput.Paste()

    End Sub

    Private Sub WebBrowser1_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        Try
            ' Any navigation other than the one started by Load, such as a clicked link, is
            ' cancelled here. Its URL is opened with Process.Start, which hands it to the system's
            ' default handler.
            If Not IsLoading Then
                e.Cancel = True
                System.Diagnostics.Process.Start(e.Url.ToString())
            End If

        Catch ex As System.Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Copy the files of a folder to a destination folder
    ''' </summary>
    ''' <param name="sourcePath">Source folder to copy</param>
    ''' <param name="destPath">Destination location</param>
    ''' <remarks>This version copies only the files in the root folder</remarks>
    Public Sub CopyDirectory(ByVal sourcePath As String, ByVal destPath As String)
        'Check if the target directory exists, if not, create it.
        If Not System.IO.Directory.Exists(destPath) Then
            ' CreateDirectory also creates any missing parent folders.
            System.IO.Directory.CreateDirectory(destPath)
        End If

        'Copy all files.
        Dim files As String() = System.IO.Directory.GetFiles(sourcePath)
        For Each sourceFile As String In files
            Dim name As String = System.IO.Path.GetFileName(sourceFile)
            Dim dest As String = System.IO.Path.Combine(destPath, name)
            ' Existing files are deleted first because File.Copy without the overwrite argument
            ' throws when the target exists.
            If System.IO.File.Exists(dest) = True Then
                System.IO.File.Delete(dest)
            End If
            System.IO.File.Copy(sourceFile, dest)
        Next
    End Sub

End Class
