' Displays the results of an analysis in a modal window, in one of two modes. In rich text mode
' the report sits in a rich text box; otherwise it is written to an HTML file and shown in a
' browser control. Beside it is a tree of table-of-contents entries that the user checks to choose
' what goes into a printed report. LaunchForm copies the caller's collections and window geometry
' into properties. The Load handler builds the report and then builds one tree node per TOC entry.
' Report generation and the Closed handler copy the check marks back into each entry's Print flag
' by walking the tree and TOC together with one running index, so the tree order must match TOC
' order: each top-level node, then its children. Tree selection, Find and the failure search all
' jump to a section header, either by searching the text or by navigating to an anchor in the HTML
' file.
Option Strict Off
Option Explicit On
Imports MecaLibrary
Imports MecaLibrary.ValretroElements
Imports System.IO
Imports System.Xml
Imports SelectPdf
Imports mshtml
Imports System.Text
Public Class frmAnalOutput

    ''' <summary>
    ''' Set while Load fills the tree and before the first page is loaded into the browser.
    ''' AfterCheck ignores check changes while it is set. Navigating lets one navigation through
    ''' while it is set and then clears it.
    ''' </summary>
    Dim IsLoading As Boolean = False
    ''' <summary>
    ''' Raised around the updates AfterCheck makes itself, so that AfterCheck events fired by those
    ''' updates do nothing.
    ''' </summary>
    Private IsCheckedUpdating As Boolean = False
    ''' <summary>
    ''' Set just before navigating to an anchor in the report, so that Navigating lets that one
    ''' navigation stay inside the browser. Navigating clears it again.
    ''' </summary>
    Private IsSearching As Boolean = False
    ''' <summary>
    ''' Follows chkPageBreak. The HTML report inserts page-break divs only while this is true.
    ''' </summary>
    Private IsAutoPageBreak As Boolean = False
    ''' <summary>
    ''' False until the first HTML find succeeds. After that, Find continues from the current
    ''' selection. Leaving the search box clears it, so a new term starts again from the top.
    ''' </summary>
    Dim IsFirst As Boolean = False

    '_______________________________________________________________________________________
    '                               Private Variables
    '_______________________________________________________________________________________
    Private _Codes As Module_Codes.clsCodes
    Dim checkPrint As Integer
    ''' <summary>
    ''' Flips on every timer tick to alternate the design tips button between two colours.
    ''' </summary>
    Private blink As Boolean
    Private _Units_Form As String
    Private _Output As MecaOutput.clsOutput_Collection = New MecaOutput.clsOutput_Collection
    Private _TOC As MecaOutput.clsTOC_Collection = New MecaOutput.clsTOC_Collection
    ''' <summary>
    ''' Starts as an empty collection, so the merge loop in Load does nothing when the caller passes
    ''' no earlier selection.
    ''' </summary>
    Private _Last_Selected_TOC As MecaOutput.clsTOC_Collection = New MecaOutput.clsTOC_Collection
    Private _AnalType As String
    ''' <summary>
    ''' Character position where the next rich text search starts: one past the last match, or 0
    ''' after a miss.
    ''' </summary>
    Private _FindCharacterIndex As Integer
    Private _frmOutHeight As Integer
    Private _frmOutWidth As Integer
    ''' <summary>
    ''' AnalX and AnalY both at zero mean there is no stored position, and Load centres the form on
    ''' its parent instead.
    ''' </summary>
    Private _AnalX As Double = 0
    Private _AnalY As Double = 0
    ''' <summary>
    ''' Scratch value used only inside AfterCheck, which sets it to 0 again after each pass.
    ''' </summary>
    Private _CheckedItemsCount As Integer

    ''' <summary>
    ''' Filled by Output.HTMLAdd during Load. The HTML report only reads its values into a text
    ''' listing.
    ''' </summary>
    Dim htIndex As New Hashtable
    ''' <summary>
    ''' Maps each section's header text to that section's HTML fragment, as filled by HTMLAdd. The
    ''' HTML report looks fragments up by the header strings of the checked entries.
    ''' </summary>
    Dim ht As New Hashtable
    ''' <summary>
    ''' Number of lines in each section, under the same keys as ht. Used to decide where the HTML
    ''' report inserts page breaks.
    ''' </summary>
    Dim htSectionLineCount As New Hashtable

    ''' <summary>
    ''' Blocks in ShowDialog. The ByRef size and position arguments are written back after the form
    ''' closes, from the values Closed records. IsRTB and IsValretroWind are set before ShowDialog
    ''' because Load reads them. A Nothing _Last_Selected_TOC keeps the current selection, which
    ''' starts empty.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Codes As Module_Codes.clsCodes, ByRef _Output As MecaOutput.clsOutput_Collection, ByRef _TOC As MecaOutput.clsTOC_Collection, _
   _AnalType As String, _Units As String, _
   Optional _Last_Selected_TOC As MecaOutput.clsTOC_Collection = Nothing, _
   Optional ByRef _frmOutHeight As Integer = 530, _
   Optional ByRef _frmOutWidth As Integer = 1011, Optional ByRef _AnalX As Double = 0, Optional ByRef _AnalY As Double = 0, _
    Optional _IsRTB As Boolean = False, Optional _IsValretroWind As Boolean = False, Optional _projectName As String = "BribeLor")

        ' These go on shared flags rather than form fields, so they are already in place when the
        ' button handlers test MecaFunctions.IsRTB.
        MecaFunctions.IsRTB = _IsRTB
        MecaFunctions.IsValretroWind = _IsValretroWind
        Units_Form = _Units
        Codes = _Codes
        Output = _Output
        TOC = _TOC
        ' When the argument is Nothing, the empty collection from the field initialiser stays in
        ' place.
        If Not _Last_Selected_TOC Is Nothing Then
            Last_Selected_TOC = _Last_Selected_TOC
        End If
        AnalType = _AnalType
        ' Load applies this size. It also moves the form to AnalX and AnalY unless both are zero.
        Me.FrmOutHeight = _frmOutHeight
        Me.FrmOutWidth = _frmOutWidth
        Me.AnalX = _AnalX
        Me.AnalY = _AnalY
        ProjectName = _projectName
        Me.ShowDialog()
        ' Height and width are read from the closed form itself. The position is read from the
        ' AnalX and AnalY properties.
        _frmOutHeight = Me.Size.Height
        _frmOutWidth = Me.Size.Width
        _AnalX = Me.AnalX
        _AnalY = Me.AnalY
    End Sub


    ''' <summary>
    ''' Jumps to a section header in rich text mode. It runs a whole-word, case-insensitive search
    ''' from the start of the text, and the match is left selected, which scrolls it into view.
    ''' </summary>
    Private Sub Search_1(ByVal SearchString As String)

        Try
            With rtb_Form

                .SelectionStart = 0

                .Focus()

                FindCharacterIndex = 0

                Dim FindCharacterCount = .Find(SearchString, FindCharacterIndex, RichTextBoxFinds.WholeWord)


                ' The next search starts one character past this match. A miss returns -1, which
                ' sets the index to 0, so the next search starts from the top.
                FindCharacterIndex = FindCharacterCount + 1


                If FindCharacterIndex > 100 Then
                    .Select(FindCharacterIndex + 1000, 0)
                End If

            End With


        Catch ex As Exception
            Throw ex
        End Try


    End Sub


    ''' <summary>
    ''' Removes all text from the given box and makes the box visible.
    ''' </summary>
    Public Sub Parameters1(Rtb As RichTextBox)
        Dim pos1(16) As Single
        Dim pos2(16) As Single
        Dim col1(16) As Single
        Dim col2(16) As Single
        Dim col3(16) As Single
        Dim col4(16) As Single
        Dim line1(100) As String
        Dim line2(100) As String

        Try
            With Rtb
                .Select(1, Rtb.Text.Length)
                .SelectedText = ""
                .Clear()
                .Show()
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Builds the report in rich text mode. It copies tree checks into the Print flags, then for
    ''' each printed entry selects the text from that entry's header to the next entry's header, or
    ''' to the end of the text for the last entry. Each selection is written as its own numbered RTF
    ''' file in a Temp folder, and MergeDoc then joins those files over the output file. abort is
    ''' set, after a message, when nothing is checked.
    ''' </summary>
    Public Sub PrintSelectedOutput(ByVal FilePath As String, ByVal filename As String, ByRef abort As Boolean)
        Dim LineNumber1 As Integer
        Dim LineNumber2 As Integer
        Dim StartLineNumber As Integer
        Dim EndLineNumber As Integer
        Dim LineNumber As Integer
        Dim TotalLine As Integer
        Dim Header1 As String
        Dim Header2 As String
        Dim IsAllBlank As Boolean
        Dim New_Page As Boolean
        ' Line budget per page. It is used only when automatic page breaks are checked.
        Dim Temp_line_limit As Integer = 71
        Dim srOutputFile As StreamWriter
        Dim Count As Integer
        Dim OutputFileName As String
        Dim OutputPath As String
        Dim outputFileInfo As System.IO.FileInfo
        Dim i As Integer
        Dim FileName1 As String
        Try

            Rtb_Form.SelectionStart = 0

            ' Stays true until some entry is found with Print set. If it is still true, the report
            ' is abandoned.
            IsAllBlank = True
            i = 0
            ' TOC is walked in step with the tree: i moves on once for each top-level node and
            ' once for each child, because Load created one node per entry in that order.
            For Each node As TreeNode In TreeView1.Nodes
                If node.Checked Then
                    TOC(i).Print = node.Checked
                Else
                    TOC(i).Print = False
                End If
                If i = 0 And TOC(0).Print Then
                    If TOC(0).Print Then
                        IsAllBlank = False
                    End If
                End If
                i = i + 1
                For Each child As TreeNode In node.Nodes
                    If child.Checked Then
                        TOC(i).Print = child.Checked
                    Else
                        TOC(i).Print = False
                    End If
                    If TOC(i).Print Then
                        IsAllBlank = False
                    End If
                    i = i + 1
                Next
                If i < TOC.Count Then
                    If TOC(i).Print Then
                        IsAllBlank = False
                    End If
                End If

            Next
            If IsAllBlank Then
                MsgBox("No output was selected for the output report.  Please click the check boxes in teh table of contents next to the output you want to be included in the output report.")
                abort = True
                Exit Sub
            End If


            ' Replaces the last four characters of the name with ".rtf", keeps only the file name
            ' part, and puts the result under FilePath. For example, "C:\jobs\tank.abc" becomes
            ' "tank.rtf" and then FilePath & "\tank.rtf". A name shorter than four characters
            ' makes Mid throw.
            OutputFileName = Mid$(filename, 1, Len(filename) - 4) & ".rtf"
            outputFileInfo = New System.IO.FileInfo(OutputFileName)
            OutputFileName = outputFileInfo.Name
            OutputPath = FilePath & "\Temp\"

            ' The Temp folder is deleted and recreated, so MergeDoc only sees the part files from
            ' this run.
            If System.IO.Directory.Exists(OutputPath) Then
                System.IO.Directory.Delete(OutputPath, True)
            End If
            System.IO.Directory.CreateDirectory(OutputPath)

            OutputFileName = FilePath & "\" & OutputFileName
            srOutputFile = File.CreateText(OutputFileName)
            srOutputFile.WriteLine("{\rtf1")

            ' Part files are numbered from 101 upward. While the names stay three digits (up to
            ' 899 parts), the name sort in MergeDoc matches the order they were written.
            Count = 100

            ' True only until the first printed entry has been handled.
            New_Page = True

            For i = 0 To TOC.Count - 1
                With TOC(i)
                    If .Print Then
                        'Get positons into file of first and last checked Headers
                        Header1 = .Header
                        Header2 = .Header
                        rtb_Form.Focus()
                        ' Character index of the header's first whole-word match, or -1 if the
                        ' header is not found.
                        LineNumber1 = LocationPos(Header1)

                        ' For the first printed entry, unless it is entry 0, the selection starts
                        ' four characters before the header.
                        If New_Page Then
                            If i <> 0 Then
                                LineNumber1 = LineNumber1 - 4
                            End If
                        End If
                        ' The section ends at the header of the next TOC entry, whether or not
                        ' that entry is printed.
                        If i = TOC.Count - 1 Then
                            LineNumber2 = Rtb_Form.TextLength
                        Else
                            Header2 = TOC(i + 1).Header
                            LineNumber2 = LocationPos(Header2)
                        End If
                        ' Counts lines to decide page breaks. Example: with 50 lines already on
                        ' the page and a 30-line section, 80 is over 71, so a \page is written and
                        ' the count restarts at 30. A 15-line section would instead bring the
                        ' count to 65 with no break. The first printed section never causes a
                        ' break.
                        If chkPageBreak.Checked Then
                            StartLineNumber = rtb_Form.GetLineFromCharIndex(LineNumber1)
                            EndLineNumber = rtb_Form.GetLineFromCharIndex(LineNumber2)
                            TotalLine = EndLineNumber - StartLineNumber
                            If TotalLine + LineNumber > Temp_line_limit And New_Page = False Then
                                srOutputFile.WriteLine("\pard \page")
                                LineNumber = TotalLine
                            Else
                                LineNumber = LineNumber + TotalLine

                            End If
                        End If

                        ' A header that is not in the text writes nothing, but still counts as the
                        ' first printed entry for New_Page.
                        If LineNumber1 = -1 Then
                            'do nothing
                        Else

                            rtb_Form.Select(LineNumber1, LineNumber2 - LineNumber1)
                            ' Each section also goes through its own control into a separate file,
                            ' which is what MergeDoc reads.
                            Dim testprintRTB As New MecaLibrary.RTBPrintCtrl.RichTextBoxPrintCtrl
                            testprintRTB.Rtf = rtb_Form.SelectedRtf
                            Count = Count + 1
                            FileName1 = OutputPath & Count.ToString & ".rtf"
                            testprintRTB.SaveFile(FileName1)

                            ' MergeDoc later saves over this same file from the part files, so the
                            ' text written here is replaced.
                            srOutputFile.WriteLine(rtb_Form.SelectedRtf)


                        End If

                        New_Page = False
                    End If
                End With
            Next

            ' Leaves the visible box with no highlighted text after the section-by-section
            ' selections.
            rtb_Form.SelectionStart = 0
            rtb_Form.Select(0, 0)

            srOutputFile.WriteLine("}")
            srOutputFile.Close()
            ' MergeDoc runs after the writer is closed, because it saves to the same path.
            MergeDoc(OutputFileName, OutputPath)
            Call setOutputFileName(OutputFileName)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the report in HTML mode. It copies tree checks into the Print flags as the rich text
    ''' version does, then collects the headers of the printed entries in TOC order. For each header
    ''' it looks up the fragment in ht and appends it to one page, which Output.HTMLCreate writes to
    ''' SelectedHtmlFilePath. With automatic page breaks on, a page-break div goes before certain
    ''' sections and before any section that would bring the running line count to 63 or more.
    ''' </summary>
    Public Sub PrintSelectedHtmlOutput(ByRef abort As Boolean, ByRef ht As Hashtable, ByRef htSectionLineCount As Hashtable)
        Dim sbPageContent As New StringBuilder
        Dim tocHtml As New ArrayList
        Dim printAllTOC As New ArrayList
        Dim IsAllBlank As Boolean = True
        Dim dataToPrint As String

        Try
            Dim i As Integer
            'Get the selected tree for user
            dataToPrint = "TOC Header" & Environment.NewLine & Environment.NewLine
            i = 0

            For Each node1 As TreeNode In TreeView1.Nodes
                If node1.Checked Then
                    TOC(i).Print = node1.Checked
                Else
                    TOC(i).Print = False
                End If

                If i = 0 And TOC(0).Print = True Then
                    dataToPrint &= TOC(0).Header & Environment.NewLine
                    If TOC(0).Print Then
                        IsAllBlank = False
                    End If
                End If

                i = i + 1
                For Each node2 As TreeNode In node1.Nodes
                    If node2.Checked Then
                        TOC(i).Print = node2.Checked
                    Else
                        TOC(i).Print = False
                    End If
                    dataToPrint &= TOC(i).Header & Environment.NewLine
                    If TOC(i).Print Then
                        IsAllBlank = False
                    End If
                    i = i + 1
                Next

                If i < TOC.Count Then
                    dataToPrint &= TOC(i).Header & Environment.NewLine
                    If TOC(i).Print Then
                        IsAllBlank = False
                    End If
                End If
            Next

            If IsAllBlank Then
                MsgBox("No output was selected for the output report.  Please click the check boxes in teh table of contents next to the output you want to be included in the output report.")
                abort = True
                Exit Sub
            End If

            'Get header into arrayList
            For intloop = 0 To TOC.Count - 1
                With TOC(intloop)
                    If .Print Then
                        If TOC(intloop).Header IsNot Nothing Then
                            printAllTOC.Add(TOC(intloop).Header.ToString())
                        End If
                    End If
                End With
            Next

            'backup the listing
            tocHtml.AddRange(printAllTOC)

            dataToPrint = Environment.NewLine & Environment.NewLine & "htIndex values" & Environment.NewLine & Environment.NewLine

            For Each itemA As DictionaryEntry In htIndex
                dataToPrint &= itemA.Value.ToString() & Environment.NewLine
            Next

            dataToPrint &= Environment.NewLine & Environment.NewLine & "ht values" & Environment.NewLine & Environment.NewLine

            For Each item As DictionaryEntry In ht
                dataToPrint &= item.Key.ToString() & Environment.NewLine
            Next

            Dim sbPartial As New StringBuilder

            ' Headers with no fragment in ht are skipped without a message.
            For Each key As Object In printAllTOC

                If ht(key) IsNot Nothing Then

                    ' HtmlLineCounter is shared and is not reset at the start of this method, so
                    ' the first page's count starts from whatever value was last stored there.
                    If IsAutoPageBreak Then

                        ' Sections whose HTML contains the id "Weight Detail" or "Wind Areas"
                        ' always start a new page. The match ignores case because both sides are
                        ' lowercased. The counter restarts at the section's own line count.
                        If (ht(key).ToString.ToLower.Contains(("id=""" + "Weight Detail" + """").ToLower)) Then
                            Dim pageBreakHtml = "page-break-before: always"
                            Dim newHtml = "<div " & " Style=""" & pageBreakHtml & """></div>"
                            sbPartial.Append(newHtml)
                            MecaHtml.HtmlPageBreakSetting.HtmlLineCounter = 0
                            ' Convert.ToInt32 of a missing entry gives 0, so a section with no
                            ' recorded line count adds nothing to the counter.
                            MecaHtml.HtmlPageBreakSetting.HtmlLineCounter = Convert.ToInt32(htSectionLineCount(key))
                        ElseIf (ht(key).ToString.ToLower.Contains(("id=""" + "Wind Areas" + """").ToLower)) Then
                            Dim pageBreakHtml = "page-break-before: always"
                            Dim newHtml = "<div " & " Style=""" & pageBreakHtml & """></div>"
                            sbPartial.Append(newHtml)
                            MecaHtml.HtmlPageBreakSetting.HtmlLineCounter = 0
                            MecaHtml.HtmlPageBreakSetting.HtmlLineCounter = Convert.ToInt32(htSectionLineCount(key))
                        End If

                        ' Example: a counter of 50 plus a 20-line section gives 70, which is at
                        ' least 63, so a break is inserted and the counter becomes 20. A counter
                        ' of 30 would just grow to 50. After a forced break above, the counter
                        ' already includes the section, so this test counts it twice.
                        If MecaHtml.HtmlPageBreakSetting.HtmlLineCounter + Convert.ToInt32(htSectionLineCount(key)) >= 63 Then

                            Dim pageBreakHtml = "page-break-before: always"
                            Dim newHtml = "<div " & " Style=""" & pageBreakHtml & """></div>"
                            sbPartial.Append(newHtml)
                            MecaHtml.HtmlPageBreakSetting.HtmlLineCounter = 0
                            MecaHtml.HtmlPageBreakSetting.HtmlLineCounter = Convert.ToInt32(htSectionLineCount(key))
                        Else
                            MecaHtml.HtmlPageBreakSetting.HtmlLineCounter += Convert.ToInt32(htSectionLineCount(key))
                        End If

                    End If

                    ' The fragment follows any break div in the staging builder. The builder is
                    ' then copied into the page and cleared for the next key.
                    sbPartial.Append(ht(key))
                    sbPageContent.Append(sbPartial)
                    sbPartial.Clear()

                End If

            Next


            ' Any earlier report file is removed before HTMLCreate writes the new one.
            If File.Exists(SelectedHtmlFilePath) Then
                File.Delete(SelectedHtmlFilePath)
            End If

            Output.HTMLCreate(SelectedHtmlFilePath, sbPageContent)
            Call setSelectedOutputFileName(SelectedHtmlFilePath)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text of the current selection in the browser document through an mshtml text
    ''' range. The callers here discard the result.
    ''' </summary>
    Private Function GetSelection() As String
        Try

            Dim BrowserDoc As IHTMLDocument
            BrowserDoc = HtmlDoc
            Dim currentSelection As IHTMLSelectionObject = DirectCast(BrowserDoc.selection, IHTMLSelectionObject)
            Dim txtR As IHTMLTxtRange = DirectCast(currentSelection.createRange(), IHTMLTxtRange)
            Return txtR.text

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Starts a search from an empty selection, so it begins at the start of the range the document
    ''' gives for an empty selection. On a match, the found range becomes the visible selection.
    ''' </summary>
    Private Function FindFirst(searchText As String) As Boolean
        Try

            Dim document2 As IHTMLDocument2 = DirectCast(HtmlDoc, IHTMLDocument2)
            Dim currentSelection As IHTMLSelectionObject = document2.selection
            currentSelection.empty()
            Dim txtR As IHTMLTxtRange = DirectCast(currentSelection.createRange(), IHTMLTxtRange)
            Dim Found As Boolean = txtR.findText(searchText, 1000000000, 0)
            If Found Then
                txtR.select()
                Return True
            Else

                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Takes a range over the current selection and collapses it to its end, so the search starts
    ''' just after the previous match.
    ''' </summary>
    Private Function FindNext(searchText As String) As Boolean
        Try

            Dim document2 As IHTMLDocument2 = DirectCast(HtmlDoc, IHTMLDocument2)
            Dim currentSelection As IHTMLSelectionObject = document2.selection
            Dim txtR As IHTMLTxtRange = DirectCast(currentSelection.createRange(), IHTMLTxtRange)
            txtR.collapse(False)
            Dim Found As Boolean = txtR.findText(searchText, 1000000000, 0)
            If Found Then
                txtR.select()
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Sets up the form. It sets the file paths, builds the report in the chosen mode, merges
    ''' earlier check marks into TOC, and builds and colours the tree. It then restores check marks
    ''' and applies position, size and the context menu. Errors are shown in a message instead of
    ''' being raised.
    ''' </summary>
    Private Sub AnalOutput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            ' Both HTML files go in a folder named after ProjectName under the roaming application
            ' data folder. They are set before the early exit, so the other handlers always have
            ' them.
            HtmlFilePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString() & "\" & ProjectName & "\ShowAnalysis.html"
            SelectedHtmlFilePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString() & "\" & ProjectName & "\SelectedAnalysis.html"

            ' With no output, none of the rest happens: no tree, no position or size, no context
            ' menu.
            If Output.Count = 0 Then Exit Sub


            If IsRTB Then
                rtb_Form.Visible = True
                WebBrowser1.Visible = False

                Dim TempRTB1 As New System.Windows.Forms.RichTextBox
                ' The report is built in a scratch box first. Passing it through the clipboard
                ' replaces whatever the user had on the clipboard.
                Output.RTBAdd(Units_Form, TOC, TempRTB1, 0, True, 10, 64)

                'Has issue with symbols being cut off in RTB. Added clipboard caused fix
                Dim s As String = TempRTB1.Rtf
                Clipboard.SetText(s, TextDataFormat.Rtf)

                If (Clipboard.ContainsText(TextDataFormat.Rtf)) Then
                    Me.rtb_Form.Rtf = Clipboard.GetText(TextDataFormat.Rtf)
                End If
            Else

                rtb_Form.Visible = False
                WebBrowser1.Visible = True

                Dim sbOutputHtml As New StringBuilder
                Dim sbSecondaryOutputHtml As New StringBuilder

                ' HTMLAdd fills both builders and all three hashtables. Only the secondary builder
                ' becomes the page shown here, while ht and htSectionLineCount are kept for the
                ' HTML report.
                Output.HTMLAdd(Units_Form, TOC, sbSecondaryOutputHtml, htIndex, ht, htSectionLineCount, sbOutputHtml, 0, True, 10, 64)
                Output.HTMLCreate(HtmlFilePath, sbSecondaryOutputHtml)
                ' Lets Navigating allow the navigation that loads this page, instead of handing it
                ' to the shell.
                IsLoading = True
                Dim pageUri = New Uri(HtmlFilePath)
                WebBrowser1.Url = pageUri
                HtmlSrc = WebBrowser1.DocumentText
                ' A browser without an engine has no document, and so no DOM to search.
                HtmlDoc = WebBrowser1.Document?.DomDocument

            End If

            'Get Last Selected TOC into current TOC: if it exists
            'Last_Selected_TOC can be used to store the last checked set of output so user doesn't have to re-check each time
            For intloop = 0 To TOC.Count - 1
                For intloop2 = 0 To Last_Selected_TOC.Count - 1
                    If Last_Selected_TOC(intloop2).Header.ToLower.Trim.Equals(TOC(intloop).Header.ToLower.Trim) Then
                        TOC(intloop).Print = Last_Selected_TOC(intloop2).Print
                    End If
                Next
            Next
            Dim IsPrint As Boolean = Nothing
            IsPrint = True
            TreeView1.Nodes.Clear()
            TreeView1.FullRowSelect = True
            Dim node As New TreeNode
            Dim myindex = 0
            Dim HeadernodeTable1 As New TreeNode
            Dim childIndex As Integer = 0
            ' An empty TOC leaves only a placeholder node, so there is nothing to check or select.
            If TOC.Count = 0 Then
                node = TreeView1.Nodes.Add("Must perform analysis to regenerate")
            Else
                IsLoading = True
                Dim MainTocTotal As String = ""
                Dim MainResult As String = ""


                ' An entry whose TOC text starts with two spaces becomes a child, with its text
                ' trimmed, of the most recent top-level node. Any other entry starts a new
                ' top-level node. For example, "Shell" followed by "  Course 1" puts "Course 1"
                ' under "Shell". TOC text shorter than two characters makes Substring throw, which
                ' ends up in the catch below.
                For Each item As MecaOutput.clsTOC In TOC
                    Dim NumChildren As Integer
                    With item
                        Dim indent As String
                        NumChildren = 2
                        indent = New String(" ", NumChildren)

                        Dim IsChildNodeTOC As Boolean = False
                        Dim isMainTOC As Boolean = True
                        Dim getSelectedTOC = TOC(myindex).TOC.Substring(0, 2)

                        If getSelectedTOC = indent Then
                            isMainTOC = False
                        End If
                        If isMainTOC Then
                            node = TreeView1.Nodes.Add(TOC(myindex).TOC.ToString)
                            node.Tag = myindex
                            childIndex = 0
                            MainTocTotal = item.TOC
                            MainResult = item.Result
                        Else
                            node.Nodes.Add(TOC(myindex).TOC.ToString().Trim)
                            node.Tag = myindex
                            HeadernodeTable1 = node.Nodes.Item(childIndex)
                            childIndex += 1
                            IsChildNodeTOC = True
                        End If

                        myindex += 1
                        If item.Print Then

                            IsPrint = False
                        End If

                        ' Children are coloured green or red by their own result. A failing child
                        ' also turns its parent red when the parent's own result is a pass.
                        ' Anything matching neither word is black.
                        If IsChildNodeTOC Then

                            If MatchString(item.Result, "PASS") Then
                                HeadernodeTable1.ForeColor = Color.Green
                            ElseIf MatchString(item.Result, "FAIL") Then
                                HeadernodeTable1.ForeColor = Color.Red
                                If MatchString(MainResult, "PASS") Then
                                    For Each itemMain As MecaOutput.clsTOC In TOC

                                        With itemMain

                                            If MatchString(MainTocTotal, itemMain.TOC) Then
                                                node.ForeColor = Color.Red

                                            End If
                                        End With
                                    Next
                                End If
                            Else
                                HeadernodeTable1.ForeColor = Color.Black
                            End If
                        Else
                            If MatchString(item.Result, "PASS") Then
                                node.ForeColor = Color.Green
                            ElseIf MatchString(item.Result, "FAIL") Then
                                node.ForeColor = Color.Red
                            Else
                                node.ForeColor = Color.Black
                            End If
                        End If

                        ' This runs for every entry and gives the same result each time. Of each
                        ' pair of STS menu items, only the one that switches the current setting
                        ' is shown. When Stress has no STS, all four are hidden. When Codes is
                        ' Nothing, the items are left as they are.
                        If Not Codes Is Nothing Then
                            If Codes.Stress.Contains("STS") Then
                                If Codes.Code_STS.Disable_STS_Mins Then
                                    DisableSTSRingsMinThkToolStripMenuItem.Visible = False
                                    EnableSTSRingMinThkChkToolStripMenuItem.Visible = True
                                Else
                                    DisableSTSRingsMinThkToolStripMenuItem.Visible = True
                                    EnableSTSRingMinThkChkToolStripMenuItem.Visible = False
                                End If

                                If Codes.Code_STS.Disable_STS_Wind Then
                                    WindLoadsPerASCEToolStripMenuItem.Visible = False
                                    WindLoadsPerSTSToolStripMenuItem.Visible = True
                                Else
                                    WindLoadsPerASCEToolStripMenuItem.Visible = True
                                    WindLoadsPerSTSToolStripMenuItem.Visible = False
                                End If
                            Else
                                WindLoadsPerASCEToolStripMenuItem.Visible = False
                                WindLoadsPerSTSToolStripMenuItem.Visible = False
                                DisableSTSRingsMinThkToolStripMenuItem.Visible = False
                                EnableSTSRingMinThkChkToolStripMenuItem.Visible = False
                            End If

                        End If
                    End With
                Next
            End If

            'Set checkmark for Already marked paged
            For i = 0 To TOC.Count - 1
                With TOC(i)
                    If .Print Then
                        For Each MainNode As TreeNode In TreeView1.Nodes
                            If MainNode.Text.Trim = TOC(i).TOC.ToString().Trim Then
                                MainNode.Checked = True
                            End If
                            For Each ChildNode As TreeNode In MainNode.Nodes
                                If ChildNode.Text.Trim = TOC(i).TOC.ToString().Trim Then
                                    ChildNode.Checked = True
                                End If
                            Next
                        Next

                    End If
                End With
            Next

            Dim ToolTip1 As New ToolTip()

            ToolTip1.AutoPopDelay = 5000
            ToolTip1.InitialDelay = 1000
            ToolTip1.ReshowDelay = 500
            ToolTip1.ShowAlways = True

            ' Set up the ToolTip text for the Object.
            ToolTip1.SetToolTip(Me.CheckSummary, "Check only items to produce a Summary report")
            ToolTip1.SetToolTip(Me.CheckAll, "Check All Items in the list")
            ToolTip1.SetToolTip(Me.UncheckAll, "Uncheck all Itens in the list")


            ' With IsValretroWind set, the failure search is hidden, the upgrade link is shown and
            ' the graphic button is disabled. Otherwise the failure search is shown and the
            ' graphic button is hidden.
            If MecaFunctions.IsValretroWind Then
                btnFindFail.Visible = False
                Dim tips = New ToolTip()
                tips.SetToolTip(Me.lnkUpgradePro, "Click this link to go to customer portal, then log in and go to Upgrades")
                lnkUpgradePro.Text = "Upgrade to PRO to Enable this Option"
                lnkUpgradePro.Visible = True
                btnMWFRSGraphic.Enabled = False
            Else
                btnFindFail.Visible = True
                lnkUpgradePro.Visible = False
                btnMWFRSGraphic.Visible = False

            End If
            ' Zero for both coordinates means no stored position. A stored position is rounded to
            ' whole pixels.
            If AnalX = 0 And AnalY = 0 Then
                Me.StartPosition = FormStartPosition.CenterParent
            Else
                Me.Location = New Point(CInt(AnalX), CInt(AnalY))
            End If
            ' From here on, AfterCheck reacts to check changes made by the user.
            IsLoading = False

            Dim MyOutFormSize As System.Drawing.Size
            MyOutFormSize.Height = Me.FrmOutHeight
            MyOutFormSize.Width = Me.FrmOutWidth
            Me.Size = MyOutFormSize


            AddContextMenu()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        Finally

            Me.BringToFront()
            ' A full collection runs after Load whether or not it succeeded, because it sits in
            ' Finally.
            GC.Collect(2)
            GC.WaitForPendingFinalizers()

        End Try
        Me.BringToFront()
    End Sub


    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, _
     ByVal e As System.Drawing.Printing.PrintEventArgs) _
     Handles PrintDocument1.BeginPrint

        checkPrint = 0

    End Sub

    Private Sub PrintDocument1_PrintPage_1(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

    End Sub


    Private Sub ListView1_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged


    End Sub


    Private Sub save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Builds a cut/copy/paste menu for the rich text box with no click handlers. Load attaches the
    ''' one built by AddContextMenu.
    ''' </summary>
    Private Sub InitializeMyContextMenu()
        Try
            ' Create the ContextMenu.
            Dim contextMenu1 As New System.Windows.Forms.ContextMenu()
            ' Create three menu items.
            Dim menuItem1 As New System.Windows.Forms.MenuItem("C&ut")
            Dim menuItem2 As New System.Windows.Forms.MenuItem("&Copy")
            Dim menuItem3 As New System.Windows.Forms.MenuItem("&Paste")

            ' Add the menu items to the menu.
            contextMenu1.MenuItems.Add(menuItem1)
            contextMenu1.MenuItems.Add(menuItem2)
            contextMenu1.MenuItems.Add(menuItem3)

            ' Assign the ContextMenu control's ContextMenu property.
            rtb_Form.ContextMenu = contextMenu1

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Gives the rich text box a cut/copy/paste menu. The handlers take no parameters, which the
    ''' relaxed delegate conversion in AddHandler allows.
    ''' </summary>
    Private Sub AddContextMenu()
        Try

            Dim contextMenu1 As New System.Windows.Forms.ContextMenu

            ' Initialize menu
            Dim menuItem1 As New System.Windows.Forms.MenuItem("Cut")
            AddHandler menuItem1.Click, AddressOf Me.menuItem1Cut_Click
            Dim menuItem2 As New System.Windows.Forms.MenuItem("Copy")
            AddHandler menuItem2.Click, AddressOf Me.menuItem2Copy_Click
            Dim menuItem3 As New System.Windows.Forms.MenuItem("Paste")
            AddHandler menuItem3.Click, AddressOf Me.menuItem3Paste_Click

            ' Add the menu items to the menu.
            contextMenu1.MenuItems.Add(menuItem1)
            contextMenu1.MenuItems.Add(menuItem2)
            contextMenu1.MenuItems.Add(menuItem3)

            ' Assign the ContextMenu control's ContextMenu property.
            rtb_Form.ContextMenu = contextMenu1
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub menuItem1Cut_Click()
        rtb_Form.Cut()
    End Sub

    Private Sub menuItem2Copy_Click()
        rtb_Form.Copy()
    End Sub

    Private Sub menuItem3Paste_Click()
        rtb_Form.Paste()
    End Sub


    ''' <summary>
    ''' Loads every file in pdir in name order and appends each one to the end of a single rich text
    ''' box, which is then saved to pOutputFilename. Each part is inserted as RTF, so its formatting
    ''' is kept. A file in pdir that is not RTF makes LoadFile throw.
    ''' </summary>
    Public Sub MergeDoc(ByVal pOutputFilename As String, ByVal pdir As String)
        Dim rt_Output As New RichTextBox
        Dim rt_Intermediate As New RichTextBox

        Try
            rt_Output.Rtf = ""
            ' Every path shares the pdir prefix, so sorting the full paths orders them by file
            ' name.
            Dim MyList As String() = Directory.GetFiles(pdir)
            Array.Sort(MyList)
            Dim sPartFile As String

            For Each sPartFile In MyList
                rt_Intermediate.LoadFile(sPartFile)
                rt_Intermediate.SelectAll()
                ' An empty selection at the end of the text makes the assignment below append
                ' rather than replace.
                rt_Output.Select(rt_Output.TextLength, 0)
                rt_Output.SelectedRtf = rt_Intermediate.SelectedRtf
                rt_Intermediate.Text = ""
            Next
            rt_Output.SaveFile(pOutputFilename)

        Catch ex As Exception
            'Log the error then rethrow it.
            mecalogappend("MergeDoc", "BribeLor")
            Throw ex
        Finally
            'ensure any unmanaged resources get freed up
            If Not rt_Output Is Nothing Then
                ' This call is in Finally, so it also runs after a successful merge.
                mecalogappend("MergeDoc", "BribeLor")
                rt_Output.Clear()
            End If
            rt_Output = Nothing
        End Try

    End Sub


    'Find the location of the string
    Function LocationPos(ByVal SearchString As String) As Integer

        Try
            Return rtb_Form.Find(SearchString, RichTextBoxFinds.WholeWord)
        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Unchecks every node at every depth. AfterCheck fires once for each node that changes.
    ''' </summary>
    Private Sub UncheckAll_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckAll.Click, UncheckAllToolStripMenuItem.Click
        Try 'Uncheck all
            UncheckAllNodes(TreeView1.Nodes)

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub CheckAll_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAll.Click, CheckAllToolStripMenuItem.Click
        Try 'check all


            CheckAllNodes(TreeView1.Nodes)

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try


    End Sub
    Dim isClickSummary As Boolean = False
    ''' <summary>
    ''' Unchecks everything, then looks at each TOC entry in turn. The condition depends only on the
    ''' entry: its header contains SUMMARY, or its TOC text does not start with a space. So one
    ''' qualifying entry checks every top-level node. isClickSummary is set around each check so
    ''' that AfterCheck takes its summary branch.
    ''' </summary>
    Private Sub CheckSummary_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckSummary.Click, CheckSummaryToolStripMenuItem.Click
        Try 'check Summary


            UncheckAllNodes(TreeView1.Nodes)
            For i = 0 To TOC.Count - 1
                With TOC(i)
                    For node As Integer = 0 To TreeView1.Nodes.Count - 1
                        If UCase(.Header).Contains("SUMMARY") Or UCase(.Header).Contains("SUMMARY") Or Mid(TOC(i).TOC, 1, 1) <> " " Then
                            isClickSummary = True

                            TreeView1.Nodes(node).Checked = True
                            isClickSummary = False
                        End If

                    Next
                End With
            Next

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try


    End Sub
    ''' <summary>
    ''' Records the size before closing. The Closed handler records it again together with the
    ''' location.
    ''' </summary>
    Private Sub Close_Renamed_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_Renamed.Click
        FrmOutHeight = Me.Size.Height
        FrmOutWidth = Me.Size.Width
        Me.Close()

    End Sub

    ''' <summary>
    ''' In rich text mode, each click searches from FindCharacterIndex and reports "not found" when
    ''' the selection is still at 0. A miss sets the index to 0, so the next click starts again from
    ''' the top. In HTML mode, the first click searches from the start and later clicks continue
    ''' from the current selection, until the search box loses focus.
    ''' </summary>
    Private Sub cmdFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindNext.Click
        Try
            If IsRTB Then
                Dim FindCharacterCount As Integer = 0
                rtb_Form.SelectionStart = 0
                rtb_Form.Focus()
                FindCharacterCount = rtb_Form.Find(txtUserInput.Text, FindCharacterIndex, RichTextBoxFinds.None)
                FindCharacterIndex = FindCharacterCount + 1
                If rtb_Form.SelectionStart = 0 Then
                    MsgBox("The search criteria specified was not found.", MsgBoxStyle.Information, "Search Error")
                End If
                FrmOutHeight = Me.Size.Height
                FrmOutWidth = Me.Size.Width
            Else
                If Not IsFirst Then
                    If txtUserInput.Text <> "" Then
                        If FindFirst(txtUserInput.Text) Then
                            IsFirst = True
                            GetSelection()
                        Else
                            MessageBox.Show("No match found")
                        End If
                    End If
                Else
                    If FindNext(txtUserInput.Text) Then
                        GetSelection()
                    Else
                        MessageBox.Show("No more occurance")
                    End If
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub


    '_______________________________________________________________________________________
    '                               Public Properties
    '_______________________________________________________________________________________
    Public Property ProjectName() As String
        Get
            Return _ProjectName
        End Get
        Set(ByVal value As String)
            _ProjectName = value
        End Set
    End Property

    ''' <summary>
    ''' Path of the page shown in the browser. It is also the base for the anchor navigations.
    ''' </summary>
    Public Property HtmlFilePath() As String
        Get
            Return _HtmlFilePath
        End Get
        Set(ByVal value As String)
            _HtmlFilePath = value
        End Set
    End Property

    ''' <summary>
    ''' Path the HTML report is written to. Any existing file is deleted first.
    ''' </summary>
    Public Property SelectedHtmlFilePath() As String
        Get
            Return _SelectedHtmlFilePath
        End Get
        Set(ByVal value As String)
            _SelectedHtmlFilePath = value
        End Set
    End Property
    Public Property Units_Form() As String
        Get
            Return _Units_Form
        End Get
        Set(ByVal value As String)
            _Units_Form = value
        End Set
    End Property
    Public Property AnalType() As String
        Get
            Return _AnalType
        End Get
        Set(ByVal value As String)
            _AnalType = value
        End Set
    End Property

    Public Property TOC() As MecaOutput.clsTOC_Collection
        Get
            Return _TOC
        End Get
        Set(ByVal value As MecaOutput.clsTOC_Collection)
            _TOC = value
        End Set
    End Property
    Public Property Codes() As Module_Codes.clsCodes
        Get
            Return _Codes
        End Get
        Set(ByVal value As Module_Codes.clsCodes)
            _Codes = value
        End Set
    End Property
    Public Property FindCharacterIndex() As Integer
        Get
            Return _FindCharacterIndex
        End Get
        Set(ByVal value As Integer)
            _FindCharacterIndex = value
        End Set
    End Property
    Public Property Output() As MecaOutput.clsOutput_Collection
        Get
            Return _Output
        End Get
        Set(ByVal value As MecaOutput.clsOutput_Collection)
            _Output = value
        End Set
    End Property
    Public Property FrmOutHeight() As Integer
        Get
            Return _frmOutHeight
        End Get
        Set(ByVal value As Integer)
            _frmOutHeight = value
        End Set
    End Property
    Public Property FrmOutWidth() As Integer
        Get
            Return _frmOutWidth
        End Get
        Set(ByVal value As Integer)
            _frmOutWidth = value
        End Set
    End Property
    Public Property AnalX() As Double
        Get
            Return _AnalX
        End Get
        Set(ByVal value As Double)
            _AnalX = value
        End Set
    End Property
    Public Property AnalY() As Double
        Get
            Return _AnalY
        End Get
        Set(ByVal value As Double)
            _AnalY = value
        End Set
    End Property

    Public Property Last_Selected_TOC() As MecaOutput.clsTOC_Collection
        Get
            Return _Last_Selected_TOC
        End Get
        Set(ByVal value As MecaOutput.clsTOC_Collection)
            _Last_Selected_TOC = value
        End Set
    End Property
    Public Property CheckedItemsCount() As Integer
        Get
            Return _CheckedItemsCount
        End Get
        Set(ByVal value As Integer)
            _CheckedItemsCount = value
        End Set
    End Property
    Public Property HtmlSrc() As String
        Get
            Return _HtmlSrc
        End Get
        Set(ByVal value As String)
            _HtmlSrc = value
        End Set
    End Property

    ''' <summary>
    ''' DOM of the displayed page, used by the find functions. It holds Nothing when the browser has
    ''' no document.
    ''' </summary>
    Public Property HtmlDoc() As mshtml.IHTMLDocument
        Get
            Return _HtmlDoc
        End Get
        Set(ByVal value As mshtml.IHTMLDocument)
            _HtmlDoc = value
        End Set
    End Property

    '_______________________________________________________________________________________
    '                               Private Variables
    '_______________________________________________________________________________________

    Private _ProjectName As String
    Private _HtmlFilePath As String
    Private _SelectedHtmlFilePath As String
    Private _HtmlSrc As String
    Private _HtmlDoc As mshtml.IHTMLDocument

    ''' <summary>
    ''' Makes the report in whichever mode is active and then opens the print form without blocking.
    ''' If the report was abandoned because nothing was checked, the print form is not opened.
    ''' </summary>
    Private Sub btnPrintMenu_Click(sender As Object, e As System.EventArgs) Handles btnPrintMenu.Click, GenerateOutputToolStripMenuItem.Click
        Try


            FrmOutHeight = Me.Size.Height
            FrmOutWidth = Me.Size.Width
            Dim abort As Boolean = False
            If MecaFunctions.IsRTB Then
                ' The rich text report goes under an application data path and a file name taken
                ' from MecaFunctions.
                PrintSelectedOutput(MecaFunctions.getAppDataPath("BribeLor"), MecaFunctions.getFileName(), abort)
            Else

                PrintSelectedHtmlOutput(abort, ht, htSectionLineCount)

            End If
            If abort Then
                Exit Sub
            End If

            Dim frmPrint = New frmPrintOutput

            frmPrint.Show()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    Dim IndexFindFail As Integer = 0
    Dim IsFirstFail As Boolean = False
    ''' <summary>
    ''' Steps through failed entries. IndexFindFail holds the index just after the last failure
    ''' shown. Each click scans from there for an entry whose Result contains FAIL, ignoring case,
    ''' jumps to its header and moves past it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindFail.Click
        Dim strFind As String = "FAIL"
        Try

            If IsFirstFail = False Then
                IsFirstFail = True
                ' Every entry that does not match sets the index to 0, so a scan with no match
                ' ends at 0. That 0 means "none found" and also makes the next scan start from the
                ' top.
                For i = IndexFindFail To TOC.Count - 1
                    If TOC(i).Result.Trim.ToUpper.Contains(strFind.ToUpper) Then
                        IndexFindFail = i
                        Exit For
                    Else
                        IndexFindFail = 0
                    End If
                Next
                If IndexFindFail = 0 Then
                    MessageBox.Show("There are no failures.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    IsFirstFail = False
                    Exit Sub
                End If
                ' Skips the jump when the index has run past the last entry.
                If Not (IndexFindFail > TOC.Count - 1) Then
                    If IsRTB Then
                        Search_1(TOC(IndexFindFail).Header)
                    Else
                        IsSearching = True
                        ' Navigates to an anchor named after the trimmed header. IsSearching makes
                        ' Navigating keep this navigation in the browser.
                        Dim pageUri = New Uri(HtmlFilePath & "#" & TOC(IndexFindFail).Header.Trim)
                        WebBrowser1.Navigate(pageUri)
                    End If


                End If
                IndexFindFail += 1
            Else
                ' Same scan as the first click. The difference is that IsFirstFail stays set when
                ' nothing more is found, so the next click starts again from the top.
                For i = IndexFindFail To TOC.Count - 1


                    If TOC(i).Result.Trim.ToUpper.Contains(strFind.ToUpper) Then
                        IndexFindFail = i
                        Exit For

                    Else
                        IndexFindFail = 0
                    End If
                Next
                If IndexFindFail = 0 Then
                    MessageBox.Show("No more Occurance found. Starting From First", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Not (IndexFindFail > TOC.Count - 1) Then
                    If IsRTB Then
                        Search_1(TOC(IndexFindFail).Header)
                    Else
                        IsSearching = True
                        Dim pageUri = New Uri(HtmlFilePath & "#" & TOC(IndexFindFail).Header.Trim)
                        WebBrowser1.Navigate(pageUri)

                    End If
                End If
                IndexFindFail += 1
            End If

            FrmOutHeight = Me.Size.Height
            FrmOutWidth = Me.Size.Width
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try


    End Sub

    ''' <summary>
    ''' Saves the tree's check state as XML: a TableOfContent root with one Row per node, each
    ''' holding Name (the node text) and Value (True or False). Parents come before their children.
    ''' Only two levels are written, which is as deep as Load builds the tree.
    ''' </summary>
    Private Sub btnSaveToc_Click(sender As Object, e As EventArgs) Handles btnSaveToc.Click, SaveTOCToolStripMenuItem.Click
        Try

            Dim xmlDoc As New XmlDocument
            Dim xmlRoot As XmlElement = xmlDoc.CreateElement("TableOfContent")

            For Each tocNode As TreeNode In TreeView1.Nodes
                If tocNode.Level = 0 Then
                    Dim xmlRow As XmlElement = xmlDoc.CreateElement("Row")

                    Dim xmlName = xmlDoc.CreateElement("Name")
                    xmlName.InnerText = tocNode.Text

                    Dim xmlValue = xmlDoc.CreateElement("Value")
                    xmlValue.InnerText = tocNode.Checked.ToString

                    xmlRow.AppendChild(xmlName)
                    xmlRow.AppendChild(xmlValue)
                    xmlRoot.AppendChild(xmlRow)
                End If
                For Each childNode In tocNode.Nodes
                    Dim xmlRow As XmlElement = xmlDoc.CreateElement("Row")

                    Dim xmlName = xmlDoc.CreateElement("Name")
                    xmlName.InnerText = childNode.Text

                    Dim xmlValue = xmlDoc.CreateElement("Value")
                    xmlValue.InnerText = childNode.Checked.ToString

                    xmlRow.AppendChild(xmlName)
                    xmlRow.AppendChild(xmlValue)
                    xmlRoot.AppendChild(xmlRow)

                Next
            Next

            xmlDoc.AppendChild(xmlRoot)

            Dim saveTOCFile As New SaveFileDialog With {.Title = "Save Table Of Contents", .Filter = "Table Of Contents|*.TOC"}

            If saveTOCFile.ShowDialog() = DialogResult.OK Then
                xmlDoc.Save(saveTOCFile.FileName)
                MessageBox.Show("The Table Of Content file was saved successfully.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
            FrmOutHeight = Me.Size.Height
            FrmOutWidth = Me.Size.Width
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a saved table of contents and checks or unchecks each node whose text matches a Name
    ''' exactly. Each change fires AfterCheck.
    ''' </summary>
    Private Sub btnRetrieveToc_Click(sender As Object, e As EventArgs) Handles btnRetrieveToc.Click, RetrieveTOCToolStripMenuItem.Click
        Try

            Dim tocDoc As New Hashtable
            Dim xmlDoc As New XmlDocument
            ' Without a resolver, loading does not fetch external DTDs or entities.
            xmlDoc.XmlResolver = Nothing

            Dim openFile As New OpenFileDialog With {.Title = "Open Table Of Contents", .Filter = "Table Of Contents|*.TOC"}

            If openFile.ShowDialog() = DialogResult.OK Then

                xmlDoc.Load(openFile.FileName)


                ' The first Row with a given Name wins. A Row missing Name or Value, or a root
                ' child that is not an element, throws, and the error is shown in a message.
                For Each element As XmlElement In xmlDoc.DocumentElement.ChildNodes

                    If Not tocDoc.ContainsKey(element.SelectSingleNode("./Name").InnerText) Then
                        tocDoc.Add(element.SelectSingleNode("./Name").InnerText, element.SelectSingleNode("./Value").InnerText)
                    End If
                Next

                Dim treeNodeCount As Integer
                For Each tocNode As TreeNode In TreeView1.Nodes
                    If tocDoc.ContainsKey(tocNode.Text) Then
                        ' CBool turns the stored "True" or "False" text back into a Boolean. Any
                        ' other text throws.
                        tocNode.Checked = CBool(tocDoc.Item(tocNode.Text))
                    End If
                    treeNodeCount += 1
                    For Each childNode As TreeNode In tocNode.Nodes
                        If tocDoc.ContainsKey(childNode.Text) Then
                            childNode.Checked = CBool(tocDoc.Item(childNode.Text))
                        End If
                        treeNodeCount += 1
                    Next
                Next
            End If
            FrmOutHeight = Me.Size.Height
            FrmOutWidth = Me.Size.Width
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try

    End Sub


    Private Sub btnDesignTips_Click(sender As Object, e As EventArgs) Handles btnDesignTips.Click
        FrmOutHeight = Me.Size.Height
        FrmOutWidth = Me.Size.Width
    End Sub
    ''' <summary>
    ''' Alternates the design tips button between yellow and light gray on each tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If blink Then
            btnDesignTips.BackColor = Color.Yellow
            blink = False
            Application.DoEvents()
        Else
            btnDesignTips.BackColor = Color.LightGray : blink = True
            Application.DoEvents()
        End If
    End Sub


    ''' <summary>
    ''' Only changes the flag. The menu items swap visibility the next time Load runs.
    ''' </summary>
    Private Sub DisableSTSRingsMinThkToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisableSTSRingsMinThkToolStripMenuItem.Click
        MsgBox("The check for minimum thickness and stiffening rings per Table 4.4.7 will NOT be performed the next time an an analysis is performed.")
        Codes.Code_STS.Disable_STS_Mins = True
        FrmOutHeight = Me.Size.Height
        FrmOutWidth = Me.Size.Width
    End Sub


    Private Sub EnableSTSRingMinThkChkToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnableSTSRingMinThkChkToolStripMenuItem.Click
        MsgBox("The check for minimum thickness and stiffening rings per Table 4.4.7 will be performed the next time an an analysis is performed.")
        Codes.Code_STS.Disable_STS_Mins = False
        FrmOutHeight = Me.Size.Height
        FrmOutWidth = Me.Size.Width
    End Sub

    Private Sub WindLoadsPerSTSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WindLoadsPerSTSToolStripMenuItem.Click
        MsgBox("The wind loads will be calculated per STS the next time an analysis is performed.")
        Codes.Code_STS.Disable_STS_Wind = False
        FrmOutHeight = Me.Size.Height
        FrmOutWidth = Me.Size.Width
    End Sub

    Private Sub WindLoadsPerASCEToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WindLoadsPerASCEToolStripMenuItem.Click
        MsgBox("The wind loads will be calculated per ASCE the next time an analysis is performed.")
        Codes.Code_STS.Disable_STS_Wind = True
        FrmOutHeight = Me.Size.Height
        FrmOutWidth = Me.Size.Width
    End Sub

    ''' <summary>
    ''' Records each node's check state in its TOC entry's Print flag, walking tree and TOC in step.
    ''' It then stores the position and size that LaunchForm reads back after ShowDialog returns.
    ''' </summary>
    Private Sub frmAnalOutput_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed

        'Keep track of the last selected TOC for this project
        Dim i As Integer = 0
        For Each node As TreeNode In TreeView1.Nodes
            If node.Checked Then
                TOC(i).Print = node.Checked
            Else
                TOC(i).Print = False
            End If
            i = i + 1
            For Each child As TreeNode In node.Nodes
                If child.Checked Then
                    TOC(i).Print = child.Checked
                Else
                    TOC(i).Print = False
                End If
                i = i + 1
            Next

        Next
        AnalX = Me.Location.X
        AnalY = Me.Location.Y
        FrmOutHeight = Me.Size.Height
        FrmOutWidth = Me.Size.Width
        ' Drops the form's references to the output and to itself in Module_Main once the window
        ' is closed.
        Output = Nothing
        GC.Collect(2)
        GC.WaitForPendingFinalizers()
        Module_Main.objAnalOut = Nothing
    End Sub

    ''' <summary>
    ''' Any navigation that is neither the first page load nor an anchor search is cancelled, and
    ''' its URL is handed to the shell, which opens it in the default handler. Each flag allows
    ''' exactly one navigation and is then cleared.
    ''' </summary>
    Private Sub WebBrowser1_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        If Not IsSearching AndAlso Not IsLoading Then
            e.Cancel = True
            Process.Start(e.Url.ToString())
        End If
        If IsSearching = True Then
            IsSearching = False
        End If
        If IsLoading = True Then
            IsLoading = False
        End If
    End Sub

    Private Sub chkPageBreak_CheckedChanged(sender As Object, e As EventArgs) Handles chkPageBreak.CheckedChanged
        If chkPageBreak.Checked = True Then
            IsAutoPageBreak = True
        Else
            IsAutoPageBreak = False
        End If
    End Sub


    Private Sub ListView1_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListView1.ItemChecked
        Module_Main.objAnalOut = Nothing
    End Sub

    Private Sub txtUserInput_Leave(sender As Object, e As EventArgs) Handles txtUserInput.Leave
        IsFirst = False
    End Sub

    ''' <summary>
    ''' Opens the fixed customer portal page with the shell's default handler.
    ''' </summary>
    Private Sub lnkUpgradePro_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkUpgradePro.LinkClicked
        Process.Start("https://portal.example/customers/CustomerHome.aspx")
    End Sub

    ''' <summary>
    ''' Jumps to the section for the selected node. It finds the first TOC entry, in TOC order,
    ''' whose trimmed text contains the node's text, stores that index in the node's Tag, and then
    ''' uses the Tag.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect

        Try
            Dim strIndex As Integer

            For i = 0 To TOC.Count - 1
                If TOC(i).TOC.ToString().Trim.Contains(TreeView1.SelectedNode.Text.Trim) Then
                    strIndex = i
                    e.Node.Tag = i
                    Exit For
                End If
            Next

            ' If no entry matched, the Tag from earlier is used. A Tag of Nothing becomes 0, which
            ' jumps to the first entry.
            strIndex = CInt(e.Node.Tag)
            If Not strIndex > TOC.Count - 1 Then
                If IsRTB Then
                    Search_1(TOC(strIndex).Header)
                Else
                    IsSearching = True
                    Dim pageUri = New Uri(HtmlFilePath & "#" & TOC(strIndex).Header.Trim)
                    WebBrowser1.Navigate(pageUri)
                End If

            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Checks every node at every depth. Each change fires AfterCheck.
    ''' </summary>
    Sub CheckAllNodes(nodeCOl As TreeNodeCollection)
        Try
            For Each tmpNode As TreeNode In nodeCOl
                tmpNode.Checked = True
                CheckChildren(tmpNode, True)
            Next tmpNode
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Depth first: a node's own children are set before the node itself. Each change fires
    ''' AfterCheck.
    ''' </summary>
    Sub CheckChildren(rootNode As TreeNode, isChecked As Boolean)
        Try
            For Each node As TreeNode In rootNode.Nodes
                CheckChildren(node, isChecked)
                node.Checked = isChecked
            Next node
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Sub UncheckAllNodes(nodeCOl As TreeNodeCollection)
        Try
            For Each tmpNode As TreeNode In nodeCOl
                tmpNode.Checked = False
                CheckChildren(tmpNode, False)
            Next tmpNode
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Set by a right-click, so that the next AfterCheck does nothing and clears it.
    ''' </summary>
    Private CheckParent As Boolean = False
    Dim NodeName As TreeNode = Nothing 'node collapase click
    ''' <summary>
    ''' Keeps the Print flags in line with user check changes. It is skipped once after a
    ''' right-click, and also during Load or its own updates. A changed node passes its state to its
    ''' direct children, and the TOC entry it maps to takes the node's state as its Print flag.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterCheck
        Try

            If (CheckParent) Then
                CheckParent = False
                Exit Sub
            End If

            If Not (IsLoading) And Not IsCheckedUpdating Then
                Dim Index2 As Integer = 0
                Dim index As Integer
                If Not isClickSummary Then
                    ' With checkboxes shown, this is true when the node has just been checked. The
                    ' TOC index is then searched by containing text and stored in Tag. Unchecking
                    ' skips the search and uses the Tag already stored.
                    If TreeView1.CheckBoxes = e.Node.Checked Then
                        For i = 0 To TOC.Count - 1
                            If TOC(i).TOC.Contains(e.Node.Text.Trim) Then
                                Dim currentNode = e.Node
                                If currentNode.Nodes.Count > 0 Then
                                    For Each childNode As TreeNode In currentNode.Nodes
                                        childNode.Checked = currentNode.Checked
                                    Next
                                End If
                                index = i
                                e.Node.Tag = i
                            End If
                        Next
                    Else
                        Dim currentNode = e.Node
                        For Each childNode As TreeNode In currentNode.Nodes
                            childNode.Checked = currentNode.Checked
                        Next

                    End If
                    index = CInt(e.Node.Tag)
                    ' The second test is true on every pass, so TOC(index).Print takes the node's
                    ' state and CheckedItemsCount ends at TOC.Count. When index is the last entry,
                    ' the loop still runs once.
                    For Index2 = index + 1 To TOC.Count
                        If index < CheckedItemsCount Or Index2 > index Then

                            TOC(index).Print = e.Node.Checked
                            CheckedItemsCount = Index2
                        End If
                    Next
                    ' The loop bound is fixed when the loop starts, so resetting CheckedItemsCount
                    ' inside it does not shorten the loop. The only other effect is setting
                    ' CheckBoxes, which are already shown.
                    For k = index To CheckedItemsCount - 1
                        IsCheckedUpdating = True
                        With TOC(k)
                            If .Print = True Then
                                TreeView1.CheckBoxes = True
                            End If
                        End With
                        IsCheckedUpdating = False
                        CheckedItemsCount = 0

                    Next
                End If

                ' A check made by the summary button uses the index already stored in the node's
                ' Tag, with no text search and no change to the children.
                If isClickSummary Then
                    index = CInt(e.Node.Tag)
                    For Index2 = index + 1 To TOC.Count
                        If index < CheckedItemsCount Or Index2 > index Then
                            TOC(index).Print = e.Node.Checked
                            CheckedItemsCount = Index2
                        End If
                    Next
                    For k = index To CheckedItemsCount - 1
                        IsCheckedUpdating = True
                        With TOC(k)
                            If .Print = True Then
                                TreeView1.CheckBoxes = True
                            End If
                        End With
                        IsCheckedUpdating = False
                        CheckedItemsCount = 0

                    Next

                End If


            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnMWFRSGraphic_Click(sender As Object, e As EventArgs) Handles btnMWFRSGraphic.Click

    End Sub


    ''' <summary>
    ''' Checks the right-clicked node only when it is top level. CheckParent, still set from the
    ''' right-click, makes AfterCheck skip this change, so the children are left alone.
    ''' </summary>
    Private Sub CheckAllToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CheckAllToolStripMenuItem1.Click
        If CheckAllToolStripMenuItem1.Text = "Select Only Parent Node" Then
            Dim nodeIndex = TreeView1.SelectedNode.Index
            If NodeName Is Nothing Then
                TreeView1.Nodes(nodeIndex).Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A right-click selects the node, records its parent (Nothing for a top-level node) and opens
    ''' the context menu at the click point. It also sets CheckParent, so the next check change is
    ''' ignored by AfterCheck.
    ''' </summary>
    Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CheckParent = True
            TreeView1.SelectedNode = e.Node
            NodeName = e.Node.Parent
            ContextMenuStrip2.Show(DirectCast(sender, TreeView).PointToScreen(e.Location))
        End If

    End Sub


End Class
