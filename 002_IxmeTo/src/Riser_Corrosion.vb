Public Module Riser_Corrosion
    Public Class clsCorrosion
        Private _Elevation As Double
        Private _Corrosion As Double
        ''' <summary>
        ''' Elevation of measurement.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Elevation() As Double
            Get
                Return _Elevation
            End Get
            Set(ByVal value As Double)
                _Elevation = value
            End Set
        End Property
        ''' <summary>
        ''' Corrosion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Corrosion() As Double
            Get
                Return _Corrosion
            End Get
            Set(ByVal value As Double)
                _Corrosion = value
            End Set
        End Property
        ''' <summary>
        ''' Set Elevation, Corrosion
        ''' </summary>
        ''' <param name="_Elevation"></param>
        ''' <param name="_Corrosion"></param>
        ''' <remarks></remarks>
        Public Sub SetAll(ByVal _Elevation As Double, ByVal _Corrosion As Double)
            Elevation = _Elevation
            Corrosion = _Corrosion
        End Sub

        ''' <summary>
        ''' Clones the current instance of the corrosion values.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As clsCorrosion
            Dim Inst As New clsCorrosion
            With Inst
                .Elevation = Elevation
                .Corrosion = Corrosion
            End With
            Return Inst
        End Function

        ''' <summary>
        ''' Returns elevation in units of input metric
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Elevation_metric() As Double
            ' Stored elevations are in English units. This converts with the elevation factor, not
            ' the length factor used for corrosion.
            Elevation_metric = MecaLibrary.MecaUnits.Unit_Elev.Metric_Per_English * Elevation
        End Function

        ''' <summary>
        ''' Returns corrosion in units of input metric
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Corrosion_metric() As Double
            ' Corrosion uses the length conversion factor because it is a thickness.
            Corrosion_metric = MecaLibrary.MecaUnits.Unit_Len.Metric_Per_English * Corrosion
        End Function
    End Class
    Public Class clsCorrosion_Collection
        Inherits CollectionBase
        ''' <summary>
        ''' An offset added only when elevations are read through Get_Elev and Get_Elev_Str.
        ''' </summary>
        Public Elev_Adj As Double
        ''' <summary>
        ''' Adds a corrosion instance with values given by inputs.
        ''' </summary>
        ''' <param name="Elevation"></param>
        ''' <param name="Corrosion"></param>
        ''' <remarks></remarks>
        Public Sub Add(ByVal Elevation As Double, ByVal Corrosion As Double)
            Dim Inst As New clsCorrosion
            Inst.SetAll(Elevation, Corrosion)
            List.Add(Inst)
        End Sub
        ''' <summary>
        ''' adds a user-built, user-set corrosion instance.
        ''' </summary>
        ''' <param name="Inst"></param>
        ''' <remarks></remarks>
        Public Sub Add(ByVal Inst As clsCorrosion)
            ' The instance itself is stored, not a copy, so later changes to it show in the
            ' collection.
            List.Add(Inst)
        End Sub
        ''' <summary>
        ''' Removes a corrosion instance by index, making sure the index is within bounds.
        ''' </summary>
        ''' <param name="index"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal index As Integer)
            ' An out-of-range index shows a message box instead of throwing, so callers cannot
            ' detect the failure.
            If index > Count - 1 Or index < 0 Then
                System.Windows.Forms.MessageBox.Show("Index Not valid!")
            Else
                List.RemoveAt(index)
            End If
        End Sub

        ''' <summary>
        ''' Clones the current instance of a Corrosion Collection instance.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As clsCorrosion_Collection
            ' Each row is cloned, so editing the copy leaves the original rows unchanged.
            Dim Inst As New clsCorrosion_Collection
            With Inst
                .Elev_Adj = Elev_Adj
                For Each Inst_ As clsCorrosion In List
                    .Add(Inst_.Clone)
                Next
            End With
            Return Inst
        End Function

        ''' <summary>
        ''' Indexer for the corrosion instances in the corrosion collection.
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsCorrosion
            Get
                Return List.Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Reads the corrosion values from a file in the older format.
        ''' </summary>
        ''' <param name="filename">Filename from which we are retrieving values.</param>
        ''' <remarks></remarks>
        Public Sub FileIO_v5295(ByVal filename As String)
            Try
                Dim strline As String, Ierr As Short

                Dim FN As Integer = FreeFile()
                FileOpen(FN, filename, OpenMode.Input, , , -1)
                ' The file is read from its first byte so that the keyword search covers the whole
                ' file.
                Seek(FN, 1)

                ' findkeyword takes the file number as a Short, so it is converted and copied
                ' back.
                Dim FN1 As Short = CShort(FN)
                Call findkeyword(FN1, "corrosion", Ierr)
                FN = FN1

                ' If the "=corrosion" header is not found, the collection keeps its previous rows.
                If Ierr <> 99 Then
                    ' Lines starting with "*" are comments and are skipped until the count line.
                    Do
                        strline = LineInput(FN)
                        strline = LTrim(RTrim(strline))
                    Loop While Left(strline, 1) = "*"
                    ' Val returns 0 for text that is not a number, which leaves the table empty
                    ' after Clear.
                    Dim Count As Integer = CInt(Val(strline))
                    Clear()
                    For i = 1 To Count
                        Dim Elevation As Double, Corrosion As Double
                        Input(FN, Elevation)
                        Input(FN, Corrosion)
                        Add(Elevation, Corrosion)
                    Next i
                End If

                FileClose(FN)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Reads lines from the file until a line starting with = followed by the keyword is found.
        ''' If found, retval is set to 0 and the file is positioned after that line.
        ''' If EOF is reached, retval is set to 99.
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="keyword"></param>
        ''' <param name="retval"></param>
        ''' <remarks></remarks>
        Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
            Try
                Static temp As String, strtemp As String, checkchar As String, strcheck As String, charsize As Short
                retval = 0

                Do
                    strtemp = LineInput(index)
                    strcheck = StripQuotesEnds(strtemp)

                    checkchar = Left(LTrim(strcheck), 1)

                    ' Only lines whose first non-blank character is "=" are headers. The rest of
                    ' the line is compared with the keyword, ignoring case and surrounding spaces.
                    If checkchar = "=" Then
                        strcheck = RTrim(LTrim(Right(strcheck, Len(strcheck) - 1)))

                        charsize = CShort(Len(strcheck))
                        temp = Right(strcheck, charsize)
                        If UCase(Trim(temp.ToCharArray)) = UCase(Trim(keyword.ToCharArray)) Then
                            ' The file stays positioned just after the header line, where the
                            ' caller reads the count.
                            Exit Sub
                        End If
                    End If
                Loop Until EOF(index)

                ' Reaching the end of the file without a match sets 99. A match on the last line
                ' exits first and leaves 0.
                If EOF(index) = True Then
                    retval = 99
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Private ReadOnly Property getAppDataPath() As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString & "\" & "BribeLor"
            End Get
        End Property

        ''' <summary>
        ''' v>=5296 Read/write from a variable on the form. The table row and column will be set.
        ''' </summary>
        ''' <param name="Variable"></param>
        ''' <param name="objSR"></param>
        ''' <param name="objSW"></param>
        ''' <param name="ReadOrWrite"></param>
        ''' <param name="Extract"></param>
        ''' <param name="TopEl"></param>
        ''' <param name="BotEl"></param>
        ''' <remarks></remarks>
        Public Sub FileIO_v5296(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String, ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double)
            ' The collection is emptied before anything is read, so a failed read leaves it empty.
            List.Clear()
            Try
                Dim Count_Cor As Integer
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "TotalCor", Count_Cor, 0)
                If Count_Cor > 0 Then
                    For i = 1 To Count_Cor
                        Dim Temp_i As String
                        ' Str puts a leading space before positive numbers, so it is trimmed to
                        ' give keys such as "RisCorEl_1".
                        Temp_i = LTrim(RTrim(Str(i)))
                        Dim Elev As Double
                        Dim Temp As Double

                        MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "RisCorEl_" & Temp_i, Elev, 0)
                        MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "RisCor_" & Temp_i, Temp, 0)
                        Add(Elev, Temp)
                    Next i
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Read/write from a variable on the form. The table row and column will be set.
        ''' </summary>
        ''' <param name="Variable"></param>
        ''' <param name="objSR"></param>
        ''' <param name="objSW"></param>
        ''' <param name="ReadOrWrite"></param>
        ''' <param name="Extract"></param>
        ''' <param name="TopEl"></param>
        ''' <param name="BotEl"></param>
        ''' <remarks></remarks>
        Public Sub FileIO(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String, ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double, ByVal StackHt As Double)
            Try
                If ReadOrWrite = "READ" Then

                    ' Files older than 5297 use the unprefixed, 1-based layout, which is handled
                    ' separately.
                    If MecaLibrary.Meca_Version.Ver.ReadVer < 5297 Then
                        FileIO_v5296(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                        Exit Sub
                    End If

                    Dim Count_Cor As Integer = 0
                    ' The count is handled first and decides how many elevation/corrosion pairs
                    ' follow. The key order here must match the order used when writing.
                    MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Cor_Count", Count_Cor, 0)

                    List.Clear()
                    If Count_Cor > 0 Then
                        For i = 0 To Count_Cor - 1
                            Dim Elev_i As Double = 0
                            Dim Cor_i As Double = 0
                            MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_ElevCor_" & MecaLibrary.MecaGeneral.StrInt(i), Elev_i, 0)
                            MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Cor_" & MecaLibrary.MecaGeneral.StrInt(i), Cor_i, 0)
                            Add(Elev_i, Cor_i)
                        Next i
                    Else
                        ' An empty table in a new-format file is read back as a single row at the
                        ' stack height with no corrosion, so the collection is never empty after
                        ' this read.
                        Add(StackHt, 0)
                    End If

                Else

                    Dim List_Elev As New System.Collections.ArrayList
                    Dim List_Cor As New System.Collections.ArrayList
                    ' When extracting, the stored rows are the section between BotEl and TopEl
                    ' with shifted elevations, not the full table.
                    If Extract = True Then
                        Call Extraction(TopEl, BotEl, List_Elev, List_Cor)
                    Else
                        Call Convert_To_Arraylist(List_Elev, List_Cor)
                    End If
                    MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Cor_Count", List.Count, 0)
                    ' Keys are 0-based and prefixed with Variable, as on the read side.
                    For i = 0 To List_Elev.Count - 1
                        MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_ElevCor_" & MecaLibrary.MecaGeneral.StrInt(i), List_Elev(i), 0)
                        MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Cor_" & MecaLibrary.MecaGeneral.StrInt(i), List_Cor(i), 0)
                    Next i
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Converts the current Corrosion Collection to an elevation arraylist and a corrosion arraylist.
        ''' </summary>
        ''' <param name="List_Elev"></param>
        ''' <param name="List_Param"></param>
        ''' <remarks></remarks>
        Public Sub Convert_To_Arraylist(ByRef List_Elev As System.Collections.ArrayList, ByRef List_Param As System.Collections.ArrayList)
            ' The two lists run in parallel, so the same index gives one row's elevation and
            ' corrosion.
            List_Elev.Clear()
            List_Param.Clear()
            Try
                For i = 0 To List.Count - 1
                    Dim Inst As clsCorrosion = CType(List.Item(i), clsCorrosion)
                    Dim Elev As Double = Inst.Elevation
                    Dim Dis As Double = Inst.Corrosion
                    List_Elev.Add(Elev)
                    List_Param.Add(Dis)
                Next i
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Returns the elevations of the corrosion collection as an arraylist.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Arraylist_Elev() As System.Collections.ArrayList
            ' The corrosion list is filled only to satisfy Convert_To_Arraylist and is discarded.
            Dim Inst As New System.Collections.ArrayList, Inst2 As New System.Collections.ArrayList
            Try
                Convert_To_Arraylist(Inst, Inst2)
                Arraylist_Elev = Inst
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Extracts the values in the arraylist and adjusts their elevations according to the desired top and bottom elevations.
        ''' </summary>
        ''' <param name="TopEl"></param>
        ''' <param name="BotEl"></param>
        ''' <param name="List_Elev"></param>
        ''' <param name="List_Param"></param>
        ''' <remarks></remarks>
        Public Sub Extraction(ByVal TopEl As Double, ByVal BotEl As Double, ByRef List_Elev As System.Collections.ArrayList, ByRef List_Param As System.Collections.ArrayList)
            List_Elev.Clear()
            List_Param.Clear()
            Try
                If List.Count > 0 Then
                    For i = 0 To List.Count - 1
                        Dim Inst As clsCorrosion = CType(List.Item(i), clsCorrosion)
                        Dim Elev As Double = Inst.Elevation
                        Dim Cor As Double = Inst.Corrosion
                        Dim Inst2 As New clsCorrosion
                        Dim Elev2 As Double
                        Dim Cor2 As Double
                        If i < List.Count - 1 Then
                            Inst2 = CType(List.Item(i + 1), clsCorrosion)
                            Elev2 = Inst2.Elevation
                            Cor2 = Inst2.Corrosion
                        Else
                            ' For the last row, the next elevation is taken as 0, so a last row
                            ' above TopEl is still clamped when TopEl is above 0.
                            Elev2 = 0
                            Cor2 = 0
                        End If

                        ' Elevations within ElevMatch of a bound are set exactly onto it, so they
                        ' pass the range tests below.
                        If MecaLibrary.MecaFunctions.ElevMatch(Elev, TopEl) = True Then Elev = TopEl
                        If MecaLibrary.MecaFunctions.ElevMatch(Elev, BotEl) = True Then Elev = BotEl

                        If MecaLibrary.MecaFunctions.ElevMatch(Elev2, TopEl) = True Then Elev2 = TopEl
                        If MecaLibrary.MecaFunctions.ElevMatch(Elev, BotEl) = True Then Elev2 = BotEl

                        If MecaLibrary.MecaFunctions.ElevMatch(Elev, TopEl) Or MecaLibrary.MecaFunctions.ElevMatch(Elev, BotEl) Then
                            ' Output elevations are measured from BotEl, so the section's bottom
                            ' becomes 0.
                            List_Elev.Add(Elev - BotEl)
                            List_Param.Add(Cor)
                        Else
                            ' A row above TopEl whose next row is below TopEl is clamped to TopEl.
                            ' This lets the section's top carry the corrosion in effect there.
                            ' With rows (100, 0.125) and (50, 0.0625), TopEl 80 and BotEl 20, the
                            ' output is (60, 0.125) and (30, 0.0625).
                            If Elev > TopEl And Elev2 < TopEl Then
                                List_Elev.Add(TopEl - BotEl)
                                List_Param.Add(Cor)
                            ElseIf Elev <= TopEl And Elev >= BotEl Then
                                List_Elev.Add(Elev - BotEl)
                                List_Param.Add(Cor)
                            Else

                            End If

                        End If
                    Next i
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Returns the corrosion value at a given row.
        ''' </summary>
        ''' <param name="rownum"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Get_Cor(ByVal rownum As Integer) As Double
            Try
                Dim Inst As clsCorrosion
                ' An empty table gives 0. Any other index out of range raises from List.Item.
                If List.Count > 0 Then
                    Inst = CType(List.Item(rownum), clsCorrosion)
                    Get_Cor = Inst.Corrosion
                Else
                    Get_Cor = 0
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Returns the string value for the corrosion given by the rownum.
        ''' </summary>
        ''' <param name="rownum"></param><param name="units_current"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Get_Cor_Str(ByVal rownum As Integer, ByVal units_current As String) As String
            Try
                Dim temp_elev As Double = Get_Cor(rownum)
                Get_Cor_Str = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(temp_elev, units_current, False, False)
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Returns the string value for the elevation given by the rownum.
        ''' </summary>
        ''' <param name="rownum"></param><param name="units_current"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Get_Elev_Str(ByVal rownum As Integer, ByVal units_current As String) As String
            Try
                Dim temp_elev As Double = Get_Elev(rownum)
                Get_Elev_Str = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(temp_elev, units_current, False, False)
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Returns the elevation value of the instance given by rownum, adjusted for Elev_Adj.
        ''' </summary>
        ''' <param name="rownum"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Get_Elev(ByVal rownum As Integer) As Double
            Try
                Dim Inst As clsCorrosion
                If List.Count > 0 Then
                    Inst = CType(List.Item(rownum), clsCorrosion)
                    ' Elev_Adj is added only here and in Get_Elev_Str. FindCor, Extraction, FileIO
                    ' and Arraylist_Elev use the stored elevations unadjusted.
                    Get_Elev = Inst.Elevation + Elev_Adj
                Else
                    Get_Elev = 0
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Sets the elevation and corrosion at a given index
        ''' </summary>
        ''' <param name="rownum"></param><param name="Elev"></param><param name="Cor"></param>
        ''' <remarks></remarks>
        Public Sub Set_Elev_Cor(ByVal rownum As Integer, ByVal Elev As Double, ByVal Cor As Double)
            Try
                ' Values are changed in place without reordering, so the caller must keep rows in
                ' descending elevation for FindCor and Extraction.
                Dim Inst As clsCorrosion = CType(List.Item(rownum), clsCorrosion)
                Inst.Corrosion = Cor
                Inst.Elevation = Elev
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Finds the corrosion at the current index and the corrosion at the next instance in the collection.
        ''' Useful for these sorts of calculations.
        ''' </summary>
        ''' <param name="Index"></param><param name="Elev_Cur"></param><param name="Cor_Cur"></param><param name="Elev_Next"></param>
        ''' <param name="Cor_Next"></param>
        ''' <remarks></remarks>
        Sub Find_Cur_Next(ByVal Index As Integer, ByRef Elev_Cur As Double, ByRef Cor_Cur As Double, ByRef Elev_Next As Double, ByRef Cor_Next As Double)
            Try
                Dim Inst As clsCorrosion = CType(List.Item(Index), clsCorrosion)
                Elev_Cur = Inst.Elevation
                Cor_Cur = Inst.Corrosion
                Dim row0 As Double = 0
                ' The last row reports a next elevation of 0 and its own corrosion, so it is taken
                ' to reach down to elevation 0.
                If Index + 1 > List.Count - 1 Then
                    Elev_Next = 0
                    Cor_Next = Cor_Cur
                Else
                    Dim inst2 As clsCorrosion = CType(List.Item(Index + 1), clsCorrosion)
                    Elev_Next = inst2.Elevation
                    Cor_Next = inst2.Corrosion
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Deletes any rows where the elevation is at or below 0 and the corrosion is 0.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Delete_Zeros()
            Try
                ' The loop runs backwards so that RemoveAt does not shift rows that have not yet
                ' been checked.
                For i = List.Count - 1 To 0 Step -1
                    Dim Inst As clsCorrosion
                    Inst = CType(List.Item(i), clsCorrosion)
                    With Inst
                        ' Both conditions must hold. A row at or below 0 that has nonzero
                        ' corrosion is kept.
                        If .Elevation <= 0 And .Corrosion = 0 Then
                            List.RemoveAt(i)
                        End If
                    End With
                Next i
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Finds the corrosion at a given elevation
        ''' </summary>
        ''' <param name="Elev"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function FindCor(ByVal Elev As Double) As Double
            Try
                For i = 0 To Count - 1
                    Dim Elev_Cur As Double, Cor_Cur As Double, Elev_Next As Double, Cor_Next As Double
                    Find_Cur_Next(i, Elev_Cur, Cor_Cur, Elev_Next, Cor_Next)
                    ' The requested elevation is snapped onto a row elevation when ElevMatch
                    ' treats them as equal, so a height on a row boundary falls into that row's
                    ' band. The snapped value carries into later iterations.
                    If MecaLibrary.MecaFunctions.ElevMatch(Elev, Elev_Cur) Then Elev = Elev_Cur
                    If MecaLibrary.MecaFunctions.ElevMatch(Elev, Elev_Next) Then Elev = Elev_Next
                    ' A row matches when the elevation lies at or below its own elevation and
                    ' above the next row's, so each row's corrosion applies from its elevation
                    ' down to the next row. With rows (100, 0.125) and (50, 0.0625), FindCor(75)
                    ' gives 0.125 and FindCor(30) gives 0.0625. If no row matches, the result is
                    ' 0.
                    If (Elev <= Elev_Cur And Elev > Elev_Next) Or (Elev = 0 And Elev_Next = 0) Then
                        'this means that elevation is between 2 existing values
                        If Elev_Next = 0 And Elev_Cur > 0 Then
                            'this means that this row is the bottom row. use the bottom row's corrosion
                            Cor_Next = Cor_Cur
                            ' The bottom row does not exit the loop, so a later row that also
                            ' matches can still replace this value.
                            FindCor = Cor_Cur
                        Else
                            FindCor = Cor_Cur
                            Exit For
                        End If
                    End If
                Next i
                Return FindCor
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Removes specified characters from a string.
        ''' </summary>
        ''' <param name="temp"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function StripQuotesEnds(ByVal temp As String) As String
            'This function will strip out double quotes if character is in the first or last character
            Try
                ' Quotes are removed only when both the first and the last character are double
                ' quotes. A string quoted on one side only is returned unchanged.
                If Left(temp, 1) = Chr(34) And Right(temp, 1) = Chr(34) Then
                    StripQuotesEnds = Mid(temp, 2, Len(temp) - 2)
                Else
                    StripQuotesEnds = temp
                End If
                Return StripQuotesEnds
            Catch ex As Exception
                Throw ex
            End Try
        End Function
    End Class

End Module
