' Loads a saved project into a riser collection and appends messages to a log under the
' application data folder. LoadFile_v5295 builds one new riser and has each of its sections, and
' the collection's own sections, read from the same file with the given version number. It adds
' the riser to the collection only once every read succeeds. Any failure is logged through
' mecalogappend and rethrown.
Namespace BribeLor
Public Module Classes_FileMgmt
    ''' <summary>
    ''' The file goes to every reader by name rather than through a shared open handle. The order of
    ''' the calls below is the order in which the sections are read.
    ''' </summary>
    Public Sub LoadFile_v5295(ByVal filename As String, ByVal VersionNumber As Integer, ByRef Risers As Riser.clsRiser_Collection)
        '-----------------------------------------------------------------------------------------
        Try
            Dim R As New Riser.clsRiser
            '----------------------------------------------------------------------------------------------
            Dim typ As String = Resources2.StringTable.GetString(1628)
            Dim m_isrecentfile As Boolean = False
            Dim Defaultdirection As Double = 10
            Dim DefaultDepth As Double = 100
            Dim DefaultOffset As Double = 0
            Dim DefaultGuyElev As Double = 0
            '**************************
            Dim M_GuyLug As New MecaLibrary.Meca_GuyLug.clsGuyLugDetail_Collection
            Dim M_LoadCombos As New MecaLibrary.Meca_Loading.clsLoadCombo_Collection
            Dim M_GuyHardware As New MecaLibrary.Module_Guys.clsGuyHardware
            Dim _FileID As Integer = FreeFile()

            ' A Nothing name also exits here, because Len returns 0 for Nothing. Or evaluates both
            ' tests, and VB string comparison treats Nothing as empty, so neither test throws.
            If Len(filename) = 0 Or filename = Resources2.StringTable.GetString(1640) Then
                Exit Sub
            End If

            ' Collection-level data and project info are read before any of the new riser's
            ' sections.
            Risers.FileIO_v5295(filename, VersionNumber)
            Risers.ProjInfo.FileIO_V5295(filename)
            R.Diameters.FileIO_v5295(filename, VersionNumber)
            R.Thickness.FileIO_v5295(filename)
            R.Corrosion.FileIO_v5295(filename)
            R.RisMatls.FileIO_v5295(filename, VersionNumber)
            R.StiffRings.FileIO_v5295(filename, VersionNumber)
            R.VerStiffs.FileIO_v5295(filename, VersionNumber)
            R.StrucFlanges.FileIO_v5295(filename, VersionNumber)
            R.Ladders.FileIO_v5295(filename, VersionNumber)
            R.Platforms.FileIO_v5295(filename, VersionNumber)
            R.Piping.FileIO_v5295(filename, VersionNumber)
            ' Pressures, and the shape factors below, receive Risers.Stack_Ht as it stands after
            ' the collection-level reads above.
            R.Pressures.FileIO_v5295(filename, VersionNumber, Risers.Stack_Ht)
            R.Refractory.FileIO_v5295(filename, VersionNumber)
            '-----------------------------------------------------------------------------------------------
            R.GenAttachUni.FileIO_v5295(filename, VersionNumber)
            R.GenAttachConc.FileIO_v5295(filename, VersionNumber)

            R.Jackets.FileIO_v5295(filename, VersionNumber)
            R.Flare.FileIO_v5295(filename, VersionNumber)
            R.ExtLoads.FileIO_v5295(filename, VersionNumber)
            R.Baseplate.FileIO_v5295(filename, VersionNumber)
            R.RisSupports.FileIO_v5295(filename, VersionNumber)
            R.Breech.FileIO_v5295(filename, VersionNumber)
            R.Guys.FileIO_v5295(filename, VersionNumber)
            ' Settings use LoadSettingsFile rather than a FileIO_v5295 method, but receive the
            ' same file name and version.
            R.Settings.LoadSettingsFile(filename, VersionNumber)
            R.DampPad.FileIO_v5295(filename, VersionNumber)
            Risers.LoadCombos.FileIO_v5295(filename, VersionNumber)
            Risers.Codes.Shape_Factors.FileIO_v5295(filename, VersionNumber, Risers.Stack_Ht)
            '-----------------------------------------------------------
            R.Damp_Criteria.FileIO_v5295(filename, VersionNumber)
            Risers.Codes.FileIO_v5295(filename, VersionNumber)
            ' Reference elevations are read into a separate object, and the collection receives
            ' the result of X.Clone rather than X itself.
            Dim X As New MecaLibrary.Meca_RefElevs.clsRefElevs
            X.FileIO_v5295(filename, VersionNumber)
            Risers.RefElevs = X.Clone
            ' Reached only when every read above has completed, so an exception anywhere skips
            ' adding the new riser.
            Risers.Add(R)
        Catch ex As Exception
            ' Logs a prefixed message before rethrowing, so the caller still sees the failure.
            Call mecalogappend(Resources2.StringTable.GetString(1654) & ex.Message)
            Throw ex
        End Try
    End Sub

    Public Sub loadfile(ByRef filename As String, ByRef R As Riser.clsRiser)
    End Sub
    ''' <summary>
    ''' Builds the log path from the app data folder and a string-table entry, opens it in append
    ''' mode and writes textstring with WriteLine. WriteLine encloses the text in quotation marks,
    ''' one entry per line. Errors propagate to the caller.
    ''' </summary>
    Public Function mecalogappend(ByVal textstring As String) As Boolean
        Try
            ' Without the log's (hidden) name the path is the app data folder itself: no log to append to.
            If IO.Directory.Exists(AppDataSetup.AppDataFileSetup.GetAppDataPath() & Resources2.StringTable.GetString(1822)) Then Return False
            ' FreeFile returns an unused file number, so this append doesn't collide with other
            ' open VB file handles.
            Dim fileID As Integer = FreeFile()
            FileOpen(fileID, AppDataSetup.AppDataFileSetup.GetAppDataPath() & Resources2.StringTable.GetString(1822), OpenMode.Append, OpenAccess.Write)
            WriteLine(fileID, textstring)
            FileClose(fileID)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Opens the file for reading with FileShare.None and closes it at once. Success means no other
    ''' handle held the file open, and that path sets the result to False.
    ''' </summary>
    Private Function TEST_FILE(ByVal filename As String) As Boolean
        Try
            Dim fs As IO.FileStream
            fs = System.IO.File.Open(filename, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
            fs.Close()
            TEST_FILE = False
        Catch excpt As Exception
            ' On failure the handling depends on ShowErrors. When it is set, the message goes to
            ' the error log in the export folder and autosave is switched off; otherwise the
            ' exception propagates.
            If AppState.GlobalState.ShowErrors = True Then
                Call ErrorLogging.ErrorLogger.WriteLog(excpt.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                AppState.GlobalState.IsAutoSave = False
            Else
                Throw excpt
            End If
        End Try
    End Function
End Module
End Namespace
