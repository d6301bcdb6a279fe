' Lets the user edit a table of stack elevations with pipe size, schedule, outer diameter and wall
' thickness, and writes the rows back into the diameter and thickness collections passed to
' LaunchForm. On load, the pipe catalogue is read from PipeData.xml into dtPipeData. That table
' feeds both grid combo lists and the OD and thickness lookups done as cells change. LaunchForm
' must set the collections and unit system before the dialog shows, since the Load handler and
' btnAdd_Click read them. The Add button merges grid rows into those same collection objects,
' reorders them and closes the form; Cancel closes without touching them.
Imports MecaLibrary.clsSelOptions
Imports MecaLibrary.Riser_Thickness
Imports MecaLibrary.Riser_Diameters
Imports MecaLibrary.MecaUnits

Public Class frmStackGeoPipe

#Region "Declarations"
    ''' <summary>
    ''' Unit system name set by LaunchForm; the code compares it against "METRIC" to pick
    ''' conversions and passes it to the unit helpers.
    ''' </summary>
    Dim Units_Form As String
    Dim dsPipeXMLData As DataSet
    Dim dtPipeData As DataTable
    ''' <summary>
    ''' NomDia holds the nominal diameter from the most recent change to column 1 in any row; the
    ''' schedule lookup in dgvStkGeoPipe_CellValueChanged reads this field rather than re-reading
    ''' the row being edited.
    ''' </summary>
    Dim NomDia As String, schl As String, dvgElev As String
    ''' <summary>
    ''' True while Load sets headers and combo sources, so the CellValueChanged handler ignores the
    ''' changes binding causes.
    ''' </summary>
    Private IsLoading As Boolean = False
    Private IsOkClick As Boolean = False
#End Region

    Dim Form_Thk_Col As New clsThickness_Collection
    Dim Form_Dia_Col As New clsDiameter_Collection
    Dim thk_Col As New clsThickness_Collection, Dia_Col As New clsDiameter_Collection
#Region "LaunchForm"
    ''' <summary>
    ''' Stores the caller's collections and units in fields before ShowDialog, so Load and
    ''' btnAdd_Click work on the very collection objects passed in; btnAdd_Click clears and refills
    ''' them in place. ShowDialog blocks until the form closes.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Diameters_Col As clsDiameter_Collection, ByRef _Thickness_Col As clsThickness_Collection, ByVal _Units As String)
        Units_Form = _Units
        Form_Dia_Col = _Diameters_Col
        Form_Thk_Col = _Thickness_Col
        Me.ShowDialog()
    End Sub
#End Region

    ''' <summary>
    ''' The catalogue file is expected in the application's base directory; if ReadXml fails, the
    ''' Load handler's Catch shows the error.
    ''' </summary>
    Private PipeDataFilePath As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PipeData.xml")
    Private _ControlTracker As FormControlTracker
    Private Sub frmStackGeoPipe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            IsLoading = True
            Dia_Col = Form_Dia_Col
            thk_Col = Form_Thk_Col

            With dgvStkGeoPipe
                .Columns("Elevation").HeaderText = "Elevation " & Unit_Elev.UnitParenthesisStr(Units_Form)

                .Columns("NominalPipeDiameter").HeaderText = "Nominal Pipe Diameter  " & Unit_Len.UnitParenthesisStr("ENGLISH")
                .Columns("PipeSchedule").HeaderText = "Pipe Schedule"
                .Columns("OD").HeaderText = "Actual Pipe OD"
                .Columns("thk").HeaderText = "Pipe Thickness"

            End With

            ' Order matters: both Bind methods read dtPipeData, which only ReadDataOfPipeDataXML
            ' fills.
            Call ReadDataOfPipeDataXML()
            Call BindNomPipeDia()
            Call BindPipeSchedule()

            ' OD and thickness columns are filled by the lookups in CellValueChanged, so the user
            ' cannot type them.
            dgvStkGeoPipe.Columns(3).ReadOnly = True
            dgvStkGeoPipe.Columns(4).ReadOnly = True

            IsLoading = False

            ' Initialize the tracker AFTER combo boxes are bound to avoid false dirty states.
            If Not IsDataChanged Then
                ' When IsDataChanged is already True no tracker is created; btnAdd_Click relies on
                ' AndAlso so the Nothing tracker is never read in that case.
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As System.Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Nothing)
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            Dim elev_unit As String = "", len_unit As String = ""
            Dim elev As Double, thk As Double
            Dim _Diameters_Col As clsDiameter_Collection, _Thickness_Col As clsThickness_Collection
            Dim _Diameters_Col_new As clsDiameter_Collection, _Thickness_Col_new As clsThickness_Collection
            Dim allelev As ArrayList, MaxElev As Double, MinElev As Double

            With dgvStkGeoPipe
                ' First pass: each row with an elevation updates or adds a diameter entry. The OD
                ' in column 3 is scaled by a factor picked from the unit string, e.g. a cell of 12
                ' gives 1 through the default branch, or about 0.9999996 through the ft branch.
                For i = 0 To dgvStkGeoPipe.RowCount - 1
                    If .Rows(i).Cells(0).Value IsNot Nothing Then
                        ' Units_Small selects the length unit string instead of the elevation one
                        ' when choosing the scale factor.
                        If Form_Dia_Col.Units_Small = True Then
                            elev_unit = Unit_Len.UnitStr(Units_Form)
                        Else
                            elev_unit = Unit_Elev.UnitStr(Units_Form)
                        End If

                        If elev_unit = "ft" Then   'convert inch to ft
                            elev = .Rows(i).Cells(3).Value * 0.0833333
                        ElseIf elev_unit = "m" Or elev_unit = "mm" Then    'convert inch to m
                            elev = (.Rows(i).Cells(3).Value * 3.280829131138021) / 1000
                        Else
                            elev = .Rows(i).Cells(3).Value / 12
                        End If

                        For Each Diam As clsDiameter In Form_Dia_Col
                            ' Existing entries are matched by converting their stored elevation to
                            ' the form's units and comparing as Decimal with cell 0; a match
                            ' overwrites the diameter and jumps past the Add, so duplicate
                            ' elevations in the grid end with the last such row's value.
                            If Convert.ToDecimal(Unit_Elev.SendStrToForm(Diam.Elevation, Units_Form, False, False)) = Convert.ToDecimal(.Rows(i).Cells(0).Value) Then
                                Diam.Diameter = elev
                                GoTo nextline1
                            End If
                        Next

                        ' In METRIC the typed elevation is converted back through GetValFromForm
                        ' before storing; otherwise the cell text is stored as a Double.
                        If Units_Form = "METRIC" Then
                            Call Form_Dia_Col.Add(Unit_Elev.GetValFromForm(.Rows(i).Cells(0).Value.ToString(), Units_Form, False), elev)
                        Else
                            Call Form_Dia_Col.Add(CDbl(.Rows(i).Cells(0).Value.ToString), elev)
                        End If
                    End If
nextline1:
                Next

                For i = 0 To dgvStkGeoPipe.RowCount - 1
                    If .Rows(i).Cells(0).Value IsNot Nothing Then
                        ' Second pass mirrors the first for wall thickness in column 4, with the
                        ' same elevation match and skip.
                        thk = .Rows(i).Cells(4).Value

                        For Each thkn As clsThickness In Form_Thk_Col
                            If Convert.ToDecimal(Unit_Elev.SendStrToForm(thkn.Elevation, Units_Form, False, False)) = Convert.ToDecimal(.Rows(i).Cells(0).Value) Then
                                If Units_Form = "METRIC" Then     ' Row cells are in "ENGLISH" units, to store in datamember always in "ENGLISH" units
                                    thkn.Thickness = Unit_Len.GetValFromForm(.Rows(i).Cells(4).Value, Units_Form, False)
                                Else
                                    thkn.Thickness = .Rows(i).Cells(4).Value.ToString
                                End If

                                GoTo nextline
                            End If
                        Next

                        If Units_Form = "METRIC" Then
                            Call Form_Thk_Col.Add(Unit_Elev.GetValFromForm(.Rows(i).Cells(0).Value.ToString(), Units_Form, False), Unit_Len.GetValFromForm(thk, Units_Form, False))
                        Else
                            Call Form_Thk_Col.Add(.Rows(i).Cells(0).Value.ToString(), thk)
                        End If
                    End If
nextline:
                Next

            End With

            ' The clones capture the merged entries before the live collections are cleared below.
            _Diameters_Col = Form_Dia_Col.Clone()
            _Thickness_Col = Form_Thk_Col.Clone()

            _Diameters_Col_new = New clsDiameter_Collection
            _Thickness_Col_new = New clsThickness_Collection
            allelev = New ArrayList
            For Dgn As Integer = 0 To Form_Dia_Col.Count - 1
                allelev.Add(Form_Dia_Col.Item(Dgn).Elevation)
            Next
            ' Distinct.Max on an empty list throws, so with no diameter entries the Catch shows
            ' the error and the form still closes.
            MaxElev = allelev.ToArray.Distinct.Max
            MinElev = allelev.ToArray.Distinct.Min
            ' The caller's collections are rebuilt in place: entries at MaxElev go in first, then
            ' all lower entries in their previous order. For elevations 10, 50, 30 the result is
            ' 50, 10, 30.
            Form_Dia_Col.Clear()
            Form_Thk_Col.Clear()
            _Diameters_Col_new.Clear()
            _Thickness_Col_new.Clear()

            With dgvStkGeoPipe
                For tmpDn As Integer = 0 To _Diameters_Col.Count - 1
                    If _Diameters_Col.Item(tmpDn).Elevation < MaxElev Then
                        _Diameters_Col_new.Add(_Diameters_Col.Item(tmpDn).Elevation, _Diameters_Col.Item(tmpDn).Diameter)
                    Else
                        Call Form_Dia_Col.Add(_Diameters_Col.Item(tmpDn).Elevation, _Diameters_Col.Item(tmpDn).Diameter)
                    End If
                Next

                ' Thickness entries are split using the diameter MaxElev, not the highest
                ' thickness elevation.
                For tmpTn As Integer = 0 To _Thickness_Col.Count - 1
                    If _Thickness_Col.Item(tmpTn).Elevation < MaxElev Then
                        _Thickness_Col_new.Add(_Thickness_Col.Item(tmpTn).Elevation, _Thickness_Col.Item(tmpTn).Thickness)
                    Else
                        Call Form_Thk_Col.Add(_Thickness_Col.Item(tmpTn).Elevation, _Thickness_Col.Item(tmpTn).Thickness)
                    End If
                Next
                For tmpDn As Integer = 0 To _Diameters_Col_new.Count - 1
                    Call Form_Dia_Col.Add(_Diameters_Col_new.Item(tmpDn).Elevation, _Diameters_Col_new.Item(tmpDn).Diameter)
                Next

                For tmpTn As Integer = 0 To _Thickness_Col_new.Count - 1
                    Call Form_Thk_Col.Add(_Thickness_Col_new.Item(tmpTn).Elevation, _Thickness_Col_new.Item(tmpTn).Thickness)
                Next
            End With

            ' Only set IsDataChanged if something actually changed.
            If Not IsDataChanged AndAlso _ControlTracker.IsDirty Then
                IsDataChanged = True
            End If

        Catch ex As System.Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Nothing)
        End Try
        ' Close runs after the Catch too, so a failed merge still dismisses the dialog, leaving
        ' the collections as the failure left them.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click
        Try
            If dgvStkGeoPipe.Rows.Count > 0 Then
                ' Insert at Count appends, so new rows always go last; then the current cell moves
                ' to the new row's elevation cell and editing starts.
                dgvStkGeoPipe.Rows.Insert(dgvStkGeoPipe.Rows.Count)
            Else
                dgvStkGeoPipe.Rows.Insert(0)
            End If

            dgvStkGeoPipe.CurrentCell = dgvStkGeoPipe.Rows(dgvStkGeoPipe.Rows.Count - 1).Cells(0)
            dgvStkGeoPipe.BeginEdit(True)
        Catch ex As Exception
            ' Any failure while inserting or focusing shows this message instead of the exception
            ' text.
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub dgvStkGeoPipe_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvStkGeoPipe.CellValueChanged
        Try
            ' Skipped during Load binding. Writes made below re-enter this handler, but only for
            ' columns other than 1 and 2 or with a null schedule, so they stop without further
            ' work.
            If IsLoading = False And IsOkClick = False Then
                If e.RowIndex >= 0 Then
                    If dgvStkGeoPipe.Item("NominalPipeDiameter", e.RowIndex).[Value] IsNot Nothing Then
                        If e.ColumnIndex = 1 Then  'If Nominal Pipe Dia
                            NomDia = dgvStkGeoPipe.Item("NominalPipeDiameter", e.RowIndex).[Value].ToString.Trim
                            ' A new nominal diameter sets the catalogue OD and clears the
                            ' schedule, so the user must pick a schedule again for the new size.
                            dgvStkGeoPipe.Item("OD", e.RowIndex).[Value] = GetActualOuterDiameter(Unit_Len.GetValFromForm(NomDia.Trim, "ENGLISH", False))
                            dgvStkGeoPipe.Item("PipeSchedule", e.RowIndex).[Value] = Nothing
                        End If
                    End If

                    If e.ColumnIndex = 2 Then  'If Piping Schedule
                        If dgvStkGeoPipe.Item("PipeSchedule", e.RowIndex).[Value] IsNot Nothing Then
                            Dim pipethickness As Double = CDbl(GetThickness(Unit_Len.GetValFromForm(NomDia.Trim, "ENGLISH", False), dgvStkGeoPipe.Item("PipeSchedule", e.RowIndex).[Value].ToString.Trim))
                            ' GetThickness returns 0 both when the catalogue has no row for this
                            ' diameter and schedule pair and when the converted thickness is zero;
                            ' either way the schedule is cleared and the user is asked to choose
                            ' another.
                            If pipethickness > 0 Then
                                dgvStkGeoPipe.Item("thk", e.RowIndex).[Value] = pipethickness.ToString
                            Else
                                dgvStkGeoPipe.Item("thk", e.RowIndex).[Value] = Nothing
                                Dim selectedschedule As String = dgvStkGeoPipe.Item("PipeSchedule", e.RowIndex).[Value].ToString
                                dgvStkGeoPipe.Item("PipeSchedule", e.RowIndex).[Value] = Nothing
                                MessageBox.Show("Thickness for '" + selectedschedule + "' schedule is zero, please select another schedule", "Piping Schedule Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                            End If
                        End If
                    End If
                End If
            End If
            dgvStkGeoPipe.Refresh()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Sub ReadDataOfPipeDataXML()
        Try
            ' Initialize and read the dataset from pipedata.xml 
            dsPipeXMLData = New DataSet()
            ' The table named PipeData must exist in the file; otherwise Tables returns Nothing
            ' and Copy throws, which Load reports.
            dsPipeXMLData.ReadXml(PipeDataFilePath)
            ' Make a copy of piping data from pipedata.xml(DataSet)
            dtPipeData = dsPipeXMLData.Tables("PipeData").Copy()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub BindNomPipeDia()
        Try
            Dim _cbx As DataGridViewComboBoxColumn

            _cbx = CType(dgvStkGeoPipe.Columns.Item("NominalPipeDiameter"), DataGridViewComboBoxColumn)
            Dim dvNomPipeDia As DataView = New DataView(dtPipeData.Copy)
            ' ToTable with distinct True yields one row per nominal diameter; a Custom row is
            ' appended as the last choice.
            Dim dtNewNomPipeDia As DataTable = dvNomPipeDia.ToTable(True, "NominalDiameter")
            dtNewNomPipeDia.Rows.Add("Custom")

            _cbx.DataSource = dtNewNomPipeDia
            _cbx.DisplayMember = "NominalDiameter"
            _cbx.ValueMember = "NominalDiameter"

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub BindPipeSchedule()
        Try
            Dim dtChildPipeSchedule As New DataTable
            'Make a copy of the table "dtPipeData" in to dtChildPipeSchedule table
            dtChildPipeSchedule = dtPipeData.Copy()
            'Call the dropdown list from the datagridview control
            Dim cmb As New DataGridViewComboBoxColumn
            'Refers datagridview column id for the datasource
            cmb = CType(dgvStkGeoPipe.Columns.Item("PipeSchedule"), DataGridViewComboBoxColumn)
            Dim dvPipeSchedule As DataView = New DataView(dtPipeData.Copy)
            ' Schedules are listed distinct across all diameters, not filtered by the row's size,
            ' so a chosen schedule may have no catalogue row for that diameter; CellValueChanged
            ' handles that through the zero thickness case.
            cmb.DataSource = dvPipeSchedule.ToTable(True, "Schedule")
            cmb.DisplayMember = "Schedule"
            cmb.ValueMember = "Schedule"

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function GetThickness(ByVal NomDia As Double, ByVal Schedule As String) As Object
        Dim PipeThickness As Double = 0.0
        Try
            ' Filter values are quoted as strings: the diameter is formatted with the invariant
            ' culture, and single quotes in the schedule are doubled so the filter expression
            ' stays valid. Only the first match is used, converted to the form's units.
            Dim foundRows As DataRow() = dtPipeData.[Select]("NominalDiameter= '" & Convert.ToString(NomDia, System.Globalization.CultureInfo.InvariantCulture) & "'  And Schedule = '" & Convert.ToString(Schedule, System.Globalization.CultureInfo.InvariantCulture).Replace("'", "''") & "'")
            If foundRows.Length > 0 Then
                PipeThickness = Unit_Len.SendStrToForm(Convert.ToDouble(foundRows(0).Item("Thickness").ToString(), System.Globalization.CultureInfo.InvariantCulture), Units_Form, False, False)
            End If
            Return PipeThickness
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function GetActualOuterDiameter(ByVal NomDia As Double) As Object
        Dim actualOD As Double = 0.0
        Try
            ' Same lookup as GetThickness but by diameter alone, formatted with ToString under the
            ' current culture; the first matching row's ActualDiameter is converted to form units,
            ' and 0 is returned when nothing matches.
            Dim foundRows As DataRow() = dtPipeData.[Select]("NominalDiameter= '" & NomDia.ToString & "'")
            If foundRows.Length > 0 Then
                actualOD = Unit_Len.SendStrToForm(Convert.ToDouble(foundRows(0).Item("ActualDiameter").ToString()), Units_Form, False, False)
            End If
            Return actualOD
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click
        Try
            If dgvStkGeoPipe.CurrentCell IsNot Nothing Then
                ' Removes the row holding the current cell; editing resumes on whichever cell the
                ' grid makes current, if any rows remain.
                dgvStkGeoPipe.Rows.RemoveAt(dgvStkGeoPipe.CurrentCell.RowIndex)
                If dgvStkGeoPipe.Rows.Count > 0 Then
                    dgvStkGeoPipe.BeginEdit(True)
                End If
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
End Class
