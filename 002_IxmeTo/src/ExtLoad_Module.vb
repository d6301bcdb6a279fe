' Holds external loads, each a description, elevation, moment, shear, vertical force and load
' type, and keeps them in a collection that is filled, saved and then used for analysis and
' reports. Loads come in from an old keyword-delimited text file, or are read and written as keyed
' entries through LineIO; the keyed write can also keep only the loads inside an elevation band.
' Once loaded, they become an FEA load vector, a weight and center-of-gravity summary for one load
' type, or a listing table. Elev_Adj is the only state set outside the loads themselves, and only
' the listing table uses it.
Imports MecaLibrary.MembJointLoads
Imports System.IO
Imports Bluebit.MatrixLibrary
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.MecaSettings
Imports MecaLibrary.JointDef

Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits


Public Module ExtLoad_Module
    ''' <summary>
    ''' One external load applied at a single elevation; the collection creates and fills it through
    ''' Add.
    ''' </summary>
    Public Class clsExtLoad
        Public Property Desc As String
        Public Property Elev As Double
        Public Property Moment As Double
        Public Property Shear As Double
        Public Property Vertical As Double

        Public Property LoadType As String

        ''' <summary>
        ''' Overwrites all six properties of this instance at once; nothing is appended anywhere.
        ''' </summary>
        Public Sub Add(ByVal _Desc As String,
                       ByVal _Elev As Double,
                       ByVal _Moment As Double,
                       ByVal _Shear As Double,
                       ByVal _Vertical As Double,
                       ByVal _LoadType As String)
            Desc = _Desc
            Elev = _Elev
            Moment = _Moment
            Shear = _Shear
            Vertical = _Vertical
            LoadType = _LoadType
        End Sub

    End Class

    ''' <summary>
    ''' Loads are stored untyped in CollectionBase.List and cast back to clsExtLoad wherever they
    ''' are read.
    ''' </summary>
    Public Class clsExtLoad_Collection
        Inherits CollectionBase


        ''' <summary>
        ''' Offset added to elevations only when Generate_Output lists them; stored Elev values, and
        ''' every other method here, use the unshifted elevation.
        ''' </summary>
        Public Elev_Adj As Double

        Public Sub Add(ByVal Inst As clsExtLoad)
            Me.List.Add(Inst)
        End Sub

        ''' <summary>
        ''' Argument order is moment, then shear, then vertical, which differs from the shear,
        ''' vertical, moment order read by FileIO_v5295.
        ''' </summary>
        Public Sub Add(ByVal _Desc As String,
                       ByVal _Elev As Double,
                       ByVal _Moment As Double,
                       ByVal _Shear As Double,
                       ByVal _Vertical As Double,
                       ByVal _Type As String)
            Dim Inst As New clsExtLoad()
            Inst.Add(_Desc, _Elev, _Moment, _Shear, _Vertical, _Type)
            Me.List.Add(Inst)

        End Sub

        ''' <summary>
        ''' An out-of-range index shows a message box and returns without removing anything or
        ''' raising an error.
        ''' </summary>
        Public Sub Remove(ByVal index As Integer)
            If index > Count - 1 Or index < 0 Then
                MessageBox.Show("Index Not valid!")
                Exit Sub
            End If
            Me.List.RemoveAt(index)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As clsExtLoad
            Get
                If index + 1 > Me.List.Count Then

                End If
                Return Me.List.Item(index)
            End Get
        End Property
        ''' <summary>
        ''' Reads the old plain-text format: finds the "ext loads" section, takes a count line, then
        ''' reads comma-delimited fields for each load, and reads the type field only when
        ''' versionnum is above 5105 (5105 gives "Dead", 5106 reads it).
        ''' </summary>
        Public Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)
            Dim sLine As String
            Dim FileNum As Integer
            Dim retval As Short
            Dim Num As Integer
            Dim k As Integer
            Dim index As Short
            Dim keyword As String

            Dim _Desc As String
            Dim _LoadType As String
            Dim _Elev, _Shear, _Vertical, _Moment As Double

            Try

                FileNum = FreeFile()
                FileOpen(FileNum, filename, OpenMode.Input, OpenAccess.Default)
                ' Rewinds to the first byte so the keyword search always scans the whole file.
                Seek(FileNum, 1)
                ' findkeyword takes a ByRef Short, so the file number is copied in and out through
                ' index.
                index = FileNum
                keyword = "ext loads"
                findkeyword(index, keyword, retval)
                FileNum = index
                ' A retval of 99 means the section was not found; the collection is then left as
                ' it was, because Clear only runs inside this branch.
                If Not retval = 99 Then
                    ' Lines starting with "*" are skipped as comments; the first other line must
                    ' hold the load count.
                    Do
                        sLine = LineInput(FileNum)
                        sLine = LTrim(RTrim(sLine))
                    Loop While Left(sLine, 1) = "*"

                    _Desc = ""
                    _LoadType = ""
                    Clear()

                    ' Val reads the leading number, so a count line with no number gives 0 and an
                    ' empty collection.
                    Num = Val(sLine)
                    For k = 1 To Num
                        Input(FileNum, _Desc)
                        Input(FileNum, _Elev)
                        Input(FileNum, _Shear)
                        Input(FileNum, _Vertical)
                        Input(FileNum, _Moment)
                        If versionnum > 5105 Then
                            Input(FileNum, _LoadType)
                        Else
                            _LoadType = "Dead"
                        End If
                        Dim _TypeNew = LoadTypeCleanup(_LoadType)
                        ' Vertical is stored with the opposite sign to the file, so a file value
                        ' of 10 becomes -10.
                        Add(_Desc, _Elev, _Moment, _Shear, -_Vertical, _TypeNew)

                    Next
                End If
                FileClose(FileNum)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Reads or writes the loads as keyed entries through LineIO: a count key
        ''' "&lt;Variable&gt;_ExtLoad_NUM", then DESC, ELEV, MOMENT, SHEAR, VERTICAL and TYPE keys
        ''' per load, each load numbered with StrInt of a running counter.
        ''' </summary>
        Public Sub FileIO(ByVal Variable As String,
                          ByVal objSR As StreamReader,
                          ByVal objSW As StreamWriter,
                          ByVal ReadOrWrite As String,
                          Optional ByVal Extract As Boolean = False,
                          Optional ByVal TopEl As Double = 0,
                          Optional ByVal BotEl As Double = 0)
            Dim KeyString As String
            Dim NumCols As Integer
            Dim i, j As Integer
            Dim Counter As Integer
            Dim arInclude As ArrayList
            Dim Load As clsExtLoad
            Try
                ' Reading always rebuilds the collection from scratch.
                If ReadOrWrite = "READ" Then Clear()
                KeyString = Variable & "_ExtLoad_NUM"
                ' After a READ Clear, Count is 0, so on reading the loop count depends on what
                ' LineIO leaves in NumCols.
                NumCols = Count

                arInclude = New ArrayList
                ' Flags each existing load as kept when BotEl < Elev <= TopEl, so the band
                ' excludes its bottom and includes its top; with TopEl 100 and BotEl 50,
                ' elevations 50 and 120 are dropped and 75 and 100 are kept.
                If Extract Then
                    NumCols = 0
                    For i = 0 To List.Count - 1
                        Load = List(i)
                        With Load
                            If .Elev <= TopEl And .Elev > BotEl Then
                                arInclude.Add(True)
                            Else
                                arInclude.Add(False)
                            End If
                            If arInclude(arInclude.Count - 1) = True Then
                                NumCols = NumCols + 1
                            End If
                        End With
                        Load = Nothing
                    Next
                End If

                LineIO(objSR, objSW, ReadOrWrite, KeyString, NumCols, 0)

                ' In these cases every index is included, so NumCols True flags are added; when
                ' reading, arInclude starts empty, so these flags are the whole list.
                If ReadOrWrite = "READ" Or (ReadOrWrite = "WRITE" And Extract = False) Then
                    For i = 0 To NumCols - 1
                        arInclude.Add(True)
                    Next
                End If
                Counter = -1
                ' An extracting write walks the full list but writes only flagged loads. Counter
                ' renumbers them from 0 with no gaps; for loads at 40, 60 and 80 in band 50–100,
                ' indices 1 and 2 are written as loads 0 and 1, and the count written is 2.
                If ReadOrWrite = "WRITE" And Extract Then NumCols = List.Count
                For i = 0 To NumCols - 1
                    Dim tmpLoad As New clsExtLoad
                    ' When writing, the existing item replaces the fresh instance so LineIO writes
                    ' its values; when reading, the fresh instance is filled and then appended.
                    If ReadOrWrite = "WRITE" Then
                        tmpLoad = Me.List(i)
                    End If
                    With tmpLoad
                        If arInclude(i) = True Then
                            Counter = Counter + 1
                            KeyString = Variable & "_ExtLoad_" & StrInt(Counter) & "_"
                            LineIO(objSR, objSW, ReadOrWrite, KeyString & "DESC", .Desc, "")
                            LineIO(objSR, objSW, ReadOrWrite, KeyString & "ELEV", .Elev, 0)
                            LineIO(objSR, objSW, ReadOrWrite, KeyString & "MOMENT", .Moment, 0)
                            LineIO(objSR, objSW, ReadOrWrite, KeyString & "SHEAR", .Shear, 0)
                            LineIO(objSR, objSW, ReadOrWrite, KeyString & "VERTICAL", .Vertical, 0)
                            ' A missing TYPE entry falls back to "Dead", matching the default of
                            ' the old file reader.
                            LineIO(objSR, objSW, ReadOrWrite, KeyString & "TYPE", .LoadType, "Dead")
                        End If
                    End With
                    If ReadOrWrite = "READ" Then Add(tmpLoad)
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Reads lines from an open file number until one, with quotes stripped, starts with "="
        ''' and its remaining text matches keyword after trimming both and ignoring case. The file
        ''' is then left at the line after that match. retval is 0 when found and 99 when the end of
        ''' file is reached first.
        ''' </summary>
        Public Sub findkeyword(ByRef index As Short,
                               ByRef keyword As String,
                               Optional ByRef retval As Short = 0)
            ' Static locals keep their values between calls, but each one is reassigned before it
            ' is read.
            Static c As String
            Static temp As String
            Static text As String
            Static tmp As String
            Static length As Short

            Try
                retval = 0

                Dim scratch As String
                Dim txt_str As String

                Do
                    tmp = LineInput(index)
                    temp = StripQuotesEnds(tmp)
                    c = (Left(LTrim(temp), 1))
                    If c = "=" Then
                        temp = RTrim(LTrim(Right(temp, Len(temp) - 1)))
                        length = Len(temp)
                        text = Right(temp, length)
                        scratch = UCase(Trim(text.ToCharArray)) : txt_str = UCase(Trim(keyword.ToCharArray))
                        ' A match on the last line still returns with retval 0, because the
                        ' routine exits before the end-of-file check.
                        If scratch = txt_str Then Exit Sub
                    End If
                Loop Until EOF(index)

                If EOF(index) Then retval = 99
            Catch ex As Exception
                Throw ex
            End Try


        End Sub
        Private ReadOnly Property getAppDataPath() As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString() + "\BribeLor"
            End Get
        End Property


        ''' <summary>
        ''' Return a load vector of the external loads
        ''' </summary>
        Public Function LoadVector(ByVal FEA As clsRisFEA,
                                   ByVal LoadType As String,
                                   ByVal Incl_Weight As Boolean) As Bluebit.MatrixLibrary.Vector


            Try
                Dim FP As New Vector

                If FEA IsNot Nothing Then
                    FP.Resize(FEA.Joints.Count * 6)
                End If

                For Each Inst As clsExtLoad In Me.List
                    With Inst
                        If LoadType = .LoadType Then
                            Dim RootJointNum As Integer = FEA.Joints.FindJointNum(0, .Elev, 0)
                            Dim RootjointIndex As Integer = FEA.Joints.FindIndex(RootJointNum)
                            Dim ExtMbrLds_Vert As New clsMembJointLoad_Collection
                            Dim ExtMbrLds_Shear As New clsMembJointLoad_Collection
                            Dim ExtMbrLds_Mom As New clsMembJointLoad_Collection

                            If Incl_Weight Then
                                FEA.Apply_Joint_Force(RootjointIndex, Direction_Vector(0, 1, 0), FP, .Vertical)
                            End If
                            FEA.Apply_Joint_Force(RootjointIndex, Direction_Vector(1, 0, 0), FP, .Shear)
                            FEA.Apply_Joint_Moment(RootjointIndex, Direction_Vector(0, 0, -1), FP, .Moment * 12)
                        End If
                    End With
                Next

                Return FP
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' calc the weight and center of gravity
        ''' </summary>
        ''' <param name="output">The output listing file</param>
        ''' <param name="Wt">Weight of the structure</param>
        ''' <param name="COG">center of gravity of the structure</param>
        Public Sub Wt_COG(ByRef output As clsOutput_Collection,
                          ByRef Wt As Double,
                          ByRef COG As Double,
                          ByVal _Units As String,
                          ByRef RisLoads As clsRisMembJointLoad_Collection,
                          ByVal LoadType As String,
                          ByVal LoadFac As Double)
            Dim num As Integer
            Dim _Load As Double
            Dim _Elev As Double
            Dim sum_moment As Double

            Wt = 0
            COG = 0

            ' With an empty list, Wt and COG stay 0 and RisLoads is not touched.
            If Me.List.Count <= 0 Then Exit Sub

            num = 0
            Dim arDesc As New Collections.ArrayList
            Dim arElev As New Collections.ArrayList
            Dim arLoads As New Collections.ArrayList

            sum_moment = 0
            For Each Load As clsExtLoad In Me.List
                With Load
                    If .Elev > 0 And UCase(.LoadType) = UCase(LoadType) Then
                        num = num + 1
                        _Elev = .Elev
                        _Load = -.Vertical * LoadFac 'made all vertcial arrows point down
                        arDesc.Add(.Desc)
                        arElev.Add(_Elev)
                        arLoads.Add(_Load)
                        Wt = Wt + _Load
                        COG = COG + _Load * _Elev
                        RisLoads.AddJointLd(.Desc, .Elev, _Load, .LoadType, _Load)
                    End If
                End With
            Next
            ' A zero or negative total weight gives COG 0 rather than a division result.
            If Wt > 0 Then
                COG = COG / Wt
            Else
                COG = 0
            End If
            ' Appends a summation of the loads and the COG as an extra row, so the table's last
            ' Weight and Elev COG entries hold the totals.
            arLoads.Add(Arraylist_Summation(arLoads))
            arElev.Add(COG)

            ' When no load qualifies, the summary and table are skipped and both outputs are 0.
            If num = 0 Then
                COG = 0
                Wt = 0
            Else
                output.AddWtCog("External Loads (" & LoadType & ")", Wt, COG)

                Dim tblData As New clsTableData
                With tblData
                    .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arDesc, "ENGLISH", _Units)
                    .Cols.AddCol("Elev COG", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arElev, "ENGLISH", _Units)
                    .Cols.AddCol("Weight", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, arLoads, "ENGLISH", _Units)
                    .SetAll("", "", "", 4, 85, Font_Normal, Font_Normal, True, True, False, True, True, HorizontalAlignment.Left, False)
                End With
                Dim tblTOC As New clsTOC_Collection
                output.AddTable(tblData, Nothing)
                output.AddBlank()
            End If
        End Sub

        ''' <summary>
        ''' Returns Nothing, not an empty collection, when there are no loads, so callers must check
        ''' for it. Listed elevations are shifted by Elev_Adj.
        ''' </summary>
        Public Function Generate_Output(ByVal _Units As String,
                                               ByVal LiftAnal As Boolean) As clsOutput_Collection
            Dim output As New clsOutput_Collection
            Try
                If List.Count = 0 Then Return Nothing

                Dim Inst As clsExtLoad
                Dim arDesc As New ArrayList
                Dim arElev As New ArrayList
                Dim arMoment As New ArrayList
                Dim arVert As New ArrayList
                Dim arShear As New ArrayList
                Dim arType As New ArrayList


                For i = 0 To Me.List.Count - 1

                    Inst = CType(Me.List(i), clsExtLoad)
                    ' With LiftAnal set, only loads typed exactly "Dead" are listed. If none are,
                    ' the table is still added, with empty columns.
                    If Not LiftAnal Or Inst.LoadType = "Dead" Then
                        With Inst
                            arDesc.Add(.Desc)
                            arElev.Add(.Elev + Elev_Adj)
                            arMoment.Add(.Moment)
                            arVert.Add(.Vertical)
                            arShear.Add(.Shear)
                            arType.Add(.LoadType)
                        End With
                    End If
                Next


                Dim tblData As New clsTableData
                With tblData
                    .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arDesc, "ENGLISH", _Units)
                    .Cols.AddCol("Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arElev, "ENGLISH", _Units)
                    .Cols.AddCol("Moment", "", Unit_Moment, HorizontalAlignment.Right, HorizontalAlignment.Center, arMoment, "ENGLISH", _Units)
                    .Cols.AddCol("Shear", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arShear, "ENGLISH", _Units)
                    .Cols.AddCol("Vertical", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arVert, "ENGLISH", _Units)
                    .Cols.AddCol("Type", "", Unit_String, HorizontalAlignment.Right, HorizontalAlignment.Center, arType, "ENGLISH", _Units)
                    .SetAll("    External Loads", "External Loads: (Postive Vertical load is acting upward)", "", 4, 80, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)
                End With

                output.AddTable(tblData, Nothing)
                output.AddBlank()
                Inst = Nothing
                tblData = Nothing

                Return output
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Return an arraylist of elevations for all the loads
        ''' </summary>
        Public Function Arraylist_Elev() As ArrayList
            Dim arElev As New ArrayList
            Try
                Dim Inst As clsExtLoad
                For i = 0 To Me.List.Count - 1
                    Inst = CType(Me.List(i), clsExtLoad)
                    With Inst
                        arElev.Add(.Elev)
                    End With
                Next

                Return arElev
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Maps a type to a standard name by its first four letters, ignoring case: "live load"
        ''' becomes "Live" and "SEISMIC-X" becomes "Seismic". Any other prefix, such as "Snow", is
        ''' returned unchanged, and a string shorter than four characters is compared whole.
        ''' </summary>
        Public Function LoadTypeCleanup(ByVal LoadType As String) As String
            Dim NewLoadType As String = ""
            Try
                Dim len As String = UCase(Left(LoadType, 4))
                If UCase(len) = "DEAD" Then
                    NewLoadType = "Dead"
                ElseIf UCase(len) = "LIVE" Then
                    NewLoadType = "Live"
                ElseIf UCase(len) = "OPER" Then
                    NewLoadType = "Oper"
                ElseIf UCase(len) = "WIND" Then
                    NewLoadType = "Wind"
                ElseIf UCase(len) = "SEIS" Then
                    NewLoadType = "Seismic"
                Else
                    NewLoadType = LoadType
                End If
                Return NewLoadType
            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class
End Module
