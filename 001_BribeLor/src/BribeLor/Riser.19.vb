' Builds report output for riser projects. Html_Proj_Comp_Info assembles a project and company
' information block as one long string. It starts with a header built from the company and client
' names, then adds a fixed sequence of rows. Each row's left cell takes the next unused source in
' a cascade (street lines, a city/state/zip line, a one-time timestamp, a one-time designer line),
' and its right cell carries a project field. clsRetirement pairs a corrosion collection with a
' worst-stress collection by index and renders them as a three-column table, and
' clsRetirement_Collection emits each stored entry under a numbered header. All three output
' methods rethrow when errors are not being shown; otherwise they log the error, turn off
' auto-save and return what was built.
Imports MecaLibrary
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaGeneral

Namespace BribeLor
Partial Public Module Riser
    Partial Public Class clsRiser_Collection
        Inherits CollectionBase

        ''' <summary>
        ''' Returns a collection holding one left-aligned line of text, or an empty collection if
        ''' something throws while errors are being shown. Rows are appended in a fixed order, and
        ''' three values carry state between them. strConcatinate holds the city/state/zip line once
        ''' built, bUseCompanyAddress1 records that the timestamp line was used, and bDesigner
        ''' records that the designer line was used. Reordering the row blocks changes which row
        ''' receives each fallback.
        ''' </summary>
        Public Function Html_Proj_Comp_Info(ByVal CompanyInfo As IxmeTo.Module_GeneralInfo.clsCompanyInfo, ByVal ProjectInfo As IxmeTo.Module_GeneralInfo.clsProjectInfo) As clsOutput_Collection

            Dim Output As New clsOutput_Collection
            Dim StringBuilder As New System.Text.StringBuilder
            Try
                Dim bDesigner As Boolean
                Dim bUseCompanyAddress1 As Boolean
                Dim strAddress As String
                Dim strDescription As String
                Dim strCompNameClient As String
                Dim strAddress2 As String
                Dim strRightLine As String
                Dim strLeftLine As String
                Dim strConcatinate As String
                Dim length As Integer


                ' A missing company info is replaced by a clone of a default-constructed one, so
                ' the property reads below have an object to work on.
                If CompanyInfo Is Nothing Then
                    Dim CompInfo As New IxmeTo.Module_GeneralInfo.clsCompanyInfo
                    CompanyInfo = CompInfo.Clone
                End If

                bDesigner = False
                bUseCompanyAddress1 = False
                strAddress = ""
                strDescription = ""
                strCompNameClient = ""
                strAddress2 = ""
                strRightLine = ""
                strLeftLine = ""
                strConcatinate = ""

                ' The header uses two optional marker pieces: one present only when the company
                ' name is non-blank, and one only when the client name is non-blank.
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyName.Trim) Then
                    strRightLine = Resources2.StringTable.GetString(110720)
                End If

                If Not String.IsNullOrEmpty(ProjectInfo.ClientName.Trim) Then
                    strLeftLine = Resources2.StringTable.GetString(110774)
                End If

                ' Each present marker is wrapped between the same pair of resource strings; an
                ' absent one stays empty and contributes nothing to the header.
                If Not String.IsNullOrEmpty(strRightLine.Trim) Then
                    strRightLine = Resources2.StringTable.GetString(110986) & strRightLine & Resources2.StringTable.GetString(110998)
                End If

                If Not String.IsNullOrEmpty(strLeftLine.Trim) Then
                    strLeftLine = Resources2.StringTable.GetString(110986) & strLeftLine & Resources2.StringTable.GetString(110998)
                End If

                ' The header is appended only when the assembled text is not blank after trimming.
                strAddress2 = Resources2.StringTable.GetString(111012) & strRightLine & strLeftLine & Resources2.StringTable.GetString(111196)
                If Not String.IsNullOrEmpty(strAddress2.Trim) Then
                    StringBuilder.Append(strAddress2)
                End If

                ' From here on these two variables are reused as the fixed opening and closing
                ' wrapper placed around every row appended below.
                strRightLine = Resources2.StringTable.GetString(111210)
                strLeftLine = Resources2.StringTable.GetString(111196)

                ' First row: the company name, followed by the client name with its own prefix
                ' only when the client name is non-blank.
                If Not String.IsNullOrEmpty(ProjectInfo.ClientName.Trim) Then
                    strAddress2 = Resources2.StringTable.GetString(111222) & CompanyInfo.CompanyName & Resources2.StringTable.GetString(111234) & ProjectInfo.ClientName & Resources2.StringTable.GetString(111284)
                Else
                    strAddress2 = Resources2.StringTable.GetString(111222) & CompanyInfo.CompanyName & Resources2.StringTable.GetString(111284)
                End If

                If Not String.IsNullOrEmpty(strAddress2.Trim) Then
                    StringBuilder.Append(strRightLine & strAddress2 & strLeftLine)
                End If

                ' The second row's left cell takes the first non-blank street line, in the order
                ' 1, 2, 3. Only when all three are blank does it fall back: first to a
                ' city/state/zip line, then to a timestamp line, then to the designer line.
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress1.Trim) Then
                    strAddress = CompanyInfo.CompanyAddress1
                ElseIf Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) Then
                    strAddress = CompanyInfo.CompanyAddress2
                ElseIf Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then
                    strAddress = CompanyInfo.CompanyAddress3
                Else
                    ' Each of city, state and zip that is not Nothing is added, with the separator
                    ' resource string inserted only when text is already present. For example,
                    ' city and zip present with state Nothing give city, separator, zip.
                    If CompanyInfo.CompanyCity IsNot Nothing Then
                        If String.IsNullOrEmpty(strConcatinate.Trim) Then
                            strConcatinate = CompanyInfo.CompanyCity
                        Else
                            strConcatinate = strConcatinate & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyCity
                        End If
                    End If

                    If CompanyInfo.CompanyState IsNot Nothing Then
                        If String.IsNullOrEmpty(strConcatinate.Trim) Then
                            strConcatinate = CompanyInfo.CompanyState
                        Else
                            strConcatinate = strConcatinate & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyState
                        End If
                    End If

                    If CompanyInfo.CompanyZip IsNot Nothing Then
                        If String.IsNullOrEmpty(strConcatinate.Trim) Then
                            strConcatinate = CompanyInfo.CompanyZip
                        Else
                            strConcatinate = strConcatinate & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyZip
                        End If
                    End If

                    ' The built line stays in strConcatinate after this block, and later rows
                    ' check it so they do not repeat it.
                    If Not String.IsNullOrEmpty(strConcatinate.Trim) Then
                        strAddress = strConcatinate
                    Else
                        ' The timestamp line is the first fallback and is produced at most once.
                        ' The designer line is reached only after the timestamp has been used, and
                        ' is itself produced at most once, so a third need leaves strAddress
                        ' empty.
                        If Not bUseCompanyAddress1 Then
                            strAddress = Resources2.StringTable.GetString(110856) & DateTime.Now.ToString(Resources2.StringTable.GetString(110872))
                            bUseCompanyAddress1 = True
                        Else
                            If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                                If Not bDesigner Then
                                    strAddress = Resources2.StringTable.GetString(110900) & ProjectInfo.Designer
                                    bDesigner = True
                                End If
                            End If
                        End If

                    End If
                End If

                ' Right cell of the second row: the project number with its prefix when it is
                ' non-blank; otherwise the row closes right after the left cell.
                If Not String.IsNullOrEmpty(ProjectInfo.ProjectNumber.Trim) Then
                    strAddress2 = Resources2.StringTable.GetString(111222) & strAddress & Resources2.StringTable.GetString(111298) & ProjectInfo.ProjectNumber & Resources2.StringTable.GetString(111284)
                Else
                    strAddress2 = Resources2.StringTable.GetString(111222) & strAddress & Resources2.StringTable.GetString(111284)
                End If

                strAddress = ""
                strDescription = ""
                If Not String.IsNullOrEmpty(strAddress2.Trim) Then
                    StringBuilder.Append(strRightLine & strAddress2 & strLeftLine)
                End If

                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) Then
                    strAddress = CompanyInfo.CompanyAddress2
                ElseIf Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then
                    strAddress = CompanyInfo.CompanyAddress3
                Else
                    If String.IsNullOrEmpty(strConcatinate) Then
                        If CompanyInfo.CompanyCity IsNot Nothing Then
                            If String.IsNullOrEmpty(strConcatinate.Trim) Then
                                strConcatinate = CompanyInfo.CompanyCity
                            Else
                                strConcatinate = strConcatinate & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyCity
                            End If
                        End If

                        If CompanyInfo.CompanyState IsNot Nothing Then
                            If String.IsNullOrEmpty(strConcatinate.Trim) Then
                                strConcatinate = CompanyInfo.CompanyState
                            Else
                                strConcatinate = strConcatinate & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyState
                            End If
                        End If

                        If CompanyInfo.CompanyZip IsNot Nothing Then
                            If String.IsNullOrEmpty(strConcatinate.Trim) Then
                                strConcatinate = CompanyInfo.CompanyZip
                            Else
                                strConcatinate = strConcatinate & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyZip
                            End If
                        End If
                    Else
                        strCompNameClient = strConcatinate
                        strConcatinate = ""
                    End If

                    If Not String.IsNullOrEmpty(strConcatinate.Trim) Then
                        strAddress = strConcatinate
                    Else
                        If Not bUseCompanyAddress1 Then
                            strAddress = Resources2.StringTable.GetString(110856) & DateTime.Now.ToString(Resources2.StringTable.GetString(110872))
                            bUseCompanyAddress1 = True
                        Else
                            If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                                If Not bDesigner Then
                                    strAddress = Resources2.StringTable.GetString(110900) & ProjectInfo.Designer
                                    bDesigner = True
                                End If
                            End If
                        End If
                    End If
                    ' The stashed city/state/zip line is put back so later rows still see it as
                    ' already shown.
                    If Not String.IsNullOrEmpty(strCompNameClient.Trim) Then
                        strConcatinate = strCompNameClient
                    End If
                End If

                ' Right cell of the third row: the project location with its prefix when it is
                ' non-blank.
                If Not String.IsNullOrEmpty(ProjectInfo.ProjectLocation.Trim) Then
                    strAddress2 = Resources2.StringTable.GetString(111222) & strAddress & Resources2.StringTable.GetString(111354) & ProjectInfo.ProjectLocation & Resources2.StringTable.GetString(111284)
                Else
                    strAddress2 = Resources2.StringTable.GetString(111222) & strAddress & Resources2.StringTable.GetString(111284)
                End If

                strAddress = ""
                strDescription = ""
                If Not String.IsNullOrEmpty(strAddress2.Trim) Then
                    StringBuilder.Append(strRightLine & strAddress2 & strLeftLine)
                End If

                ' The description length is read here, before the fourth row, and is used further
                ' down to cut the description to at most 45 characters.
                length = ProjectInfo.ProjectDescription.Length

                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then
                    strAddress = CompanyInfo.CompanyAddress3
                Else
                    If String.IsNullOrEmpty(strConcatinate) Then
                        If CompanyInfo.CompanyCity IsNot Nothing Then
                            If String.IsNullOrEmpty(strConcatinate.Trim) Then
                                strConcatinate = CompanyInfo.CompanyCity
                            Else
                                strConcatinate = strConcatinate & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyCity
                            End If
                        End If

                        If CompanyInfo.CompanyState IsNot Nothing Then
                            If String.IsNullOrEmpty(strConcatinate.Trim) Then
                                strConcatinate = CompanyInfo.CompanyState
                            Else
                                strConcatinate = strConcatinate & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyState
                            End If
                        End If

                        If CompanyInfo.CompanyZip IsNot Nothing Then
                            If String.IsNullOrEmpty(strConcatinate.Trim) Then
                                strConcatinate = CompanyInfo.CompanyZip
                            Else
                                strConcatinate = strConcatinate & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyZip
                            End If
                        End If
                    Else
                        strCompNameClient = strConcatinate
                        strConcatinate = ""
                    End If

                    If Not String.IsNullOrEmpty(strConcatinate.Trim) Then
                        strAddress = strConcatinate
                    Else
                        If Not bUseCompanyAddress1 Then
                            strAddress = Resources2.StringTable.GetString(110856) & DateTime.Now.ToString(Resources2.StringTable.GetString(110872))
                            bUseCompanyAddress1 = True
                        Else
                            If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                                If Not bDesigner Then
                                    strAddress = Resources2.StringTable.GetString(110900) & ProjectInfo.Designer
                                    bDesigner = True
                                End If
                            End If
                        End If
                    End If
                    If Not String.IsNullOrEmpty(strCompNameClient.Trim) Then
                        strConcatinate = strCompNameClient
                    End If

                End If

                ' With a description present, this row ends with a description prefix instead of
                ' the usual closing string. With none, the left-cell text is used alone, without
                ' the row's opening and closing strings.
                If Not String.IsNullOrEmpty(ProjectInfo.ProjectDescription.Trim) Then
                    strAddress2 = Resources2.StringTable.GetString(111222) & strAddress & Resources2.StringTable.GetString(111408)
                Else
                    strAddress2 = strAddress
                End If

                strAddress = ""
                strDescription = ""

                If Not String.IsNullOrEmpty(strAddress2.Trim) Then
                    StringBuilder.Append(strRightLine & strAddress2 & strLeftLine)
                End If

                ' The fifth row's left cell uses no street line. It builds the city/state/zip line
                ' only if none exists yet, otherwise stashes it and falls back to the timestamp or
                ' designer line. Continuing the example above, the timestamp is already used, so
                ' this row gets the designer line when a designer is set.
                If String.IsNullOrEmpty(strConcatinate) Then
                    If CompanyInfo.CompanyCity IsNot Nothing Then
                        If String.IsNullOrEmpty(strConcatinate.Trim) Then
                            strConcatinate = CompanyInfo.CompanyCity
                        Else
                            strConcatinate = strConcatinate & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyCity
                        End If
                    End If

                    If CompanyInfo.CompanyState IsNot Nothing Then
                        If String.IsNullOrEmpty(strConcatinate.Trim) Then
                            strConcatinate = CompanyInfo.CompanyState
                        Else
                            strConcatinate = strConcatinate & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyState
                        End If
                    End If

                    If CompanyInfo.CompanyZip IsNot Nothing Then
                        If String.IsNullOrEmpty(strConcatinate.Trim) Then
                            strConcatinate = CompanyInfo.CompanyZip
                        Else
                            strConcatinate = strConcatinate & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyZip
                        End If
                    End If
                Else
                    strCompNameClient = strConcatinate
                    strConcatinate = ""
                End If

                If Not String.IsNullOrEmpty(strConcatinate.Trim) Then
                    strAddress = strConcatinate
                Else
                    If Not bUseCompanyAddress1 Then
                        strAddress = Resources2.StringTable.GetString(110856) & DateTime.Now.ToString(Resources2.StringTable.GetString(110872))
                        bUseCompanyAddress1 = True
                    Else
                        If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                            If Not bDesigner Then
                                strAddress = Resources2.StringTable.GetString(110900) & ProjectInfo.Designer
                                bDesigner = True
                            End If
                        End If
                    End If
                End If

                ' Cuts the description to its first 45 characters: a 60-character description
                ' keeps characters 0 to 44, while a 30-character one is kept whole. Substring(0,
                ' length) covers the shorter case without reading past the end.
                If length < 45 Then
                    strDescription = ProjectInfo.ProjectDescription.Substring(0, length)
                Else
                    strDescription = ProjectInfo.ProjectDescription.Substring(0, 45)
                End If
                ' Puts the stashed city/state/zip line back, as in the earlier rows.
                If Not String.IsNullOrEmpty(strCompNameClient.Trim) Then
                    strConcatinate = strCompNameClient
                End If

                ' The fifth row's right cell carries the shortened description with its prefix
                ' when it is not blank after trimming.
                If Not String.IsNullOrEmpty(strDescription.Trim) Then
                    strAddress2 = Resources2.StringTable.GetString(111222) & strAddress & Resources2.StringTable.GetString(111466) & strDescription & Resources2.StringTable.GetString(111284)
                Else
                    strAddress2 = Resources2.StringTable.GetString(111222) & strAddress & Resources2.StringTable.GetString(111284)
                End If

                strAddress = ""
                strDescription = ""

                If Not String.IsNullOrEmpty(strAddress2.Trim) Then
                    StringBuilder.Append(strRightLine & strAddress2 & strLeftLine)
                End If

                ' Sixth row: only the timestamp or designer fallback, each still limited to one
                ' use. When both are used up, strAddress stays empty from the reset above.
                If Not bUseCompanyAddress1 Then
                    strAddress = Resources2.StringTable.GetString(110856) & DateTime.Now.ToString(Resources2.StringTable.GetString(110872))
                    bUseCompanyAddress1 = True
                Else
                    If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                        If Not bDesigner Then
                            strAddress = Resources2.StringTable.GetString(110900) & ProjectInfo.Designer
                            bDesigner = True
                        End If
                    End If
                End If

                ' strDescription was reset just above, so this row is built from the left cell
                ' only.
                If Not String.IsNullOrEmpty(strDescription.Trim) Then
                    strAddress2 = Resources2.StringTable.GetString(111222) & strAddress & Resources2.StringTable.GetString(111466) & strDescription & Resources2.StringTable.GetString(111284)
                Else
                    strAddress2 = Resources2.StringTable.GetString(111222) & strAddress & Resources2.StringTable.GetString(111284)
                End If

                strAddress = ""
                strDescription = ""

                If Not String.IsNullOrEmpty(strAddress2.Trim) Then
                    StringBuilder.Append(strRightLine & strAddress2 & strLeftLine)
                End If

                ' The seventh row gets the designer line only when all of these hold: the three
                ' street lines are non-blank, a city/state/zip line exists, and the designer is
                ' non-blank and not yet shown. In every other case strAddress is still empty and
                ' the row carries no left-cell text.
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress1.Trim) AndAlso Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) AndAlso Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then
                    If Not String.IsNullOrEmpty(strConcatinate.Trim) AndAlso Not bDesigner AndAlso Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                        If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                            If Not bDesigner Then
                                strAddress = Resources2.StringTable.GetString(110900) & ProjectInfo.Designer
                                bDesigner = True
                            End If
                        End If
                    End If
                End If

                If Not String.IsNullOrEmpty(strDescription.Trim) Then
                    strAddress2 = Resources2.StringTable.GetString(111222) & strAddress & Resources2.StringTable.GetString(111466) & strDescription & Resources2.StringTable.GetString(111284)
                Else
                    strAddress2 = Resources2.StringTable.GetString(111222) & strAddress & Resources2.StringTable.GetString(111284)
                End If

                strAddress = ""
                strDescription = ""

                If Not String.IsNullOrEmpty(strAddress2.Trim) Then
                    StringBuilder.Append(strRightLine & strAddress2 & strLeftLine)
                End If

                ' Appends a final closing resource string after all rows.
                StringBuilder.Append(Resources2.StringTable.GetString(111488))

                ' The entire block goes into the output as a single line, with Left alignment, 12
                ' and FontStyle.Regular, rather than as one output line per row.
                Output.AddLine(StringBuilder.ToString, Nothing, HorizontalAlignment.Left, 12, System.Drawing.FontStyle.Regular)
            Catch ex As Exception
                ' When errors are not being shown, the exception is rethrown to the caller.
                ' Otherwise its message is logged to the export folder and auto-save is switched
                ' off. The method then returns an empty collection, because the line is only added
                ' at the very end.
                If Not AppState.GlobalState.ShowErrors Then Throw ex
                ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                AppState.GlobalState.IsAutoSave = False
            End Try

            Return Output

        End Function

    End Class

    ''' <summary>
    ''' Holds one corrosion collection and one worst-stress collection that are read together, entry
    ''' by entry, to produce a table.
    ''' </summary>
    Public Class clsRetirement
        Private _corrosionItems As IxmeTo.Riser_Corrosion.clsCorrosion_Collection
        Private _worstStressItems As IxmeTo.Module_WorstRisStress.clsWorstRisStress_Collection

        ''' <summary>
        ''' Both collections start as new instances rather than Nothing, so Corrosion.Count can be
        ''' read even before SetAll is called.
        ''' </summary>
        Public Sub New()
            _corrosionItems = New IxmeTo.Riser_Corrosion.clsCorrosion_Collection
            _worstStressItems = New IxmeTo.Module_WorstRisStress.clsWorstRisStress_Collection
        End Sub

        Public Property Corrosion() As IxmeTo.Riser_Corrosion.clsCorrosion_Collection
            Get
                Return _corrosionItems
            End Get
            Set(value As IxmeTo.Riser_Corrosion.clsCorrosion_Collection)
                _corrosionItems = value
            End Set
        End Property

        Public Property Worst_SR() As IxmeTo.Module_WorstRisStress.clsWorstRisStress_Collection
            Get
                Return _worstStressItems
            End Get
            Set(value As IxmeTo.Module_WorstRisStress.clsWorstRisStress_Collection)
                _worstStressItems = value
            End Set
        End Property

        ''' <summary>
        ''' Replaces both collections in one call; the collection class's Add relies on this to fill
        ''' each new entry.
        ''' </summary>
        Public Sub SetAll(ByVal _Corrosion As IxmeTo.Riser_Corrosion.clsCorrosion_Collection, ByVal _Worst_SR As IxmeTo.Module_WorstRisStress.clsWorstRisStress_Collection)
            Corrosion = _Corrosion
            Worst_SR = _Worst_SR
        End Sub

        ''' <summary>
        ''' Builds a table with one row per corrosion entry and three columns, all using the given
        ''' units string. On a handled error the returned collection holds no table.
        ''' </summary>
        Public Function Generate_Output(ByVal Units As String) As clsOutput_Collection

            Dim Output As New clsOutput_Collection
            Try
                Dim ListAction As New ArrayList
                Dim ListCorrosion As New ArrayList
                Dim ListRatio As New ArrayList

                ' Each index takes elevation and corrosion from the corrosion entry and the ratio
                ' from the worst-stress entry at the same index. The two collections must
                ' therefore be in the same order, and the worst-stress one is read up to the
                ' corrosion count.
                For i As Integer = 0 To (Corrosion.Count - 1)
                    Dim corr As IxmeTo.Riser_Corrosion.clsCorrosion = Corrosion(i)
                    Dim Worst As IxmeTo.Module_WorstRisStress.clsWorstRisStress = Worst_SR(i)

                    ListAction.Add(corr.Elevation)
                    ListCorrosion.Add(corr.Corrosion)
                    ListRatio.Add(Worst.Ratio)
                Next
                Dim tData As New clsTableData

                With tData
                    ' Columns in order are elevation, corrosion and ratio, each with its own unit
                    ' category but the same alignment pair and format resource string.
                    .Cols.AddCol(Resources2.StringTable.GetString(35622), "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ListAction, Resources2.StringTable.GetString(2008), Units)
                    .Cols.AddCol(Resources2.StringTable.GetString(71050), "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, ListCorrosion, Resources2.StringTable.GetString(2008), Units)
                    .Cols.AddCol(Resources2.StringTable.GetString(111508), "", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, ListRatio, Resources2.StringTable.GetString(2008), Units)
                    .SetAll("", "", "", 4, 85, HtmlFont_Normal, HtmlFont_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)
                End With

                ' The table is added only after every column and setting above has been applied.
                Output.AddTable(tData, Nothing)

            Catch ex As Exception
                ' Same handling as the other output methods: rethrow unless errors are being
                ' shown, otherwise log, disable auto-save and return an empty collection.
                If Not AppState.GlobalState.ShowErrors Then Throw ex
                ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                AppState.GlobalState.IsAutoSave = False
            End Try

            Return Output

        End Function

    End Class

    Partial Public Class clsRetirement_Collection
        Inherits CollectionBase
        ''' <summary>
        ''' Returns Nothing instead of throwing when the list is empty or the index is past the last
        ''' entry. For example, with three entries index 3 gives Nothing and index 2 gives the last
        ''' entry.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsRetirement
            Get
                If List.Count > 0 And Index <= (List.Count - 1) Then
                    Return List.Item(Index)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        ''' <summary>
        ''' Creates a new retirement entry from the two collections and appends it, so entries are
        ''' later numbered in the order they were added.
        ''' </summary>
        Public Sub Add(ByVal Corrosion As IxmeTo.Riser_Corrosion.clsCorrosion_Collection, ByVal Worst_SR As IxmeTo.Module_WorstRisStress.clsWorstRisStress_Collection)
            Dim Retirement As New clsRetirement
            Retirement.SetAll(Corrosion, Worst_SR)
            Me.List.Add(Retirement)
        End Sub
        ''' <summary>
        ''' Emits each entry in list order as a bold numbered header, its table and a blank line.
        ''' </summary>
        Public Function Generate_Output(ByRef TOC As clsTOC_Collection, ByVal Units As String) As clsOutput_Collection

            Dim Output As New clsOutput_Collection
            Dim Counter As Integer = 0
            Try

                For Each Retirement As clsRetirement In Me.List
                    Counter += 1
                    ' Counter is raised before the header is built, so numbering starts at 1; the
                    ' third entry's header ends in 3.
                    Dim hdr As String = Resources2.StringTable.GetString(103768) & Counter.ToString
                    Output.AddHdr(hdr, hdr, "", Resources2.StringTable.GetString(1906), HorizontalAlignment.Left, Nothing, 12, System.Drawing.FontStyle.Bold)

                    ' Each entry's own Generate_Output handles its errors. While errors are shown,
                    ' a failing entry adds an empty collection and the loop continues; otherwise
                    ' its rethrow also ends this loop.
                    Output.Add(Retirement.Generate_Output(Units))

                    Output.AddBlank()
                Next

            Catch ex As Exception
                ' A rethrow here passes the error on to the caller. When errors are shown, the
                ' output built for earlier entries is still returned.
                If Not AppState.GlobalState.ShowErrors Then Throw ex
                ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                AppState.GlobalState.IsAutoSave = False
            End Try

            Return Output

        End Function

    End Class

End Module
End Namespace
