' Lets the user edit the pipe runs attached to a stack in a dialog grid. LaunchForm hands in a
' shared piping collection, elevation bounds and a unit system, then shows the dialog. On load,
' the catalogue in PipeData.xml feeds the nominal-diameter and schedule drop-downs, and each
' collection item becomes a row, with elevations shifted by Elev_Adj and values converted to
' display units. During editing, CellValueChanged fills thickness and outer diameter from the
' catalogue and recomputes weight and wind area through clsPiping. OK validates each row, converts
' values back and rebuilds the same collection in place.
Option Explicit On

Imports MecaLibrary
Imports System.IO
Imports System.Globalization
Imports System.Data.DataSet
Imports System.Data.DataTable
Imports System.Data.DataRow

Public Class frmPiping

    ''' <summary>
    ''' The catalogue file is looked up beside the running executable rather than in the working
    ''' directory, so the same file is found however the process is started.
    ''' </summary>
    Dim PipeDataFilePath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PipeData.xml")
    Dim dsPipeXMLData As DataSet
    ''' <summary>
    ''' Working copy of the catalogue's PipeData table. Both drop-down bindings and both lookups
    ''' read from it, so ReadDataOfPipeDataXML must run before BindNomDia, BindSchedule,
    ''' GetThickness or GetActualOuterDiameter.
    ''' </summary>
    Dim dtPipeData As DataTable
    ''' <summary>
    ''' Last nominal-diameter text taken from a row. Load and cell edits set it, and the thickness
    ''' lookup in CellValueChanged reads it back, so it holds whatever row last set it.
    ''' </summary>
    Dim NomDia As String = ""

    ''' <summary>
    ''' Stack bounds and offset given by LaunchForm. Elevations are stored relative to Elev_Adj: the
    ''' grid shows the stored value plus Elev_Adj, and OK subtracts it again.
    ''' </summary>
    Public Elev_Min As Double = 0.0
    Public Elev_Max As Double = 0.0
    Public Elev_Adj As Double = 0.0

    ''' <summary>
    ''' IsLoading is True while Load fills the grid, and IsOkClick is True while OK rewrites cells.
    ''' CellValueChanged does nothing while either is set, so writes made by code here don't start a
    ''' recalculation.
    ''' </summary>
    Dim IsLoading As Boolean = False
    Dim IsOkClick As Boolean = False
    Dim RowIndex As Integer

    ''' <summary>
    ''' LaunchForm replaces this with the caller's collection. OK clears and refills this very
    ''' object, so the caller sees the edits without any return value.
    ''' </summary>
    Dim Form_Piping_Col As New Piping.clsPiping_Collection

    Dim Units_Form As String
    Dim View As DataView
    ''' <summary>
    ''' Snapshot of the control state taken after loading; OK uses it to decide whether
    ''' IsDataChanged should be raised.
    ''' </summary>
    Private _ControlTracker As FormControlTracker

    ''' <summary>
    ''' Stores the units and bounds before ShowDialog raises Load, which reads them, so the form
    ''' must be opened through this method. The call blocks until the form closes.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Piping_Col As Piping.clsPiping_Collection, ByVal _ElevMax As Double, ByVal _ElevMin As Double, ByVal _ElevAdj As Double, ByVal _Units As String)
        Units_Form = _Units
        Form_Piping_Col = _Piping_Col
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Me.ShowDialog()
    End Sub


    ''' <summary>
    ''' Loads the whole XML file into a fresh DataSet and keeps a copy of its PipeData table. A
    ''' missing file or table raises an exception that passes up to Load's handler, which reports it
    ''' and skips the rest of the setup.
    ''' </summary>
    Sub ReadDataOfPipeDataXML()
        Try
            dsPipeXMLData = New DataSet
            dsPipeXMLData.ReadXml(PipeDataFilePath)
            dtPipeData = dsPipeXMLData.Tables("PipeData").Copy

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Sub BindNomDia()
        Try
            ' The list is the distinct NominalDiameter values of the catalogue, plus an extra
            ' Custom entry. ToTable with distinct True collapses sizes that repeat across
            ' schedules. Display and value are the same text, so cell values are plain strings
            ' spelled as in the file.
            Dim column As DataGridViewComboBoxColumn = DirectCast(dgvPipingList.Columns("Nom_Dia"), DataGridViewComboBoxColumn)
            View = New DataView(dtPipeData.Copy)
            Dim dt = View.ToTable(True, "NominalDiameter")
            dt.Rows.Add("Custom")
            column.DataSource = dt
            column.DisplayMember = "NominalDiameter"
            column.ValueMember = "NominalDiameter"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The schedule list holds every distinct schedule in the catalogue, not only those listed for
    ''' the row's diameter. A pick can therefore have no matching row, in which case GetThickness
    ''' returns zero and CellValueChanged rejects the choice.
    ''' </summary>
    Sub BindSchedule()
        Try
            Dim View As DataView
            Dim dt As New DataTable
            dt = dtPipeData.Copy
            Dim column As New DataGridViewComboBoxColumn
            column = DirectCast(dgvPipingList.Columns("Schedule"), DataGridViewComboBoxColumn)

            View = New DataView(dtPipeData.Copy)
            column.DataSource = View.ToTable(True, "Schedule")
            column.DisplayMember = "Schedule"
            column.ValueMember = "Schedule"
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Custom rows take thickness and outer diameter from the user and have no schedule. Catalogue
    ''' rows take these values from the table, so the editable cells swap between the two modes. A
    ''' grey background marks the locked cells.
    ''' </summary>
    Private Sub PipingCustomUpdate(ByVal Custom As Boolean, ByVal Row As Integer)
        Try
            With Me.dgvPipingList

                If Custom = True Then

                    .Item("Schedule", Row).ReadOnly = True
                    .Item("Thk", Row).ReadOnly = False
                    .Item("Actual_Outer_Dia", Row).ReadOnly = False

                    .Item("Schedule", Row).Style.BackColor = Color.LightGray
                    .Item("Thk", Row).Style.BackColor = Color.White
                    .Item("Actual_Outer_Dia", Row).Style.BackColor = Color.White


                Else

                    .Item("Schedule", Row).ReadOnly = False
                    .Item("Thk", Row).ReadOnly = True
                    .Item("Actual_Outer_Dia", Row).ReadOnly = True


                    .Item("Schedule", Row).Style.BackColor = Color.White
                    .Item("Thk", Row).Style.BackColor = Color.LightGray
                    .Item("Actual_Outer_Dia", Row).Style.BackColor = Color.LightGray

                End If

            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' With override on, shape factor, weight and wind area are entered by the user. With override
    ''' off they are locked, because they hold Auto or are computed in CellValueChanged.
    ''' </summary>
    Private Sub PipingOverrideUpdate(ByVal [Override] As Boolean, ByVal Row As Integer)
        Try
            With Me.dgvPipingList

                If [Override] = True Then

                    .Item("Shape_Fac", Row).ReadOnly = False
                    .Item("Shape_Fac", Row).Style.BackColor = Color.White

                    .Item("Wt", Row).ReadOnly = False
                    .Item("Wt", Row).Style.BackColor = Color.White

                    .Item("Wind_Area", Row).ReadOnly = False
                    .Item("Wind_Area", Row).Style.BackColor = Color.White

                Else

                    .Item("Shape_Fac", Row).ReadOnly = True
                    .Item("Shape_Fac", Row).Style.BackColor = Color.LightGray

                    .Item("Wt", Row).Style.BackColor = Color.LightGray
                    .Item("Wind_Area", Row).Style.BackColor = Color.LightGray

                    .Item("Wt", Row).ReadOnly = True
                    .Item("Wind_Area", Row).ReadOnly = True

                End If

            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Finds the first catalogue row whose NominalDiameter and Schedule text equal the arguments
    ''' and converts its Thickness to display units. The filter compares text. For example, NomDia 2
    ''' and Schedule 40 build NominalDiameter= '2' And Schedule = '40', so the file must spell the
    ''' values the same way. No match yields 0.
    ''' </summary>
    Private Function GetThickness(ByVal NomDia As Double, ByVal Schedule As String)
        Dim Thickness As Double = 0.0
        Try

            Dim filterRows() As DataRow = dtPipeData.Select("NominalDiameter= '" & Convert.ToString(NomDia, CultureInfo.InvariantCulture) & "'  And Schedule = '" & Convert.ToString(Schedule, CultureInfo.InvariantCulture) & "'")

            If filterRows.Length > 0 Then
                Thickness = MecaUnits.Unit_Len.SendStrToForm(Convert.ToDouble(filterRows(0).Item("Thickness").ToString, CultureInfo.InvariantCulture), Units_Form, False, False)
            End If

        Catch ex As Exception
            Throw ex
        End Try
        Return Thickness
    End Function

    ''' <summary>
    ''' Returns the outer diameter for a nominal size, taken from the first matching catalogue row
    ''' in display units, or 0 when the size isn't listed. Here the number is formatted and parsed
    ''' with the current culture, whereas GetThickness formats with the invariant one.
    ''' </summary>
    Private Function GetActualOuterDiameter(ByVal NomDia As Double)
        Dim ActualOuterDiameter As Double = 0.0
        Try

            Dim filterRows() As DataRow = dtPipeData.Select("NominalDiameter= '" & NomDia.ToString() & "'")

            If filterRows.Length > 0 Then
                ActualOuterDiameter = MecaUnits.Unit_Len.SendStrToForm(Convert.ToDouble(filterRows(0).Item("ActualDiameter").ToString), Units_Form, False, False)
            End If

        Catch ex As Exception
            Throw ex
        End Try
        Return ActualOuterDiameter
    End Function


#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Builds the grid in a fixed order: read the catalogue, label the columns with unit suffixes,
    ''' bind the drop-downs, then add one row per collection item. IsLoading stays set throughout,
    ''' so the cell writes below don't run the recalculation in CellValueChanged.
    ''' </summary>
    Private Sub frmPiping_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        Try
            IsLoading = True
            'Read DataOf Pipe Data XML
            ReadDataOfPipeDataXML()

            With Me.dgvPipingList

                .Columns("Desc").HeaderText = "Desc"
                .Columns("Bot_Elev").HeaderText = "Bot Elev " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Top_Elev").HeaderText = "Top Elev " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Qty").HeaderText = "Qty"
                ' Nominal diameter is always labelled in ENGLISH units whatever Units_Form is,
                ' matching the ENGLISH parsing of this column in CellValueChanged.
                .Columns("Nom_Dia").HeaderText = "Nominal Dia " & Unit_Len.UnitParenthesisStr("ENGLISH")
                .Columns("Schedule").HeaderText = "Schedule"
                .Columns("Insul_Thk").HeaderText = "Insul Thk " & Unit_Len.UnitParenthesisStr(Units_Form)
                .Columns("Thk").HeaderText = "Pipe Thk " & (Unit_Len.UnitParenthesisStr(Units_Form))
                .Columns("Actual_Outer_Dia").HeaderText = "Actual Outer Dia " & (Unit_Len.UnitParenthesisStr(Units_Form))
                .Columns("Insul_Dens").HeaderText = "Insul Dens " & Unit_Density.UnitParenthesisStr(Units_Form)
                .Columns("Shape_Fac").HeaderText = "Shape Fac"
                .Columns("Wt").HeaderText = "Weight " & Unit_WtUni.UnitParenthesisStr(Units_Form)
                .Columns("Wind_Area").HeaderText = "Wind Area " & Unit_WindArea.UnitParenthesisStr(Units_Form)

            End With

            'Bind Nominal Diameter Column
            BindNomDia()
            'Bind Shedule Column List
            BindSchedule()

            ' NullValue only changes what an empty cell displays. The cell's Value stays Nothing,
            ' which is why OK still writes Std and Auto explicitly.
            Me.dgvPipingList.Columns("Schedule").DefaultCellStyle.NullValue = "Std"
            Me.dgvPipingList.Columns("Shape_Fac").DefaultCellStyle.NullValue = "Auto"
            Me.dgvPipingList.Columns("Shape_Fac").DefaultCellStyle.BackColor = Color.LightGray

            ' Tells the user the offset that is added to every stored elevation before display.
            Me.lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)
            Dim IsInvalidElevation As Boolean = False

            'Show list of items added
            dgvPipingList.Rows.Clear()
            ' Row i of the grid mirrors item i of the collection, because the rows were just
            ' cleared and each Rows.Add appends.
            If Form_Piping_Col.Count > 0 Then
                For Each i As Integer In Enumerable.Range(0, Form_Piping_Col.Count)
                    Dim Pipe_Data As Piping.clsPiping = Form_Piping_Col.Item(i)
                    With Me.dgvPipingList
                        'Add Rows in data grid view
                        .Rows.Add()

                        'Add values in added rows
                        .Item("Desc", i).Value = Pipe_Data.Desc
                        ' Stored elevations are relative to the offset: Bot_Elev 5 with Elev_Adj
                        ' 100 displays as 105.
                        .Item("Bot_Elev", i).Value = Unit_Elev.SendStrToForm(Pipe_Data.Bot_Elev + Elev_Adj, Units_Form, False, False)
                        .Item("Top_Elev", i).Value = Unit_Elev.SendStrToForm(Pipe_Data.Top_Elev + Elev_Adj, Units_Form, False, False)
                        .Item("Qty", i).Value = Unit_Integer.SendStrToForm(Pipe_Data.Qty, Units_Form, False, False)

                        .Item("Insul_Thk", i).Value = Unit_Len.SendStrToForm(Pipe_Data.Insul_Thk, Units_Form, False, False)
                        .Item("Wt", i).Value = Unit_WtUni.SendStrToForm(Pipe_Data.Wt, Units_Form, False, False)


                        .Item("Wind_Area", i).Value = Unit_WindArea.SendStrToForm(Pipe_Data.Wind_Area, Units_Form, False, False)


                        ' A stored nominal diameter of 0 marks a Custom pipe. OK writes 0 for
                        ' Custom rows, so the mark survives a save and reload.
                        If Pipe_Data.Nom_Dia = 0 Then


                            'If Custom Value is selected then
                            .Item("Nom_Dia", i).Value = "Custom"

                            'Make fields editable.
                            PipingCustomUpdate(True, i)

                        Else

                            ' The value is set only when the combo's list contains it, because a
                            ' combo cell given a value outside its list raises the grid's
                            ' DataError. An unknown size or schedule leaves the cell empty.
                            If IsComboListValidValue(CType(.Item("Nom_Dia", i), DataGridViewComboBoxCell), Pipe_Data.Nom_Dia.ToString, "DataSource") = True Then
                                .Item("Nom_Dia", i).Value = Pipe_Data.Nom_Dia.ToString
                            End If

                            NomDia = Pipe_Data.Nom_Dia.ToString

                            'Disable fields
                            PipingCustomUpdate(False, i)

                            If IsComboListValidValue(CType(.Item("Schedule", i), DataGridViewComboBoxCell), Pipe_Data.Schedule, "DataSource") = True Then
                                .Item("Schedule", i).Value = Pipe_Data.Schedule
                            End If
                            .Item("Thk", i).Value = Unit_Len.SendStrToForm(Pipe_Data.Thk, Units_Form, False, False)
                        End If

                        .Item("Actual_Outer_Dia", i).Value = Unit_Len.SendStrToForm(Pipe_Data.Actual_Outer_Dia, Units_Form, False, False).ToString

                        .Item("Insul_Dens", i).Value = Unit_Density.SendStrToForm(Pipe_Data.Insul_Dens, Units_Form, False, False)
                        .Item("Thk", i).Value = Unit_Len.SendStrToForm(Pipe_Data.Thk, Units_Form, False, False)

                        'If shape factor was auto calculated
                        If Pipe_Data.Shape_Fac = 0 Then

                            ' A zero shape factor shows Auto with the override cells locked. A
                            ' positive factor is shown as stored and unlocks them. A negative
                            ' value matches neither branch, so the cell stays empty.
                            .Item("Shape_Fac", i).Value = "Auto"
                            PipingOverrideUpdate(False, i)

                        ElseIf Pipe_Data.Shape_Fac > 0 Then

                            .Item("Shape_Fac", i).Value = Unit_None3.SendStrToForm(Pipe_Data.Shape_Fac, Units_Form, False, False)
                            PipingOverrideUpdate(True, i)

                        End If

                        ' The override flag is copied last; IsLoading stops this write from
                        ' resetting Shape_Fac through CellValueChanged.
                        .Item("Override_Shape_Fac", i).Value = Pipe_Data.Override_Shape_Fac
                    End With

                Next
            End If

            IsLoading = False
            ' The snapshot is taken only when no earlier change is pending, and MarkAsClean after
            ' filling means only user edits count as dirty. If IsDataChanged is already True,
            ' _ControlTracker stays unset and OK skips the dirty check.
            If Not IsDataChanged Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Filters keys for numeric columns: digits, Backspace, '.' and '-' pass, and any other key is
    ''' swallowed. The text columns Desc, Nom_Dia and Schedule are tested again here because the
    ''' editing TextBox keeps this handler after it moves to another cell.
    ''' </summary>
    Private Sub txtEdit_Keypress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        Try
            If Me.dgvPipingList.Columns(dgvPipingList.CurrentCell.ColumnIndex).Name <> "Desc" _
            AndAlso Me.dgvPipingList.Columns(dgvPipingList.CurrentCell.ColumnIndex).Name <> "Nom_Dia" _
            AndAlso Me.dgvPipingList.Columns(dgvPipingList.CurrentCell.ColumnIndex).Name <> "Schedule" Then


                If IsNumeric(e.KeyChar.ToString) Or e.KeyChar = ControlChars.Back Or (e.KeyChar) = "." Or e.KeyChar = "-" Then
                    'Set the keypress to false (validates the keypress)
                    e.Handled = False
                Else
                    'Cancel the keypress if not an integer.
                    e.Handled = True

                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub


    ''' <summary>
    ''' The grid reuses one editing TextBox across cells, so removing the handler before adding it
    ''' keeps a single KeyPress subscription however often editing starts.
    ''' </summary>
    Private Sub dgvPipingList_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvPipingList.EditingControlShowing
        Try
            If Not IsLoading Then
                'Use Keypress Event Instead of Validate (Ref. Janus Error.doc)
                If Me.dgvPipingList.Columns(dgvPipingList.CurrentCell.ColumnIndex).Name <> "Desc" _
                        AndAlso Me.dgvPipingList.Columns(dgvPipingList.CurrentCell.ColumnIndex).Name <> "Nom_Dia" _
                        AndAlso Me.dgvPipingList.Columns(dgvPipingList.CurrentCell.ColumnIndex).Name <> "Schedule" Then

                    Dim tb As TextBox = CType(e.Control, TextBox)
                    RemoveHandler tb.KeyPress, AddressOf txtEdit_Keypress
                    AddHandler tb.KeyPress, AddressOf txtEdit_Keypress

                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try




    End Sub

    ''' <summary>
    ''' Committing at once makes combo and check-box choices raise CellValueChanged straight away
    ''' rather than when the user leaves the cell.
    ''' </summary>
    Private Sub dgvPipingList_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPipingList.CurrentCellDirtyStateChanged
        Try
            If dgvPipingList.IsCurrentCellDirty Then
                dgvPipingList.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If


        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the dependent cells of the edited row. Columns are tested by index, so these
    ''' branches follow the grid's column order; reordering the columns sends edits to other
    ''' branches. Each cell written here raises this event again for that column.
    ''' </summary>
    Private Sub dgvPipingList_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPipingList.CellValueChanged
        Try
            If IsLoading = False And IsOkClick = False Then
                ' Events for the header row arrive with RowIndex -1 and are ignored.
                If e.RowIndex >= 0 Then

                    'When Qty,NomDia, Insul_Thk, Insul_Dens  of existing cell is changed then update Row of Wr_Uni & Wind_Area of the current row
                    If e.ColumnIndex = 3 OrElse e.ColumnIndex = 4 OrElse e.ColumnIndex = 5 OrElse e.ColumnIndex = 6 OrElse e.ColumnIndex = 8 OrElse e.ColumnIndex = 9 Then

                        If e.ColumnIndex = 4 OrElse e.ColumnIndex = 5 Then

                            If Me.dgvPipingList.Item("Nom_Dia", e.RowIndex).Value IsNot Nothing Then
                                ' Only a change at index 4 re-derives the outer diameter from the
                                ' catalogue and clears Schedule, so a schedule picked for the old
                                ' size isn't kept for the new one.
                                If e.ColumnIndex = 4 Then
                                    NomDia = dgvPipingList.Item("Nom_Dia", e.RowIndex).Value.ToString.Trim
                                    dgvPipingList.Item("Actual_Outer_Dia", e.RowIndex).Value = GetActualOuterDiameter(Unit_Len.GetValFromForm(NomDia.Trim(), "ENGLISH", False))
                                    dgvPipingList.Item("Schedule", e.RowIndex).Value = Nothing
                                End If

                                If Me.dgvPipingList.Item("Nom_Dia", e.RowIndex).Value.ToString.Trim().Equals("Custom") Then
                                    PipingCustomUpdate(True, e.RowIndex)
                                ElseIf Not Me.dgvPipingList.Item("Nom_Dia", e.RowIndex).Value.ToString.Trim().Equals("Custom") Then
                                    'Disable fields
                                    PipingCustomUpdate(False, e.RowIndex)


                                    ' A cleared schedule falls back to Std, the same default that
                                    ' Load displays for empty cells.
                                    If dgvPipingList.Item("Schedule", e.RowIndex).Value Is Nothing Then
                                        dgvPipingList.Item("Schedule", e.RowIndex).Value = "Std"
                                    End If

                                    ' Density defaults to the fixed value 11 passed through the
                                    ' unit conversion. Add Row and OK use the same default.
                                    If dgvPipingList.Item("Insul_Dens", e.RowIndex).Value Is Nothing Then
                                        dgvPipingList.Item("Insul_Dens", e.RowIndex).Value = Unit_Density.SendStrToForm(11, Units_Form, False, False)
                                    End If


                                    If dgvPipingList.Item("Schedule", e.RowIndex).Value IsNot Nothing Then
                                        Dim Thickness As Double = CDbl(GetThickness(Unit_Len.GetValFromForm(NomDia.Trim(), "ENGLISH", False), dgvPipingList.Item("Schedule", e.RowIndex).Value.ToString.Trim))
                                        ' Zero means there is no catalogue row for this size and
                                        ' schedule, since GetThickness returns 0 on no match. The
                                        ' schedule is cleared again and the user is asked to pick
                                        ' another.
                                        If Thickness > 0 Then
                                            dgvPipingList.Item("Thk", e.RowIndex).Value = Thickness.ToString
                                        Else
                                            dgvPipingList.Item("Thk", e.RowIndex).Value = Nothing
                                            Dim SelectedItem As String = dgvPipingList.Item("Schedule", e.RowIndex).Value.ToString()
                                            dgvPipingList.Item("Schedule", e.RowIndex).Value = Nothing
                                            MessageBox.Show("Thickness for '" & SelectedItem & "' schedule is zero, please select another schedule", "Piping Schedule Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        End If

                                        ' Insulation thickness defaults to 0 so that the weight
                                        ' and wind-area formulas below have every input.
                                        If dgvPipingList.Item("Insul_Thk", e.RowIndex).Value Is Nothing Then
                                            dgvPipingList.Item("Insul_Thk", e.RowIndex).Value = "0"
                                        End If
                                        ' Weight needs all five inputs. Nom_Dia goes in as a plain
                                        ' number, while the other inputs are converted from
                                        ' display units. The last argument is 0.0 for catalogue
                                        ' rows; Custom rows instead pass 0 as the nominal size and
                                        ' the actual outer diameter last.
                                        If dgvPipingList.Item("Thk", e.RowIndex).Value IsNot Nothing AndAlso dgvPipingList.Item("Insul_Thk", e.RowIndex).Value IsNot Nothing AndAlso dgvPipingList.Item("Insul_Dens", e.RowIndex).Value IsNot Nothing AndAlso dgvPipingList.Item("Nom_Dia", e.RowIndex).Value IsNot Nothing AndAlso dgvPipingList.Item("Qty", e.RowIndex).Value IsNot Nothing Then
                                            Dim objpipe As New Piping.clsPiping
                                            dgvPipingList.Item("Wt", e.RowIndex).Value = Unit_WtUni.SendStrToForm(objpipe.Wt_Uni(Convert.ToDouble(dgvPipingList.Item("Nom_Dia", e.RowIndex).Value.ToString.Trim), Unit_Len.GetValFromForm(dgvPipingList.Item("Thk", e.RowIndex).Value.ToString.Trim, Units_Form, False), Unit_Len.GetValFromForm(dgvPipingList.Item("Insul_Thk", e.RowIndex).Value.ToString.Trim, Units_Form, False), Unit_Density.GetValFromForm(dgvPipingList.Item("Insul_Dens", e.RowIndex).Value.ToString.Trim, Units_Form, False), Unit_Integer.GetValFromForm(dgvPipingList.Item("Qty", e.RowIndex).Value.ToString.Trim, Units_Form, False), 0.0), Units_Form, False, False)
                                        End If
                                        ' Wind area uses the outer diameter, insulation thickness
                                        ' and quantity, and the result is converted back to
                                        ' display units.
                                        If dgvPipingList.Item("Qty", e.RowIndex).Value IsNot Nothing AndAlso dgvPipingList.Item("Insul_Thk", e.RowIndex).Value IsNot Nothing AndAlso dgvPipingList.Item("Actual_Outer_Dia", e.RowIndex).Value IsNot Nothing Then
                                            Dim objpipe As New Piping.clsPiping
                                            dgvPipingList.Item("Wind_Area", e.RowIndex).Value = Unit_WindArea.SendStrToForm(objpipe.Calc_Wind_Area(Unit_Len.GetValFromForm(dgvPipingList.Item("Actual_Outer_Dia", e.RowIndex).Value.ToString.Trim(), Units_Form, False), Unit_Len.GetValFromForm(dgvPipingList.Item("Insul_Thk", e.RowIndex).Value.ToString.Trim, Units_Form, False), Convert.ToDouble(dgvPipingList.Item("Qty", e.RowIndex).Value.ToString.Trim)), Units_Form, False, False)
                                        End If
                                    End If

                                End If
                            End If
                        End If

                        ' For catalogue rows, edits to these other inputs recompute weight and
                        ' wind area with the same formulas, without touching thickness or
                        ' schedule.
                        If e.ColumnIndex = 3 OrElse e.ColumnIndex = 6 OrElse e.ColumnIndex = 8 OrElse e.ColumnIndex = 9 Then
                            If dgvPipingList.Item("Nom_Dia", e.RowIndex).Value IsNot Nothing Then
                                NomDia = dgvPipingList.Item("Nom_Dia", e.RowIndex).Value.ToString.Trim
                                If dgvPipingList.Item("Nom_Dia", e.RowIndex).Value IsNot Nothing AndAlso Not dgvPipingList.Item("Nom_Dia", e.RowIndex).Value.ToString.Trim.Trim.Equals("Custom") Then
                                    If dgvPipingList.Item("Thk", e.RowIndex).Value IsNot Nothing AndAlso dgvPipingList.Item("Insul_Thk", e.RowIndex).Value IsNot Nothing AndAlso dgvPipingList.Item("Insul_Dens", e.RowIndex).Value IsNot Nothing AndAlso dgvPipingList.Item("Nom_Dia", e.RowIndex).Value IsNot Nothing AndAlso dgvPipingList.Item("Qty", e.RowIndex).Value IsNot Nothing Then
                                        Dim objpipe As New Piping.clsPiping
                                        dgvPipingList.Item("Wt", e.RowIndex).Value = Unit_WtUni.SendStrToForm(objpipe.Wt_Uni(Convert.ToDouble(dgvPipingList.Item("Nom_Dia", e.RowIndex).Value.ToString.Trim), Unit_Len.GetValFromForm(dgvPipingList.Item("Thk", e.RowIndex).Value.ToString.Trim, Units_Form, False), Unit_Len.GetValFromForm(dgvPipingList.Item("Insul_Thk", e.RowIndex).Value.ToString.Trim, Units_Form, False), Unit_Density.GetValFromForm(dgvPipingList.Item("Insul_Dens", e.RowIndex).Value.ToString.Trim, Units_Form, False), Unit_Integer.GetValFromForm(dgvPipingList.Item("Qty", e.RowIndex).Value.ToString.Trim, Units_Form, False), 0.0), Units_Form, False, False)
                                    End If
                                    If dgvPipingList.Item("Qty", e.RowIndex).Value IsNot Nothing AndAlso dgvPipingList.Item("Insul_Thk", e.RowIndex).Value IsNot Nothing AndAlso dgvPipingList.Item("Actual_Outer_Dia", e.RowIndex).Value IsNot Nothing Then
                                        Dim objpipe As New Piping.clsPiping
                                        dgvPipingList.Item("Wind_Area", e.RowIndex).Value = Unit_WindArea.SendStrToForm(objpipe.Calc_Wind_Area(Unit_Len.GetValFromForm(dgvPipingList.Item("Actual_Outer_Dia", e.RowIndex).Value.ToString.Trim(), Units_Form, False), Unit_Len.GetValFromForm(dgvPipingList.Item("Insul_Thk", e.RowIndex).Value.ToString.Trim, Units_Form, False), Convert.ToDouble(dgvPipingList.Item("Qty", e.RowIndex).Value.ToString.Trim)), Units_Form, False, False)
                                    End If

                                End If
                            End If
                        End If

                    End If

                    'When Override is changed   then update Row of Shape_Fac, Wt & Wind_Area of the current row
                    If e.ColumnIndex = 11 Then
                        ' The name check guards against a grid where index 11 isn't the override
                        ' box. Turning override on seeds Shape_Fac with 1.2 for the user to edit;
                        ' turning it off restores Auto.
                        If Me.dgvPipingList.Columns(e.ColumnIndex).Name = "Override_Shape_Fac" Then
                            Dim [Override] As Boolean = CType(dgvPipingList.Item("Override_Shape_Fac", e.RowIndex).Value, Boolean)
                            If [Override] Then
                                dgvPipingList.Item("Shape_Fac", e.RowIndex).Value = 1.2
                            Else
                                dgvPipingList.Item("Shape_Fac", e.RowIndex).Value = "Auto"
                            End If
                            PipingOverrideUpdate([Override], e.RowIndex)

                        End If

                    End If

                    'When Nom_Dia,Insul_Thk, Insul_Dens of existing cell is changed then update Row of Wt & Wind_Area of the current row
                    If e.ColumnIndex = 3 OrElse e.ColumnIndex = 6 OrElse e.ColumnIndex = 8 OrElse e.ColumnIndex = 9 OrElse e.ColumnIndex = 7 Then
                        ' Custom rows recompute here from the user's own thickness and outer
                        ' diameter. Index 7 appears only in this list, so edits there recalculate
                        ' Custom rows alone.
                        If Me.dgvPipingList.Item("Nom_Dia", e.RowIndex).Value IsNot Nothing Then
                            If Me.dgvPipingList.Item("Nom_Dia", e.RowIndex).Value.ToString.Trim().Equals("Custom") Then
                                If Me.dgvPipingList.Item("Thk", e.RowIndex).Value IsNot Nothing AndAlso Me.dgvPipingList.Item("Insul_Thk", e.RowIndex).Value IsNot Nothing AndAlso Me.dgvPipingList.Item("Insul_Dens", e.RowIndex).Value IsNot Nothing AndAlso Me.dgvPipingList.Item("Nom_Dia", e.RowIndex).Value IsNot Nothing AndAlso Me.dgvPipingList.Item("Qty", e.RowIndex).Value IsNot Nothing Then
                                    Dim objpipe As New Piping.clsPiping
                                    Me.dgvPipingList.Item("Wt", e.RowIndex).Value = Unit_WtUni.SendStrToForm(objpipe.Wt_Uni(Convert.ToDouble(0), Unit_Len.GetValFromForm(Me.dgvPipingList.Item("Thk", e.RowIndex).Value.ToString.Trim, Units_Form, False), Unit_Len.GetValFromForm(Me.dgvPipingList.Item("Insul_Thk", e.RowIndex).Value.ToString.Trim, Units_Form, False), Unit_Density.GetValFromForm(Me.dgvPipingList.Item("Insul_Dens", e.RowIndex).Value.ToString.Trim, Units_Form, False), Unit_Integer.GetValFromForm(Me.dgvPipingList.Item("Qty", e.RowIndex).Value.ToString.Trim, Units_Form, False), Unit_Len.GetValFromForm(Me.dgvPipingList.Item("Actual_Outer_Dia", e.RowIndex).Value.ToString.Trim, Units_Form, False)), Units_Form, False, False)
                                End If
                                If Me.dgvPipingList.Item("Qty", e.RowIndex).Value IsNot Nothing AndAlso Me.dgvPipingList.Item("Insul_Thk", e.RowIndex).Value IsNot Nothing AndAlso Me.dgvPipingList.Item("Actual_Outer_Dia", e.RowIndex).Value IsNot Nothing Then
                                    Dim objpipe As New Piping.clsPiping
                                    Me.dgvPipingList.Item("Wind_Area", e.RowIndex).Value = Unit_WindArea.SendStrToForm(objpipe.Calc_Wind_Area(Unit_Len.GetValFromForm(Me.dgvPipingList.Item("Actual_Outer_Dia", e.RowIndex).Value.ToString.Trim(), Units_Form, False), Unit_Len.GetValFromForm(Me.dgvPipingList.Item("Insul_Thk", e.RowIndex).Value.ToString.Trim, Units_Form, False), Convert.ToDouble(Me.dgvPipingList.Item("Qty", e.RowIndex).Value.ToString.Trim)), Units_Form, False, False)
                                End If

                            End If
                        End If
                    End If


                End If
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnInsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsertRow.Click

        Try

            ' Inserts a blank row above the current one. Without a current cell the property
            ' access throws, and the catch shows the selection message.
            dgvPipingList.Rows.Insert(dgvPipingList.CurrentCell.RowIndex)
            dgvPipingList.BeginEdit(True)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Deletes the row holding the current cell, then puts the new current cell into edit mode if
    ''' any rows remain.
    ''' </summary>
    Private Sub btnDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteRow.Click
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        Try

            If dgvPipingList.CurrentCell IsNot Nothing Then
                dgvPipingList.Rows.RemoveAt(Me.dgvPipingList.CurrentCell.RowIndex)
                If dgvPipingList.Rows.Count > 0 Then
                    dgvPipingList.BeginEdit(True)
                End If
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a row, moves to its first cell and seeds defaults: insulation thickness 0, the
    ''' standard density and pipe thickness 0. A new row's Override value is Nothing, which converts
    ''' to False, so Shape_Fac starts as Auto with its cells locked. These writes fire
    ''' CellValueChanged, but with Nom_Dia empty no calculation runs.
    ''' </summary>
    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click

        Try
            If dgvPipingList.Rows.Count > 0 Then
                dgvPipingList.Rows.Insert(dgvPipingList.Rows.Count)
            Else
                dgvPipingList.Rows.Insert(0)
            End If

            dgvPipingList.CurrentCell = dgvPipingList.Rows(dgvPipingList.Rows.Count - 1).Cells(0)

            dgvPipingList.BeginEdit(True)

            If dgvPipingList.Item("Insul_Thk", dgvPipingList.CurrentCell.RowIndex).Value Is Nothing Then
                dgvPipingList.Item("Insul_Thk", dgvPipingList.CurrentCell.RowIndex).Value = "0"
            End If

            If dgvPipingList.Item("Insul_Dens", dgvPipingList.CurrentCell.RowIndex).Value Is Nothing Then
                dgvPipingList.Item("Insul_Dens", dgvPipingList.CurrentCell.RowIndex).Value = Unit_Density.SendStrToForm(11, Units_Form, False, False)
            End If

            If dgvPipingList.Item("Thk", dgvPipingList.CurrentCell.RowIndex).Value Is Nothing Then
                dgvPipingList.Item("Thk", dgvPipingList.CurrentCell.RowIndex).Value = "0"
            End If


            Dim [Override] As Boolean = CType(dgvPipingList.Item("Override_Shape_Fac", dgvPipingList.CurrentCell.RowIndex).Value, Boolean)


            If [Override] Then
                dgvPipingList.Item("Shape_Fac", dgvPipingList.CurrentCell.RowIndex).Value = 1.2
            Else
                dgvPipingList.Item("Shape_Fac", dgvPipingList.CurrentCell.RowIndex).Value = "Auto"
            End If

            PipingOverrideUpdate([Override], dgvPipingList.CurrentCell.RowIndex)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    ''' <summary>
    ''' Top (cn) and bottom (co) elevations of the row that OK is checking, already shifted back by
    ''' Elev_Adj. Each row overwrites them.
    ''' </summary>
    Private cn, co As Double

    ''' <summary>
    ''' Validates each row, fills defaults and rebuilds Form_Piping_Col in grid order. A failed
    ''' check returns with the form still open so the user can correct it; rows before the failing
    ''' one are already in the collection by then.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Try

            ' Set first so the default values written below don't trigger recalculation.
            IsOkClick = True
            Dim isMsgShow As Boolean = False
            Form_Piping_Col.Clear()

            With Me.dgvPipingList
                For i As Integer = 0 To dgvPipingList.RowCount - 1

                    'Get elevation values
                    cn = (Unit_Elev.GetValFromForm(.Item("Top_Elev", i).Value.ToString.Trim, Units_Form, False)) - Elev_Adj
                    co = (Unit_Elev.GetValFromForm(.Item("Bot_Elev", i).Value.ToString.Trim, Units_Form, False)) - Elev_Adj

                    'Make sure BotElev is below TopElev
                    'If elevation is zero then it means bottom of stack elevation

                    If ((cn < 0) Or (co < 0)) And ((cn <> -Elev_Adj) And (co <> -Elev_Adj)) Then

                        Dim ElAdj As String = Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)

                        MsgBox("Error, the bottom of stack is at " & ElAdj & ", and there is an elevation below the bottom of stack.  Please correct the problem before leaving this form.")
                        Exit Sub
                    End If
                    ' When a top lies above Elev_Max beyond ElevMatch's tolerance, the displayed
                    ' top is reset to the stack top. isMsgShow limits the warning to once per
                    ' click.
                    If cn > Elev_Max And MecaLibrary.ElevMatch(cn, Elev_Max) = False Then
                        If isMsgShow = False Then
                            MsgBox("Error, a pipe has been entered above the top of the stack.  The top elevation will automatically be set to the top of the stack.")
                        End If

                        .Item("Top_Elev", i).Value = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, False, False)
                        isMsgShow = True
                    End If

                    Dim strNom_Dia As String
                    strNom_Dia = .Item("Nom_Dia", i).Value.ToString.Trim
                    ' Catalogue rows get Std when the schedule is empty and 0 when the outer
                    ' diameter is empty.
                    If strNom_Dia.Equals("Custom") = False Then
                        If .Item("Schedule", i).Value Is Nothing Then
                            .Item("Schedule", i).Value = "Std"
                        End If
                        If cn > 0 And (.Item("Qty", i).Value = Nothing AndAlso .Item("Qty", i).Value = 0) Then
                            MsgBox("Error, a top elevation > 0 was entered but neither a number of pipes or schedule")
                            Exit Sub
                        End If
                        If .Item("Actual_Outer_Dia", i).Value Is Nothing Then
                            .Item("Actual_Outer_Dia", i).Value = "0"
                        End If
                    Else
                        ' Custom is stored as nominal diameter 0 with an empty schedule, which is
                        ' the form Load recognises as Custom.
                        If .Item("Nom_Dia", i).Value.ToString() = "Custom" Then .Item("Nom_Dia", i).Value = 0

                        If .Item("Schedule", i).Value Is Nothing Then
                            .Item("Schedule", i).Value = ""
                        End If

                        If cn > 0 And (.Item("Qty", i).Value Is Nothing AndAlso .Item("Qty", i).Value = 0) Then
                            MsgBox("Error, a top elevation > 0 was entered but neither a number of pipes or schedule")
                            Exit Sub
                        End If
                    End If

                    ' Only a positive top at or below the bottom prompts. Yes swaps the local
                    ' values, so the collection receives them swapped while the grid keeps what
                    ' was typed; top 5 and bottom 8 are stored as top 8 and bottom 5.
                    If cn <= co And cn > 0 Then
                        Dim Res As Integer
                        Res = MessageBox.Show("Error,The bottom elevation (" & co.ToString() & ") is equal to or above the top elevation (" & cn.ToString() & ") , do you want to swap it?", Me.Text, MessageBoxButtons.YesNo)
                        If Res = DialogResult.Yes Then

                            Dim t As Double
                            t = cn
                            cn = co
                            co = t
                        End If
                    End If

                    ' An empty shape factor becomes Auto without override and 0 with it, so the
                    ' cell holds text before conversion.
                    If .Item("Shape_Fac", i).Value Is Nothing And .Item("Override_Shape_Fac", i).Value = False Then
                        .Item("Shape_Fac", i).Value = "Auto"
                    ElseIf .Item("Shape_Fac", i).Value Is Nothing And .Item("Override_Shape_Fac", i).Value = True Then
                        .Item("Shape_Fac", i).Value = 0.ToString()
                    End If

                    ' Remaining empty cells get defaults so that the CStr and GetValFromForm calls
                    ' in Add receive text.
                    If .Item("Desc", i).Value Is Nothing Then .Item("Desc", i).Value = ""
                    If .Item("Insul_Dens", i).Value Is Nothing Then .Item("Insul_Dens", i).Value = Unit_Density.SendStrToForm(11, Units_Form, False, False)

                    If .Item("Wind_Area", i).Value Is Nothing Then .Item("Wind_Area", i).Value = "0"
                    If .Item("Wt", i).Value Is Nothing Then .Item("Wt", i).Value = "0"
                    If .Item("Thk", i).Value Is Nothing Then .Item("Thk", i).Value = "0"
                    If .Item("Insul_Thk", i).Value Is Nothing Then .Item("Insul_Thk", i).Value = "0"

                    ' Each value is converted from display units back to stored units. cn and co
                    ' are passed as computed above, top before bottom.
                    Form_Piping_Col.Add(.Item("Desc", i).Value.ToString.Trim, CDbl(.Item("Nom_Dia", i).Value), CDbl(.Item("Qty", i).Value), Unit_Len.GetValFromForm(CStr(.Item("Thk", i).Value), Units_Form, False), Unit_Len.GetValFromForm(CStr(.Item("Insul_Thk", i).Value), Units_Form, False), Unit_String.StripQuotes(CStr(.Item("Schedule", i).Value)), cn, co, Unit_Density.GetValFromForm(CStr(.Item("Insul_Dens", i).Value), Units_Form, False), Unit_None3.GetValFromForm(CStr(.Item("Shape_Fac", i).Value), Units_Form, False), CBool(.Item("Override_Shape_Fac", i).Value), Unit_WtUni.GetValFromForm(CStr(.Item("Wt", i).Value), Units_Form, False), Unit_WindArea.GetValFromForm(CStr(.Item("Wind_Area", i).Value), Units_Form, False), Unit_Len.GetValFromForm(.Item("Actual_Outer_Dia", i).Value.ToString.Trim, Units_Form, False))
                Next
            End With

            IsOkClick = False
            ' IsDataChanged is only raised here, never cleared; the tracker's dirty state decides
            ' whether to raise it.
            If Not IsDataChanged Then
                If _ControlTracker.IsDirty Then
                    IsDataChanged = True
                End If
            End If

            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Closes without touching Form_Piping_Col, so the caller keeps its original items; only OK
    ''' rewrites the collection.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        Try
            dgvPipingList.Rows.Clear()
            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


End Class
