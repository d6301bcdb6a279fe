Imports System.IO

Namespace AppDataSetup
Module AppDataFileSetup
    ''' <summary>
    ''' Run EnsureAppDataFolder first; if the folder is missing, Create and Copy throw
    ''' DirectoryNotFoundException.
    ''' </summary>
    Friend Sub InitializeDataFiles()
        Dim userDataFile As String = GetAppDataPath() & Resources2.StringTable.GetString(61104)
        Dim settingsFile As String = GetAppDataPath() & Resources2.StringTable.GetString(61136)
        Try
            If IO.File.Exists(My.Application.Info.DirectoryPath & Resources2.StringTable.GetString(61104)) = False Then
                ' Create returns an open stream; disposing it at once frees the handle so the
                ' empty file can be opened later.
                IO.File.Create(userDataFile).Dispose()
            Else
                ' Overwrites on every start, so edits to the user copy are lost.
                IO.File.Copy(My.Application.Info.DirectoryPath & Resources2.StringTable.GetString(61104), userDataFile, True)
            End If
            ' An existing settings file is never replaced.
            If IO.File.Exists(settingsFile) = False Then
                If IO.File.Exists(My.Application.Info.DirectoryPath & Resources2.StringTable.GetString(61136)) = False Then
                    IO.File.Create(settingsFile).Dispose()
                Else
                    IO.File.Copy(My.Application.Info.DirectoryPath & Resources2.StringTable.GetString(61136), settingsFile, True)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Friend Function GetAppDataPath() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString & Resources2.StringTable.GetString(61160)
    End Function

    Friend Sub EnsureAppDataFolder()
        Try
            If Directory.Exists(GetAppDataPath()) = False Then Directory.CreateDirectory(GetAppDataPath())
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Module
End Namespace
