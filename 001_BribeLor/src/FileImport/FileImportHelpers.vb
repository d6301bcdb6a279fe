' Helpers for file import that queue riser file I/O for names with a given ending, start an
' external command on a file, and move an open file forward to a tagged line. The private fields
' are scratch state used only by SeekLineMatching. Callers must open the file number before
' seeking, and then read on from where the seek leaves it.
Option Explicit On
Option Infer Off
Imports BribeLor
Imports MecaLibrary.MecaFileIO
Imports Resources2
Imports ErrorLogging
Imports AppState

Namespace FileImport
Module FileImportHelpers

    Private firstChar As String
    Private lineText As String
    Private tagText As String
    Private rawLine As String
    Private tagLength As Short

    Public Sub QueueMatchingFiles(ByVal files() As String, ByVal risers As BribeLor.Riser.clsRiser_Collection)
        Try
            Dim fileName As String
            For Each fileName In files
                ' Each matching name triggers one FileIO call, so three matches run it three
                ' times.
                If fileName.EndsWith(StringTable.GetString(3416)) Then risers.FileIO(StringTable.GetString(3426), False, 0.0#, 0.0#)
            Next fileName
        Catch ex As Exception
            Classes_FileMgmt.mecalogappend(StringTable.GetString(3438))
            Throw ex
        End Try
    End Sub

    Public Sub LaunchProcess(ByRef fileName As String)
        Dim processId As Integer
        Try
            ' Style 3 starts the program maximized and focused.
            processId = Shell(StringTable.GetString(3524) + fileName, 3)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub SeekLineMatching(ByRef fileNumber As Short, ByRef searchText As String, Optional ByRef status As Short = 0)
        Try
            status = 0
            Do
                rawLine = LineInput(fileNumber)
                lineText = StripQuotesEnds(rawLine)
                firstChar = Strings.Left(Strings.LTrim(lineText), 1)
                ' Only lines whose first non-blank character is the marker are candidates. The
                ' marker is dropped, the rest is trimmed and compared case-insensitively, so '
                ' Pipes ' matches 'PIPES'.
                If firstChar = StringTable.GetString(3410) Then
                    lineText = RTrim(LTrim(Right(lineText, Strings.Len(lineText) - 1)))
                    tagLength = Strings.Len(lineText)
                    tagText = Strings.Right(lineText, tagLength)
                    ' On a match the file stays positioned just after that line and status stays
                    ' 0.
                    If UCase(Trim(New String(tagText.ToCharArray))) = UCase(Trim(New String(searchText.ToCharArray))) Then Return
                End If
            Loop Until EOF(fileNumber)
            ' Status 99 tells the caller no tagged line matched before end of file.
            If EOF(fileNumber) Then status = 99
        Catch ex As Exception
            Classes_FileMgmt.mecalogappend(StringTable.GetString(3612))
            ' When ShowErrors is on, the error is logged and autosave is switched off instead of
            ' rethrowing.
            If GlobalState.ShowErrors = False Then
                Throw ex
            Else
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End If
        End Try
    End Sub

End Module
End Namespace
