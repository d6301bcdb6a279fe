' Holds nozzle geometry (elevation in feet, sizes in inches, angles in degrees) and a typed
' collection of nozzles. clsNozzle derives a nozzle's vertical span from its center elevation,
' outside diameter and tilt. It also gives the chord widths of the nozzle and its repad at a
' chosen elevation. clsNozzle_Collection keeps nozzles in a CollectionBase list in insertion
' order. Its FileIO writes a count line and then one keyed block per nozzle, optionally only for
' nozzles whose centerline lies in an elevation band, and rebuilds the list on read.
' Arraylist_Elev and Generate_Output walk the same list in stored order to produce elevation lists
' and a report table.
Imports System.Reflection
Imports MecaLibrary
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaUnits




Public Module Module_Nozzle

    Public Class clsNozzle

        Public Property Desc As String
        Public Property Elev As Double 'inputs in ft
        Public Property OD As Double   'inputs in inches
        Public Property Thk As Double   'inputs in inches
        Public Property Repad_Width As Double   'input in inches
        Public Property Repad_Thk As Double   'input in inches
        Public Property Tilt As Double   'inputs in deg
        Public Property Orientation As Double   'inputs in deg
        Public Property Projection As Double  'input in inches

        ''' <summary>
        ''' Copies every argument into the matching property so a nozzle can be filled in one call;
        ''' the collection's nine-argument Add relies on it.
        ''' </summary>
        Sub SetAll(ByVal _Desc As String, _
                    ByVal _Elev As Double, ByVal _OD As Double, ByVal _Thk As Double, _
                    ByVal _Repad_Width As Double, ByVal _Repad_Thk As Double, _
                    ByVal _Tilt As Double, ByVal _Orientation As Double, ByVal _Projection As Double)
            Me.Desc = _Desc
            Me.Elev = _Elev
            Me.OD = _OD
            Me.Thk = _Thk
            Me.Repad_Width = _Repad_Width
            Me.Repad_Thk = _Repad_Thk
            Me.Tilt = _Tilt
            Me.Orientation = _Orientation
            Me.Projection = _Projection
        End Sub

        ''' <summary>
        ''' Elevation in feet of the nozzle top. OD/24 turns the outside diameter in inches into a
        ''' radius in feet, and dividing by the cosine of the tilt stretches it to the vertical
        ''' half-height of the tilted opening. Example: Elev 100, OD 24 and Tilt 0 give 101; with
        ''' Tilt 60 the cosine is 0.5, giving 102.
        ''' </summary>
        Function Elev_Top() As Double
            Dim TempElevTop As Double
            TempElevTop = Elev + OD / 24 / Math.Cos(Tilt * Math.PI / 180)
            Return TempElevTop
        End Function

        ''' <summary>
        ''' Mirror of Elev_Top below the centerline; the same example gives 99 at zero tilt and 98
        ''' at 60 degrees.
        ''' </summary>
        Function Elev_Bot() As Double
            Dim TempElevBot As Double
            TempElevBot = Elev - OD / 24 / Math.Cos(Tilt * Math.PI / 180)
            Return TempElevBot
        End Function

        ''' <summary>
        ''' The parameter is untyped and shadows the Elev property, so inside this function Elev
        ''' means the queried elevation while the bounds come from the property through Elev_Top and
        ''' Elev_Bot. The band is half-open: the top counts and the bottom does not, so a query
        ''' exactly at Elev_Bot returns False.
        ''' </summary>
        Function Elev_In_Noz(ByVal Elev) As Boolean
            If Elev <= Elev_Top() And Elev > Elev_Bot() Then
                Return True
            Else : Return False
            End If
        End Function


        ''' <summary>
        ''' Chord width in inches of the nozzle's circular outline at elevation _Elev. The offset in
        ''' feet from the centerline is turned into inches by the factor 12, then the width is
        ''' 2*sqrt(r^2 - d^2). Example: OD 24, Elev 100 and _Elev 100.5 give d 6 and r 12, so the
        ''' width is about 20.78.
        ''' </summary>
        Function Eff_Width(ByVal _Elev As Double) As Double
            If Elev_In_Noz(_Elev) = True Then
                Dim TempWidth1 As Double
                TempWidth1 = (((OD / 2) ^ 2 - (12 * Elev - 12 * _Elev) ^ 2) ^ 0.5)
                ' The tilted span accepted by Elev_In_Noz can reach past the untilted radius;
                ' there the square root of a negative number is NaN, and it is taken as zero
                ' width.
                If Double.IsNaN(TempWidth1) Then TempWidth1 = 0
                Dim TempWidth2 = 2 * TempWidth1
                Return TempWidth2
            Else
                Return 0
            End If
        End Function


        ''' <summary>
        ''' Width in inches of repad on one side of the nozzle at _Elev. The outer chord uses radius
        ''' OD/2 + 2*Repad_Width, the full nozzle chord is subtracted from it, and the remainder is
        ''' halved. Example at the centerline with OD 24 and Repad_Width 6: the inner chord is 24
        ''' and the outer half-chord is 24, so the result is (48-24)/2 = 12. Elevations outside the
        ''' nozzle's own span return 0 even where the larger repad circle would reach.
        ''' </summary>
        Function Eff_Width_Repad(ByVal _Elev As Double) As Double
            If Elev_In_Noz(_Elev) = True Then
                Dim TempWidth1 As Double
                TempWidth1 = (((OD / 2) ^ 2 - (12 * Elev - 12 * _Elev) ^ 2) ^ 0.5)
                If Double.IsNaN(TempWidth1) Then TempWidth1 = 0
                Dim TempWidth2 = 2 * TempWidth1
                If Double.IsNaN(TempWidth2) Then TempWidth2 = 0
                Dim TempWidth3 As Double
                TempWidth3 = (((OD / 2 + 2 * Repad_Width) ^ 2 - (12 * Elev - 12 * _Elev) ^ 2) ^ 0.5)
                If Double.IsNaN(TempWidth3) Then TempWidth3 = 0
                Return (2 * TempWidth3 - TempWidth2) / 2
            Else
                Return 0
            End If
        End Function

    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase; List holds clsNozzle objects in insertion order, and
    ''' every loop below keeps that order.
    ''' </summary>
    Public Class clsNozzle_Collection
        Inherits CollectionBase

        Public Elev_Adj As Double

        Sub Add(ByVal Desc As String, ByVal Elev As Double, ByVal OD As Double, ByVal Thk As Double, _
                ByVal Repad_Width As Double, ByVal Repad_Thk As Double, _
                ByVal Tilt As Double, ByVal Orientation As Double, ByVal Projection As Double)
            Dim Temp_Inst As New clsNozzle
            Temp_Inst.SetAll(Desc, Elev, OD, Thk, Repad_Width, Repad_Thk, Tilt, Orientation, Projection)
            List.Add(Temp_Inst)
        End Sub

        Sub Add(ByVal Inst As clsNozzle)
            List.Add(Inst)
        End Sub

        ''' <summary>
        ''' An out-of-range index shows a message box and leaves the list unchanged instead of
        ''' throwing.
        ''' </summary>
        Sub Remove(ByVal index As Integer)
            If index > Count - 1 Or index < 0 Then
                MsgBox("Index Not Valid!")
            Else : List.RemoveAt(index)
            End If
        End Sub

        ''' <summary>
        ''' Only casts the stored entry; the index is not checked here, so the underlying list
        ''' raises its own error for a bad index.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsNozzle
            Get
                Return CType(List.Item(Index), clsNozzle)
            End Get
        End Property

        ''' <summary>
        ''' ReadOrWrite is compared with the exact strings READ and WRITE. Keys are Variable
        ''' followed by _Nozzle_Num for the count and by _Nozzle_&lt;n&gt;_&lt;field&gt; for each
        ''' nozzle. Extract keeps only nozzles whose centerline Elev lies in the half-open band
        ''' (BotEl, TopEl].
        ''' </summary>
        Sub FileIO(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, _
                        ByVal ReadOrWrite As String, Optional ByVal Extract As Boolean = False, _
                       Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)

            Dim Temp_Str As String

            Try
                ' Reading replaces the contents, so the list is emptied first and Temp_Num then
                ' starts at 0.
                If ReadOrWrite = "READ" Then
                    Clear()
                End If

                'Define temporary variables
                Temp_Str = Variable & "_Nozzle_Num"
                Dim Temp_Num As Integer = List.Count(), Temp_Num_Zero As Integer = 0

                Dim TempHereBool As New ArrayList

                ' Builds one flag per stored nozzle in list order, and Temp_Num becomes the number
                ' of flagged nozzles, which is the count handled on the next line. Example:
                ' centerlines at 10, 20 and 30 ft with TopEl 25 and BotEl 5 give flags True, True,
                ' False and a count of 2.
                If Extract = True Then
                    Temp_Num = 0
                    For Index As Integer = 0 To List.Count - 1
                        Dim TempNoz As clsNozzle = List(Index)
                        With TempNoz
                            If .Elev <= TopEl And .Elev > BotEl Then
                                TempHereBool.Add(True)
                            Else : TempHereBool.Add(False)
                            End If
                            If TempHereBool(TempHereBool.Count - 1) = True Then Temp_Num = Temp_Num + 1
                        End With
                    Next
                End If

                'Read or write number of elements in array
                LineIO(objSR, objSW, ReadOrWrite, Temp_Str, Temp_Num, Temp_Num_Zero)


                'add extra data to temp array to finish it (only when Write was called and not to be deleted)
                If ReadOrWrite = "READ" Or ReadOrWrite = "WRITE" And Extract = False Then
                    ' And binds tighter than Or, so the condition above means READ, or WRITE
                    ' without Extract. In those cases every element is handled, so Temp_Num True
                    ' flags are appended to the flag list, which is still empty here.
                    For Index As Integer = 0 To Temp_Num - 1
                        TempHereBool.Add(True)
                    Next
                End If

                'read or write each element of array
                Dim ReadInc As Integer = -1
                ' When extracting, the loop must visit every stored nozzle so each flag can be
                ' checked, not only the extracted count.
                If ReadOrWrite = "WRITE" And Extract = True Then Temp_Num = List.Count
                ' In READ mode the bound is whatever Temp_Num holds after the count line has been
                ' handled.
                For Index2 As Integer = 0 To Temp_Num - 1

                    ' In READ mode this fresh nozzle receives the field values and is appended at
                    ' the end. In WRITE mode it is replaced by the stored nozzle.
                    Dim Temp_Inst As New clsNozzle
                    If ReadOrWrite = "WRITE" Then
                        Temp_Inst = List(Index2)
                    End If

                    With Temp_Inst
                        If TempHereBool(Index2) = True Then
                            ' ReadInc counts only handled nozzles, so written indexes run 0, 1, 2
                            ' without gaps even when extraction skips some. In the example above,
                            ' the nozzles at 10 and 20 ft become _Nozzle_0_ and _Nozzle_1_.
                            ReadInc = ReadInc + 1
                            Temp_Str = Variable & "_Nozzle_" & StrInt(ReadInc) & "_"
                            LineIO(objSR, objSW, ReadOrWrite, Temp_Str & "Desc", .Desc, "")
                            LineIO(objSR, objSW, ReadOrWrite, Temp_Str & "Elev", .Elev, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Temp_Str & "OD", .OD, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Temp_Str & "Thk", .Thk, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Temp_Str & "Repad_Width", .Repad_Width, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Temp_Str & "Repad_Thk", .Repad_Thk, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Temp_Str & "Tilt", .Tilt, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Temp_Str & "Orientation", .Orientation, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Temp_Str & "Projection", .Projection, 0)
                        End If

                    End With

                    If ReadOrWrite = "READ" Then Add(Temp_Inst)

                Next

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Returns a new collection holding the same nozzle objects, because assigning a class
        ''' instance copies only the reference. Changing a nozzle through the clone changes it in
        ''' the original too, though adding or removing entries does not.
        ''' </summary>
        Function Clone() As clsNozzle_Collection

            Dim Temp_Collection As New clsNozzle_Collection

            Dim Temp_Inst As clsNozzle
            For Each Temp_Inst In List
                Dim New_Inst As clsNozzle
                New_Inst = Temp_Inst
                Temp_Collection.Add(New_Inst)
            Next

            Return Temp_Collection

        End Function

        ''' <summary>
        ''' Works in Single precision, so positions derived with it can differ in the last digits
        ''' from the Double results of Elev_Top and Elev_Bot.
        ''' </summary>
        Function DegToRad(ByVal Deg As Single) As Single
            DegToRad = Deg * Math.PI / 180
        End Function


        ''' <summary>
        ''' Returns three elevations per nozzle in the order top, bottom, centerline, using the same
        ''' tilted half-height as Elev_Top, so the list length is three times Count. Example: one
        ''' nozzle at 100 ft with OD 24 and no tilt gives 101, 99, 100.
        ''' </summary>
        Function Arraylist_Elev() As ArrayList
            Try
                Dim TempArrayList As New ArrayList

                For Each Temp_Inst As clsNozzle In List
                    With Temp_Inst
                        Dim DiameterToCenterlineProjection As Double = .OD / 24 / Math.Cos(DegToRad(.Tilt))
                        Dim Temp_Elev_Above As Double = Temp_Inst.Elev + DiameterToCenterlineProjection
                        Dim Temp_Elev_Below As Double = Temp_Inst.Elev - DiameterToCenterlineProjection
                        TempArrayList.Add(Temp_Elev_Above)
                        TempArrayList.Add(Temp_Elev_Below)
                        TempArrayList.Add(Temp_Inst.Elev)
                    End With
                Next

                Return TempArrayList
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)

            Dim unitfile As Integer
            Dim key As String
            Dim lenpar As Short
            Dim indexnum As Integer
            Try
                key = ""
                lenpar = 0
                indexnum = 0
                unitfile = FreeFile()

                FileOpen(unitfile, filename, OpenMode.Input)

                Seek(unitfile, 1)


                FileClose(unitfile)

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Reads lines from the open file number index until one, after StripQuotesEnds, starts
        ''' with = and the text after it matches keyword, ignoring case and surrounding spaces. The
        ''' file is then left just past that line and retval stays 0. If the end of the file is
        ''' reached without a match, retval is 99. The Static locals keep their values between
        ''' calls, but each is reassigned before use.
        ''' </summary>
        Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
            Static firstChar As String
            Static trimmedLine As String
            Static keyText As String
            Static rawLine As String
            Static keyLen As Short
            Try
                retval = 0

                Do
                    rawLine = LineInput(index)
                    trimmedLine = StripQuotesEnds(rawLine)

                    firstChar = Left(LTrim(trimmedLine), 1)
                    If (firstChar = "=") Then
                        trimmedLine = RTrim(LTrim(Right(trimmedLine, Len(trimmedLine) - 1)))
                        keyLen = Len(trimmedLine)
                        keyText = Right(trimmedLine, keyLen)

                        If (UCase(Trim(keyText)) = UCase(Trim(keyword))) Then Exit Sub
                    End If

                Loop Until (EOF(index))

                If EOF(index) Then retval = 99
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Private ReadOnly Property getAppDataPath() As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString & "\BribeLor"
            End Get
        End Property


        ''' <summary>
        ''' Builds one report table with a column per nozzle field and rows in collection order,
        ''' then adds a blank entry after it. Each column receives the source system ENGLISH, the
        ''' caller's Units and a unit kind that matches the feet, inches or degrees its property
        ''' holds.
        ''' </summary>
        Function Generate_Output(ByRef TOC As MecaOutput.clsTOC_Collection, ByVal Units As String) As MecaOutput.clsOutput_Collection

            Dim TempOutput As New MecaOutput.clsOutput_Collection

            Dim TempNoz As clsNozzle
            Dim TempArrayList_Elev As New ArrayList
            Dim TempArrayList_OD As New ArrayList
            Dim TempArrayList_Thk As New ArrayList
            Dim TempArrayList_Repad_Width As New ArrayList
            Dim TempArrayList_Repad_Thk As New ArrayList
            Dim TempArrayList_Tilt As New ArrayList
            Dim TempArrayList_Orientation As New ArrayList
            Dim TempArrayList_Projection As New ArrayList

            Try
                ' The lists are filled in parallel, so index i in every list belongs to the same
                ' nozzle and each table row stays consistent.
                For Index As Integer = 0 To List.Count - 1
                    TempNoz = List(Index)
                    With TempNoz
                        TempArrayList_Elev.Add(.Elev)
                        TempArrayList_OD.Add(.OD)
                        TempArrayList_Thk.Add(.Thk)
                        TempArrayList_Repad_Width.Add(.Repad_Width)
                        TempArrayList_Repad_Thk.Add(.Repad_Thk)
                        TempArrayList_Tilt.Add(.Tilt)
                        TempArrayList_Orientation.Add(.Orientation)
                        TempArrayList_Projection.Add(.Projection)
                    End With
                Next

                Dim TempTable As New MecaTables.clsTableData

                With TempTable

                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 TempArrayList_Elev, "ENGLISH", Units)
                    .Cols.AddCol("OD", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 TempArrayList_OD, "ENGLISH", Units)
                    .Cols.AddCol("Thick", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 TempArrayList_Thk, "ENGLISH", Units)
                    .Cols.AddCol("Repad", "Width", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 TempArrayList_Repad_Width, "ENGLISH", Units)
                    .Cols.AddCol("Repad", "Thick", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 TempArrayList_Repad_Thk, "ENGLISH", Units)
                    .Cols.AddCol("Tilt", "", Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 TempArrayList_Tilt, "ENGLISH", Units)
                    .Cols.AddCol("Orientation", "", Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 TempArrayList_Orientation, "ENGLISH", Units)
                    .Cols.AddCol("Projection", "", Unit_Len, HorizontalAlignment.Center, HorizontalAlignment.Center, _
                                 TempArrayList_Projection, "ENGLISH", Units)

                    .SetAll("    Nozzles", "Nozzles:", "", 4, 85, Font_Normal, _
                            Font_Normal, True, False, True, True, False, _
                            HorizontalAlignment.Left, False)
                End With

                TempOutput.AddTable(TempTable)
                TempOutput.AddBlank()

                'Dispose objects
                TempNoz = Nothing
                TempTable = Nothing

                Return TempOutput

            Catch ex As Exception
                Throw ex
            End Try

        End Function


    End Class

End Module
