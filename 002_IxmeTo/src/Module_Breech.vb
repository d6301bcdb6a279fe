' Models rectangular breech openings in a stack shell in two record styles, each with a
' CollectionBase-derived list to hold them. clsBreech is a flat record of centre elevation,
' height, width, quantity, stiffener area, orientation, tilt, projection and thickness. Its
' collection saves and loads those records through LineIO, reads an older keyword-marked format
' through FileIO_v5295 and findkeyword, and builds a report table in Generate_Output. clsBreech1
' holds the opening geometry plus a vertical stiffener object and a stiffener collection, and its
' collection saves and loads that geometry and the stiffener description through LineIO.
' Generate_Output changes the collection, because it first drops any record whose elevation, width
' and height are all zero.
Imports System.Runtime.InteropServices
Imports Bluebit.MatrixLibrary
Imports devDept.Eyeshot.Translators
Imports MecaLibrary
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Labels
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Control
Imports System.Math
Imports System.IO
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Stiffening_Rings
Imports MecaLibrary.Module_Rectangle


Public Module Module_Breech

    ''' <summary>
    ''' One rectangular opening: centre elevation, opening height measured square to its tilt,
    ''' width, quantity and stiffener data, with helpers that turn the tilted height into a vertical
    ''' top and bottom.
    ''' </summary>
    Public Class clsBreech
        Public Property Elev As Double
        Public Property Ht As Double
        Public Property Wid As Double
        Public Property Qty As Integer
        Public Property Area As Double
        Public Property Orien As Double
        Public Property Tilt As Double
        Public Property Proj As Double
        Public Property Thk As Double
        Public Property StackOD As Double

        ''' <summary>
        ''' Fills every stored field except StackOD, which keeps its current value (0 on a new
        ''' instance) until it is assigned directly; Generate_Output reads StackOD to pick the
        ''' style.
        ''' </summary>
        Public Sub SetAll(_Elev As Double, _Ht As Double, _Wid As Double, _Qty As Integer, _Area As Double, _Orien As Double, _Tilt As Double, _Proj As Double, _Thk As Double)
            Elev = _Elev
            Ht = _Ht
            Wid = _Wid
            Qty = _Qty
            Area = _Area
            Orien = _Orien
            Tilt = _Tilt
            Proj = _Proj
            Thk = _Thk
        End Sub
        ''' <summary>
        ''' The tilted height covers more vertical distance, so half of it is divided by cos(Tilt).
        ''' With Elev 100, Ht 4 and Tilt 0 the top is 102; with Tilt 60 the cosine is 0.5, so the
        ''' half height becomes 4 and the top is 104.
        ''' </summary>
        Public Function Elev_Top() As Double
            Return Elev + 0.5 * Ht / Cos(Tilt * PI / 180)
        End Function
        ''' <summary>
        ''' Mirror of Elev_Top: with Elev 100, Ht 4 and Tilt 60 the bottom is 96.
        ''' </summary>
        Public Function Elev_Bot() As Double
            Return Elev - 0.5 * Ht / Cos(Tilt * PI / 180)
        End Function
        ''' <summary>
        ''' The parameter hides the Elev property inside this method, so every bare Elev below means
        ''' the elevation being tested, not the breech centre.
        ''' </summary>
        Public Function Elev_In_Breech(Elev As Object) As Boolean
            Try
                ' An elevation that ElevMatch finds matching a top or bottom edge is set to that
                ' exact edge first, so small rounding differences do not flip the boundary test
                ' below.
                If MecaFunctions.ElevMatch(CSng(Elev), CSng(Elev_Top())) Then Elev = Elev_Top()
                If MecaFunctions.ElevMatch(CSng(Elev), CSng(Elev_Bot())) Then Elev = Elev_Bot()
                ' The range is open at the bottom and closed at the top: with top 102 and bottom
                ' 98, an elevation of 102 counts as inside and 98 does not.
                If Elev <= Elev_Top() And Elev > Elev_Bot() Then Return True
                Return False
            Catch ex As Exception
                Throw ex
            End Try
        End Function
    End Class
    ''' <summary>
    ''' Ordered list of clsBreech records that adds file input and output, elevation lists and a
    ''' report table.
    ''' </summary>
    Public Class clsBreech_Collection
        Inherits CollectionBase

        Public Elev_Adj As Double

        ''' <summary>
        ''' Builds a new clsBreech from the values through SetAll and appends it, so StackOD on that
        ''' record starts at 0.
        ''' </summary>
        Public Sub Add(_Elev As Double, _Ht As Double, _Wid As Double, _Qty As Integer, _Area As Double, _Orien As Double, _Tilt As Double, _Proj As Double, _Thk As Double)
            Dim Inst As New clsBreech
            Inst.SetAll(_Elev, _Ht, _Wid, _Qty, _Area, _Orien, _Tilt, _Proj, _Thk)
            List.Add(Inst)
        End Sub

        ''' <summary>
        ''' Appends the given instance itself, so later changes made through the caller's reference
        ''' show up in the collection.
        ''' </summary>
        Public Sub Add(Inst As clsBreech)
            List.Add(Inst)
        End Sub

        ''' <summary>
        ''' An out-of-range index shows a message box and leaves the list unchanged rather than
        ''' raising an error.
        ''' </summary>
        Public Sub Remove(index As Integer)
            If index > Count - 1 Or index < 0 Then
                MessageBox.Show("Index Not valid!")
            Else
                List.RemoveAt(index)
            End If
        End Sub

        ''' <summary>
        ''' Casts the stored item back to clsBreech; an index outside the list raises the underlying
        ''' list's out-of-range error.
        ''' </summary>
        Default Public ReadOnly Property Item(index As Integer) As clsBreech
            Get
                Return CType(List(index), clsBreech)
            End Get
        End Property

        ''' <summary>
        ''' Keyed text input and output of the breech list through LineIO. On WRITE it writes a
        ''' count and then nine keyed fields per record; with Extract set, only records whose centre
        ''' elevation lies in (BotEl, TopEl] are written. On READ it reads the count and fields and
        ''' appends each valid record to whatever the collection already holds.
        ''' </summary>
        Public Sub FileIO(Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String, Extract As Boolean, TopEl As Double, BotEl As Double)
            Dim NumBreech As Integer = 0
            Try
                Dim ExtractInst As New clsBreech_Collection
                ' Without Extract, NumBreech stays 0 before the count line on READ, so the loop
                ' size comes from the count that LineIO handles for the file.
                If Extract = False Then
                    If ReadOrWrite = "WRITE" Then NumBreech = List.Count
                Else
                    ' Only the centre elevation is tested, so a breech whose tilted height crosses
                    ' TopEl or BotEl is still included or excluded by its centre alone.
                    For i = 0 To List.Count - 1
                        Dim Inst As clsBreech = List(i)
                        If Inst.Elev <= TopEl And Inst.Elev > BotEl Then ExtractInst.Add(Inst)
                    Next
                    NumBreech = ExtractInst.Count
                End If
                ' The count key is Variable followed by "_NumBreech", and the record keys below
                ' share the same Variable prefix, so one file can hold several such lists under
                ' different names.
                LineIO(objSR, objSW, ReadOrWrite, Variable & "_NumBreech", NumBreech, 0)
                If NumBreech > 0 Then
                    For i = 0 To NumBreech - 1
                        ' On READ this fresh instance is what LineIO fills; on WRITE it is
                        ' replaced by the stored or extracted record before any field is touched.
                        Dim Inst As New clsBreech
                        If ReadOrWrite = "WRITE" Then
                            If Extract = False Then
                                Inst = List(i)
                            Else
                                Inst = ExtractInst(i)
                            End If
                        End If
                        With Inst
                            ' Str puts a leading space in front of a non-negative number, so the
                            ' trims turn index 3 into "3" and keys such as "_BreechRect.Elev_3".
                            Dim Suffix As String = LTrim(RTrim(Str(i)))
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_BreechRect.Elev_" & Suffix, .Elev, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_BreechRect.Ht_" & Suffix, .Ht, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_BreechRect.Wid_" & Suffix, .Wid, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_BreechRect.Qty_" & Suffix, .Qty, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_BreechRect.Area_" & Suffix, .Area, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_BreechRect.Orien_" & Suffix, .Orien, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_BreechRect.Tilt_" & Suffix, .Tilt, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_BreechRect.Proj_" & Suffix, .Proj, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_BreechRect.Thk_" & Suffix, .Thk, 0)
                            If ReadOrWrite = "READ" Then
                                ' A loaded record is kept only when elevation, height, width and
                                ' quantity are all positive; a record with any of them at zero or
                                ' below is read and then dropped.
                                If .Elev > 0 And .Ht > 0 And .Wid > 0 And .Qty > 0 Then Add(Inst)
                            End If
                        End With
                    Next
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' The new collection holds the same clsBreech instances, not copies, so editing an item
        ''' through either collection changes both.
        ''' </summary>
        Public Function Clone() As clsBreech_Collection
            Clone = New clsBreech_Collection
            For Each Inst As clsBreech In List
                With Inst
                    Clone.Add(Inst)
                End With
            Next
        End Function

        ''' <summary>
        ''' Returns two entries per breech, top then bottom, in list order; an empty collection
        ''' gives an empty ArrayList. With Elev 100, Ht 4 and Tilt 0 the entries are 102 and 98.
        ''' </summary>
        Public Function Arraylist_Elev() As ArrayList
            Dim ElevList As New ArrayList
            Try
                For Each Inst As clsBreech In List
                    ' Works out the same value as Elev_Top, but the tilt passes through Single
                    ' precision here, so the result can differ from Elev_Top in the last digits.
                    Dim ElevTop As Double = Inst.Elev + 0.5 * Inst.Ht / Cos(DegToRad(CSng(Inst.Tilt)))
                    Dim ElevBot As Double = Inst.Elev - 0.5 * Inst.Ht / Cos(DegToRad(CSng(Inst.Tilt)))
                    ElevList.Add(ElevTop)
                    ElevList.Add(ElevBot)
                Next
                Return ElevList
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Degrees to radians in Single precision; 180 degrees gives PI rounded to Single.
        ''' </summary>
        Public Function DegToRad(Deg As Single) As Single
            Return CSng(Deg * PI / 180)
        End Function

        ''' <summary>
        ''' Removes a record only when elevation, width and height are all exactly zero; a record
        ''' with any of them non-zero is kept.
        ''' </summary>
        Public Sub Empty_zeros()
            ' Walks from the end so that RemoveAt does not shift items that have not yet been
            ' checked.
            For i = List.Count - 1 To 0 Step -1
                Dim Inst As clsBreech = List(i)
                With Inst
                    If .Elev = 0 And .Wid = 0 And .Ht = 0 Then List.RemoveAt(i)
                End With
            Next
        End Sub

        ''' <summary>
        ''' Builds one report table with a row for each breech with positive centre elevation, plus
        ''' fixed notes on stiffener area and style. When nothing is left after the zero records are
        ''' removed, it returns an empty output collection.
        ''' </summary>
        Public Function Generate_Output(ByRef TOC As clsTOC_Collection, Units As String) As clsOutput_Collection
            Try
                Dim Output As New clsOutput_Collection
                ' This removes records from the collection itself, not just from the report.
                Empty_zeros()
                If List.Count > 0 Then
                    Dim ArrElev As New ArrayList
                    Dim ArrHt As New ArrayList
                    Dim ArrWid As New ArrayList
                    Dim ArrQty As New ArrayList
                    Dim ArrArea As New ArrayList
                    Dim ArrStyle As New ArrayList
                    Dim ArrOrien As New ArrayList
                    Dim ArrTilt As New ArrayList
                    Dim ArrProj As New ArrayList
                    Dim ArrThk As New ArrayList
                    Dim Table As clsTableData
                    For i = 0 To List.Count - 1
                        With List(i)
                            ' Every column list is filled under the same test, so all ten lists
                            ' stay the same length and each row keeps its own values together.
                            If .Elev > 0 Then
                                ArrElev.Add(.Elev)
                                ArrHt.Add(.Ht)
                                ArrWid.Add(.Wid)
                                ArrQty.Add(.Qty)
                                ArrArea.Add(.Area)
                                ' Style is worked out here rather than stored; it depends on
                                ' StackOD, which SetAll does not set.
                                ArrStyle.Add(StyleBreech(.StackOD, .Wid))
                                ArrOrien.Add(.Orien)
                                ArrTilt.Add(.Tilt)
                                ArrProj.Add(.Proj)
                                ArrThk.Add(.Thk)
                            End If
                        End With
                    Next
                    ' Columns are added left to right in the order shown, each bound to one of the
                    ' parallel lists above along with its unit type and the caller's unit system.
                    Table = New clsTableData
                    With Table
                        .Cols.AddCol("Ctr Elev", "", MecaUnits.Unit_Elev, HorizontalAlignment.Left, HorizontalAlignment.Center, ArrElev, "ENGLISH", Units)
                        .Cols.AddCol("Height", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrHt, "ENGLISH", Units)
                        .Cols.AddCol("Width", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrWid, "ENGLISH", Units)
                        .Cols.AddCol("Qty", "", MecaUnits.Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrQty, "ENGLISH", Units)
                        .Cols.AddCol("Stiff Area", "", MecaUnits.Unit_Len_2, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrArea, "ENGLISH", Units)
                        .Cols.AddCol("Style", "", MecaUnits.Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrStyle, "ENGLISH", Units)
                        .Cols.AddCol("Orien", "", MecaUnits.Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrOrien, "ENGLISH", Units)
                        .Cols.AddCol("Tilt", "", MecaUnits.Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrTilt, "ENGLISH", Units)
                        .Cols.AddCol("Proj", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrProj, "ENGLISH", Units)
                        .Cols.AddCol("Thk", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrThk, "ENGLISH", Units)
                        .SetAll("    Breech", "Breech Rectangular:", "", 4, 90, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)
                        .AddNote("Stiffener Area represents the Area of each stiffener, horizontal and vertical.")
                        .AddNote("Stiffener Style 1 = Stiffening Ring above and below opening, and")
                        .AddNote("    longitudinal stiffeners on each side of opening.  ")
                        .AddNote("Stiffener Style 2 = Longitudinal stiffeners on each side of the opening")
                        .AddNote("    extending above and below the opening 0.5 * opening width.  Horizontal")
                        .AddNote("    stiffeners are placed above and below the opening, but need not extend")
                        .AddNote("    past the vertical stiffeners")
                        .AddNote("Stiffeners should be placed as close to the opening edge as possible.")
                        .AddNote("Analys performed per CICIND 'Model Code for Steel Chimneys' Commentary # 5.")
                    End With
                    Output.AddTable(Table, Nothing)
                    Output.AddBlank()
                End If
                Return Output
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Style 1 when the width is more than 40% of the stack diameter, otherwise style 2. With
        ''' StackOD 120 the limit is 48, so width 50 gives 1 and width 40 gives 2; with StackOD 0,
        ''' any positive width gives 1.
        ''' </summary>
        Public Function StyleBreech(StackOD As Single, ByRef Width As Single) As Single
            If Width > 0.4 * StackOD Then
                Return 1
            Else
                Return 2
            End If
        End Function

        ''' <summary>
        ''' Loads breech records from the older numbered-file format. It finds the line marked
        ''' "=breech", skips one line, reads a count (or assumes 5), then reads 5 or 9 values per
        ''' record depending on versionnum, and replaces the current contents.
        ''' </summary>
        Public Sub FileIO_v5295(filename As String, versionnum As Integer)
            Dim TextLine As String
            Dim retval As Short
            Dim FileNum As Integer
            Dim NumBreech As Integer
            Try
                FileNum = FreeFile()
                FileOpen(FileNum, filename, OpenMode.Input)
                ' Starts reading from the first record so that the keyword search covers the whole
                ' file.
                Seek(FileNum, 1)
                findkeyword(FileNum, "breech", retval)
                ' The list is emptied before the keyword test, so a file without the breech marker
                ' leaves the collection empty.
                Clear()
                If Not retval = 99 Then
                    ' The line right after the marker is read and not used, so the count or first
                    ' value starts on the following line.
                    TextLine = LineInput(FileNum)
                    ' Files up to version 5158 store no count and hold exactly five records; later
                    ' files store the count first. Version 5120, for example, uses the fixed five
                    ' records but nine fields each, because it is above 5109.
                    If Not versionnum > 5158 Then
                        NumBreech = 5
                    Else
                        Input(FileNum, NumBreech)
                    End If
                    For i = 1 To NumBreech
                        Dim Inst As New clsBreech
                        With Inst
                            ' Up to version 5109 each record has only elevation, height, width,
                            ' quantity and area; orientation, tilt, projection and thickness then
                            ' stay 0.
                            If Not versionnum > 5109 Then
                                Input(FileNum, .Elev)
                                Input(FileNum, .Ht)
                                Input(FileNum, .Wid)
                                Input(FileNum, .Qty)
                                Input(FileNum, .Area)
                            Else
                                Input(FileNum, .Elev)
                                Input(FileNum, .Ht)
                                Input(FileNum, .Wid)
                                Input(FileNum, .Qty)
                                Input(FileNum, .Area)
                                Input(FileNum, .Orien)
                                Input(FileNum, .Tilt)
                                Input(FileNum, .Proj)
                                Input(FileNum, .Thk)
                            End If
                        End With
                        ' Records with zero height or width are skipped; elevation and quantity
                        ' are not checked here, unlike in FileIO.
                        If Inst.Ht > 0 And Inst.Wid > 0 Then Add(Inst)
                    Next
                End If
                FileClose(FileNum)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Reads lines from the open file number until it finds a line whose first non-blank
        ''' character is "=" and whose remaining text equals the keyword, ignoring case and
        ''' surrounding spaces. On a match it returns at once with retval 0, leaving the file
        ''' positioned at the next line; if end of file comes first, retval becomes 99.
        ''' </summary>
        Public Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
            ' These Static locals keep their values between calls, but each is reassigned from the
            ' current line before it is read, so no result carries from one call to the next.
            Static FirstChar As String
            Static TrimmedLine As String
            Static KeyText As String
            Static RawLine As String
            Static KeyLen As Short
            Try
                retval = 0
                Do
                    RawLine = LineInput(index)
                    TrimmedLine = StripQuotesEnds(RawLine)
                    FirstChar = Left(LTrim(TrimmedLine), 1)
                    ' Only marker lines starting with "=" are compared; every other line is passed
                    ' over.
                    If FirstChar = "=" Then
                        TrimmedLine = RTrim(LTrim(Right(TrimmedLine, Len(TrimmedLine) - 1)))
                        KeyLen = CShort(Len(TrimmedLine))
                        KeyText = Right(TrimmedLine, KeyLen)
                        ' Both sides are trimmed and upper-cased, so a marker "= Breech " matches
                        ' the keyword "breech".
                        If UCase(Trim(New String(KeyText.ToCharArray()))) = UCase(Trim(New String(keyword.ToCharArray()))) Then Exit Sub
                    End If
                Loop Until EOF(index)
                ' Reached only when no match was found, because a match leaves through Exit Sub.
                If EOF(index) Then retval = 99
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Path of a fixed subfolder under the user's roaming application-data folder, joined with
        ''' a backslash.
        ''' </summary>
        Private ReadOnly Property getAppDataPath As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString() & "\BribeLor"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Rectangular opening described by its geometry and a vertical stiffener, with distances for
    ''' how far that stiffener runs above, below and beside the opening.
    ''' </summary>
    Public Class clsBreech1
        'NOTES: Rectangular openings are treated as combination of flat + a.) Round plate, b.) additional need for reinforcement and c.) perhaps checked as being part of the shell
        'Round opening added to list, and if Width and Height entered, Rectangular opening added
        'will initially set to zero, if zero, only round opening used. If entered, opening assumed, checked, and added to shell
        Public Property Elev As Double
        Public Property Width As Double 'Horizontal Width of opening
        Public Property Height As Double 'Vertical Height of opening ** Perpindicular to shell.  Actual opening height slightly greater
        Public Property Orientation As Double
        Public Property Tilt As Double 'Angle From Perpindicular to shell, to Height
        Public Property Noz_Thk As Double
        Public Property Noz_Proj As Double
        Public Property VStiff As clsStiffener = New clsStiffener
        Public Property VStiff_Ext_Above_Opening As Double 'direct distance, not projection with tilt
        Public Property VStiff_Ext_Below_Opening As Double 'direct distance, not projection with tilt
        Public Property VStiff_Dist_Beside_Opening As Double 'direct distance, not projection with tilt
        Public Property Cstiff_Qty As Double
        Public Property CStiffs As clsStiffener_Collection = New clsStiffener_Collection

        ''' <summary>
        ''' Only the three vertical-stiffener distances get starting values, 3.0 each; every other
        ''' property keeps its type default or its initializer, such as the new VStiff and CStiffs
        ''' objects.
        ''' </summary>
        Public Sub New()
            Elev = Elev
            Width = Width
            Height = Height
            Orientation = Orientation
            Tilt = Tilt
            Noz_Thk = Noz_Thk
            Noz_Proj = Noz_Proj
            VStiff = VStiff
            VStiff_Ext_Above_Opening = 3.0
            VStiff_Ext_Below_Opening = 3.0
            VStiff_Dist_Beside_Opening = 3.0
            CStiffs = CStiffs
        End Sub
        ''' <summary>
        ''' Scalar values are copied, but VStiff and CStiffs are the same objects in both instances,
        ''' so changing a stiffener on the clone also changes it on the source.
        ''' </summary>
        Public Function Clone() As clsBreech1
            Clone = New clsBreech1
            With Clone
                .Elev = Elev
                .Width = Width
                .Height = Height
                .Orientation = Orientation
                .Tilt = Tilt
                .Noz_Thk = Noz_Thk
                .Noz_Proj = Noz_Proj
                .VStiff = VStiff
                .VStiff_Ext_Above_Opening = VStiff_Ext_Above_Opening
                .VStiff_Ext_Below_Opening = VStiff_Ext_Below_Opening
                .VStiff_Dist_Beside_Opening = VStiff_Dist_Beside_Opening
                .Cstiff_Qty = Cstiff_Qty
                .CStiffs = CStiffs
            End With
        End Function
        ''' <summary>
        ''' Orientation arrives as an Integer, so only whole-number orientations reach the record
        ''' through this method; both stiffener objects are stored as given, not copied.
        ''' </summary>
        Public Sub SetAll(_Elev As Double, _Width As Double, _Height As Double, _Orientation As Integer, _Tilt As Double, _Noz_Thk As Double, _Noz_Proj As Double, VStiff As clsStiffener, _VStiff_Ext_Above_Opening As Double, _VDtiff_Ext_Below_Opening As Double, _VStiff_Dist_Beside_Opening As Double, _Cstiff_Qty As Double, CStiffs As clsStiffener_Collection)
            Elev = _Elev
            Width = _Width
            Height = _Height
            Orientation = _Orientation
            Tilt = _Tilt
            Noz_Thk = _Noz_Thk
            Noz_Proj = _Noz_Proj

            Me.VStiff = VStiff
            VStiff_Ext_Above_Opening = _VStiff_Ext_Above_Opening
            VStiff_Ext_Below_Opening = _VDtiff_Ext_Below_Opening
            VStiff_Dist_Beside_Opening = _VStiff_Dist_Beside_Opening

            Cstiff_Qty = _Cstiff_Qty
            Me.CStiffs = CStiffs
        End Sub
        ''' <summary>
        ''' Replaces only the vertical stiffener and leaves all geometry unchanged.
        ''' </summary>
        Public Sub SetAll(_VStriff As clsStiffener)
            VStiff = _VStriff
        End Sub
    End Class
    ''' <summary>
    ''' Ordered list of clsBreech1 records with keyed text input and output.
    ''' </summary>
    Public Class clsBreech1_Collection
        Inherits CollectionBase

        Public Sub Add(_Elev As Double, _Width As Double, _Height As Double, _Orientation As Integer, _Tilt As Double, _Noz_Thk As Double, _Noz_Proj As Double, _VStiff As clsStiffener, _VStiff_Ext_Above_Opening As Double, _VDtiff_Ext_Below_Opening As Double, _VStiff_Dist_Beside_Opening As Double, _Cstiff_Qty As Double, _Cstiff As clsStiffener_Collection)
            Dim Inst As New clsBreech1
            Inst.SetAll(_Elev, _Width, _Height, _Orientation, _Tilt, _Noz_Thk, _Noz_Proj, _VStiff, _VStiff_Ext_Above_Opening, _VDtiff_Ext_Below_Opening, _VStiff_Dist_Beside_Opening, _Cstiff_Qty, _Cstiff)
            List.Add(Inst)
        End Sub

        Public Sub Add(Inst As clsBreech1)
            List.Add(Inst)
        End Sub

        Public Sub Remove(index As Integer)

            ' Check to see if there is an item at the supplied index. 

            If index > Count - 1 Or index < 0 Then
                'unnecessary exception 
                MessageBox.Show("Index Not valid!")
            Else
                List.RemoveAt(index)
            End If

        End Sub 'Remove

        ''' <summary>
        ''' Returns Nothing on an empty list; on a non-empty list an index out of range raises the
        ''' underlying list's error.
        ''' </summary>
        Default Public ReadOnly Property Item(index As Integer) As clsBreech1
            Get
                If List.Count > 0 Then

                    Return CType(List(index), clsBreech1)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        ''' <summary>
        ''' Like clsBreech1.Clone it does not copy items: the new list holds the same clsBreech1
        ''' instances.
        ''' </summary>
        Public Function Clone() As clsBreech1_Collection
            Clone = New clsBreech1_Collection
            For Each Inst As clsBreech1 In List
                With Inst
                    Clone.Add(Inst)
                End With
            Next
        End Function
        ''' <summary>
        ''' One routine for three cases: a full write, a write with Extract set, and every other
        ''' call, which takes the read path. Each record writes stiffener fields, then geometry,
        ''' then any custom rectangles, under keys Variable_Breech1_&lt;index&gt;_&lt;field&gt;.
        ''' Cstiff_Qty, CStiffs, Noz_Thk and Noz_Proj are not part of the record.
        ''' </summary>
        Public Sub FileIO(Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String, Optional Extract As Boolean = False, Optional TopEl As Double = 0.0, Optional BotEl As Double = 0.0)
            Dim StrPrefix As String
            Try
                ' Reading replaces the list instead of appending to it, unlike
                ' clsBreech_Collection.FileIO.
                If ReadOrWrite = "READ" Then List.Clear()
                StrPrefix = Variable & "_"
                ' Full write: the count first, then each record in list order, so the index in
                ' each key matches the record's position.
                If ReadOrWrite = "WRITE" And Extract = False Then
                    LineIO(objSR, objSW, ReadOrWrite, StrPrefix & "Breech1_Count", List.Count, 0)

                    For i = 0 To List.Count - 1
                        ' StrInt formats the index for the key, giving keys such as
                        ' "Stack_Breech1_0_Width" for Variable "Stack".
                        Dim ItemPrefix As String = StrPrefix & "Breech1_" & StrInt(i) & "_"
                        Dim Inst As clsBreech1 = List(i)
                        With Inst
                            With Inst.VStiff
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Number", .Number, 0)
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Country", .Country, "American")
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Shape", .Shape, "FLAT")
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Config", .Config, "Not Applicable")
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Size", .Size, "")
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Material", .Material, "A-36")
                            End With
                            With Inst
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Width", .Width, "")
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Height", .Height, "")
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Orientation", .Orientation, "")
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Tilt", .Tilt, "")
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Elevations", .Elev, "")
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Distance Extended Above Opening", .VStiff_Ext_Above_Opening, "")
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Distance Extended Below Opening", .VStiff_Ext_Below_Opening, "")
                                LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Stiffener distance from Side of Opening (Both sides) ", .VStiff_Dist_Beside_Opening, "")
                                ' The custom rectangle block is written whenever Custom is set,
                                ' whatever the stiffener shape.
                                If Inst.VStiff.Custom IsNot Nothing Then
                                    With Inst.VStiff.Custom
                                        Dim cnt As Integer = .Count
                                        LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Custom_Count", cnt, 0)
                                        For RectIndex = 0 To cnt - 1
                                            With .Item(RectIndex)
                                                ' Rectangle keys start with "Custom_" and the
                                                ' rectangle index but carry no breech prefix, so the
                                                ' same key names appear under each breech.
                                                Dim CustomPrefix As String = "Custom_" & StrInt(RectIndex) & "_"
                                                LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Desc", .Desc, "")
                                                LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Dx", .Dx, 0)
                                                LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Dy", .Dy, 0)
                                                LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Xc", .Xc, 0)
                                                LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Yc", .Yc, 0)
                                            End With
                                        Next
                                    End With
                                End If
                            End With
                        End With
                    Next
                Else
                    If ReadOrWrite = "WRITE" And Extract = True Then
                        Dim ExtractInst As New clsBreech1_Collection
                        LineIO(objSR, objSW, ReadOrWrite, StrPrefix & "Breech1_Count", ExtractInst.Count, 0)

                        For i = 0 To ExtractInst.Count - 1
                            Dim ItemPrefix As String = StrPrefix & "Breech1_" & StrInt(i) & "_"
                            Dim Inst As clsBreech1 = ExtractInst.Item(i)

                            With Inst
                                With Inst.VStiff
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Number", .Number, 0)
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Country", .Country, "American")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Shape", .Shape, "FLAT")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Config", .Config, "Not Applicable")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Size", .Size, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Material", .Material, "A-36")
                                End With
                                With Inst
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Width", .Width, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Height", .Height, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Orientation", .Orientation, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Tilt", .Tilt, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Elevations", .Elev, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Distance Extended Above Opening", .VStiff_Ext_Above_Opening, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Distance Extended Below Opening", .VStiff_Ext_Below_Opening, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Stiffener distance from Side of Opening (Both sides) ", .VStiff_Dist_Beside_Opening, "")
                                    If Inst.VStiff.Custom IsNot Nothing Then
                                        With Inst.VStiff.Custom
                                            Dim cnt As Integer = .Count
                                            LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Custom_Count", cnt, 0)
                                            For RectIndex = 0 To cnt - 1
                                                With .Item(RectIndex)
                                                    Dim CustomPrefix As String = "Custom_" & StrInt(RectIndex) & "_"
                                                    LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Desc", .Desc, "")
                                                    LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Dx", .Dx, 0)
                                                    LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Dy", .Dy, 0)
                                                    LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Xc", .Xc, 0)
                                                    LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Yc", .Yc, 0)
                                                End With
                                            Next
                                        End With
                                    End If
                                End With
                            End With
                        Next

                    Else
                        ' Read path: the count is read, and then each record's fields are read
                        ' into a new instance in the same order used for writing.
                        Dim BreechCount As Integer
                        LineIO(objSR, objSW, ReadOrWrite, StrPrefix & "Breech1_Count", BreechCount, 0)

                        For i = 0 To BreechCount - 1
                            Dim ItemPrefix As String = StrPrefix & "Breech1_" & StrInt(i) & "_"
                            ' A new clsBreech1 starts with the 3.0 stiffener distances and new
                            ' stiffener objects, so any field the file does not supply keeps those
                            ' values.
                            Dim Inst As New clsBreech1
                            With Inst
                                With Inst.VStiff
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Number", .Number, 0)
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Country", .Country, "American")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Shape", .Shape, "FLAT")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Config", .Config, "Not Applicable")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Size", .Size, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Material", .Material, "A-36")
                                End With

                                With Inst
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Width", .Width, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Height", .Height, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Orientation", .Orientation, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Tilt", .Tilt, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Elevations", .Elev, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Distance Extended Above Opening", .VStiff_Ext_Above_Opening, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Distance Extended Below Opening", .VStiff_Ext_Below_Opening, "")
                                    LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Stiffener distance from Side of Opening (Both sides) ", .VStiff_Dist_Beside_Opening, "")
                                    Dim NewCustoms As New clsRectangle_Collection
                                    Dim cnt As Integer = 0
                                    ' Custom rectangles are read only when the stiffener shape is
                                    ' exactly "CUSTOM" in upper case; for any other shape Custom
                                    ' is left as the new stiffener holds it.
                                    If Inst.VStiff.Shape = "CUSTOM" Then
                                        LineIO(objSR, objSW, ReadOrWrite, ItemPrefix & "Custom_Count", cnt, 0)
                                        For RectIndex = 0 To cnt - 1
                                            Dim NewRect As New clsRectangle
                                            With NewRect
                                                Dim Desc As String = ""
                                                Dim CustomPrefix As String = "Custom_" & StrInt(RectIndex) & "_"
                                                LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Desc", Desc, "")
                                                Dim Dx As Double, Dy As Double, Xc As Double, Yc As Double
                                                LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Dx", Dx, 0)
                                                LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Dy", Dy, 0)
                                                LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Xc", Xc, 0)
                                                LineIO(objSR, objSW, ReadOrWrite, CustomPrefix & "Yc", Yc, 0)
                                                ' Each rectangle is built from its description, size
                                                ' and centre values read above and added to the new
                                                ' collection in file order.
                                                NewCustoms.AddRect(Desc, Dx, Dy, Xc, Yc, 0, True)
                                            End With
                                        Next
                                        ' The whole custom set is replaced at once after all
                                        ' rectangles are read, so the stiffener never holds a
                                        ' partly loaded list.
                                        Inst.VStiff.Custom = NewCustoms
                                    End If
                                End With
                            End With
                            ' Every record read is added, with no check on size or elevation,
                            ' unlike the positive-value filter in clsBreech_Collection.FileIO.
                            Add(Inst)
                        Next
                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try

        End Sub
    End Class


End Module
