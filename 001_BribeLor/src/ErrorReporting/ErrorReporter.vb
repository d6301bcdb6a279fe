' Reports a failure to the user and optionally logs and mails it. ReportError builds a message
' from the VB Err object and the caller's text, asks Yes/No, and on Yes writes a log file and
' calls SendErrorReport. SendErrorReport attaches GlobalState.TargetPath, so it depends on
' ReportError having set that path first. Exceptions from both routines are rethrown to the
' caller.
Imports AppState
Imports AppDataSetup

Namespace ErrorReporting
Module ErrorReporter
	Private Declare Ansi Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

	''' <summary>
	''' Manage internal error log errors
	''' </summary>
	Public Sub ReportError(ByRef e As String)
		Dim intFileNumber As Short
		Dim strErrMsg As String
		Dim Choice As Short

		Try

			'Setting message to write to log file
			strErrMsg = Resources2.StringTable.GetString(58742) & Str(Err.Number) & Resources2.StringTable.GetString(58760) & Err.Source & Resources2.StringTable.GetString(58800) & e & Resources2.StringTable.GetString(58828) & Err.Description

			'Asking user whether to log error
			Choice = MsgBox(Resources2.StringTable.GetString(58742) & Str(Err.Number) & Resources2.StringTable.GetString(58760) & Err.Source & Resources2.StringTable.GetString(58800) & e & Resources2.StringTable.GetString(58828) & Err.Description & Resources2.StringTable.GetString(58842), vbYesNo)

			'Setting error log file name
			GlobalState.TargetPath = AppDataFileSetup.GetAppDataPath() & Resources2.StringTable.GetString(58932)
			'If user chooses to log error
			If Choice = 6 Then
				' FreeFile returns an unused file number for the FileOpen/PrintLine/FileClose
				' calls that follow.
				intFileNumber = FreeFile()

				' OpenMode.Output creates or truncates the file, so each logged error replaces the
				' previous log rather than appending to it.
				FileOpen(intFileNumber, GlobalState.TargetPath, OpenMode.Output, OpenAccess.Write)
				PrintLine(intFileNumber, Now)
				PrintLine(intFileNumber, MecaLibrary.Meca_Version.Ver.VerNum())
				PrintLine(intFileNumber, GlobalState.ProjectType)
				PrintLine(intFileNumber, strErrMsg)
				FileClose(intFileNumber)
				' Called only after FileClose, so the attachment holds the complete log.
				SendErrorReport()
			ElseIf Choice = vbNo Then
				MsgBox(Resources2.StringTable.GetString(58962) & Err.Description, vbExclamation)
			End If

		Catch ex As Exception
			Throw ex
		End Try
	End Sub

	''' <summary>
	''' Mail process
	''' </summary>
	Public Sub SendErrorReport()
		Dim Out As Object
		Dim OL As Object
		Dim MSG As Object

		Try

			' Late-bound COM automation: the object is created from a ProgID in the string table,
			' and its members are resolved at run time.
			OL = CreateObject(Resources2.StringTable.GetString(59088))
			MSG = OL.createitem(0)

			Out = MSG
			Out.Subject = Resources2.StringTable.GetString(59162)
			CallByName(Out, Resources2.StringTable.GetString(59220), CallType.Let, Resources2.StringTable.GetString(59238))
			Out.Body = Resources2.StringTable.GetString(59298)

			'Adding log file as attachment
			Out.Attachments.Add(GlobalState.TargetPath)

			'Adding other file if any
			If GlobalState.OutputPath <> "" Then
				' The second attachment is added only when OutputPath is non-empty.
				Out.Attachments.Add(GlobalState.OutputPath)
			End If

			Out.Send()
			Out = Nothing
			MSG = Nothing
			OL = Nothing

		Catch ex As Exception
			Throw ex
		End Try
	End Sub

End Module
End Namespace
