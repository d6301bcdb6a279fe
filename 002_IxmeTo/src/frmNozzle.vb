''' <summary>
''' Edits a list of nozzles in a grid and writes them back into the nozzle collection passed to
''' LaunchForm, converting every value between the display units in Units_Form and stored values.
''' Elevations are shown shifted by Elev_Adj and are checked against Elev_Min and Elev_Max only when
''' OK is pressed. A side panel, opened from one grid column, reads PipeData.xml and looks up the
''' outer diameter and thickness for a nominal diameter and schedule, then copies them into the
''' clicked row. Another column can pre-fill an external load from the frmExtload load table for the
''' last chosen nominal diameter, then opens that editor on the shared load collection.
''' </summary>
Public Class frmNozzle

#Region "Declarations"

    ''' <summary>
    ''' The file is looked up in the running application's base directory, not the current working
    ''' directory.
    ''' </summary>
    Private PipeDataFilePath As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PipeData.xml")
    Dim dsPipeXMLData As DataSet
    ''' <summary>
    ''' Copy of the PipeData table that every diameter, schedule and thickness lookup queries, so
    ''' ReadDataOfPipeDataXML (called from Load) must run before the panel is used.
    ''' </summary>
    Private dtPipeData As DataTable
    Private dtNominalDiameter As DataTable
    Private dtSchedule As DataTable
    Dim View As DataView
    ''' <summary>
    ''' Grid row that btnPnlOk writes the panel's OD and thickness into; set when the panel is
    ''' opened from the grid.
    ''' </summary>
    Dim gridrowindex As Integer = 0
    ''' <summary>
    ''' Nominal diameter last chosen in the panel, on any row. It is kept after the panel closes,
    ''' and the external-load column uses it to pick the load row.
    ''' </summary>
    Public NomDia As Double = 0.0
    ''' <summary>
    ''' Elev_Adj maps stored elevations to displayed ones: the grid shows stored + Elev_Adj, and OK
    ''' stores typed − Elev_Adj. Elev_Min and Elev_Max are bounds in the stored frame.
    ''' </summary>
    Public Elev_Min As Double = 0.0, Elev_Max As Double = 0.0, Elev_Adj As Double = 0.0
    Dim Form_Noz_Col As Module_Nozzle.clsNozzle_Collection = New Module_Nozzle.clsNozzle_Collection
    Dim Form_ExtLoad_Col As ExtLoad_Module.clsExtLoad_Collection = New ExtLoad_Module.clsExtLoad_Collection
    Dim Units_Form As String
    ''' <summary>
    ''' Set only by the Cancel button, so a caller can read it after ShowDialog returns to tell
    ''' whether the nozzle collection was rebuilt.
    ''' </summary>
    Public Cancel As Boolean = False
    Private _ControlTracker As FormControlTracker
    Private Dia_Col As New MecaLibrary.Riser_Diameters.clsDiameter_Collection

#End Region

#Region "Sub Routines &&  Functions"

    ''' <summary>
    ''' Fields are set before ShowDialog because Load reads the units, offset and collections.
    ''' ShowDialog blocks until the form closes, so when this returns either btnOk or btnCancel has
    ''' finished.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Noz_Col As Module_Nozzle.clsNozzle_Collection, ByRef _ExtLoad_Col As ExtLoad_Module.clsExtLoad_Collection, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Dia_Col As MecaLibrary.Riser_Diameters.clsDiameter_Collection, _Units As String)
        Units_Form = _Units

        Form_Noz_Col = _Noz_Col
        Form_ExtLoad_Col = _ExtLoad_Col
        Dia_Col = _Dia_Col

        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Reads the whole XML file into a new DataSet and keeps a copy of its PipeData table; a
    ''' missing file or table reaches the caller as an exception, and Load reports it.
    ''' </summary>
    Public Sub ReadDataOfPipeDataXML()
        Try
            dsPipeXMLData = New DataSet
            dsPipeXMLData.ReadXml(PipeDataFilePath)

            dtPipeData = dsPipeXMLData.Tables("PipeData").Copy
        Catch ex As Exception
            Throw ex

        End Try
    End Sub


    ''' <summary>
    ''' DataSource is cleared first so the combo is rebound from an empty list. Selecting index 0
    ''' lets the SelectedValueChanged handler set NomDia, the OD label and the schedule list.
    ''' </summary>
    Public Sub BindNominalDiameter()

        Try
            cmbNominalDiameter.DataSource = Nothing
            View = New DataView(dtPipeData.Copy)
            dtNominalDiameter = New DataTable
            ' ToTable(True, ...) keeps one row per distinct value, e.g. rows 2/40, 2/80 and 4/40
            ' yield the diameters 2 and 4.
            dtNominalDiameter = View.ToTable(True, "NominalDiameter")
            cmbNominalDiameter.DataSource = dtNominalDiameter
            cmbNominalDiameter.DisplayMember = "NominalDiameter"
            cmbNominalDiameter.ValueMember = "NominalDiameter"
            cmbNominalDiameter.SelectedIndex = 0
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Lists distinct schedules for the current NomDia. When NomDia is 0 no filter is applied and
    ''' every schedule in the table is listed.
    ''' </summary>
    Public Sub BindSchedule()

        Try
            cmbSchedule.DataSource = Nothing
            dtSchedule = New DataTable
            dtSchedule = dtPipeData.Copy

            If NomDia > 0 Then
                ' Keeps rows with a nonzero Thickness and the chosen diameter. The diameter is
                ' formatted with the invariant culture so it always uses a decimal point, e.g. 1.5
                ' gives '1.5' and never '1,5'.
                dtSchedule.DefaultView.RowFilter = String.Format("Thickness <> '0' And NominalDiameter='{0}'", Convert.ToString(NomDia, System.Globalization.CultureInfo.InvariantCulture))
                ' DefaultView.ToTable takes only the rows that passed the filter, before the
                ' distinct Schedule projection.
                View = New DataView(dtSchedule.DefaultView.ToTable)
                dtSchedule = View.ToTable(True, "Schedule")
                cmbSchedule.DataSource = dtSchedule
                cmbSchedule.DisplayMember = "Schedule"
                cmbSchedule.ValueMember = "Schedule"
            Else

                View = New DataView(dtSchedule.DefaultView.ToTable)
                dtSchedule = View.ToTable(True, "Schedule")
                cmbSchedule.DataSource = dtSchedule
                cmbSchedule.DisplayMember = "Schedule"
                cmbSchedule.ValueMember = "Schedule"

            End If
            ' If no schedule passes the filter there is no index 0, and the resulting exception is
            ' passed up to the caller's handler.
            cmbSchedule.SelectedIndex = 0
        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Returns the Thickness of the first row that matches both the diameter and the schedule, or
    ''' 0.0 when no row matches.
    ''' </summary>
    Private Function GetThickness(NomDia As Double, Schedule As String)
        Dim Thickness As Double = 0.0
        Try
            Dim ldr() As DataRow = dtPipeData.Select("NominalDiameter= '" & Convert.ToString(NomDia, System.Globalization.CultureInfo.InvariantCulture) & "'  And Schedule = '" & Convert.ToString(Schedule, System.Globalization.CultureInfo.InvariantCulture) & "'")
            If ldr.Length > 0 Then
                Thickness = Convert.ToDouble(ldr(0)("Thickness").ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Thickness
    End Function

    ''' <summary>
    ''' Returns the ActualDiameter of the first row with this nominal diameter, whatever its
    ''' schedule, or 0.0 when no row matches.
    ''' </summary>
    Private Function GetActualOuterDiameter(NomDia As Double)
        Dim ActualDiameter As Double = 0.0
        Try
            Dim ldr() As DataRow = dtPipeData.Select("NominalDiameter= '" & Convert.ToString(NomDia, System.Globalization.CultureInfo.InvariantCulture) & "'")
            If ldr.Length > 0 Then
                ActualDiameter = Convert.ToDouble(ldr(0)("ActualDiameter").ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return ActualDiameter
    End Function

    ''' <summary>
    ''' SelectedIndex −1 leaves the diameter combo with no item, so the guards in its
    ''' SelectedValueChanged handler skip the lookups. The schedule list stays unbound until a
    ''' diameter is chosen again.
    ''' </summary>
    Private Sub ClearPanel()
        lblOD.Text = "OD"
        lblThickness.Text = "Thickness"
        lblODValue.Text = ""
        lblThicknessValue.Text = ""

        cmbNominalDiameter.SelectedValue = ""
        cmbNominalDiameter.SelectedIndex = -1
        cmbNominalDiameter.Text = "Select Nominal Diameter"
        cmbSchedule.DataSource = Nothing

    End Sub

#End Region

#Region "Events"
    Private Sub frmNozzle_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Pipe data is loaded first so the panel has a table to query.
            ReadDataOfPipeDataXML()
            With dgvNozzleList
                .Columns("Desc").HeaderText = "Description"
                .Columns("Elev").HeaderText = "Elev " & MecaLibrary.MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("OD").HeaderText = "OD " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form)
                .Columns("Thk").HeaderText = "Thickness " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form)
                .Columns("Repad_Width").HeaderText = "Repad Width " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form)
                .Columns("Repad_Thk").HeaderText = "Repad Thickness " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form)
                .Columns("Tilt").HeaderText = "Tilt " & MecaLibrary.MecaUnits.Unit_Deg.UnitParenthesisStr(Units_Form)
                .Columns("Orientation").HeaderText = "Orientation " & MecaLibrary.MecaUnits.Unit_Deg.UnitParenthesisStr(Units_Form)
                .Columns("Projection").HeaderText = "Projection " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form)
            End With

            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)

            dgvNozzleList.Rows.Clear()
            ' NullValue changes only what an empty cell displays; its Value stays Nothing, so
            ' btnOk writes the same defaults into empty cells before parsing.
            dgvNozzleList.Columns.Item("Desc").DefaultCellStyle.NullValue = "Nozzle"
            dgvNozzleList.Columns.Item("Tilt").DefaultCellStyle.NullValue = MecaLibrary.MecaUnits.Unit_Deg.SendStrToForm(0, Units_Form, False, False)
            dgvNozzleList.Columns.Item("Orientation").DefaultCellStyle.NullValue = MecaLibrary.MecaUnits.Unit_Deg.SendStrToForm(0, Units_Form, False, False)
            dgvNozzleList.Columns.Item("Projection").DefaultCellStyle.NullValue = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(12, Units_Form, False, False)

            ' Update the labels in the actual diameter loader
            lblNominalDiameter.Text = "Nominal Diameter " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form)
            lblOD.Text = "OD " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form)
            lblThickness.Text = "Thickness " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form)

            ' Rows.Add appends after the Clear above, so grid row i always mirrors collection item
            ' i.
            If Form_Noz_Col.Count > 0 Then
                For i = 0 To Form_Noz_Col.Count - 1
                    Dim Noz As Module_Nozzle.clsNozzle = Form_Noz_Col.Item(i)
                    With dgvNozzleList
                        .Rows.Add()
                        .Item("Desc", i).Value = Noz.Desc
                        ' Example: a stored elevation of 10 with Elev_Adj 5 is shown as 15, and
                        ' btnOk subtracts the 5 again.
                        .Item("Elev", i).Value = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(Noz.Elev + Elev_Adj, Units_Form, False, False)
                        .Item("OD", i).Value = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(Noz.OD, Units_Form, False, False)
                        .Item("Thk", i).Value = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(Noz.Thk, Units_Form, False, False)
                        .Item("Repad_Width", i).Value = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(Noz.Repad_Width, Units_Form, False, False)
                        .Item("Repad_Thk", i).Value = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(Noz.Repad_Thk, Units_Form, False, False)
                        .Item("Tilt", i).Value = MecaLibrary.MecaUnits.Unit_Deg.SendStrToForm(Noz.Tilt, Units_Form, False, False)
                        .Item("Orientation", i).Value = MecaLibrary.MecaUnits.Unit_Deg.SendStrToForm(Noz.Orientation, Units_Form, False, False)
                        .Item("Projection", i).Value = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(Noz.Projection, Units_Form, False, False)

                    End With
                Next
            End If

            ' The snapshot is taken after the grid is filled, so loading the data does not count
            ' as a change. It is created only while the global flag is clear, and btnOk reads it
            ' only under the same condition.
            If Not IsDataChanged Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub dgvNozzleList_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvNozzleList.CellClick
        Try
            ' The column at index 9 opens the diameter panel for the clicked row. The column at
            ' index 10 offers a default external load and then opens the external load editor.
            If e.ColumnIndex = 9 Then
                ClearPanel()
                ' A header click gives −1, which is stored too; btnPnlOk then skips the copy.
                gridrowindex = e.RowIndex
                ' Diameters are bound before schedules because BindSchedule filters by NomDia.
                BindNominalDiameter()
                BindSchedule()

                pnlActualDiameterLoader.Visible = True

            ElseIf e.ColumnIndex = 10 Then
                ' The editor is created before the question because its load table is used for the
                ' default, and it is opened whether the answer is Yes or No.
                Dim ex As New frmExtload
                Dim result As DialogResult = MessageBox.Show("Would you like to add a new entry to the External Loads for this nozzle?", "New entry to the External Loads", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    If Not e.RowIndex < 0 Then
                        ' A default is added only when a diameter has been picked in the panel and
                        ' cells 1 and 2 of the clicked row hold values. Cell 1 is parsed as the
                        ' elevation.
                        If NomDia > 0 Then
                            If Not dgvNozzleList.Rows(e.RowIndex).Cells(2).Value Is Nothing Then
                                If Not dgvNozzleList.Rows(e.RowIndex).Cells(1).Value Is Nothing Then
                                    'Load Default Entry based on Nozzle OD
                                    ex.ReadDataOfAPI537LoadsXML()
                                    If Not ex.dtAPI537Load Is Nothing Then
                                        ' Two lookups: the first row whose PipeSize_Inch matches
                                        ' NomDia supplies a NozzleLoadsId, then the first row with
                                        ' that id supplies the load components.
                                        Dim ldr() As DataRow = ex.dtAPI537Load.Select("PipeSize_Inch = '" & Convert.ToString(NomDia, System.Globalization.CultureInfo.InvariantCulture) & "'")
                                        If ldr.Length > 0 Then
                                            Dim LoadId = ldr(0)("NozzleLoadsId").ToString
                                            Dim ldr2() As DataRow = ex.dtAPI537Load.Select("NozzleLoadsId = '" & LoadId & "'")
                                            If ldr2.Length > 0 Then
                                                ' Moments and horizontal forces are combined as
                                                ' resultants. For example, Mx 3 and Mz 4 give 5, and
                                                ' the moment is rounded to at most two decimals by
                                                ' the format string. Fy is passed as is. The cell 1
                                                ' elevation is shifted back by Elev_Adj, as in
                                                ' btnOk.
                                                Form_ExtLoad_Col.Add(Convert.ToString(NomDia, System.Globalization.CultureInfo.InvariantCulture) & " in " & "Dia Noz w/ 1 x API Loads", MecaLibrary.MecaUnits.Unit_Elev.GetValFromForm(dgvNozzleList.Rows(e.RowIndex).Cells(1).Value, Units_Form, False) - Elev_Adj, Convert.ToDouble((1 * System.Math.Sqrt(CDbl(ldr2(0)("Mx_lb_ft")) ^ 2 + CDbl(ldr2(0)("Mz_lb_ft")) ^ 2)).ToString("#######.##")), (1 * System.Math.Sqrt(CDbl(ldr2(0)("Fx_Lbs")) ^ 2 + CDbl(ldr2(0)("Fz_Lbs")) ^ 2)), 1 * ldr2(0)("Fy_Lbs"), "Oper")
                                            End If
                                        End If
                                    End If

                                End If
                            End If
                        End If

                    End If
                End If

                ex.LaunchForm(Form_ExtLoad_Col, Elev_Max, Elev_Min, Elev_Adj, False, Units_Form)
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Runs for each real selection. The guards skip the empty state left by ClearPanel and by
    ''' unbinding.
    ''' </summary>
    Private Sub cmbNominalDiameter_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbNominalDiameter.SelectedValueChanged

        Try
            If Not cmbNominalDiameter.SelectedItem Is Nothing Then
                If Not cmbNominalDiameter.SelectedIndex < 0 Then
                    ' The value is always parsed as "ENGLISH", whatever Units_Form is, so NomDia
                    ' matches the table's own values.
                    NomDia = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(cmbNominalDiameter.SelectedValue.ToString.Trim, "ENGLISH", False)
                    lblODValue.Text = GetActualOuterDiameter(Convert.ToString(NomDia, System.Globalization.CultureInfo.InvariantCulture))

                    ' Rebinding the schedules selects the first one, which triggers the thickness
                    ' lookup in the schedule handler.
                    BindSchedule()
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Thickness is shown only when both combos have a real selection, using the NomDia set by the
    ''' diameter handler.
    ''' </summary>
    Private Sub cmbSchedule_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbSchedule.SelectedValueChanged
        Try
            If Not cmbSchedule.SelectedItem Is Nothing Then
                If Not cmbSchedule.SelectedIndex < 0 Then
                    If Not cmbNominalDiameter.SelectedItem Is Nothing Then
                        If Not cmbNominalDiameter.SelectedIndex < 0 Then
                            lblThicknessValue.Text = GetThickness(Convert.ToString(NomDia, System.Globalization.CultureInfo.InvariantCulture), cmbSchedule.SelectedValue.ToString)

                        End If
                    End If

                End If

            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    ''' <summary>
    ''' The label texts are copied as shown into the remembered row and parsed later by btnOk. With
    ''' a negative row index nothing is copied and the panel stays open.
    ''' </summary>
    Private Sub btnPnlOk_Click(sender As Object, e As EventArgs) Handles btnPnlOk.Click
        Try
            If Not gridrowindex < 0 Then
                dgvNozzleList.Rows(gridrowindex).Cells("OD").Value = lblODValue.Text
                dgvNozzleList.Rows(gridrowindex).Cells("Thk").Value = lblThicknessValue.Text
                ClearPanel()
                pnlActualDiameterLoader.Visible = False
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub


    ''' <summary>
    ''' Both branches insert at index Count, so a blank row is always added at the end. The first
    ''' cell of the last row is then made current and editing starts.
    ''' </summary>
    Private Sub btnAddRow_Click(sender As Object, e As System.EventArgs) Handles btnAddRow.Click
        Try

            If dgvNozzleList.Rows.Count > 0 Then
                dgvNozzleList.Rows.Insert(dgvNozzleList.Rows.Count)
            Else
                dgvNozzleList.Rows.Insert(0)
            End If

            dgvNozzleList.CurrentCell = dgvNozzleList.Rows(dgvNozzleList.Rows.Count - 1).Cells(0)
            dgvNozzleList.BeginEdit(True)
        Catch ex As Exception
            ' Any exception while adding shows this message instead of the detailed error dialog.
            Dim result As DialogResult = MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    ''' <summary>
    ''' Inserts a blank row above the current cell's row. With no current cell the exception is
    ''' caught and the message is shown.
    ''' </summary>
    Private Sub btnInsertRow_Click(sender As Object, e As System.EventArgs) Handles btnInsertRow.Click
        Try
            dgvNozzleList.Rows.Insert(dgvNozzleList.CurrentCell.RowIndex)
            dgvNozzleList.BeginEdit(True)
        Catch ex As Exception
            Dim result As DialogResult = MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    Private Sub btnDeleteRow_Click(sender As Object, e As System.EventArgs) Handles btnDeleteRow.Click
        Try
            If Not dgvNozzleList.CurrentCell Is Nothing Then
                ' Removes the row of the current cell. Editing resumes on the new current cell
                ' only if rows remain.
                dgvNozzleList.Rows.RemoveAt(dgvNozzleList.CurrentCell.RowIndex)
                If dgvNozzleList.Rows.Count > 0 Then
                    dgvNozzleList.BeginEdit(True)
                End If
            Else
                Dim result As DialogResult = MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The collection is cleared and rebuilt only from grid rows, in order. The first out-of-range
    ''' elevation stops the loop with Exit Sub and the form stays open; by then the collection holds
    ''' only the rows before it.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            Form_Noz_Col.Clear()

            Static da As Double
            With dgvNozzleList
                For i = 0 To .RowCount - 1
                    ' Converts the typed elevation back to the stored frame, e.g. 15 displayed
                    ' with Elev_Adj 5 gives 10.
                    da = MecaLibrary.MecaUnits.Unit_Elev.GetValFromForm(.Item("Elev", i).Value, Units_Form, False) - Elev_Adj
                    Dim ElevN As String = .Item("Elev", i).Value
                    ' When ElevMatch reports a match, the exact bound is used, so a value it
                    ' treats as equal to a bound is not rejected by the strict comparisons below.
                    If MecaLibrary.MecaFunctions.ElevMatch(da, Elev_Max) Then
                        da = Elev_Max
                    End If
                    If MecaLibrary.MecaFunctions.ElevMatch(da, Elev_Min) Then
                        da = Elev_Min
                    End If

                    Dim OD As Double = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(.Item("OD", i).Value, Units_Form, False)
                    Dim RepadWid As Double = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(.Item("Repad_Width", i).Value, Units_Form, False)
                    ' The repad warning is advisory only; the row is still accepted.
                    If IsRepadOk(da, OD, RepadWid) = False Then
                        MsgBox("Warning, the width of the repad for the nozzle at Elevation " & ElevN & " appears very large.  Just to confirm, this is intended to be the radial width from the OD of the Nozzle to the OD of the Repad.  A typical value might be in the range of 3 in [75 mm] to 6 in [150 mm].  If you don't change the value, then please look at the 'Analysis' 'Shell Section Properties' at the elevation " & ElevN & " and make sure it looks correct.")
                    End If



                    ' The error message shows the bound in the display frame by adding Elev_Adj
                    ' back.
                    If da > Elev_Max Then
                        Dim ElevMax_Str As String = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & ElevN & " " & MecaLibrary.MecaUnits.Unit_Elev.UnitStr(Units_Form) & " > " & ElevMax_Str & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    ElseIf da < Elev_Min Then
                        Dim ElevMin_Str As String = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & ElevN & " " & MecaLibrary.MecaUnits.Unit_Elev.UnitStr(Units_Form) & " < " & ElevMin_Str & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    ' These defaults match the NullValue settings in Load, so an untouched cell
                    ' stores the value it displayed.
                    If .Item("Desc", i).Value Is Nothing Then
                        .Item("Desc", i).Value = "Nozzle"
                    End If

                    If .Item("Tilt", i).Value Is Nothing Then
                        .Item("Tilt", i).Value = MecaLibrary.MecaUnits.Unit_Deg.SendStrToForm(0, Units_Form, False, False)
                    End If

                    If .Item("Orientation", i).Value Is Nothing Then
                        .Item("Orientation", i).Value = MecaLibrary.MecaUnits.Unit_Deg.SendStrToForm(0, Units_Form, False, False)
                    End If

                    If .Item("Projection", i).Value Is Nothing Then
                        .Item("Projection", i).Value = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(12, Units_Form, False, False)
                    End If

                    ' Quotes are stripped from the description. Every length and angle is parsed
                    ' from the Units_Form text, and the elevation is the snapped da.
                    Form_Noz_Col.Add(MecaLibrary.MecaUnits.Unit_String.StripQuotes(.Item("Desc", i).Value), da, MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(.Item("OD", i).Value, Units_Form, False), MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(.Item("Thk", i).Value, Units_Form, False), MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(.Item("Repad_Width", i).Value, Units_Form, False), MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(.Item("Repad_Thk", i).Value, Units_Form, False), MecaLibrary.MecaUnits.Unit_Deg.GetValFromForm(.Item("Tilt", i).Value, Units_Form, False), MecaLibrary.MecaUnits.Unit_Deg.GetValFromForm(.Item("Orientation", i).Value, Units_Form, False), MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(.Item("Projection", i).Value, Units_Form, False))

                Next
            End With


            ' Only sets the global flag, when the form changed since Load; it never clears it.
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


    ''' <summary>
    ''' Returns False when the repad width is at least a quarter of the nozzle OD. For example, with
    ''' OD 8 the limit is 2: a width of 2 returns False and 1.9 returns True.
    ''' </summary>
    Private Function IsRepadOk(_Elev As Double, NozOD As Double, RepadWid As Double) As Boolean

        Dim RiserDia As Double = Dia_Col.FindDia(_Elev, Nothing, False) * 12

        Dim AngP As Double = Math.Asin((NozOD * 0.5) / (RiserDia * 0.5))
        Dim ArcP As Double = System.Math.PI * RiserDia * ((2 * System.Math.PI - 2 * AngP) / (2 * System.Math.PI)) / 2

        If RepadWid >= (NozOD * 0.25) Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Form_Noz_Col is left untouched, since only btnOk writes it. Setting Cancel lets the caller
    ''' tell that the dialog was abandoned.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Cancel = True
        dgvNozzleList.Rows.Clear()
        Me.Close()
    End Sub


#End Region


    ''' <summary>
    ''' Hides the panel without changing any grid row.
    ''' </summary>
    Private Sub btnPnlCancel_Click(sender As Object, e As EventArgs) Handles btnPnlCancel.Click
        ClearPanel()

        pnlActualDiameterLoader.Visible = False
    End Sub

End Class
