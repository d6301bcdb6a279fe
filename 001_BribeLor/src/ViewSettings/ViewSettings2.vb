' Stores user preferences in files under the application data folder and loads them back: the
' recent-file list, viewport colors, window sizes, one stored text value and two encrypted
' records. Load methods fill GlobalState and the module-level color fields, then push the values
' to the screen through SetMaximumSize, SetOutMaximumSize and SetBackgroundColor. Save methods
' write the same values back in the order their loaders expect. Files use the numbered-channel
' FileOpen API. SaveRecentFiles and SaveViewSettings use fixed channel 1, and the other methods
' take a free channel into the shared GlobalState.Priority, so these calls must not overlap. When
' a file is missing, the loader writes defaults and usually creates the file.
Imports System.Globalization
Imports System.IO
Imports MecaLibrary
Imports MecaLibrary.Module_constante
Imports MecaLibrary.DotNetEnv
Imports MecaLibrary.Managers
Imports MecaLibrary.Module_Eyeshot
Imports devDept.Eyeshot
Imports BribeLor
Imports AppState
Imports AppDataSetup

Namespace ViewSettings
Partial Module ViewSettings2
    ''' <summary>
    ''' Override for the value handled by LoadSingleValue. An empty string means no override. Any
    ''' other text replaces the stored value, whether or not the rForme file exists.
    ''' </summary>
    Public PendingValue As String = ""

    ''' <summary>
    ''' Keeps a ten-entry recent list in GlobalState.LabelGrid rows 1 to 10; row 0 is not used.
    ''' Column 0 holds the full path and column 1 holds the menu label, which is imprim(0, 0)
    ''' followed by the file name. The method puts OutputPath first, removes duplicates, pads empty
    ''' rows and writes the ten paths to xOut. It then calls RefreshRecentFiles, but only when no
    ''' exception occurred.
    ''' </summary>
    Sub SaveRecentFiles()
        Dim endfile, j, k, sfrom, pos, ch As Integer, auxcarac As String

        Try

            j = 0
            Dim filePath As String = AppDataFileSetup.GetAppDataPath() & xOut

            ' Output mode truncates xOut, so all ten rows are rewritten on every call, even when
            ' the list does not change.
            FileOpen(1, filePath, OpenMode.Output, OpenAccess.Write)

            ' An empty OutputPath, or one already in row 1, leaves the order as it is. The
            ' clean-up and write below still run.
            If GlobalState.OutputPath = "" Or GlobalState.OutputPath = GlobalState.LabelGrid(1, 0) Then
                SkipStep(1)
            Else
                sfrom = 1
                auxcarac = "\"
                k = 1
                ' Finds the row that already holds OutputPath. j stays 0 when the path is not in
                ' the list.
                For k = 1 To 10
                    If GlobalState.LabelGrid(k, 0) = GlobalState.OutputPath Then
                        j = k
                        Exit For
                    End If
                Next
                If j > 0 Then
                    If j <> 1 Then
                        For endfile = j To 2 Step 1
                            GlobalState.LabelGrid(endfile, 0) = GlobalState.LabelGrid(endfile - 1, 0)
                            GlobalState.LabelGrid(endfile, 1) = imprim(0, 0) & Path.GetFileName(GlobalState.LabelGrid(endfile - 1, 0))
                        Next
                        For endfile = 10 To j + 1 Step 1
                            GlobalState.LabelGrid(endfile, 0) = GlobalState.LabelGrid(endfile - 1, 0)
                            GlobalState.LabelGrid(endfile, 1) = imprim(0, 0) & Path.GetFileName(GlobalState.LabelGrid(endfile - 1, 0))
                        Next
                    End If
                    ' An existing path is moved to the head without shifting column 1, so its
                    ' label is rebuilt only by a later call.
                    GlobalState.LabelGrid(1, 0) = GlobalState.OutputPath
                Else
                    ' For a new path, the labels of the first rows are refreshed from the text
                    ' after the last backslash, until the first empty row. Example: "C:\a\b.dat"
                    ' has backslashes at positions 3 and 5. The scan ends with pos = 5, and Mid
                    ' returns "\b.dat", so the label keeps the leading backslash.
                    For endfile = 1 To 4 Step 1

                        sfrom = 1
                        ch = Len(GlobalState.LabelGrid(endfile, 0))
                        If GlobalState.LabelGrid(endfile, 0) = "" Then
                            Exit For
                        End If
                        ' Each pass restarts InStr one character further on. The last hit that is
                        ' not zero is therefore the last backslash in the path.
                        While sfrom < ch
                            k = InStr(sfrom, GlobalState.LabelGrid(endfile, 0), auxcarac, CompareMethod.Text)
                            sfrom = sfrom + 1
                            If k <> 0 Then
                                pos = k
                            End If
                        End While
                        If pos > 0 Then
                            GlobalState.LabelGrid(endfile, 1) = imprim(0, 0) & Mid(GlobalState.LabelGrid(endfile, 0), pos)
                        Else
                            GlobalState.LabelGrid(endfile, 1) = imprim(0, 0)
                        End If
                    Next

                End If

                ' A new path pushes rows 1 to 9 down one place in both columns, so the old row 10
                ' is lost. The head label is built with Path.GetFileName, which returns the name
                ' without a backslash.
                If j = 0 Then

                    GlobalState.LabelGrid(10, 0) = GlobalState.LabelGrid(9, 0) : GlobalState.LabelGrid(9, 0) = GlobalState.LabelGrid(8, 0) : GlobalState.LabelGrid(8, 0) = GlobalState.LabelGrid(7, 0)
                    GlobalState.LabelGrid(7, 0) = GlobalState.LabelGrid(6, 0) : GlobalState.LabelGrid(6, 0) = GlobalState.LabelGrid(5, 0) : GlobalState.LabelGrid(5, 0) = GlobalState.LabelGrid(4, 0)
                    GlobalState.LabelGrid(4, 0) = GlobalState.LabelGrid(3, 0) : GlobalState.LabelGrid(3, 0) = GlobalState.LabelGrid(2, 0) : GlobalState.LabelGrid(2, 0) = GlobalState.LabelGrid(1, 0)
                    GlobalState.LabelGrid(1, 0) = GlobalState.OutputPath

                    GlobalState.LabelGrid(10, 1) = GlobalState.LabelGrid(9, 1) : GlobalState.LabelGrid(9, 1) = GlobalState.LabelGrid(8, 1) : GlobalState.LabelGrid(8, 1) = GlobalState.LabelGrid(7, 1)
                    GlobalState.LabelGrid(7, 1) = GlobalState.LabelGrid(6, 1) : GlobalState.LabelGrid(6, 1) = GlobalState.LabelGrid(5, 1) : GlobalState.LabelGrid(5, 1) = GlobalState.LabelGrid(4, 1)
                    GlobalState.LabelGrid(4, 1) = GlobalState.LabelGrid(3, 1) : GlobalState.LabelGrid(3, 1) = GlobalState.LabelGrid(2, 1) : GlobalState.LabelGrid(2, 1) = GlobalState.LabelGrid(1, 1)
                    GlobalState.LabelGrid(1, 1) = imprim(0, 0) & Path.GetFileName(GlobalState.OutputPath)

                End If
            End If

            ' to prevent case no entry at start
            For k = 1 To 10
                ' In Visual Basic a string compared with Nothing is also equal to "". Both unset
                ' and empty rows therefore get imprim(0, 0), so the clean-up below always sees
                ' text.
                If GlobalState.LabelGrid(k, 0) = Nothing Then
                    GlobalState.LabelGrid(k, 0) = imprim(0, 0)
                End If
            Next
            ' tmp maps each path to its label and keeps only the first copy of a path. h maps "1",
            ' "2", … to the paths in the order they were first seen, because a Hashtable keeps no
            ' order of its own. Example: rows A, B, A, C give h = {1:A, 2:B, 3:C}. All padded rows
            ' share the same text, so only the first of them is kept.
            Dim h As New Hashtable
            Dim tmp As New Hashtable
            Dim k1 As Integer = 1
            Dim m As Integer
            For k = 1 To 10
                If GlobalState.LabelGrid(k, 1) IsNot Nothing AndAlso GlobalState.LabelGrid(k, 0) IsNot Nothing AndAlso tmp.ContainsKey(GlobalState.LabelGrid(k, 0)) <> True Then
                    tmp.Add(GlobalState.LabelGrid(k, 0), GlobalState.LabelGrid(k, 1))
                    h.Add(k1.ToString, GlobalState.LabelGrid(k, 0))
                    k1 += 1
                End If
            Next
            ' Writes the unique entries back to the top rows in their original order, which closes
            ' the gaps that duplicates left.
            Dim nbsuppl As Integer = h.Count
            Dim tmpString As String
            For m = 1 To nbsuppl
                tmpString = m.ToString
                GlobalState.LabelGrid(m, 0) = CStr(h.Item(tmpString))
                GlobalState.LabelGrid(m, 1) = CStr(tmp.Item(h.Item(tmpString)))
            Next
            Dim nbtmp As Integer = tmp.Count
            ' Rows after the last unique entry get imprim(0, 0) in both columns, so the file
            ' always has ten lines.
            For m = nbtmp + 1 To 10
                GlobalState.LabelGrid(m, 0) = imprim(0, 0)
                GlobalState.LabelGrid(m, 1) = imprim(0, 0)
            Next

            ' WriteLine puts each string in double quotes. The Input statement reads such a line
            ' back as the plain path.
            WriteLine(1, GlobalState.LabelGrid(1, 0))
            WriteLine(1, GlobalState.LabelGrid(2, 0))
            WriteLine(1, GlobalState.LabelGrid(3, 0))
            WriteLine(1, GlobalState.LabelGrid(4, 0))
            WriteLine(1, GlobalState.LabelGrid(5, 0))
            WriteLine(1, GlobalState.LabelGrid(6, 0))
            WriteLine(1, GlobalState.LabelGrid(7, 0))
            WriteLine(1, GlobalState.LabelGrid(8, 0))
            WriteLine(1, GlobalState.LabelGrid(9, 0))
            WriteLine(1, GlobalState.LabelGrid(10, 0))

        Catch ex As Exception
            ' Any failure is logged with message 262, and the method returns without refreshing
            ' the recent-file menu.
            FileClose(GlobalState.Priority)
            Classes_FileMgmt.mecalogappend(rsMessages(262))
            Return
        End Try
        FileClose(1)

        ' Runs after the file is closed, so the refreshed menu matches what was just saved.
        RefreshRecentFiles()
    End Sub


    ''' <summary>
    ''' Writes xIni one value per line in a fixed order. First come the version, AverageValue and
    ''' Offset, then 21 colors as ARGB integers, then ColorBackgroundIntPos, MinIndex and MaxIndex.
    ''' LoadViewportConfig reads the first 24 values in this same order, so the order here and the
    ''' read order there must change together.
    ''' </summary>
    Sub SaveViewSettings()
        'Version
        'Background color string Stack
        'Background color string Flare
        'Background color string Jacket
        'Background color string FillSide
        'Background color string Dimensions
        'Background color string StiffRing
        'Background color string GuyWires
        'Background color string Baseplate
        'Background color string Material
        'Background color string Thickness
        'Background color string Guide
        'Background color string Damper
        'Background color string GuyLug
        'Background color string StructFly
        'Background color string Ladder
        'Background color string Platform
        'Background color string Elevations
        'Background color string Breech
        'Background color string BackgroundTop
        'Background color string BackgroundBot
        'Background color string BackgroundInt

        Dim file As String

        Try
            ' Saves the caller's culture so it can be set back after writing.
            Dim myCultureInfo As CultureInfo = CultureInfo.CurrentCulture

            ' en-US formatting writes decimal numbers with a period. LoadViewportConfig reads
            ' under the same culture, so values such as 0.1 survive the round trip.
            Application.CurrentCulture = New CultureInfo("en-US")

            file = AppDataFileSetup.GetAppDataPath() & xIni
            FileOpen(1, file, OpenMode.Output, OpenAccess.Write)

            ' The version goes first. LoadViewportConfig reads it as a Single and treats any value
            ' below 1 as a file that starts directly with AverageValue.
            PrintLine(1, Trim(MecaLibrary.Meca_Version.Ver.VerNum))
            PrintLine(1, GlobalState.AverageValue)
            PrintLine(1, GlobalState.Offset)
            ' ToArgb gives a signed 32-bit integer; for example opaque black becomes -16777216.
            ' ReadColor rebuilds the color from that integer.
            PrintLine(1, ColorStack.ToArgb)
            PrintLine(1, ColorFlare.ToArgb)
            PrintLine(1, ColorJacket.ToArgb)
            PrintLine(1, GlobalState.HighlightColor.ToArgb)
            PrintLine(1, ColorDimension.ToArgb)
            PrintLine(1, ColorStiffRing.ToArgb)
            PrintLine(1, ColorGuyWires.ToArgb)
            PrintLine(1, ColorBaseplate.ToArgb)
            PrintLine(1, ColorMaterial.ToArgb)
            PrintLine(1, ColorThickness.ToArgb)
            PrintLine(1, ColorGuide.ToArgb)
            PrintLine(1, ColorDamper.ToArgb)
            PrintLine(1, ColorGuyLug.ToArgb)
            PrintLine(1, ColorStrucFlg.ToArgb)
            PrintLine(1, ColorLadder.ToArgb)
            PrintLine(1, ColorPlatform.ToArgb)
            PrintLine(1, ColorElevations.ToArgb)
            PrintLine(1, ColorBreech.ToArgb)
            PrintLine(1, ColorBackgroundTop.ToArgb)
            PrintLine(1, ColorBackgroundBot.ToArgb)
            PrintLine(1, ColorBackgroundInt.ToArgb)
            PrintLine(1, ColorBackgroundIntPos)
            'Haute
            PrintLine(1, GlobalState.MinIndex)
            'Large
            PrintLine(1, GlobalState.MaxIndex)

            Application.CurrentCulture = myCultureInfo
        Catch ex As Exception
            ' Logs message 92 and rethrows, so the caller decides how to handle the failed write.
            Classes_FileMgmt.mecalogappend(rsMessages(92))
            Throw ex
        End Try


        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes two lines to the rFraise file. The first is
    ''' "MinIndex*MaxIndex|MeanValue*StdDeviation" for the main window, and the second is
    ''' "RowCount*ColumnCount|MinimumValue*MaximumValue" for the output window. With defaults the first
    ''' line starts "606*806|".
    ''' </summary>
    Sub SaveWindowSize()
        Dim file As String
        Try
            ' The rFraise file holds two lines, one for each window, and LoadSizeSettings parses
            ' them.
            file = AppDataFileSetup.GetAppDataPath() & rFraise
            ' With no file yet, sizes that are still zero get their defaults first, so a new file
            ' does not store zeros.
            If Not MecaFileIO.FileExists(file) Then
                ApplyDefaultSizes()
            End If
            ' FreeFile returns a channel that is not in use. It is kept in the shared
            ' GlobalState.Priority so the Catch block can close it.
            GlobalState.Priority = FreeFile()
            FileOpen(GlobalState.Priority, file, OpenMode.Output, OpenAccess.Write)
            ' The '*' and '|' separators match the splitting in LoadSizeSettings. Example: the
            ' defaults give "606*806|0*0" when MeanValue and StdDeviation are zero.
            PrintLine(GlobalState.Priority, GlobalState.MinIndex.ToString & "*" & GlobalState.MaxIndex.ToString & "|" & GlobalState.MeanValue.ToString & "*" & GlobalState.StdDeviation.ToString)
            PrintLine(GlobalState.Priority, GlobalState.RowCount.ToString & "*" & GlobalState.ColumnCount.ToString & "|" & GlobalState.MinimumValue.ToString & "*" & GlobalState.MaximumValue.ToString)
            FileClose(GlobalState.Priority)
        Catch ex As Exception
            FileClose(GlobalState.Priority)
            Classes_FileMgmt.mecalogappend(rsMessages(394))
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Stores the text from GlobalState.PendingMessage on one line of the rForme file.
    ''' </summary>
    Sub SaveSingleValue()
        Dim file As String
        Try
            ' Creates or overwrites a single-line file. Any earlier content is lost because Output
            ' mode truncates the file.
            file = AppDataFileSetup.GetAppDataPath() & rForme
            If Not MecaFileIO.FileExists(file) Then
                ApplyDefaultSizes()
            End If
            GlobalState.Priority = FreeFile()
            FileOpen(GlobalState.Priority, file, OpenMode.Output, OpenAccess.Write)
            PrintLine(GlobalState.Priority, GlobalState.PendingMessage)
            FileClose(GlobalState.Priority)
        Catch ex As Exception
            FileClose(GlobalState.Priority)
            Classes_FileMgmt.mecalogappend(rsMessages(419))
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sets GlobalState.PendingMessage. When PendingValue is empty, the first value stored in
    ''' rForme is used. Otherwise PendingValue wins, whether or not the file exists. A file that is
    ''' missing or empty, with no override, leaves PendingMessage as it was.
    ''' </summary>
    Sub LoadSingleValue()
        ' open file containing default forme library path
        Dim file As String
        Try
            file = AppDataFileSetup.GetAppDataPath() & rForme
            If Not MecaFileIO.FileExists(file) Then
                ' Without a stored default the command-line value still applies.
                If PendingValue <> "" Then GlobalState.PendingMessage = PendingValue
                Exit Sub
            End If

            GlobalState.Priority = FreeFile()
            FileOpen(GlobalState.Priority, file, OpenMode.Input, OpenAccess.Default, OpenShare.Default)

            ' The file is opened in both branches. It is read only when there is no override.
            If PendingValue = "" Then
                If Not EOF(GlobalState.Priority) Then
                    ' Input needs a variable to write into. The current value is copied into a
                    ' local first, then the result is assigned back to PendingMessage.
                    Dim tmp_ As String = GlobalState.PendingMessage
                    Input(GlobalState.Priority, tmp_)
                    GlobalState.PendingMessage = tmp_
                End If
            Else
                GlobalState.PendingMessage = PendingValue
            End If

            FileClose(GlobalState.Priority)
        Catch ex As Exception
            FileClose(GlobalState.Priority)
            Classes_FileMgmt.mecalogappend("Error in LoadLastFormeLib" + vbLf)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Joins eleven GlobalState fields with '|' in a fixed order and encrypts them as one string.
    ''' LoadLicenseData splits them back in the same order, so a '|' inside a value would become a
    ''' field boundary when read.
    ''' </summary>
    Sub SaveLicenseData()
        Dim filePath As String
        Try
            filePath = AppDataFileSetup.GetAppDataPath() & rLastSavedDir
            If Not MecaFileIO.FileExists(filePath) Then
                File.Delete(filePath)
            End If

            GlobalState.Priority = FreeFile()
            FileOpen(GlobalState.Priority, filePath, OpenMode.Output, OpenAccess.Write)
            ' The field order must match the index order in LoadLicenseData, from Comment at index
            ' 0 to CreatedTicks at index 10.
            Dim text As String = IntegrationEncryption.Encrypt(GlobalState.Comment & "|" & GlobalState.Notes & "|" & GlobalState.Remarks & "|" & GlobalState.Label & "|" & GlobalState.Caption & "|" & GlobalState.Description & "|" & GlobalState.Title & "|" & GlobalState.Prefix & "|" & GlobalState.Suffix & "|" & GlobalState.Subtitle & "|" & GlobalState.CreatedTicks.ToString())
            PrintLine(GlobalState.Priority, text)
            FileClose(GlobalState.Priority)
        Catch ex As Exception
            FileClose(GlobalState.Priority)
            Classes_FileMgmt.mecalogappend("Error in SaveLastSaveddir")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Encrypts BackupName alone and writes it as one line of RParamProd. LoadKeyFile reads it
    ''' back.
    ''' </summary>
    Sub SaveKeyFile()
        Dim filePath As String
        Try
            filePath = AppDataFileSetup.GetAppDataPath() & RParamProd
            If Not MecaFileIO.FileExists(filePath) Then
                File.Delete(filePath)
            End If

            GlobalState.Priority = FreeFile()
            FileOpen(GlobalState.Priority, filePath, OpenMode.Output, OpenAccess.Write)
            Dim text As String = IntegrationEncryption.Encrypt(GlobalState.BackupName)
            PrintLine(GlobalState.Priority, text)
            FileClose(GlobalState.Priority)
        Catch ex As Exception
            FileClose(GlobalState.Priority)
            Classes_FileMgmt.mecalogappend("Error in SaveLastproddir")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Restores BackupName from RParamProd. A missing file clears it. An empty first line leaves it
    ''' unchanged. A value that decrypts to an empty string clears it.
    ''' </summary>
    Sub LoadKeyFile()
        Dim file As String
        Try
            file = AppDataFileSetup.GetAppDataPath() & RParamProd
            If Not MecaFileIO.FileExists(file) Then
                GlobalState.BackupName = ""
                Exit Sub
            End If

            GlobalState.Priority = FreeFile()
            FileOpen(GlobalState.Priority, file, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
            Dim tmp As String = ""
            If Not EOF(GlobalState.Priority) Then Input(GlobalState.Priority, tmp)
            If tmp.Length > 0 Then
                ' Decrypt must accept the text exactly as SaveKeyFile wrote it. Only the first
                ' value Input returns is decrypted.
                tmp = IntegrationEncryption.Decrypt(tmp)
                If tmp.Length < 0 Then GoTo endinput
                If String.IsNullOrEmpty(tmp) Then
                    GlobalState.BackupName = ""
                Else
                    GlobalState.BackupName = tmp
                End If
            End If
endinput:
            FileClose(GlobalState.Priority)
        Catch ex As Exception
            FileClose(GlobalState.Priority)
            Classes_FileMgmt.mecalogappend("Error in LoadLastproddir")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Restores the eleven fields that SaveLicenseData wrote. A missing file or an empty first line
    ''' leaves every field as it was.
    ''' </summary>
    Sub LoadLicenseData()
        Dim file As String
        Try
            file = AppDataFileSetup.GetAppDataPath() & rLastSavedDir
            If Not MecaFileIO.FileExists(file) Then
                Exit Sub
            End If

            GlobalState.Priority = FreeFile()
            FileOpen(GlobalState.Priority, file, OpenMode.Input, OpenAccess.Default, OpenShare.Default)

            Dim tmp As String = ""
            If Not EOF(GlobalState.Priority) Then Input(GlobalState.Priority, tmp)
            If tmp.Length > 0 Then
                tmp = IntegrationEncryption.Decrypt(tmp)
                Dim numbers As String() = New String(9) {"", "", "", "", "", "", "", "", "", ""}
                ' Each field is assigned only when the split produced that many parts. Example: a
                ' decrypted "a|b" sets Comment to "a" and Notes to "b", and the other nine fields
                ' keep their previous values.
                numbers = tmp.Split("|"c)
                If numbers.Length < 1 Then GoTo endinput
                ' Empty parts become "" and other parts are trimmed, so spaces around a value
                ' never come back from the file.
                If String.IsNullOrEmpty(numbers(0)) Then
                    GlobalState.Comment = ""
                Else
                    GlobalState.Comment = numbers(0).Trim()
                End If

                If numbers.Length < 2 Then GoTo endinput
                If String.IsNullOrEmpty(numbers(1)) Then
                    GlobalState.Notes = ""
                Else
                    GlobalState.Notes = numbers(1).Trim()
                End If

                If numbers.Length < 3 Then GoTo endinput
                If String.IsNullOrEmpty(numbers(2)) Then
                    GlobalState.Remarks = ""
                Else
                    GlobalState.Remarks = numbers(2).Trim()
                End If

                If numbers.Length < 4 Then GoTo endinput
                If String.IsNullOrEmpty(numbers(3)) Then
                    GlobalState.Label = ""
                Else
                    GlobalState.Label = numbers(3).Trim()
                End If

                If numbers.Length < 5 Then GoTo endinput
                If String.IsNullOrEmpty(numbers(4)) Then
                    GlobalState.Caption = ""
                Else
                    GlobalState.Caption = numbers(4).Trim()
                End If

                If numbers.Length < 6 Then GoTo endinput
                If String.IsNullOrEmpty(numbers(5)) Then
                    GlobalState.Description = ""
                Else
                    GlobalState.Description = numbers(5).Trim()
                End If

                If numbers.Length < 7 Then GoTo endinput
                If String.IsNullOrEmpty(numbers(6)) Then
                    GlobalState.Title = ""
                Else
                    GlobalState.Title = numbers(6).Trim()
                End If

                If numbers.Length < 8 Then GoTo endinput
                If String.IsNullOrEmpty(numbers(7)) Then
                    GlobalState.Prefix = ""
                Else
                    GlobalState.Prefix = numbers(7).Trim()
                End If

                If numbers.Length < 9 Then GoTo endinput
                If String.IsNullOrEmpty(numbers(8)) Then
                    GlobalState.Suffix = ""
                Else
                    GlobalState.Suffix = numbers(8).Trim()
                End If

                If numbers.Length < 10 Then GoTo endinput
                If String.IsNullOrEmpty(numbers(9)) Then
                    GlobalState.Subtitle = ""
                Else
                    GlobalState.Subtitle = numbers(9).Trim()
                End If

                If numbers.Length < 11 Then GoTo endinput
                If String.IsNullOrEmpty(numbers(10)) Then
                    GlobalState.CreatedTicks = ""
                Else
                    GlobalState.CreatedTicks = numbers(10).Trim()
                End If

            End If
' Short records jump here, so the channel is closed on every path that does not throw.
endinput:
            FileClose(GlobalState.Priority)
        Catch ex As Exception
            FileClose(GlobalState.Priority)
            Classes_FileMgmt.mecalogappend("Error in LoadLastitems")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Copies the arguments into the GlobalState fields that SaveLicenseData serializes. summary
    ''' goes into Title and details into Subtitle. Nothing is written to disk; SaveLicenseData must
    ''' be called afterwards to persist the values.
    ''' </summary>
    Sub SetLicenseData(comment As String, notes As String, remarks As String, label As String, caption As String, description As String, summary As String, prefix As String, suffix As String, details As String, createdTicks As Long)
        GlobalState.Comment = comment
        GlobalState.Notes = notes
        GlobalState.Remarks = remarks
        GlobalState.Label = label
        GlobalState.Caption = caption
        GlobalState.Description = description
        GlobalState.Title = summary
        GlobalState.Prefix = prefix
        GlobalState.Suffix = suffix
        GlobalState.Subtitle = details
        GlobalState.CreatedTicks = createdTicks
    End Sub

    ''' <summary>
    ''' Fills in default sizes only for a window whose values are all zero. The main window gets 606
    ''' high by 806 wide, and only when MinIndex, MaxIndex, MinimumValue and MaximumValue are all zero.
    ''' The output window gets RowCount 530 and ColumnCount 1011 when both are zero.
    ''' </summary>
    Sub ApplyDefaultSizes()
        Try
            If GlobalState.MinIndex = 0 AndAlso GlobalState.MaxIndex = 0 AndAlso GlobalState.MinimumValue = 0.0R AndAlso GlobalState.MaximumValue = 0.0R Then
                If GlobalState.MinIndex = 0 Then
                    GlobalState.MinIndex = 606
                End If
                If GlobalState.MaxIndex = 0 Then
                    GlobalState.MaxIndex = 806
                End If
                ' Height is passed first and width second, the same order LoadSizeSettings and
                ' LoadViewportConfig use.
                SetMaximumSize(GlobalState.MinIndex, GlobalState.MaxIndex)
            End If
            If GlobalState.RowCount = 0 AndAlso GlobalState.ColumnCount = 0 Then
                If GlobalState.RowCount = 0 Then
                    GlobalState.RowCount = 530
                End If
                If GlobalState.ColumnCount = 0 Then
                    GlobalState.ColumnCount = 1011
                End If
                ' Applies the output-window size as soon as both values are set, so the window
                ' uses the defaults straight away.
                SetOutMaximumSize(GlobalState.RowCount, GlobalState.ColumnCount)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reads the two rFraise lines, "MinIndex*MaxIndex|MeanValue*StdDeviation" and
    ''' "RowCount*ColumnCount|MinimumValue*MaximumValue". Example: "800*1000|10*20" sets MinIndex
    ''' 800, MaxIndex 1000, MeanValue 10 and StdDeviation 20. Zero sizes fall back to their
    ''' defaults, and the file is rewritten whenever a default was used. A missing file gets
    ''' defaults and is created.
    ''' </summary>
    Sub LoadSizeSettings()
        Dim founderror As Boolean
        Dim file As String
        Dim text As String = ""
        Dim text2 As String = ""
        Dim coo2 As String() = New String(1) {"", ""}
        Dim coo1 As String() = New String(1) {"", ""}
        Dim coos1 As String() = New String(1) {"", ""}
        Dim coow As String() = New String(1) {"", ""}
        Dim tmp As String() = New String(1) {"", ""}
        Try
            file = AppDataFileSetup.GetAppDataPath() & rFraise
            If Not MecaFileIO.FileExists(file) Then
                ApplyDefaultSizes()
                SaveWindowSize()
                Exit Sub
            End If
            founderror = False
            GlobalState.Priority = FreeFile()
            FileOpen(GlobalState.Priority, file, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
            ' Input reads an unquoted string up to a comma or the end of the line. The saved lines
            ' contain no commas, so each call returns a whole line.
            If Not EOF(GlobalState.Priority) Then Input(GlobalState.Priority, text)
            If Not EOF(GlobalState.Priority) Then Input(GlobalState.Priority, text2)
            ' The file is closed before parsing so that SaveWindowSize can reopen it later in this
            ' method.
            FileClose(GlobalState.Priority)
            tmp = text.Split("|"c)         ' PArtie 1: Max
            If tmp.Length > 0 Then
                ' Split always returns at least one element. An empty line therefore gives one
                ' empty part, both sizes become 0, and both are replaced by defaults below.
                If String.IsNullOrEmpty(tmp(0)) Then
                    GlobalState.MinIndex = 0
                    GlobalState.MaxIndex = 0
                Else
                    coo1 = tmp(0).Split("*"c)
                    If coo1.Length > 0 Then
                        If String.IsNullOrEmpty(coo1(0)) Then
                            GlobalState.MinIndex = 0
                        Else
                            ' Int32.Parse throws on text that is not a whole number, such as
                            ' "80.5". That sends control to the Catch block.
                            GlobalState.MinIndex = CInt(Int32.Parse(coo1(0).Trim()))
                        End If
                    End If
                    If coo1.Length > 1 Then
                        If String.IsNullOrEmpty(coo1(1)) Then
                            GlobalState.MaxIndex = 0
                        Else
                            GlobalState.MaxIndex = CInt(Int32.Parse(coo1(1).Trim()))
                        End If
                    End If
                End If
            End If
            If tmp.Length > 1 Then
                If String.IsNullOrEmpty(tmp(1)) Then
                    GlobalState.MeanValue = 0
                    GlobalState.StdDeviation = 0
                Else
                    coos1 = tmp(1).Split("*"c)
                    If coos1.Length > 0 Then
                        If String.IsNullOrEmpty(coos1(0)) Then
                            GlobalState.MeanValue = 0
                        Else
                            GlobalState.MeanValue = CInt(Int32.Parse(coos1(0).Trim()))
                            ' A negative value is clamped to 0. Example: "-5" is stored as 0.
                            If GlobalState.MeanValue < 0 Then
                                GlobalState.MeanValue = 0
                            End If
                        End If
                    End If
                    If coo1.Length > 1 Then
                        If String.IsNullOrEmpty(coos1(1)) Then
                            GlobalState.StdDeviation = 0
                        Else
                            GlobalState.StdDeviation = CInt(Int32.Parse(coos1(1).Trim()))
                            If GlobalState.StdDeviation < 0 Then
                                GlobalState.StdDeviation = 0
                            End If
                        End If
                    End If
                End If
            End If
            '
            ' PArtie 2 : out
            '
            tmp = text2.Split("|"c)
            ' The second line has the same layout for the output window:
            ' RowCount*ColumnCount|MinimumValue*MaximumValue.
            If tmp.Length > 0 Then
                If String.IsNullOrEmpty(tmp(0)) Then
                    GlobalState.RowCount = 0
                    GlobalState.ColumnCount = 0
                Else
                    coo2 = tmp(0).Split("*"c)
                    If coo1.Length > 0 Then
                        If String.IsNullOrEmpty(coo2(0)) Then
                            GlobalState.RowCount = 0
                        Else
                            GlobalState.RowCount = CInt(Int32.Parse(coo2(0).Trim()))
                        End If
                    End If
                    If coo2.Length > 1 Then
                        If String.IsNullOrEmpty(coo2(1)) Then
                            GlobalState.ColumnCount = 0
                        Else
                            GlobalState.ColumnCount = CInt(Int32.Parse(coo2(1).Trim()))
                        End If
                    End If
                End If
            End If
            If tmp.Length > 1 Then
                If String.IsNullOrEmpty(tmp(1)) Then
                    GlobalState.MinimumValue = 0
                    GlobalState.MaximumValue = 0
                Else
                    coow = tmp(1).Split("*"c)
                    If coos1.Length > 0 Then
                        If String.IsNullOrEmpty(coow(0)) Then
                            GlobalState.MinimumValue = 0
                        Else
                            GlobalState.MinimumValue = CInt(Int32.Parse(coow(0).Trim()))
                            If GlobalState.MinimumValue < 0 Then
                                GlobalState.MinimumValue = 0
                            End If
                        End If
                    End If
                    If coo1.Length > 1 Then
                        If String.IsNullOrEmpty(coow(1)) Then
                            GlobalState.MaximumValue = 0
                        Else
                            GlobalState.MaximumValue = CInt(Int32.Parse(coow(1).Trim()))
                            If GlobalState.MaximumValue < 0 Then
                                GlobalState.MaximumValue = 0
                            End If
                        End If
                    End If
                End If
            End If
            '
            '   Set Size
            '
            If GlobalState.MinIndex = 0 Then
                ' A zero here means the size was missing, empty or written as 0. The default is
                ' used, and founderror marks the file to be rewritten.
                GlobalState.MinIndex = 606
                founderror = True
            End If
            If GlobalState.MaxIndex = 0 Then
                GlobalState.MaxIndex = 806
                founderror = True
            End If
            ' Both sizes are applied even when only one of them was defaulted.
            SetMaximumSize(GlobalState.MinIndex, GlobalState.MaxIndex)
            If GlobalState.RowCount = 0 Then
                GlobalState.RowCount = 530
                founderror = True
            End If
            If GlobalState.ColumnCount = 0 Then
                GlobalState.ColumnCount = 1011
                founderror = True
            End If
            SetOutMaximumSize(GlobalState.RowCount, GlobalState.ColumnCount)
            ' Rewriting only when a default was used keeps a valid file untouched on a normal
            ' start.
            If founderror = True Then SaveWindowSize()
        Catch ex As Exception
            FileClose(GlobalState.Priority)
            ' ApplyDefaultSizes fills only zero sizes. Values parsed before the failure are kept,
            ' and the result is saved.
            Call ApplyDefaultSizes()
            SaveWindowSize()
        End Try
    End Sub


    Sub SkipStep(index As Integer)

    End Sub

    ''' <summary>
    ''' Loads the view colors from xIni and applies them to the given viewport. A missing file gets
    ''' default colors and is created through SaveViewSettings. The window sizes applied here come
    ''' from GlobalState, not from this file. The three values after the colors are written by
    ''' SaveViewSettings but not read here.
    ''' </summary>
    Sub LoadViewportConfig(ByRef e As ViewportLayout)
        ' Static locals keep their values between calls. fileNumber is set again from FreeFile on
        ' each read.
        Static fileNumber As Short
        Static version As Single
        Dim file As String
        file = AppDataFileSetup.GetAppDataPath() & xIni
        Dim myCultureInfo As CultureInfo = CultureInfo.CurrentCulture

        ' Matches the culture SaveViewSettings writes with, so decimal values written with a
        ' period parse correctly.
        Application.CurrentCulture = New CultureInfo("en-US")   'en_US

        If Not MecaFileIO.FileExists(file) Then
            ApplyDefaultColors(e)
            SaveViewSettings()
            Exit Sub
        Else
            Try
                fileNumber = CShort(FreeFile())
                FileOpen(CInt(fileNumber), file, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
                Input(CInt(fileNumber), version)

                ' A first value below 1 is taken as AverageValue itself, as in a file with no
                ' version line. Example: a file starting "0.5" gives AverageValue 0.5, and the
                ' next value is read as Offset.
                If version < 1 Then
                    GlobalState.AverageValue = version
                Else
                    Input(CInt(fileNumber), GlobalState.AverageValue)
                End If
                Input(CInt(fileNumber), GlobalState.Offset)


                'Background color string Stack
                'Background color string Flare
                'Background color string Jacket
                'Background color string FillSide
                'Background color string Dimensions
                'Background color string StiffRing
                'Background color string GuyWires
                'Background color string Baseplate
                'Background color string Material
                'Background color string Thickness
                'Background color string Guide
                'Background color string Damper
                'Background color string GuyLug
                'Background color string StructFly
                'Background color string Ladder
                'Background color string Platform
                'Background color string Elevations
                'Background color string Breech
                'Background color string BackgroundTop
                'Background color string BackgroundBot
                'Background color string BackgroundInt

                ColorStack = ReadColor(fileNumber)
                ColorFlare = ReadColor(fileNumber)
                ColorJacket = ReadColor(fileNumber)
                GlobalState.HighlightColor = ReadColor(fileNumber)
                ColorDimension = ReadColor(fileNumber)
                ColorStiffRing = ReadColor(fileNumber)
                ColorGuyWires = ReadColor(fileNumber)
                ColorBaseplate = ReadColor(fileNumber)
                ColorMaterial = ReadColor(fileNumber)
                ColorThickness = ReadColor(fileNumber)
                ColorGuide = ReadColor(fileNumber)
                ColorDamper = ReadColor(fileNumber)
                ColorGuyLug = ReadColor(fileNumber)
                ColorStrucFlg = ReadColor(fileNumber)
                ColorLadder = ReadColor(fileNumber)
                ColorPlatform = ReadColor(fileNumber)
                ColorElevations = ReadColor(fileNumber)
                ColorBreech = ReadColor(fileNumber)
                ColorBackgroundTop = ReadColor(fileNumber)
                ColorBackgroundBot = ReadColor(fileNumber)
                ColorBackgroundInt = ReadColor(fileNumber)

                ' Applies the colors just read before the window sizes are set.
                SetBackgroundColor(e)

                SetMaximumSize(GlobalState.MinIndex, GlobalState.MaxIndex)
                SetOutMaximumSize(GlobalState.RowCount, GlobalState.ColumnCount)


                ' Whatever the file held, AverageValue and Offset end at 0.1 and 20.0, the same
                ' values ApplyDefaultColors uses when they are zero.
                GlobalState.AverageValue = 0.1 : GlobalState.Offset = 20.0

                Application.CurrentCulture = myCultureInfo
            Catch ex As Exception
                ' On any read or parse error, the message is logged with the exception text. The
                ' default colors are applied, and the current main-form height and width are kept.
                ' The file is then rewritten so the next start reads a complete file.
                Classes_FileMgmt.mecalogappend(rsMessages(408) + ex.Message)
                ApplyDefaultColors(e)
                FileClose(fileNumber)

                GlobalState.MaxIndex = My.Forms.Mainmenu.Size.Width
                GlobalState.MinIndex = My.Forms.Mainmenu.Size.Height
                SaveViewSettings()
                Exit Sub
            End Try
            FileClose(fileNumber)
        End If
    End Sub

    ''' <summary>
    ''' Reads the next value from the open channel as an ARGB integer. Example: "-16777216" becomes
    ''' opaque black. Text that is not numeric or is out of range throws; the error is logged with
    ''' message 410 and rethrown to the caller's Catch.
    ''' </summary>
    Public Function ReadColor(LocateInput As Integer) As Color
        Dim tmp As String = ""
        Try
            Input(LocateInput, tmp)
            Return Color.FromArgb(CInt(tmp.ToString()))
        Catch ex As Exception
            Classes_FileMgmt.mecalogappend(rsMessages(410))

            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Sets every view color to a fixed default and pushes them to the viewport through
    ''' SetBackgroundColor. LoadViewportConfig calls it when xIni is missing or unreadable.
    ''' </summary>
    Public Sub ApplyDefaultColors(ByRef e As ViewportLayout)
        '---- Paramètres exclu de la sauvegarde ini----
        If GlobalState.AverageValue = Nothing Then GlobalState.AverageValue = 0.1
        ' For numeric fields, comparing with Nothing tests for zero. Only a zero AverageValue or
        ' Offset is replaced; values that are already set are kept.
        If GlobalState.Offset = Nothing Then GlobalState.Offset = 20.0
        ' Hauteur et Largeur du main exclus de la sauvegarde du ini

        ' Background color
        ColorStack = Color.LightGray
        ColorFlare = Color.Red
        ColorJacket = Color.LightYellow
        GlobalState.HighlightColor = Color.Black
        ColorDimension = Color.DarkGreen
        ColorStiffRing = Color.Magenta
        ColorGuyWires = Color.Coral
        ColorBaseplate = Color.Cyan
        ColorMaterial = Color.DarkBlue
        ColorThickness = Color.DarkRed
        ColorGuide = Color.Blue
        ColorDamper = Color.Fuchsia
        ColorGuyLug = Color.Crimson
        ColorStrucFlg = Color.Aquamarine
        ColorLadder = Color.Gold
        ColorPlatform = Color.Goldenrod
        ColorElevations = Color.Black
        ColorBreech = Color.Coral
        ' The bottom and top background colors get the same value.
        ColorBackgroundBot = Color.FromArgb(255, 152, 185, 206)
        ColorBackgroundTop = Color.FromArgb(255, 152, 185, 206)
        ColorBackgroundInt = Color.White
        ' ColorBackgroundIntPos is not read back by LoadViewportConfig. The value set here stays
        ' in effect until SaveViewSettings writes it.
        ColorBackgroundIntPos = 0.2

        ' Applies the new colors to the viewport at once, so the defaults show without a reload.
        SetBackgroundColor(e)

    End Sub

  End Module
End Namespace
