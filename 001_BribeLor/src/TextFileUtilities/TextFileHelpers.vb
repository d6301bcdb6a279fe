' Reads one setting value per line from a file opened with the Visual Basic file-number functions,
' and removes a given character from a string. Both follow the program's error rule: rethrow when
' ShowErrors is off, otherwise log, disable autosave and return what was built so far.
Namespace TextFileUtilities

	Friend Module TextFileHelpers

		Public Function ReadFileValue(ByVal FileNumber As String, ByRef DefaultValue As String) As String
			Static NextLine As String
			Dim result As String = Nothing
			Try
				' FileNumber arrives as text and is converted with CInt, so it must hold the
				' number of an already open file.
				NextLine = LineInput(CInt(FileNumber))
				If Left(NextLine, 1) = Resources2.StringTable.GetString(3404) Then NextLine = BribeLor.Routines.StripQuotes(NextLine)
				' A line starting with the string-table entry 3410 returns DefaultValue instead of
				' the line.
				If Left(NextLine, 1) = Resources2.StringTable.GetString(3410) Then
					result = DefaultValue
				Else
					result = NextLine
				End If
			Catch ex As Exception
				If Not AppState.GlobalState.ShowErrors Then
					Throw ex
				End If
				ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
				AppState.GlobalState.IsAutoSave = False
			End Try
			Return result
		End Function

		Public Function RemoveChar(ByVal Text As String, ByVal CharToRemove As String) As String
			Dim result As String = Nothing
			Try
				result = ""
				Dim TextLength As Integer = Len(Text)
				Dim Index As Integer
				Dim Ch As String
				' Mid is 1-based. Each Ch is a single character, so only a one-character
				' CharToRemove can match. Empty Text returns "".
				For Index = 1 To TextLength
					Ch = Mid(Text, Index, 1)
					If Ch <> CharToRemove Then result &= Ch
				Next
			Catch ex As Exception
				If Not AppState.GlobalState.ShowErrors Then
					Throw ex
				End If
				ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
				AppState.GlobalState.IsAutoSave = False
			End Try
			Return result
		End Function

	End Module

End Namespace
