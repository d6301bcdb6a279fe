' Runs the batch tool for the main menu form. It reads the last source and report folders from an
' XML settings file and lets the user confirm them in a folders dialog. It then rebuilds the Good
' and Fail subfolders, copies in the source .clp files, and analyses each DXF-type file in the
' report folder. After each analysis, GlobalState.IsAutoSave decides where the file goes. That
' flag and the folder paths are shared through GlobalState with the analysis code, so the flag is
' cleared after every file and on error.
Imports BribeLor
Imports devDept.Eyeshot
Imports System.IO
Imports System.Xml
Imports AppState
Imports AppDataSetup
Imports ErrorLogging

Namespace BribeLor
Partial Public Class Mainmenu
    Inherits Form


    ''' <summary>
    ''' The counts are local, so a failure partway through loses them; the Catch logs one generic
    ''' message and shows no summary.
    ''' </summary>
    Public Sub BatchToolProcess()
        Try
            Dim iGoodProcessed As Integer = 0
            Dim iFailProcessed As Integer = 0

            'Retrieve last directory used
            LoadSettings()

            'batch
            Dim sDir As String = ""

            ' sDir starts empty and is read back after LaunchForm, so the dialog returns its
            ' answer through this argument; the folders passed in are the ones LoadSettings just
            ' restored.
            Dim oProgessForm As New frmBatchFolders
            oProgessForm.LaunchForm(GlobalState.ExportFileName, GlobalState.ReportFolder, sDir)

            ' The folders dialog answers "YES" only through its OK button; a dialog closed without
            ' it stops here, before settings are saved or any folder is touched.
            If sDir.ToUpper <> "YES" Then Exit Sub

            GlobalState.BatchProgressForm = New frmBatchProgress
            GlobalState.BatchProgressForm.Show()

            ' Runs only after the dialog is confirmed, so a cancelled run leaves the stored
            ' folders unchanged.
            SaveSettings()

            Dim oDir As Object = New DirectoryInfo(GlobalState.ReportFolder)
            Dim Logfiles As FileInfo() = oDir.GetFiles("ErrorLog.txt")

            ' Holds the report folder's full path; the fail branch uses it to find the .H_L file
            ' that matches each drawing.
            GlobalState.ExportFolder = oDir.FullName

            Dim sGoodProcessDir As String = GlobalState.ReportFolder & "\Good\"
            Dim sFailProcessDir As String = GlobalState.ReportFolder & "\Fail\"

            Dim oGoodProDir As DirectoryInfo = New DirectoryInfo(sGoodProcessDir)

            ' Old ErrorLog.txt files are removed from the report folder and both subfolders before
            ' the subfolders are deleted.
            If Logfiles.Length > 0 Then
                For Each log In Logfiles
                    log.Delete()
                Next
            End If

            oDir = New DirectoryInfo(sGoodProcessDir)
            If oDir.Exists = True Then
                Logfiles = oDir.GetFiles("ErrorLog.txt")
                If Logfiles.Length > 0 Then
                    For Each log In Logfiles
                        log.Delete()
                    Next
                End If
            End If

            oDir = New DirectoryInfo(sFailProcessDir)
            If oDir.Exists = True Then
                Logfiles = oDir.GetFiles("ErrorLog.txt")
                If Logfiles.Length > 0 Then
                    For Each log In Logfiles
                        log.Delete()
                    Next
                End If
            End If

            'delete previous 
            If Directory.Exists(sGoodProcessDir) = True Then
                ' Directory.Delete without the recursive flag removes only an empty folder; if
                ' Good or Fail still holds files, an IOException reaches the Catch and the batch
                ' stops.
                Directory.Delete(sGoodProcessDir)
            End If

            If Directory.Exists(sFailProcessDir) = True Then
                Directory.Delete(sFailProcessDir)
            End If

            ' After the deletes above these checks pass, so each run starts with empty Good and
            ' Fail folders.
            If Directory.Exists(sGoodProcessDir) = False Then
                Directory.CreateDirectory(sGoodProcessDir)
            End If

            If Directory.Exists(sFailProcessDir) = False Then
                Directory.CreateDirectory(sFailProcessDir)
            End If

            ' ExportFileName is used as a folder here; CopyTo without overwrite throws if a .clp
            ' of the same name is already in the report folder.
            Dim oBaseDir As Object = New DirectoryInfo(GlobalState.ExportFileName)
            Dim oFiles As FileInfo() = oBaseDir.GetFiles("*.clp")
            Dim sAutoSketcherFileName As String

            If oFiles.Length > 0 Then
                For Each oFile In oFiles
                    Dim sTemp As String = Path.GetFileNameWithoutExtension(oFile.FullName)
                    oFile.CopyTo(GlobalState.ReportFolder & "\" & oFile.Name)
                Next
            End If

            oBaseDir = New DirectoryInfo(GlobalState.ReportFolder)
            oFiles = oBaseDir.GetFiles()

            ' The total counts every file in the report folder, including the .clp copies, so it
            ' can exceed the number of drawings; for example, 3 DXF files plus 2 copied .clp files
            ' give 5.
            GlobalState.BatchProgressForm.TotalFileCount(oFiles.Length)

            For Each oFile In oFiles
                ' Together the four tests accept .dfx or .dxf in any letter case.
                If oFile.Extension = ".dfx" Or oFile.Extension = ".DXF" Or oFile.Extension.ToUpper = ".dfx".ToUpper Or oFile.Extension.ToLower = ".DXF".ToLower Then
                    GlobalState.SelectedIndex = 0 'reset error count
                    GlobalState.BatchProgressForm.AddFileName(oFile.Name)
                    ' Lets the progress form repaint with the new name before the blocking
                    ' analysis runs.
                    Application.DoEvents()
                    TestPerFormAnalysis(oFile.FullName)

                    ' IsAutoSave is read as the outcome of TestPerFormAnalysis; True sends the
                    ' drawing to Good.
                    If GlobalState.IsAutoSave = True Then
                        'Report Good
                        GlobalState.IsBatchSaving = True

                        ' FileIO runs only when OutputPath is non-empty, but the file still counts
                        ' as good either way.
                        If Len(GlobalState.OutputPath) <> 0 Or GlobalState.OutputPath <> "" Then Risers.FileIO("Arrangement", False, 0, 0)

                        GlobalState.IsBatchSaving = False
                        iGoodProcessed += 1
                        System.IO.File.Move(oFile.FullName, sGoodProcessDir & "\" & oFile.Name)
                        GlobalState.BatchProgressForm.AddItem(iGoodProcessed)


                    Else
                        'load results if any
                        System.IO.File.Move(oFile.FullName, sFailProcessDir & "\" & oFile.Name)

                        ' Drops the last four characters, so "part1.dxf" becomes "part1.H_L"; the
                        ' move below throws if that file is not in the report folder.
                        sAutoSketcherFileName = Strings.Left(oFile.Name, oFile.Name.Length - 4) & ".H_L"

                        System.IO.File.Move(GlobalState.ExportFolder & "\" & sAutoSketcherFileName, sGoodProcessDir & "\" & sAutoSketcherFileName)

                        iFailProcessed += 1

                    End If

                    ' Cleared after each drawing so the next one does not inherit a pass result.
                    GlobalState.IsAutoSave = False
                End If
            Next

            GlobalState.BatchProgressForm.CompeletdProgess()

            MsgBox("Process Completed" & vbCrLf & vbCrLf &
               "Number Processed Through PLUS: " & GlobalState.ExportFolder.ToString & vbCrLf & vbCrLf &
               "Number Processed Successfully:  " & iGoodProcessed.ToString & vbCrLf & vbCrLf &
               "Number Processed Unsuccessfully:  " & iFailProcessed.ToString & vbCrLf & vbCrLf &
               "Result Files at: " & sGoodProcessDir, CType(&H40000, MsgBoxStyle))

        Catch ex As Exception
            ErrorLogger.WriteLog("Error Trying to Run Batch Process", Path.Combine(AppDataFileSetup.GetAppDataPath() & "\ErrorLog.txt"), Nothing, True)
            ' Also cleared here so an aborted run leaves no pass flag behind.
            GlobalState.IsAutoSave = False
        End Try
    End Sub

    ''' <summary>
    ''' Reads BribeLor.xml from the roaming application data folder. The Value attributes of the
    ''' Application and LastDirectory elements become ExportFileName and ReportFolder. A missing
    ''' element leaves its value as it was. A missing file or attribute is logged, and the batch
    ''' continues with the earlier values.
    ''' </summary>
    Private Sub LoadSettings()
        Try

            Dim oXmlDoc As New XmlDocument
            Dim sXmlPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString & "\BribeLor.xml"

            oXmlDoc.Load(sXmlPath)

            Dim node As XmlNode = oXmlDoc.DocumentElement.SelectSingleNode("Application")

            If node IsNot Nothing Then
                GlobalState.ExportFileName = node.Attributes("Value").InnerText.ToString
            End If

            node = oXmlDoc.DocumentElement.SelectSingleNode("LastDirectory")

            If node IsNot Nothing Then
                GlobalState.ReportFolder = node.Attributes("Value").InnerText.ToString
            End If

        Catch ex As Exception
            ErrorLogger.WriteLog("Error Trying to Read XML Setting File:" & vbCrLf & ex.Message, Path.Combine(AppDataFileSetup.GetAppDataPath() & "\ErrorLog.txt"), Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Sub

    ''' <summary>
    ''' Writes both values back only into elements that already exist; it never creates the file or
    ''' the elements, so if the file is missing, nothing is saved and the error is logged.
    ''' </summary>
    Private Sub SaveSettings()
        Try

            Dim oXmlDoc As New XmlDocument
            Dim sXmlPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString & "\BribeLor.xml"

            oXmlDoc.Load(sXmlPath)

            Dim node As XmlNode = oXmlDoc.DocumentElement.SelectSingleNode("Application")

            If node IsNot Nothing Then
                node.Attributes("Value").InnerText = GlobalState.ExportFileName
            End If

            node = oXmlDoc.DocumentElement.SelectSingleNode("LastDirectory")

            If node IsNot Nothing Then
                node.Attributes("Value").InnerText = GlobalState.ReportFolder
            End If

            oXmlDoc.Save(sXmlPath)

        Catch ex As Exception
            ErrorLogger.WriteLog("Error Trying to Read XML Setting File:" & vbCrLf & ex.Message, Path.Combine(AppDataFileSetup.GetAppDataPath() & "\ErrorLog.txt"), Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Sub

    ''' <summary>
    ''' Forwards the click to the SaveAsFile_Click overload with fixed default arguments.
    ''' </summary>
    Private Sub OnSaveAsFileClicked(sender As Object, e As EventArgs) Handles SaveAsFile.Click
        SaveAsFile_Click(sender, e, False, 0, 0, "", "")
    End Sub

End Class
End Namespace
