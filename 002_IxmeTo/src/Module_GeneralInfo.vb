' Holds the company and project details that head a set of calculations, and turns them into a
' saved section, an on-screen rich-text summary and a two-column title block. clsCompanyInfo and
' clsProjectInfo each pass their fields through MecaFileIO.LineIO, using one call sequence for
' both reading and writing, and each can build a RichTextBox for display. clsProjectInfo can also
' pull its number, designer and description out of an older keyword-marked format by scanning
' lines by hand. Generate_Output takes a clsCompanyInfo and merges both objects into up to eight
' output rows, with company details on the left and project details padded to the right.
Imports [Select].Pdf
Imports System.IO
Imports MecaLibrary

Public Module Module_GeneralInfo

    ''' <summary>
    ''' CompanyInfo object, storing information about the company preparing the calculations
    ''' </summary>
    Public Class clsCompanyInfo
        ''' <summary>
        ''' All fields default to empty strings rather than Nothing, so the unguarded Trim calls in
        ''' Generate_Output work on a freshly constructed instance.
        ''' </summary>
        Public Property CompanyName As String = ""
        Public Property CompanyAddress1 As String = ""
        Public Property CompanyAddress2 As String = ""
        Public Property CompanyAddress3 As String = ""
        Public Property CompanyCity As String = ""
        Public Property CompanyState As String = ""
        Public Property CompanyZip As String = ""
        Public Property LogoPath As String = ""

        ''' <summary>
        ''' Stores all eight values exactly as given, with no trimming or null replacement. Callers
        ''' should pass empty strings for blanks, because Generate_Output calls Trim on these fields
        ''' without null checks.
        ''' </summary>
        Public Sub SetAll(ByVal _CompanyName As String, ByVal _CompanyAddress1 As String, ByVal _CompanyAddress2 As String, _
                          ByVal _CompanyAddress3 As String, ByVal _CompanyCity As String, ByVal _CompanyState As String, _
                          ByVal _CompanyZip As String, ByVal _LogoPath As String)

            CompanyName = _CompanyName
            CompanyAddress1 = _CompanyAddress1
            CompanyAddress2 = _CompanyAddress2
            CompanyAddress3 = _CompanyAddress3
            CompanyCity = _CompanyCity
            CompanyState = _CompanyState
            CompanyZip = _CompanyZip
            LogoPath = _LogoPath
        End Sub

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Serves both load and save: ReadOrWrite selects the direction, and the same list of
        ''' LineIO calls runs either way. Adding, removing or reordering a call therefore changes
        ''' reading and writing together.
        ''' </summary>
        Public Sub FileIO(objSR As StreamReader, objSW As StreamWriter, ReadOrWrite As String)

            Dim keyword As String
            Try
                keyword = "COMPANYINFO.NUM"
                ' The NUM key carries the literal 1, with default 0, ahead of the named fields.
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword, 1, 0)

                ' Every field key is this prefix plus the field name in capitals, such as
                ' COMPANYINFO.COMPANYCITY. The default passed for each field is the empty string.
                keyword = "COMPANYINFO."
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "COMPANYNAME", CompanyName, "")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "COMPANYADDRESS1", CompanyAddress1, "")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "COMPANYADDRESS2", CompanyAddress2, "")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "COMPANYADDRESS3", CompanyAddress3, "")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "COMPANYCITY", CompanyCity, "")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "COMPANYSTATE", CompanyState, "")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "COMPANYZIP", CompanyZip, "")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "LOGOPATH", LogoPath, "")

            Catch ex As Exception
                ' Any failure goes on to the caller, and nothing here resets fields that were
                ' already assigned.
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Builds a new RichTextBox holding a heading, a blank line, an optional logo and the
        ''' address block. Each field is routed through RTB_Norm_Line_Units as a string-unit value
        ''' with the caller's Units. The caller owns the returned control.
        ''' </summary>
        Public Function RTBinputs(ByVal Units As String) As RichTextBox
            Dim rtbInput As New RichTextBox
            Try
                Call MecaLibrary.MecaRTB.RTB_Norm_Line(rtbInput, 0, "Company Info", "NORMAL")
                Call MecaLibrary.MecaRTB.RTB_Blank_Line(rtbInput)
                ' The logo is inserted only when LogoPath holds non-blank text. A path that cannot
                ' be loaded makes Image.FromFile throw, and that exception reaches the caller.
                If LogoPath IsNot Nothing AndAlso Not String.IsNullOrEmpty(LogoPath.Trim) Then
                    Dim logo As Image = Image.FromFile(LogoPath)
                    ' The image is inserted by placing it on the system clipboard and pasting it
                    ' into the box. This replaces whatever the user had on the clipboard and then
                    ' empties it. Clipboard calls need an STA thread.
                    Clipboard.SetImage(logo)
                    rtbInput.Paste()
                    Clipboard.Clear()
                End If

                ' Name and the first address line are always written, even when blank. The second
                ' and third address lines are written only when they hold non-whitespace text.
                MecaLibrary.MecaRTB.RTB_Norm_Line_Units(rtbInput, "Name", CompanyName, MecaLibrary.MecaUnits.Unit_String, Units)
                MecaLibrary.MecaRTB.RTB_Norm_Line_Units(rtbInput, "Address", CompanyAddress1, MecaLibrary.MecaUnits.Unit_String, Units)
                If CompanyAddress2 IsNot Nothing AndAlso Not String.IsNullOrEmpty(CompanyAddress2.Trim) Then MecaLibrary.MecaRTB.RTB_Norm_Line_Units(rtbInput, "       ", CompanyAddress2, MecaLibrary.MecaUnits.Unit_String, Units)
                If CompanyAddress3 IsNot Nothing AndAlso Not String.IsNullOrEmpty(CompanyAddress3.Trim) Then MecaLibrary.MecaRTB.RTB_Norm_Line_Units(rtbInput, "       ", CompanyAddress3, MecaLibrary.MecaUnits.Unit_String, Units)
                ' City, state and zip share one line joined as City,State. Zip. For example,
                ' Springfield, IL and 62701 give 'Springfield,IL. 62701', which differs from the
                ' comma-separated form built in Generate_Output.
                MecaLibrary.MecaRTB.RTB_Norm_Line_Units(rtbInput, "       ", CompanyCity & "," & CompanyState & ". " & CompanyZip, MecaLibrary.MecaUnits.Unit_String, Units)

                Return rtbInput
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Copies each of the eight fields into a new instance. Strings are immutable, so later
        ''' edits to either object do not affect the other.
        ''' </summary>
        Public Function Clone() As clsCompanyInfo
            Dim retval As New clsCompanyInfo
            Dim sCompanyName As String = CompanyName
            retval.CompanyName = sCompanyName
            Dim sCompanyAddress1 As String = CompanyAddress1
            retval.CompanyAddress1 = sCompanyAddress1
            Dim sCompanyAddress2 As String = CompanyAddress2
            retval.CompanyAddress2 = sCompanyAddress2
            Dim sCompanyAddress3 As String = CompanyAddress3
            retval.CompanyAddress3 = sCompanyAddress3
            Dim sCompanyCity As String = CompanyCity
            retval.CompanyCity = sCompanyCity
            Dim sCompanyState As String = CompanyState
            retval.CompanyState = sCompanyState
            Dim sCompanyZip As String = CompanyZip
            retval.CompanyZip = sCompanyZip
            Dim sLogoPath As String = LogoPath
            retval.LogoPath = sLogoPath
            Return retval
        End Function
    End Class

    ''' <summary>
    ''' ProjectInfo object, storing information on this project
    ''' </summary>
    Public Class clsProjectInfo
        ''' <summary>
        ''' Empty-string defaults let Generate_Output and the description cap in FileIO call Trim
        ''' and Length without null checks.
        ''' </summary>
        Public Property ProjectNumber As String = ""
        Public Property ProjectDescription As String = ""
        Public Property ProjectLocation As String = ""
        Public Property ClientName As String = ""
        Public Property Designer As String = ""

        ''' <summary>
        ''' Stores the five values as given. Unlike FileIO and FileIO_V5295, it does not cap
        ''' ProjectDescription at 45 characters.
        ''' </summary>
        Public Sub SetAll(ByVal _ProjectNumber As String, ByVal _ProjectDescription As String, ByVal _ProjectLocation As String, _
                          ByVal _ClientName As String, ByVal _Designer As String)
            ProjectNumber = _ProjectNumber
            ProjectDescription = _ProjectDescription
            ProjectLocation = _ProjectLocation
            ClientName = _ClientName
            Designer = _Designer
        End Sub

        ''' <summary>
        ''' Uses the same read/write scheme as clsCompanyInfo.FileIO, with every key prefixed
        ''' PROJECTINFO.
        ''' </summary>
        Public Sub FileIO(objSR As StreamReader, objSW As StreamWriter, ReadOrWrite As String)

            Dim keyword As String
            Try
                keyword = "PROJECTINFO.NUM"
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword, 1, 0)

                keyword = "PROJECTINFO."
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "PROJECTNUMBER", ProjectNumber, "")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "PROJECTDESCRIPTION", ProjectDescription, "")
                ' After the description passes through LineIO, the in-memory value is capped at 45
                ' characters, the width the description gets in Generate_Output. For example, a
                ' 60-character description keeps its first 45.
                If ProjectDescription.Length > 45 Then ProjectDescription = ProjectDescription.Substring(0, 45) Else ProjectDescription = ProjectDescription
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "PROJECTLOCATION", ProjectLocation, "")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "CLIENTNAME", ClientName, "")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, keyword & "DESIGNER", Designer, "")

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Copies the five strings field by field into a new instance.
        ''' </summary>
        Public Function Clone() As clsProjectInfo
            Dim retval As New clsProjectInfo()

            With retval
                .ProjectNumber = ProjectNumber
                .ProjectDescription = ProjectDescription
                .ProjectLocation = ProjectLocation
                .ClientName = ClientName
                .Designer = Designer
            End With
            Return retval

        End Function

        ''' <summary>
        ''' Reads only the project number, designer and description from an older layout by scanning
        ''' lines directly instead of through LineIO. It finds the 'project info' marker line with
        ''' findkeyword and skips the following lines that start with '*'. The first remaining line
        ''' is the number, and the next two raw lines are the designer and the description.
        ''' </summary>
        Public Sub FileIO_V5295(filename As String)
            '*** NOT USING LINEIO METHOD, BUT HAND-SCANNING THE FILE FOR MOST RECENT VERSION
            Dim sinput As String
            Dim index As Short

            Dim findex As Integer
            Dim retval As Short

            Try
                ' FreeFile returns an unused file number for the FileOpen/LineInput channel API
                ' used below.
                findex = FreeFile()
                FileOpen(findex, filename, OpenMode.Input)

                ' Seeking to position 1 puts the read pointer at the first byte before the keyword
                ' scan starts.
                Seek(findex, 1)
                ' findkeyword takes the file number ByRef as a Short, so it is copied into index
                ' for the call and copied back afterwards.
                index = findex

                ' findkeyword leaves the channel just past the marker line. A retval of 99 means
                ' the marker was not found before end of file, and no fields are changed.
                Call findkeyword(index, "project info", retval)
                findex = index
                If retval <> 99 Then  '99 - eof
                    ' Lines after the marker that begin with '*' are skipped. The first other
                    ' line, trimmed on both sides, becomes the project number.
                    Do
                        sinput = LineInput(findex)
                        sinput = LTrim(RTrim(sinput))
                    Loop Until Left(sinput, 1) <> "*"
                    ProjectNumber = sinput
                    ' Designer and description are the two lines right after the number, taken
                    ' untrimmed. The order number, designer, description is fixed by the layout
                    ' being read.
                    Designer = LineInput(findex)
                    ProjectDescription = LineInput(findex)
                    ' The description is capped at 45 characters here too, the same as in FileIO.
                    If ProjectDescription.Length > 45 Then ProjectDescription = ProjectDescription.Substring(0, 45) Else ProjectDescription = ProjectDescription

                    FileClose(findex)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Reads lines from the open channel until one, after a leading '=', equals keyword
        ''' ignoring case and outer spaces. It then returns with retval 0 and the channel just past
        ''' that line. If end of file comes first, retval becomes 99. For example, the line
        ''' "=Project Info" wrapped in double quotes loses its quotes, then its '=', and 'Project
        ''' Info' matches 'project info'.
        ''' </summary>
        Public Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
            ' Static locals keep their values between calls on the same instance. Each one is
            ' reassigned before use on every pass, so no value carries over between calls.
            Static startc As String
            Static cvalue As String
            Static vstring As String
            Static vlen As Short
            Static Vitem As String

            Try
                ' retval is reset first, so a found keyword always reports 0 whatever value the
                ' caller passed in.
                retval = 0
                Do
                    vstring = LineInput(index)
                    cvalue = StripQuotesEnds(vstring)
                    ' Only lines whose first non-space character is '=' are marker candidates. All
                    ' other lines are read and skipped.
                    startc = Microsoft.VisualBasic.Left(LTrim(cvalue), 1)
                    If startc = "=" Then
                        cvalue = RTrim(LTrim(Microsoft.VisualBasic.Right(cvalue, Len(cvalue) - 1)))
                        vlen = Len(cvalue)
                        ' Taking the rightmost vlen characters of a string that is vlen long
                        ' yields the whole trimmed text.
                        Vitem = Microsoft.VisualBasic.Right(cvalue, vlen)
                        If Microsoft.VisualBasic.UCase(Trim(Vitem)) = Microsoft.VisualBasic.UCase(Trim(keyword)) Then
                            Exit Sub
                        End If
                    End If
                Loop Until EOF(index)
                ' Reached only without a match, because a match leaves through Exit Sub. If the
                ' matching line is the last line, Exit Sub runs first and retval stays 0.
                If EOF(index) Then retval = 99
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' The per-user roaming application data folder with \BribeLor appended.
        ''' </summary>
        Friend ReadOnly Property getAppDataPath As String
            Get
                ' Joins the current user's roaming application-data folder with a fixed subfolder
                ' name. The folder is not created here.
                Return Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData).ToString & "\BribeLor"
            End Get
        End Property

        ''' <summary>
        ''' Removes one double-quote character from each end, but only when the text both starts and
        ''' ends with one. Otherwise it returns the text unchanged. For example, a value wrapped in
        ''' quotes like "=abc" comes back as =abc, a value quoted on one side only is returned as
        ''' is, and an empty string passes straight through.
        ''' </summary>
        Public Function StripQuotesEnds(ByVal temp As String) As String

            Try
                If Microsoft.VisualBasic.Left(temp, 1) = Chr(34) And Microsoft.VisualBasic.Right(temp, 1) = Chr(34) Then
                    StripQuotesEnds = Mid(temp, 2, Len(temp) - 2)
                Else
                    StripQuotesEnds = temp
                End If
                StripQuotesEnds = StripQuotesEnds
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds a new RichTextBox listing the five project fields under a Project Info heading,
        ''' each written even when empty, with the caller's Units passed through. The client is
        ''' labelled Name here but Client in Generate_Output. The caller owns the returned control.
        ''' </summary>
        Public Function RTBinputs(ByVal Units As String) As RichTextBox

            Dim retval As New RichTextBox
            Try
                Call MecaRTB.RTB_Norm_Line(retval, 0, "Project Info", "NORMAL")
                Call MecaRTB.RTB_Blank_Line(retval)
                Call MecaRTB.RTB_Norm_Line_Units(retval, "Number", ProjectNumber, MecaLibrary.MecaUnits.Unit_String, Units)
                Call MecaRTB.RTB_Norm_Line_Units(retval, "Description", ProjectDescription, MecaLibrary.MecaUnits.Unit_String, Units)
                Call MecaRTB.RTB_Norm_Line_Units(retval, "Location", ProjectLocation, MecaLibrary.MecaUnits.Unit_String, Units)
                Call MecaRTB.RTB_Norm_Line_Units(retval, "Name", ClientName, MecaLibrary.MecaUnits.Unit_String, Units)
                Call MecaRTB.RTB_Norm_Line_Units(retval, "Designer", Designer, MecaLibrary.MecaUnits.Unit_String, Units)

                Return retval
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Returns the padding that starts a right-hand column after left text of the given length.
        ''' It gives characters - length + 1 spaces, because the loop runs from 0 to the difference
        ''' inclusive, or a single space when the text is longer. With width 45, left text of 20
        ''' characters gets 26 spaces and text of 45 or more gets one, so right-hand text starts at
        ''' character 47 whenever the left text fits.
        ''' </summary>
        Private Function TabSpaces(length As Integer, characters As Integer) As String
            Dim retval As String = ""
            Try

                If characters - length < 0 Then
                    retval = retval & " "
                Else
                    For i = 0 To characters - length
                        retval = retval & " "

                    Next
                End If

                Return retval
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds the title block as output rows, each with company-side text on the left and
        ''' project-side text padded by TabSpaces. The rows run in fixed order: a blue heading, then
        ''' company name with client, then six left slots. These are paired on the right with
        ''' project number, location, a Description label, the description text, and nothing for the
        ''' last two. Left slots that find no address fall back to the city/state/zip line, then the
        ''' current date, then the designer. Rows whose text is blank are not added, so missing data
        ''' shortens the block.
        ''' </summary>
        Public Function Generate_Output(ByVal CompanyInfo As clsCompanyInfo, ByVal Units As String) As MecaLibrary.MecaOutput.clsOutput_Collection
            Dim retval As New MecaLibrary.MecaOutput.clsOutput_Collection
            Try
                ' These flags make the date and the designer each appear at most once across all
                ' the fallback slots.
                Dim designerwasadded As Boolean = False
                Dim datechanged As Boolean = False
                ' Left-column width used by every TabSpaces call below.
                Dim TabLength As Integer = 45
                Dim CurrentLine As String = ""
                Dim ProjectDescriptionShort As String = ""
                Dim tmpInstr As String = ""
                Dim temp As String = ""
                Dim ADD_Addr As String
                Dim Company_Info As String
                Dim Client_Info As String

                ' With no company passed in, a blank instance stands in, so every Trim below works
                ' on empty strings.
                If CompanyInfo Is Nothing Then CompanyInfo = New clsCompanyInfo().Clone

                ADD_Addr = ""
                Company_Info = ""
                Client_Info = ""
                ' Left Side:	Right Side:

                Company_Info = "Calculations Prepared by:"

                ' The right-hand heading appears only when ClientName has non-blank text.
                ' Otherwise the left heading stands alone with no padding.
                If Not String.IsNullOrEmpty(ClientName.Trim) Then
                    Client_Info = "Calculations Prepared For:"
                End If
                If Not String.IsNullOrEmpty(Client_Info.Trim) Then
                    ADD_Addr = Company_Info.Trim & TabSpaces(Company_Info.Length, TabLength) & Client_Info.Trim
                Else
                    ADD_Addr = Company_Info.Trim
                End If

                ' Only the heading row gets a color. Later rows pass Nothing for color.
                If Not String.IsNullOrEmpty(ADD_Addr.Trim) Then retval.AddLine(ADD_Addr, Color.Blue, HorizontalAlignment.Left, 12, FontStyle.Regular)


                'LINE #1=Company Name line
                If Not String.IsNullOrEmpty(ClientName.Trim) Then
                    ' Client is appended after the padding only when ClientName is non-blank. The
                    ' vbTab and two spaces separate the label from the name.
                    ADD_Addr = CompanyInfo.CompanyName.Trim & TabSpaces(CompanyInfo.CompanyName.Trim.Length, TabLength) & "Client: " & vbTab & "  " & ClientName.Trim
                Else
                    ADD_Addr = CompanyInfo.CompanyName.Trim
                End If

                If Not String.IsNullOrEmpty(ADD_Addr.Trim) Then retval.AddLine(ADD_Addr, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                ' Row 2 left slot takes the first non-blank of Address1, Address2 and Address3.
                ' When all three are blank, the city/state/zip line is built into temp, and if
                ' that is empty too, the date is used.
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress1.Trim) Then         'LINE #2 - COMPANY ADDRESS 1
                    CurrentLine = CompanyInfo.CompanyAddress1.Trim
                ElseIf Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) Then    'LINE #2 - COMPANY ADDRESS 2
                    CurrentLine = CompanyInfo.CompanyAddress2.Trim
                ElseIf Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then    'LINE #2 - COMPANY ADDRESS 3
                    CurrentLine = CompanyInfo.CompanyAddress3.Trim
                Else
                    ' temp starts empty here, so the first part is taken as is and each later part
                    ' follows ', '. For example, Springfield, IL and 62701 give 'Springfield, IL,
                    ' 62701'. From now on, a non-empty temp tells later slots that the city line
                    ' was already placed.
                    If CompanyInfo.CompanyCity IsNot Nothing Then
                        If String.IsNullOrEmpty(temp.Trim) Then
                            temp = CompanyInfo.CompanyCity.Trim
                        Else
                            temp = temp & ", " & CompanyInfo.CompanyCity.Trim
                        End If
                    End If
                    If CompanyInfo.CompanyState IsNot Nothing Then
                        If String.IsNullOrEmpty(temp.Trim) Then
                            temp = CompanyInfo.CompanyState.Trim
                        Else
                            temp = temp & ", " & CompanyInfo.CompanyState.Trim
                        End If
                    End If
                    If CompanyInfo.CompanyZip IsNot Nothing Then
                        If String.IsNullOrEmpty(temp.Trim) Then
                            temp = CompanyInfo.CompanyZip.Trim
                        Else
                            temp = temp & ", " & CompanyInfo.CompanyZip.Trim
                        End If
                    End If
                    If Not String.IsNullOrEmpty(temp.Trim) Then
                        CurrentLine = temp.Trim
                    Else
                        ' In row 2 datechanged is still False, so this branch always yields the
                        ' date. The designer alternative can only fire in the later copies of this
                        ' block.
                        If Not datechanged Then
                            CurrentLine = "Date: " & DateTime.Now.ToString("MMM dd, yyyy")
                            datechanged = True
                        Else
                            If Not String.IsNullOrEmpty(Me.Designer.Trim) Then
                                If Not designerwasadded Then
                                    CurrentLine = "Designer: " & Designer.Trim
                                    designerwasadded = True
                                End If
                            End If
                        End If
                    End If
                End If

                If Not String.IsNullOrEmpty(ProjectNumber.Trim) Then
                    ' Project number shares row 2 only when it is non-blank.
                    ADD_Addr = CurrentLine.Trim & TabSpaces(CurrentLine.Length, TabLength) & "Project #: " & vbTab & "  " & ProjectNumber.Trim
                Else
                    ADD_Addr = CurrentLine.Trim
                End If

                ' Both holders are cleared after each row so a value cannot leak into the next
                ' one.
                CurrentLine = ""
                ProjectDescriptionShort = ""
                If Not String.IsNullOrEmpty(ADD_Addr.Trim) Then retval.AddLine(ADD_Addr, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                ' Row 3 left slot takes Address2, else Address3, else the city line if it was not
                ' placed yet. When temp already holds the city line from row 2, it is parked in
                ' tmpInstr and temp is emptied, so this slot falls through to the date or
                ' designer. It is then restored so later slots still see it as placed.
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) Then         'LINE #3 - COMPANY ADDRESS 2
                    CurrentLine = CompanyInfo.CompanyAddress2.Trim()
                ElseIf Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then    'LINE #3 - COMPANY ADDRESS 3
                    CurrentLine = CompanyInfo.CompanyAddress3.Trim
                Else
                    If String.IsNullOrEmpty(temp) Then
                        'was nothing?
                        If CompanyInfo.CompanyCity IsNot Nothing Then
                            If String.IsNullOrEmpty(temp.Trim) Then
                                temp = CompanyInfo.CompanyCity.Trim
                            Else
                                temp = temp.Trim & ", " & CompanyInfo.CompanyCity.Trim
                            End If
                        End If
                        If CompanyInfo.CompanyState IsNot Nothing Then
                            If String.IsNullOrEmpty(temp.Trim) Then
                                temp = CompanyInfo.CompanyState.Trim
                            Else
                                temp = temp & ", " & CompanyInfo.CompanyState.Trim
                            End If
                        End If
                        If CompanyInfo.CompanyZip IsNot Nothing Then
                            If String.IsNullOrEmpty(temp.Trim) Then
                                temp = CompanyInfo.CompanyZip.Trim
                            Else
                                temp = temp.Trim & ", " & CompanyInfo.CompanyZip.Trim
                            End If
                        End If
                    Else
                        tmpInstr = temp
                        temp = ""
                    End If
                    If Not String.IsNullOrEmpty(temp.Trim) Then
                        CurrentLine = temp.Trim
                    Else
                        If Not datechanged Then
                            CurrentLine = "Date: " & DateTime.Now.ToString("MMM dd, yyyy")
                            datechanged = True
                        Else
                            If Not String.IsNullOrEmpty(Me.Designer.Trim) Then
                                If Not designerwasadded Then
                                    CurrentLine = "Designer: " & Designer.Trim
                                    designerwasadded = True
                                End If
                            End If
                        End If
                    End If
                    ' Restores the parked city line. A non-empty temp is how the later slots know
                    ' it was already used.
                    If Not String.IsNullOrEmpty(tmpInstr.Trim) Then temp = tmpInstr.Trim
                End If

                If Not String.IsNullOrEmpty(ProjectLocation.Trim) Then ' LINE #3 = LOCATION
                    ' Location shares row 3 only when it is non-blank.
                    ADD_Addr = CurrentLine.Trim & TabSpaces(CurrentLine.Trim.Length, TabLength) & "Location: " & vbTab & "  " & ProjectLocation.Trim
                Else
                    ADD_Addr = CurrentLine.Trim
                End If

                CurrentLine = ""
                ProjectDescriptionShort = ""
                If Not String.IsNullOrEmpty(ADD_Addr.Trim) Then retval.AddLine(ADD_Addr, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)



                'line #4 - company - add 3
                Dim ProjDescriptionLen As Integer
                ' Untrimmed description length, used below to choose between the whole description
                ' and its first 45 characters.
                ProjDescriptionLen = ProjectDescription.Length
                ' Row 4 left slot follows the same pattern as row 3, with Address3 as the only
                ' address candidate.
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then         'LINE #4 - COMPANY ADDRESS 3
                    CurrentLine = CompanyInfo.CompanyAddress3.Trim
                Else
                    If String.IsNullOrEmpty(temp) Then
                        'was nothing?
                        If CompanyInfo.CompanyCity IsNot Nothing Then
                            If String.IsNullOrEmpty(temp.Trim) Then
                                temp = CompanyInfo.CompanyCity.Trim
                            Else
                                temp = temp.Trim & ", " & CompanyInfo.CompanyCity.Trim
                            End If
                        End If
                        If CompanyInfo.CompanyState IsNot Nothing Then
                            If String.IsNullOrEmpty(temp.Trim) Then
                                temp = CompanyInfo.CompanyState.Trim
                            Else
                                temp = temp.Trim & ", " & CompanyInfo.CompanyState.Trim
                            End If
                        End If
                        If CompanyInfo.CompanyZip IsNot Nothing Then
                            If String.IsNullOrEmpty(temp.Trim) Then
                                temp = CompanyInfo.CompanyZip.Trim
                            Else
                                temp = temp.Trim & ", " & CompanyInfo.CompanyZip.Trim
                            End If
                        End If
                    Else
                        tmpInstr = temp.Trim
                        temp = ""
                    End If
                    If Not String.IsNullOrEmpty(temp.Trim) Then
                        CurrentLine = temp.Trim
                    Else
                        If Not datechanged Then
                            CurrentLine = "Date: " & DateTime.Now.ToString("MMM dd, yyyy")
                            datechanged = True
                        Else
                            If Not String.IsNullOrEmpty(Me.Designer.Trim) Then
                                If Not designerwasadded Then
                                    CurrentLine = "Designer: " & Designer.Trim
                                    designerwasadded = True
                                End If
                            End If
                        End If
                    End If
                    If Not String.IsNullOrEmpty(tmpInstr.Trim) Then temp = tmpInstr.Trim
                End If


                If Not String.IsNullOrEmpty(ProjectDescription.Trim) Then                   'LINE #4 = DESCRIPTION
                    ' Row 4 carries only the label 'Description: '. The text itself goes on row 5,
                    ' so it gets the full right column.
                    ADD_Addr = CurrentLine.Trim & TabSpaces(CurrentLine.Trim.Length, TabLength) & "Description: "
                Else
                    ADD_Addr = CurrentLine.Trim
                End If

                CurrentLine = ""
                ProjectDescriptionShort = ""
                If Not String.IsNullOrEmpty(ADD_Addr.Trim) Then retval.AddLine(ADD_Addr, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                'Company stuff #5
                If String.IsNullOrEmpty(temp) Then
                    'was nothing?
                    If CompanyInfo.CompanyCity IsNot Nothing Then
                        ' Row 5 left slot has no address candidate. It is the city line if not
                        ' placed yet, else the date, else the designer, using the same parking of
                        ' temp in tmpInstr.
                        If String.IsNullOrEmpty(temp.Trim) Then
                            temp = CompanyInfo.CompanyCity.Trim
                        Else
                            temp = temp.Trim & ", " & CompanyInfo.CompanyCity.Trim
                        End If
                    End If
                    If CompanyInfo.CompanyState IsNot Nothing Then
                        If String.IsNullOrEmpty(temp.Trim) Then
                            temp = CompanyInfo.CompanyState.Trim
                        Else
                            temp = temp.Trim & ", " & CompanyInfo.CompanyState.Trim
                        End If
                    End If
                    If CompanyInfo.CompanyZip IsNot Nothing Then
                        If String.IsNullOrEmpty(temp.Trim) Then
                            temp = CompanyInfo.CompanyZip.Trim
                        Else
                            temp = temp.Trim & ", " & CompanyInfo.CompanyZip.Trim
                        End If
                    End If
                Else
                    tmpInstr = temp.Trim
                    temp = ""
                End If
                If Not String.IsNullOrEmpty(temp.Trim) Then
                    CurrentLine = temp.Trim
                Else
                    If Not datechanged Then
                        CurrentLine = "Date: " & DateTime.Now.ToString("MMM dd, yyyy")
                        datechanged = True
                    Else
                        If Not String.IsNullOrEmpty(Me.Designer.Trim) Then
                            If Not designerwasadded Then
                                CurrentLine = "Designer: " & Designer.Trim
                                designerwasadded = True
                            End If
                        End If
                    End If
                End If

                'IF PROJECT DESCRIPTION.LENGTH > MAX LENGTH THEN ONLY FILL TO MAX LENGTH
                If ProjDescriptionLen < 45 Then
                    ' Descriptions shorter than 45 characters are used whole. Longer ones are
                    ' trimmed and cut to their first 45, so 60 characters give 45.
                    ProjectDescriptionShort = ProjectDescription.Substring(0, ProjDescriptionLen)
                Else
                    ProjectDescriptionShort = ProjectDescription.Trim.Substring(0, 45)
                End If
                ' Restores the parked city line, as in rows 3 and 4.
                If Not String.IsNullOrEmpty(tmpInstr.Trim) Then temp = tmpInstr.Trim

                If Not String.IsNullOrEmpty(ProjectDescriptionShort.Trim) Then ' #5
                    ' Row 5 pairs its left slot with the shortened description.
                    ADD_Addr = CurrentLine.Trim & TabSpaces(CurrentLine.Trim.Length, TabLength) & ProjectDescriptionShort.Trim
                Else
                    ADD_Addr = CurrentLine.Trim
                End If
                CurrentLine = ""
                ' Cleared here, so rows 6 and 7 carry no right-hand text.
                ProjectDescriptionShort = ""
                If Not String.IsNullOrEmpty(ADD_Addr.Trim) Then retval.AddLine(ADD_Addr, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                '#6
                If Not datechanged Then
                    ' Row 6 left slot is the date if no earlier slot used it, else the designer if
                    ' not yet shown.
                    CurrentLine = "Date: " & DateTime.Now.ToString("MMM dd, yyyy")
                    datechanged = True
                Else
                    If Not String.IsNullOrEmpty(Me.Designer.Trim) Then
                        If Not designerwasadded Then
                            CurrentLine = "Designer: " & Designer.Trim
                            designerwasadded = True
                        End If
                    End If
                End If

                ' ProjectDescriptionShort was cleared after row 5, so this row and the next hold
                ' only left text.
                If Not String.IsNullOrEmpty(ProjectDescriptionShort.Trim) Then     '#6
                    ADD_Addr = CurrentLine.Trim & TabSpaces(CurrentLine.Trim.Length, TabLength) & ProjectDescriptionShort.Trim
                Else
                    ADD_Addr = CurrentLine.Trim
                End If
                CurrentLine = ""
                ProjectDescriptionShort = ""
                If Not String.IsNullOrEmpty(ADD_Addr.Trim) Then retval.AddLine(ADD_Addr, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                '#7
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress1.Trim) AndAlso Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) AndAlso Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) _
                    AndAlso Not String.IsNullOrEmpty(temp.Trim) AndAlso Not designerwasadded AndAlso Not String.IsNullOrEmpty(Me.Designer.Trim()) Then
                    ' Row 7 adds the designer only when all three addresses and a city line filled
                    ' rows 2 to 5 and row 6 took the date. That is the one layout in which the
                    ' designer would otherwise be left out.
                    If Not String.IsNullOrEmpty(Me.Designer.Trim) Then
                        If Not designerwasadded Then
                            CurrentLine = "Designer: " & Designer.Trim
                            designerwasadded = True
                        End If
                    End If
                End If

                If Not String.IsNullOrEmpty(ProjectDescriptionShort.Trim) Then
                    ADD_Addr = CurrentLine.Trim & TabSpaces(CurrentLine.Trim.Length, TabLength) & ProjectDescriptionShort.Trim
                Else
                    ADD_Addr = CurrentLine.Trim
                End If
                CurrentLine = ""
                ProjectDescriptionShort = ""
                If Not String.IsNullOrEmpty(ADD_Addr.Trim) Then retval.AddLine(ADD_Addr, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                ' Returns only the non-blank rows, in top-to-bottom order.
                Return retval
            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class


End Module
