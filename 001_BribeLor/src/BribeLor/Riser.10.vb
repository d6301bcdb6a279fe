' Loads and saves a riser project file, either by converting a file that begins with a VERSION
' field or by reading or writing one section after another through a single stream. FileIO first
' opens the file under a numbered file handle just to inspect its first field. A file that starts
' with VERSION goes to LoadFile_v5295 and may be written back under a new name. Any other file is
' passed, through one StreamReader or StreamWriter, to the version, general, project, settings,
' lift, deflection, code, viewport, riser, load-combination, elevation and checkout sections in a
' fixed order that is the same for both directions. State is shared through GlobalState
' (OutputPath, IsSimulating, Priority, IsAutoSave) and through module values such as Units,
' Stack_Ht, RefElevs and Ver. Errors are logged with autosave turned off during simulation and
' rethrown otherwise.
Option Strict Off
Option Explicit On

Imports System.IO

Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.Meca_Version
Imports MecaLibrary.Meca_RefElevs

Imports AppState
Imports ErrorLogging
Imports ViewSettings
Imports FileImport

Namespace BribeLor
    Partial Public Module Riser

        Partial Public Class clsRiser_Collection
            Inherits CollectionBase

            ''' <summary>
            ''' Entry point for opening and saving a file. Extract, TopEl and BotEl are passed on to
            ''' each riser and to the reference-elevation section, while the general section gets
            ''' TopEl and a bottom elevation of 0.
            ''' </summary>
            Public Sub FileIO(ByVal ReadOrWrite As String, Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0.0, Optional ByVal BotEl As Double = 0.0)
                ' Extract should be passed for stack extracts, members, baseplate
                'assume reading or writing is to occur
                Dim VersionText As String = ""
                ' Numbered handle used only to inspect the file; it is closed again before the
                ' stream-based sections run.
                Dim filenum As Integer
                Dim TestString As String = ""
                Dim VersionRead As Integer

                Try
                    'check for new file
                    ReadOrWrite = UCase(ReadOrWrite)
                    ' The sections below know only READ and WRITE; the callers also say "open",
                    ' "SAVEFILE", "SAVERiserCollection" and so on: a SAVE... writes, any other reads.
                    If Left(ReadOrWrite, 4) = "SAVE" Then ReadOrWrite = "WRITE"
                    If ReadOrWrite <> "WRITE" Then ReadOrWrite = "READ"

                    ' With no path, or the NO_FILE marker, nothing is opened and the user is told
                    ' to open or define a file.
                    If Len(GlobalState.OutputPath) = 0 Or GlobalState.OutputPath = "NO_FILE" Then
                        MsgBox("Open or define a *.mfd file to continue.")
                        Exit Sub
                    End If
                    'find next free file number
                    filenum = FreeFile()

                    'open file
                    If GlobalState.OutputPath <> "NEW_FILE" Then
                        If ReadOrWrite = "WRITE" Then
                            FileClose(filenum)
                            ' Opening for output empties the existing file before anything is
                            ' written; the StreamWriter below then writes the new contents.
                            FileOpen(filenum, GlobalState.OutputPath, OpenMode.Output, OpenAccess.Write)

                            'write version number
                            VersionText = Ver.VerNum()
                        Else
                            FileOpen(filenum, GlobalState.OutputPath, OpenMode.Input, OpenAccess.Read)
                            'initialize the version number variable
                            'read version number
                            Input(filenum, TestString)
                            ' A file whose first field is VERSION takes the conversion path below
                            ' and always returns early. Any other file is rewound and falls
                            ' through to the section reader.
                            If Trim(UCase(TestString)) = "VERSION" Then
                                Input(filenum, TestString)
                                ' The field after VERSION becomes Ver.ReadVer; for example, a
                                ' second field of 5295 sets ReadVer to 5295.
                                VersionRead = Int(TestString)
                                FileClose(filenum)
                                'reset read version variable
                                Ver.ReadVer = VersionRead

                                Dim fn As String = ""

                                ' Interactive sessions ask before converting; batch simulation
                                ' names the converted file itself and never shows a dialog.
                                If GlobalState.IsSimulating = False Then
                                    'just open the specified file
                                    '--------------------------------------------------------------------
                                    Dim DialogChoice As New DialogResult
                                    DialogChoice = MessageBox.Show("Do you want to save the old file as a back up copy?", _
                                                                "Saving Files", MessageBoxButtons.YesNo)

                                    If DialogChoice = Windows.Forms.DialogResult.Yes Then
                                        'Save current file as xxx_old
                                        fn = GlobalState.OutputPath.Clone
                                        ' Strips the last four characters (the extension) and
                                        ' appends the current version, so "job.mfd" becomes
                                        ' "job_N.mfd", where N is Ver.VerNum().
                                        fn = Mid(GlobalState.OutputPath, 1, Len(GlobalState.OutputPath) - 4) & "_" & Ver.VerNum().ToString & ".mfd"

                                        Dim dlg As New SaveFileDialog()
                                        dlg.Filter = "MFD Files (*.mfd)|*.mfd"
                                        dlg.FileName = fn
                                        ' If the dialog is cancelled, fn keeps the proposed name
                                        ' and the converted data is still written there.
                                        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                            fn = dlg.FileName
                                        End If

                                        ' Loads from the original path before OutputPath is
                                        ' switched, so the original file stays as it was and the
                                        ' recursive WRITE puts the loaded data into fn, which
                                        ' becomes the current file.
                                        LoadFile_v5295(GlobalState.OutputPath, VersionRead, List)
                                        GlobalState.OutputPath = fn
                                        If Len(GlobalState.OutputPath) <> 0 Or GlobalState.OutputPath <> "NO_FILE" Then
                                            FileIO("WRITE")
                                        End If
                                    Else
                                        ' Answering No loads the data but keeps the original path
                                        ' and writes nothing.
                                        LoadFile_v5295(GlobalState.OutputPath, VersionRead, List)
                                    End If
                                    Exit Sub

                                Else
                                    'create new file name for batch process
                                    '--------------------------------------------------------------------
                                    fn = GlobalState.OutputPath.Clone
                                    ' The batch output name gets a "_conv" suffix, so "job.mfd"
                                    ' becomes "job_N_conv.mfd".
                                    fn = Mid(GlobalState.OutputPath, 1, Len(GlobalState.OutputPath) - 4) & "_" & Ver.VerNum().ToString & "_conv.mfd"

                                    ' Mid over the full length returns the whole name, so this
                                    ' only appends "_" and the version.
                                    GlobalState.FileNameNew = Mid(GlobalState.FileNameNew, 1, Len(GlobalState.FileNameNew)) & "_" & Ver.VerNum().ToString

                                    LoadFile_v5295(GlobalState.OutputPath, VersionRead, List)
                                    ' The converted file is written only when that name is free;
                                    ' the following READ then reloads whatever OutputPath now
                                    ' names.
                                    If File.Exists(fn) = False Then
                                        GlobalState.OutputPath = fn
                                        FileIO("WRITE")
                                    End If
                                    FileIO("READ")
                                    Exit Sub
                                End If
                            Else
                                ' Rewinds to the first record so that nothing is lost from the
                                ' probe before the stream reader takes over.
                                Seek(filenum, 1)
                            End If
                        End If
                    Else
                        ' For the NEW_FILE marker no file is opened under a handle; 99 is stored
                        ' instead and is what Priority later holds.
                        filenum = 99
                    End If

                    'initialize the read file as current file
                    Seek(filenum, 1)
                    Cursor.Current = Cursors.WaitCursor
                    Seek(filenum, 1)

                    If Len(GlobalState.OutputPath) = 0 Or GlobalState.OutputPath = "NO_FILE" Then
                        MsgBox("Open or define a *.mfd file to continue.")
                        Exit Sub
                    End If

                    Seek(filenum, 1)

                    Seek(filenum, 1)

                Catch ex As System.Exception
                    ' In simulation the error is only logged and execution continues into the
                    ' stream section below; interactive sessions receive the exception.
                    If GlobalState.IsSimulating Then
                        ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                        GlobalState.IsAutoSave = False
                    Else
                        Throw ex
                    End If
                End Try

                '----------------------------------------------------------------
                GlobalState.Priority = filenum
                Seek(filenum, 1)
                ' The probe handle is released here, before a StreamReader or StreamWriter is
                ' opened on the same path.
                FileClose(filenum)

                '------------------------------------------------------------
                'set up a file reader
                Dim objSW As StreamWriter = Nothing
                Dim objSR As StreamReader = Nothing
                ' Exactly one of the two streams is created, and every section routine receives
                ' both, with the unused one left as Nothing.
                If ReadOrWrite = "WRITE" Then
                    objSW = New StreamWriter(GlobalState.OutputPath)
                Else
                    objSR = New StreamReader(GlobalState.OutputPath)
                End If

                'version
                FileIO_Version(objSR, objSW, ReadOrWrite)

                'general data
                FileIO_General(objSR, objSW, ReadOrWrite, Extract, TopEl, 0)

                'project information
                ProjInfo.FileIO(objSR, objSW, ReadOrWrite)

                'design settings
                Settings.FileIO(objSR, objSW, ReadOrWrite)

                'lift definitions
                Lift.FileIO(objSR, objSW, ReadOrWrite)

                'deflection criteria
                Defl_Criteria.FileIO(objSR, objSW, ReadOrWrite)

                'design codes
                Codes.FileIO(objSR, objSW, ReadOrWrite, False, 0.0, 0.0)

                'Change Viewport Units
                chg_MainViewport.FileIO("Change_Viewport", objSR, objSW, ReadOrWrite)

                'stack variables
                Dim numRisers As Integer
                ' On write the real count is stored; on read the count is only used to decide how
                ' many risers to create.
                If ReadOrWrite = "WRITE" Then
                    numRisers = List.Count
                    LineIO(objSR, objSW, ReadOrWrite, "Num_Risers", numRisers, 1)
                Else
                    List.Clear()
                    LineIO(objSR, objSW, ReadOrWrite, "Num_Risers", numRisers, 1)
                    ' Together with the next line, any count of 0 or more produces exactly one
                    ' riser, so a file stating 3 still loads one riser; a negative count creates
                    ' none.
                    If numRisers = 0 Then numRisers = 1 'defaults to 1 if not defined
                    If numRisers > 0 Then numRisers = 1
                    For i = 0 To numRisers - 1
                        Dim Riser_Point = New Riser.clsRiser
                        List.Add(Riser_Point)
                    Next
                End If

                ' The stack height starts from zero on each read before the riser sections run;
                ' writing leaves it unchanged.
                If ReadOrWrite = "READ" Then Stack_Ht = 0

                'for each riser
                For i = 0 To List.Count - 1
                    'pass riser number to riser class
                    Dim chvar As String
                    ' Each riser's section is labelled from its index, starting at 0.
                    chvar = "Riser_" & StrInt(i)
                    Dim clsRiser_Inst As clsRiser = List(i)
                    clsRiser_Inst.FileIO(chvar, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)

                Next i

                'load comes here

                LoadCombos.FileIO(objSR, objSW, ReadOrWrite)

                'do elevations last
                Dim objSR_El As New clsRefElevs
                ' On write the section works on a clone of the current elevations; on read it
                ' fills a fresh object. In both cases the result replaces RefElevs afterwards.
                If ReadOrWrite = "WRITE" Then objSR_El = RefElevs.Clone
                ' Cutoff Riser #, reference elevations
                objSR_El.FileIO(objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                RefElevs = objSR_El.Clone

                'checkout collection
                If CheckOut IsNot Nothing And ReadOrWrite = "WRITE" Then
                    ' The checkout record is only ever written; a read never consumes this
                    ' section.
                    CheckOut.FileIO("CheckoutRecord", objSR, objSW, ReadOrWrite)
                End If

                '----------------------------------------------------------------
                Try
                    ' Releases the number stored in Priority, then the one stream that was opened,
                    ' before the window size and view settings are saved.
                    FileClose(GlobalState.Priority)
                    If ReadOrWrite = "READ" Then
                        objSR.Close()
                    Else
                        objSW.Close()
                    End If

                    Cursor.Current = Cursors.Default
                    ' The main window's width goes into MaxIndex and its height into MinIndex.
                    GlobalState.MaxIndex = My.Forms.Mainmenu.Size.Width
                    GlobalState.MinIndex = My.Forms.Mainmenu.Size.Height
                    ViewSettings2.SaveViewSettings()
                    ViewSettings2.SaveRecentFiles()

                Catch ex As System.Exception
                    FileClose(filenum)
                    If GlobalState.IsSimulating Then
                        ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                        GlobalState.IsAutoSave = False
                    Else
                        Throw ex
                    End If
                End Try

            End Sub

            ''' <summary>
            ''' Handles only the unit label, read into or written from the module's Units value,
            ''' with "US" passed as its default.
            ''' </summary>
            Public Sub FileIO_General(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, _
                          ByVal ReadOrWrite As String, _
                          ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double)


                Try
                    'units label
                    LineIO(objSR, objSW, ReadOrWrite, "Unit_Label", Units, "US")

                Catch ex As System.Exception
                    If GlobalState.IsSimulating Then
                        ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                        GlobalState.IsAutoSave = False
                    Else
                        Throw ex
                    End If
                End Try
            End Sub

            ''' <summary>
            ''' Must run first in the stream sequence, since it handles the file's first section.
            ''' </summary>
            Public Sub FileIO_Version(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)


                Try
                    If ReadOrWrite = "READ" Then
                        ' this just reads the version number
                        LineIO(objSR, objSW, ReadOrWrite, "Version", Ver.ReadVer, 0)
                        ' A file stamped 5261 is treated as version 5313 from here on.
                        If Ver.ReadVer = 5261 Then Ver.ReadVer = 5313
                    Else
                        LineIO(objSR, objSW, ReadOrWrite, "Version", Ver.VerNum(), 0)
                    End If

                Catch ex As System.Exception
                    If GlobalState.IsSimulating Then
                        ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                        GlobalState.IsAutoSave = False
                    Else
                        Throw ex
                    End If
                End Try
            End Sub

            Public Sub FileIO_ChgViewport(ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)
            End Sub

            ''' <summary>
            ''' Scans a file for its stack height and unit label only, using a numbered handle
            ''' rather than the stream sections, and sets Stack_Ht and Units.
            ''' </summary>
            Public Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)
                Dim TextLine As String
                Dim Status As Short

                Try
                    Dim filenum As Integer = FreeFile()
                    FileOpen(filenum, filename, OpenMode.Input)
                    Seek(filenum, 1)

                    'find the stack height
                    FileImportHelpers.SeekLineMatching(filenum, "Stack_Height", Status)
                    ' A status of 99 is treated as no match, and then the file is simply closed.
                    If Status <> 99 Then
                        ' Skips lines that begin with an apostrophe after trimming, so the first
                        ' non-comment line after the match holds the height.
                        Do
                            TextLine = LineInput(filenum)
                            TextLine = LTrim(RTrim(TextLine))
                        Loop While Left(TextLine, 1) = "'"

                        ' Val reads the leading number of the line, so "250 ft" yields 250, and a
                        ' line that does not start with a number yields 0.
                        Dim StackHeight As Double = Val(TextLine)
                        Stack_Ht = StackHeight
                        ' This check uses Units as it stood before this file's unit label is read
                        ' below. When it fails, the method exits with Stack_Ht already set and
                        ' Units left unread.
                        If GlobalState.IsLicensed Then
                            If Units = "US" And StackHeight <> 250 Then
                                MsgBox("The stack height is limited to 250 for this license.")
                                FileClose(filenum)
                                Exit Sub
                            End If
                        End If
                        Stack_Ht = StackHeight

                        'find the units label
                        Seek(filenum, 1)
                        ' Searching again from the start means the unit label is found regardless
                        ' of where it sits relative to the stack height.
                        FileImportHelpers.SeekLineMatching(filenum, "Unit_Label", Status)
                        If Status <> 99 Then
                            ' One line is consumed before the label value is read as the next
                            ' input field.
                            TextLine = LineInput(filenum)
                            Input(filenum, Units)
                            Units = UCase(Units)
                            ' The label is upper-cased first, so "si" becomes "SI", while any
                            ' value other than US or SI, such as "metric", falls back to "US".
                            If Units <> "US" And Units <> "SI" Then Units = "US"
                        End If
                        FileClose(filenum)
                    Else
                        FileClose(filenum)
                    End If

                Catch ex As System.Exception
                    If GlobalState.IsSimulating Then
                        ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                        GlobalState.IsAutoSave = False
                    Else
                        Throw ex
                    End If
                End Try
            End Sub

            ''' <summary>
            ''' Appends one line to the box; the text is padded with trailing spaces and ended with
            ''' a line feed (Chr(10)) only, not a carriage return.
            ''' </summary>
            Public Sub LineNewLine(ByVal box As RichTextBox, ByVal Text As String)

                Try
                    Dim TextLength As Integer = box.TextLength

                    Text = Text & "                      " & Chr(10)
                    box.AppendText(Text)
                    Dim TextLength2 As Integer = box.TextLength

                Catch ex As System.Exception
                    If GlobalState.IsSimulating Then
                        ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                        GlobalState.IsAutoSave = False
                    Else
                        Throw ex
                    End If
                End Try
            End Sub

        End Class

    End Module
End Namespace
