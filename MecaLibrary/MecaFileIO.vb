Imports System.IO
Imports System.Runtime.CompilerServices

Namespace MecaLibrary
    ''' <summary>
    ''' Reading and writing of the project files. Every value is one line "key = value". One routine
    ''' serves both directions: with ReadOrWrite "WRITE" the value is written to the StreamWriter,
    ''' with "READ" it is read from the StreamReader. Reading looks for the key from where the last
    ''' read stopped, so the file reads back in the order it was written; a key missing from an
    ''' older file leaves the default and does not move the reading place.
    ''' </summary>
    Public Module MecaFileIO

        Private Const KeySep As String = " = "

        ' A line break inside a text value would split its line, so it is written as this character.
        Private ReadOnly LineBreakMark As String = ChrW(11)

        ''' <summary>The lines of a file being read and the place reading has got to.</summary>
        Private Class clsReadState
            Public Lines As New List(Of String)
            Public Index As Integer
        End Class

        Private ReadStates As New ConditionalWeakTable(Of StreamReader, clsReadState)

        Private Function IsWrite(ByVal ReadOrWrite As String) As Boolean
            Return UCase(Trim(ReadOrWrite)) = "WRITE"
        End Function

        Private Sub WriteKey(ByVal objSW As StreamWriter, ByVal Key As String, ByVal Text As String)
            objSW.WriteLine(Key & KeySep & Replace(Replace(Replace(Text & "", vbCrLf, LineBreakMark), vbCr, LineBreakMark), vbLf, LineBreakMark))
        End Sub

        ''' <summary>
        ''' The text written for the key, or Nothing when the file holds no such key further on.
        ''' </summary>
        Private Function ReadKey(ByVal objSR As StreamReader, ByVal Key As String) As String
            Dim State As clsReadState = Nothing
            If Not ReadStates.TryGetValue(objSR, State) Then
                State = New clsReadState
                Dim Line As String = objSR.ReadLine()
                Do While Line IsNot Nothing
                    State.Lines.Add(Line)
                    Line = objSR.ReadLine()
                Loop
                ReadStates.Add(objSR, State)
            End If
            Dim Prefix As String = Key & KeySep
            For i As Integer = State.Index To State.Lines.Count - 1
                If State.Lines(i).StartsWith(Prefix, StringComparison.Ordinal) Then
                    State.Index = i + 1
                    Return Replace(State.Lines(i).Substring(Prefix.Length), LineBreakMark, vbCrLf)
                End If
            Next
            Return Nothing
        End Function

        Private Function NumText(ByVal Value As Double) As String
            Return Value.ToString("R", Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Function TextNum(ByVal Text As String, ByRef Value As Double) As Boolean
            Return Double.TryParse(Trim(Text), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Value)
        End Function

        Public Sub LineIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String,
                          ByVal Key As String, ByRef Value As Double, Optional ByVal DefaultValue As Double = 0.0)
            If IsWrite(ReadOrWrite) Then
                WriteKey(objSW, Key, NumText(Value))
            Else
                Dim D As Double
                Dim Text As String = ReadKey(objSR, Key)
                If Text IsNot Nothing AndAlso TextNum(Text, D) Then Value = D Else Value = DefaultValue
            End If
        End Sub

        Public Sub LineIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String,
                          ByVal Key As String, ByRef Value As Single, Optional ByVal DefaultValue As Single = 0.0F)
            If IsWrite(ReadOrWrite) Then
                WriteKey(objSW, Key, Value.ToString("R", Globalization.CultureInfo.InvariantCulture))
            Else
                Dim D As Double
                Dim Text As String = ReadKey(objSR, Key)
                If Text IsNot Nothing AndAlso TextNum(Text, D) Then Value = CSng(D) Else Value = DefaultValue
            End If
        End Sub

        Public Sub LineIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String,
                          ByVal Key As String, ByRef Value As Integer, Optional ByVal DefaultValue As Integer = 0)
            If IsWrite(ReadOrWrite) Then
                WriteKey(objSW, Key, Value.ToString(Globalization.CultureInfo.InvariantCulture))
            Else
                Dim D As Double
                Dim Text As String = ReadKey(objSR, Key)
                If Text IsNot Nothing AndAlso TextNum(Text, D) Then Value = CInt(D) Else Value = DefaultValue
            End If
        End Sub

        Public Sub LineIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String,
                          ByVal Key As String, ByRef Value As Boolean, Optional ByVal DefaultValue As Boolean = False)
            If IsWrite(ReadOrWrite) Then
                WriteKey(objSW, Key, If(Value, "True", "False"))
            Else
                Dim B As Boolean
                Dim Text As String = ReadKey(objSR, Key)
                If Text IsNot Nothing AndAlso Boolean.TryParse(Trim(Text), B) Then Value = B Else Value = DefaultValue
            End If
        End Sub

        Public Sub LineIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String,
                          ByVal Key As String, ByRef Value As String, Optional ByVal DefaultValue As String = "")
            If IsWrite(ReadOrWrite) Then
                WriteKey(objSW, Key, Value)
            Else
                Dim Text As String = ReadKey(objSR, Key)
                If Text IsNot Nothing Then Value = Text Else Value = DefaultValue
            End If
        End Sub

        ''' <summary>
        ''' A value whose type is known only when the program runs: numbers and booleans are written as
        ''' the typed overloads write them, and read back as the type the value has before the read
        ''' (text when it has none).
        ''' </summary>
        Public Sub LineIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String,
                          ByVal Key As String, ByRef Value As Object, Optional ByVal DefaultValue As Object = Nothing)
            If IsWrite(ReadOrWrite) Then
                If Value Is Nothing Then
                    WriteKey(objSW, Key, "")
                ElseIf TypeOf Value Is Double OrElse TypeOf Value Is Single Then
                    WriteKey(objSW, Key, NumText(CDbl(Value)))
                ElseIf TypeOf Value Is Boolean Then
                    WriteKey(objSW, Key, If(CBool(Value), "True", "False"))
                Else
                    WriteKey(objSW, Key, Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture))
                End If
            Else
                Dim Text As String = ReadKey(objSR, Key)
                If Text Is Nothing Then
                    Value = DefaultValue
                ElseIf Value Is Nothing OrElse TypeOf Value Is String Then
                    Value = Text
                ElseIf TypeOf Value Is Boolean Then
                    Dim B As Boolean
                    If Boolean.TryParse(Trim(Text), B) Then Value = B Else Value = DefaultValue
                Else
                    Dim D As Double
                    If TextNum(Text, D) Then
                        Value = Convert.ChangeType(D, Value.GetType, Globalization.CultureInfo.InvariantCulture)
                    Else
                        Value = DefaultValue
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' A list of values: its count under "key.NUM", then each item under "key.i". Reading fills
        ''' the list with numbers when IsDouble is set, else with text; a file without the list
        ''' leaves the list as it is.
        ''' </summary>
        Public Sub ArrayListIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String,
                               ByVal Key As String, ByVal List As ArrayList, ByVal IsDouble As Boolean)
            Dim Num As Integer
            If IsWrite(ReadOrWrite) Then
                Num = List.Count
                LineIO(objSR, objSW, ReadOrWrite, Key & ".NUM", Num, 0)
                For i As Integer = 0 To Num - 1
                    If IsDouble Then
                        Dim D As Double = CDbl(List(i))
                        LineIO(objSR, objSW, ReadOrWrite, Key & "." & StrInt(i), D, 0.0)
                    Else
                        Dim S As String = CStr(List(i))
                        LineIO(objSR, objSW, ReadOrWrite, Key & "." & StrInt(i), S, "")
                    End If
                Next
            Else
                LineIO(objSR, objSW, ReadOrWrite, Key & ".NUM", Num, -1)
                If Num < 0 Then Exit Sub
                List.Clear()
                For i As Integer = 0 To Num - 1
                    If IsDouble Then
                        Dim D As Double
                        LineIO(objSR, objSW, ReadOrWrite, Key & "." & StrInt(i), D, 0.0)
                        List.Add(D)
                    Else
                        Dim S As String = ""
                        LineIO(objSR, objSW, ReadOrWrite, Key & "." & StrInt(i), S, "")
                        List.Add(S)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Drops one pair of double quotes, only when the text both starts and ends with one.
        ''' </summary>
        Public Function StripQuotesEnds(ByVal Text As String) As String
            If Len(Text) >= 2 AndAlso Left(Text, 1) = Chr(34) AndAlso Right(Text, 1) = Chr(34) Then
                Return Mid(Text, 2, Len(Text) - 2)
            End If
            Return Text
        End Function

        ''' <summary>
        ''' Drops the straight quotes at the start and the end, and makes inner ones typographic
        ''' (Chr(148)), so the text holds no straight quote.
        ''' </summary>
        Public Function StripQuotes(ByVal Text As String) As String
            Dim S As String = Text & ""
            If Left(S, 1) = Chr(34) Then S = Mid(S, 2)
            If Right(S, 1) = Chr(34) Then S = Left(S, Len(S) - 1)
            Return Replace(S, Chr(34), Chr(148))
        End Function

        Public Function FileExists(ByVal FileName As String) As Boolean
            Return File.Exists(FileName)
        End Function

        ''' <summary>
        ''' Appends a line with the time to the log file of the program's app data folder.
        ''' </summary>
        Public Sub mecalogappend(ByVal Text As String, ByVal ProgramName As String)
            Dim Folder As String = MecaFunctions.getAppDataPath(ProgramName)
            Directory.CreateDirectory(Folder)
            File.AppendAllText(Path.Combine(Folder, "MecaLog.txt"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Text & vbCrLf)
        End Sub

        ''' <summary>
        ''' Whether this user is one of the maker's own staff, who get the unfinished tools. Nothing
        ''' the program holds names such a user, so nobody is one.
        ''' </summary>
        Public Function IsValretroMasterUser() As Boolean
            Return False
        End Function

    End Module
End Namespace
