' Holds one set of riser shape factors and a LandP value, with flags saying whether each overrides
' its default, and moves them to and from files. Riser and Riser_Elev are parallel lists: entry i
' of Riser is the factor for elevation i, and Find_Riser_Shape_Fac looks a factor up by elevation
' from them. FileIO exchanges keyed records through MecaFileIO.LineIO in either direction.
' FileIO_v5295 parses an older line-based layout with the VB file functions: findkeyword positions
' the file after a "=Wind" marker, and LoadText and StripQuotes handle quoted text lines. Clone
' builds a copy whose lists are new ArrayLists holding the same items.
Imports MecaLibrary

Public Module Module_ShapeFactors
    Public Class clsShapeFactors
        Private _RefElevs As New Meca_RefElevs.clsRefElevs()
        Private _Override_Riser As Boolean
        Private _Override_LandP As Boolean
        ''' <summary>
        ''' Riser and Riser_Elev are kept in step. Index i of one pairs with index i of the other,
        ''' and every method that reads or fills them uses a single counter for both.
        ''' </summary>
        Private _Riser As New ArrayList()
        Private _Riser_Elev As New ArrayList()

        Private _LandP As Double

        Public Property RefElevs() As Meca_RefElevs.clsRefElevs
            Get
                Return _RefElevs
            End Get
            Set(ByVal value As Meca_RefElevs.clsRefElevs)
                _RefElevs = value
            End Set
        End Property
        Public Property Override_Riser() As Boolean
            Get
                Return _Override_Riser
            End Get
            Set(ByVal value As Boolean)
                _Override_Riser = value
            End Set
        End Property
        Public Property Override_LandP() As Boolean
            Get
                Return _Override_LandP
            End Get
            Set(ByVal value As Boolean)
                _Override_LandP = value
            End Set
        End Property

        Public Property Riser() As ArrayList
            Get
                Return _Riser
            End Get
            Set(ByVal value As ArrayList)
                _Riser = value
            End Set
        End Property
        Public Property Riser_Elev() As ArrayList
            Get
                Return _Riser_Elev
            End Get
            Set(ByVal value As ArrayList)
                _Riser_Elev = value
            End Set
        End Property

        Public Property LandP() As Double
            Get
                ' The getter overwrites the stored value whenever there is no override, so a set
                ' value is lost once it is read. For example, after LandP = 3.5 with
                ' Override_LandP False, reading gives 2.0 and stores 2.0, so turning the override
                ' on afterwards still yields 2.0.
                If Override_LandP = False Then _LandP = 2.0
                Return _LandP
            End Get
            Set(ByVal value As Double)
                _LandP = value
            End Set
        End Property

        ''' <summary>
        ''' The parameters share the field names and shadow them, so each field is reached through
        ''' its property. Because of this, LandP still reads back as 2.0 when _Override_LandP is
        ''' False.
        ''' </summary>
        Public Sub SetAll(ByVal _RefElevs As Meca_RefElevs.clsRefElevs, ByVal _Override_Riser As Boolean, ByVal _Override_LandP As Boolean, ByVal _Riser As ArrayList, _
               ByVal _Riser_Elev As ArrayList, ByVal _LandP As Double)
            RefElevs = _RefElevs
            Override_Riser = _Override_Riser
            Override_LandP = _Override_LandP
            Riser = _Riser
            Riser_Elev = _Riser_Elev
            LandP = _LandP
        End Sub

        ''' <summary>
        ''' Keys are built from Variable plus a fixed group index 0. The same call order serves READ
        ''' and WRITE, so a reader consumes exactly the keys a writer produced. LandP is exchanged
        ''' only when its override is set. Riser pairs are exchanged only when the riser override is
        ''' set.
        ''' </summary>
        Public Sub FileIO(ByVal Variable As String, ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String, _
           Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0.0, Optional ByVal BotEl As Double = 0.0)
            Try
                Dim iCount As Integer = -1
                Dim NumString As String = Variable & "_ShapeFactor_Num"
                Dim NumRecs As Integer = 1
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, NumString, NumRecs, 0)
                NumString = Variable & "_ShapeFactor_" & "0" & "_"
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, NumString & "Override_LandP", Override_LandP, False)
                If Override_LandP = True Then MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, NumString & "LandP", LandP, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, NumString & "Override_Riser", Override_Riser, 0)
                If Override_Riser = True Then
                    ' On READ, the lists are replaced with fresh ones so the pairs read below are
                    ' appended to empty lists. References held elsewhere to the old lists keep
                    ' their contents.
                    NumString = Variable & "_ShapeFactor_" & MecaGeneral.StrInt(0) & "_RiserElev_Num"
                    If ReadOrWrite = "READ" Then
                        Riser = New ArrayList()
                        Riser_Elev = New ArrayList()
                        If Riser IsNot Nothing Then Riser.Clear()
                        If Riser_Elev IsNot Nothing Then Riser_Elev.Clear()
                    Else
                        NumRecs = Riser_Elev.Count
                    End If

                    ' On WRITE, the count stored here is the full Riser_Elev.Count. On READ, the
                    ' loop count comes from whatever this call leaves in NumRecs.
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, NumString, NumRecs, 0)

                    Dim IncludeRecord_Templist As New ArrayList
                    ' Extraction flags each elevation in the band BotEl < elev <= TopEl. For
                    ' example, with TopEl 100 and BotEl 50, the elevations 100, 80 and 50 give
                    ' True, True, False.
                    If Extract = True Then
                        NumRecs = 0
                        For Index As Integer = 0 To Riser_Elev.Count - 1
                            If Riser_Elev(Index) <= TopEl And Riser_Elev(Index) > BotEl Then
                                IncludeRecord_Templist.Add(True)
                            Else
                                IncludeRecord_Templist.Add(False)
                            End If
                            If IncludeRecord_Templist.Item(IncludeRecord_Templist.Count - 1) = True Then NumRecs = NumRecs + 1
                        Next
                    End If
                    ' And binds tighter than Or, so this adds all-true flags for every READ and
                    ' for a WRITE without extraction.
                    If ReadOrWrite = "READ" Or ReadOrWrite = "WRITE" And Extract = False Then
                        For Index As Integer = 0 To NumRecs - 1
                            IncludeRecord_Templist.Add(True)
                        Next
                    End If
                    If (ReadOrWrite = "WRITE" And (Extract = True)) Then NumRecs = Riser_Elev.Count
                    If NumRecs > 0 Then
                        NumString = Variable & "_ShapeFactor_" & MecaGeneral.StrInt(0) & "_RiserElev"
                        For Index As Integer = 0 To NumRecs - 1
                            ' iCount counts only flagged records. Key suffixes and list items are
                            ' therefore both addressed by this running count, numbered from 0.
                            If IncludeRecord_Templist.Item(Index) = True Then
                                iCount = iCount + 1
                                If ReadOrWrite = "WRITE" Then
                                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, NumString & "_Elev_" & MecaGeneral.StrInt(iCount), Riser_Elev.Item(iCount), 0)
                                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, NumString & "_Riser_" & MecaGeneral.StrInt(iCount), Riser.Item(iCount), 0)
                                ElseIf ReadOrWrite = "READ" Then
                                    Dim dElev As Double = 0.0
                                    Dim dRiser As Double = 0.0
                                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, NumString & "_Elev_" & MecaGeneral.StrInt(iCount), dElev, 0)
                                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, NumString & "_Riser_" & MecaGeneral.StrInt(iCount), dRiser, 0)
                                    Riser_Elev.Add(dElev)
                                    Riser.Add(dRiser)
                                End If
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Reads one riser height and the override and LandP values from the older format. If the
        ''' Wind marker is absent, nothing is added. Each call appends one elevation/factor pair, so
        ''' repeated calls accumulate entries.
        ''' </summary>
        Public Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer, ByVal Stack_Ht As Double)
            Dim line_input As String
            Dim retval As Short
            Dim filenum As Integer
            Dim findex As Short
            Dim keyword As String
            Try
                filenum = FreeFile()
                FileOpen(filenum, filename, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
                ' Seek to position 1 makes the keyword search start at the top of the file.
                Seek(filenum, 1)
                findex = filenum
                keyword = "Wind"
                ' findkeyword receives the file number ByRef and leaves the file positioned just
                ' after the marker line. A retval of 99 means the end of file was reached without
                ' a match.
                findkeyword(findex, keyword, retval)
                filenum = findex
                If retval <> 99 Then
                    ' Lines whose first non-blank character is "*" are skipped. The first other
                    ' line becomes the selector for the optional pressure table.
                    Do
                        line_input = MecaFileIO.StripQuotesEnds(LineInput(filenum))
                        line_input = LTrim(RTrim(line_input))
                    Loop While Left(line_input, 1) = "*"
                    ' Stack_Ht becomes the elevation paired with RiserHt, which is added to Riser
                    ' further down.
                    Me.Riser_Elev.Add(Stack_Ht)
                    Dim imin As String = ""
                    Dim num As String = ""
                    Dim Press As String = ""
                    Dim Altitude As String = ""
                    Dim Temp As String = ""
                    Dim a As String = ""
                    Dim b As String = ""
                    Dim windload As String = ""
                    Dim tornado As String = ""
                    Dim AccLoadslist As String = ""
                    Dim plInputFile As String = ""
                    Dim LandP As Double = 0.0
                    Dim RiserHt As Double = 0.0
                    Dim dblValue As Double = 0.0
                    Dim p_list As New ArrayList()
                    Dim alt_list As New ArrayList()
                    imin = line_input
                    Select Case imin
                        Case "press"
                            ' For "press", a count is read first, followed by that many
                            ' pressure/altitude pairs.
                            Input(filenum, num)
                            For i As Integer = 1 To CInt(num)
                                Input(filenum, Press)
                                p_list.Add(Press)
                                Input(filenum, Altitude)
                                alt_list.Add(Altitude)
                            Next
                    End Select
                    ' Each Input call consumes the next field, so this order must match the file
                    ' layout. Of these fields, only RiserHt, LandP and the override flag reach the
                    ' object.
                    Input(filenum, Temp)
                    Input(filenum, a)
                    ' b is empty here, so a text line starting with "=" yields an empty string.
                    b = LoadText(filenum, b)
                    Input(filenum, windload)
                    Input(filenum, RiserHt)
                    Input(filenum, dblValue)
                    Input(filenum, LandP)
                    Input(filenum, AccLoadslist)
                    Input(filenum, plInputFile)
                    Input(filenum, Me.Override_Riser)
                    ' One stored flag drives both overrides in this format.
                    Me.Override_LandP = Me.Override_Riser
                    Me.Riser.Add(RiserHt)
                    ' The local LandP shadows the property, which is why Me is needed. If the
                    ' override is off, the property will still read back as 2.0.
                    Me.LandP = LandP
                End If

                FileClose(filenum)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Scans forward line by line for a line of the form "=keyword". Leading spaces before "="
        ''' and spaces around the keyword are ignored, and the comparison ignores case. For example,
        ''' the line "=  wind " matches "Wind".
        ''' </summary>
        Public Sub findkeyword(ByRef index As Short, ByRef keyword As String,
                          Optional ByRef retval As Short = 0)
            Try
                retval = 0 'assign value to retval to initially set as false.
                Do
                    line = LineInput(index)
                    tmp1 = MecaFileIO.StripQuotesEnds(line)

                    firstchar = Left(LTrim(tmp1), 1)
                    If firstchar = "=" Then
                        ' Drops the "=" and trims, so tmp2 ends up holding the whole trimmed
                        ' remainder.
                        tmp1 = RTrim(LTrim(Right(tmp1, Len(tmp1) - 1)))
                        linelen = Len(tmp1)
                        tmp2 = Right(tmp1, linelen)
                        If UCase(Trim(CStr(tmp2.ToCharArray))) =
                            UCase(Trim(CStr(keyword.ToCharArray))) Then
                            ' Leaving here keeps retval at 0 and the file positioned on the line
                            ' after the marker, which is where the caller starts reading.
                            Exit Sub
                        End If
                    End If
                Loop While Not EOF(index)

                ' The loop ends without a match only at end of file, so 99 signals that the
                ' keyword was not found.
                If EOF(index) Then retval = 99
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Scratch fields for findkeyword; they are only used inside that method.
        ''' </summary>
        Private line As String
        Private firstchar As String
        Private tmp1 As String
        Private tmp2 As String
        Private linelen As Short
        Private ReadOnly Property getAppDataPath() As String
            Get
                ' Appends a fixed subfolder name to the user's roaming application-data folder.
                Return System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString & "\BribeLor"
            End Get
        End Property
        Private char_1 As String

        ''' <summary>
        ''' This function will read the current LineInput. 
        ''' If the first character is a double quote, the quotes are stripped; 
        ''' a line starting with "=" returns the default.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function LoadText(ByVal Index As String, ByRef Default_Renamed As String) As String
            Try
                ' The file number arrives as a String and is converted back for LineInput. char_1
                ' is a scratch field.
                char_1 = LineInput(Index)
                If Left(char_1, 1) = Chr(34) Then char_1 = StripQuotes(char_1) 'Check for leading quote, Chr(34)
                If Left(char_1, 1) = "=" Then
                    Return Default_Renamed
                Else
                    Return char_1
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Private StringLen As Single
        ''' <summary>
        ''' Removes a leading and a trailing double quote and replaces interior quotes with
        ''' Chr(148). For example, with the input quote-ab-quote (length 4), position 1 strips the
        ''' leading quote, giving ab plus a quote with length 3. Position 3 then strips the trailing
        ''' quote and returns "ab".
        ''' </summary>
        Public Function StripQuotes(ByRef QuoteString As String) As String
            Dim _QuoteString As String
            Try
                _QuoteString = QuoteString
                StringLen = Len(_QuoteString)
                For i As Integer = 1 To StringLen
                    If Mid$(_QuoteString, i, 1) = Chr(34) Then
                        If i = 1 Then
                            _QuoteString = Right(_QuoteString, StringLen - 1)
                        ElseIf i = StringLen Then
                            _QuoteString = Left(_QuoteString, StringLen - 1)
                        Else
                            _QuoteString = Left(_QuoteString, i - 1) & Chr(148) &
                        Right(_QuoteString, StringLen - i)
                        End If
                        ' Both i and StringLen step back after a quote, so the shifted character
                        ' at i is checked again. The For bound was fixed on entry, so the test
                        ' below is what ends the loop at the tracked length.
                        i -= 1
                        StringLen -= 1
                    End If
                    If i = StringLen Then Exit For
                Next i
                Return _QuoteString
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the factor whose elevation matches Elev, or whose band holds it. The band runs
        ''' from the next listed elevation, exclusive, up to this one, inclusive, so the lists are
        ''' read as ordered from highest to lowest. For example, with elevations {100, 50} and
        ''' factors {1.2, 0.8}, Elev 70 gives 1.2 and Elev 30 gives 0.8. With nothing found, the
        ''' result is 0.
        ''' </summary>
        Public Function Find_Riser_Shape_Fac(ByVal Elev As Double) As Double
            Dim ShapeFac As Double = 0.0
            Dim _RShape As Double
            Dim _RElev As Double
            Dim _RElev_low As Double
            Try
                For i = 0 To Riser_Elev.Count - 1
                    _RElev = Riser_Elev.Item(i)
                    _RElev_low = 0.0
                    ' The last entry's band reaches down to 0, so a non-positive Elev that matches
                    ' no elevation gets 0.
                    If i < Riser_Elev.Count - 1 Then _RElev_low = Riser_Elev.Item(i + 1)
                    ' A match reported by MecaFunctions.ElevMatch wins at once and stops the
                    ' search. A band hit is kept, and the loop goes on.
                    If MecaFunctions.ElevMatch(Elev, _RElev) Then
                        ShapeFac = Riser.Item(i)
                        Exit For
                    ElseIf Elev <= _RElev And Elev > _RElev_low Then
                        ShapeFac = Riser.Item(i)
                    End If
                Next
                Return ShapeFac
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' ArrayList.Clone gives new lists, so adding to or removing from the clone's lists leaves
        ''' this object's lists unchanged. LandP is copied through its getter, so without an
        ''' override the clone holds 2.0.
        ''' </summary>
        Friend Function Clone() As clsShapeFactors
            Dim _ShapeFacs_T As New clsShapeFactors
            With _ShapeFacs_T
                .RefElevs = Me.RefElevs.Clone
                .Override_Riser = Me.Override_Riser
                .Override_LandP = Me.Override_LandP
                .Riser = Me.Riser.Clone
                .Riser_Elev = Me.Riser_Elev.Clone
                .LandP = Me.LandP
            End With
            Return _ShapeFacs_T
        End Function
    End Class
End Module
