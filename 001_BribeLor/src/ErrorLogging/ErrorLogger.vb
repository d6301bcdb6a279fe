' Appends an error record to a text file: a separator line with the current time, the output file
' name, a library version string, the caption and, if an exception is passed, its message, stack
' trace and inner exception. AppState.GlobalState.SampleIndex picks the target. At 2 the file name
' comes from OutputPath; otherwise it is built from the module's prefix plus a timestamp under
' Path. Both branches store the chosen file name in AppState.GlobalState.SelectedMode.
Namespace ErrorLogging
Module ErrorLogger

	''' <summary>
	''' Starts empty, so file names begin with "_m" until SetLogPrefix is called.
	''' </summary>
	Private logPrefix As String = ""

	Public Function GetLogPrefix() As String
		Return logPrefix
	End Function

	Public Sub SetLogPrefix(ByVal value As String)
		logPrefix = value
	End Sub

	Public Sub WriteLog(ByVal caption As String, ByVal Path As String, Optional ByVal Exp As Exception = Nothing, Optional ByVal Flag As Boolean = True)

		' Passing False turns logging off for a single call without the caller needing its own
		' branch.
		If Flag = False Then Exit Sub

		Try

			If AppState.GlobalState.SampleIndex = 2 Then

				Dim AllPath As String = IO.Path.Combine(Path)

				' In VB "\n" is a literal backslash and letter n, so this names a subfolder n
				' under Path, while the log itself goes beside OutputPath.
				Dim FolderPath As String = Path & "\n"    'Path内に新フォルダを作成
				' Drops the last four characters (an extension such as ".dat"), so
				' "C:\work\model.dat" becomes "C:\work\modelerror.txt"; an OutputPath shorter than
				' four characters makes Left throw.
				Dim FilePath As String = Left(AppState.GlobalState.OutputPath, AppState.GlobalState.OutputPath.Length - 4) & "error.txt"  'Pathに拡張子を付加
				FilePath = FilePath.Trim
				AppState.GlobalState.SelectedMode = FilePath

				If Not System.IO.Directory.Exists(FolderPath) Then
					System.IO.Directory.CreateDirectory(FolderPath)
				End If
				' Opening with OpenOrCreate and closing at once makes sure the file exists before
				' it is reopened for Append, and keeps any earlier records.
				Dim objFSw As New IO.FileStream(FilePath, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite)
				Dim objSW As New IO.StreamWriter(objFSw)
				objSW.Close()
				objFSw.Close()
				Dim tObjFSw As New IO.FileStream(FilePath, IO.FileMode.Append, IO.FileAccess.Write)
				Dim tObjSW As New IO.StreamWriter(tObjFSw)

				tObjSW.Write("=================================================" & DateTime.Now.ToString & "  start..." & vbCrLf)
				tObjSW.Write("FileName:" & AppState.GlobalState.OutputPath & vbCrLf)
				tObjSW.Write("Meca5 Version:" & MecaLibrary.Meca_Version.Ver.VerString().ToString & vbCrLf)
				tObjSW.Write("  " & caption & vbCrLf)

				If IsNothing(Exp) = False Then
					Dim stackTrace As String = Exp.StackTrace
					Dim message As String = Exp.Message
					Dim innerException As String = String.Empty
					If Not Exp.InnerException Is Nothing Then
						innerException = Exp.InnerException.ToString()
					End If
					tObjSW.Write("  MESSAGE:" & message & vbCrLf)
					tObjSW.Write("  STACKTRACE:" & stackTrace & vbCrLf)
					tObjSW.Write("  INNEREXCEPTION:" & innerException & vbCrLf)

				End If
				tObjSW.Write("=================================================" & vbCrLf)
				tObjSW.Close()
				tObjFSw.Close()

			Else
				Dim AllPath As String = IO.Path.Combine(Path)

				Dim FolderPath As String = ""
				' The name is prefix, "_m", a yyyyMMdd_HHmmss stamp and "_error.txt", so calls
				' within the same second append to one file.
				Dim FilePath As String = GetLogPrefix() & "_m" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & "_error.txt"  'Pathに拡張子を付加
				FilePath = FilePath.Trim
				AppState.GlobalState.SelectedMode = FilePath

				If Not System.IO.Directory.Exists(AllPath & "\" & FolderPath & "\") Then
					System.IO.Directory.CreateDirectory(AllPath & "\" & FolderPath & "\")
				End If
				Dim objFSw As New IO.FileStream(AllPath & "\" & FolderPath & "\" & FilePath, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite)
				Dim objSW As New IO.StreamWriter(objFSw)
				objSW.Close()
				objFSw.Close()
				Dim tObjFSw As New IO.FileStream(AllPath & "\" & FolderPath & "\" & FilePath, IO.FileMode.Append, IO.FileAccess.Write)
				Dim tObjSW As New IO.StreamWriter(tObjFSw)

				tObjSW.Write("=================================================" & DateTime.Now.ToString & _
							 "  start..." & vbCrLf)
				tObjSW.Write("FileName:" & AppState.GlobalState.OutputPath & vbCrLf)
				tObjSW.Write("Meca5 Version:" & MecaLibrary.Meca_Version.Ver.VerString().ToString & vbCrLf)
				tObjSW.Write("  " & caption & vbCrLf)

				If IsNothing(Exp) = False Then
					Dim stackTrace As String = Exp.StackTrace
					Dim message As String = Exp.Message
					Dim innerException As String = String.Empty
					If Not Exp.InnerException Is Nothing Then
						innerException = Exp.InnerException.ToString()
					End If
					tObjSW.Write("  MESSAGE:" & message & vbCrLf)
					tObjSW.Write("  STACKTRACE:" & stackTrace & vbCrLf)
					tObjSW.Write("  INNEREXCEPTION:" & innerException & vbCrLf)
				End If
				tObjSW.Write("=================================================" & vbCrLf)
				tObjSW.Close()
				tObjFSw.Close()
			End If

		Catch ex As Exception
			Throw ex
		End Try

	End Sub
End Module
End Namespace
