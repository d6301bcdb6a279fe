' A modal dialog for editing a list of external loads as grid rows (description, elevation, load
' type, shear, vertical, moment) and writing them back to the caller's collection. The caller
' calls LaunchForm, which stores the collection, the elevation limits, the elevation offset and
' the unit system before ShowDialog. The Load handler then fills the grid, shifting each elevation
' by Elev_Adj. A side panel, opened by clicking the grid's seventh column, looks up nozzle loads
' from an XML table, scales them by a multiplier and copies the resulting shear, vertical and
' moment into that row. OK_Click checks the rows, rebuilds the collection and closes; the Cancel
' flag tells the caller that the cancel button dismissed the dialog.
Option Strict Off
Option Explicit On

Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Imports System.Text.RegularExpressions

Public Class frmExtload

	'Declaration of objects and variables
	Public Form_ExtLoad_Col As ExtLoad_Module.clsExtLoad_Collection = New ExtLoad_Module.clsExtLoad_Collection
    ''' <summary>
    ''' Resolved against the application's base directory, so the XML must sit beside the
    ''' executable, whatever the working directory.
    ''' </summary>
    Public API537LoadsFilePath As String = System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory(), "API537Loads.xml")
    Public dsAPI537LoadsXMLdata As DataSet
    ''' <summary>
    ''' A copy of the "API537Load" table. It serves both as the combo's data source and as the
    ''' lookup source for CalculateSVM, and stays Nothing until ReadDataOfAPI537LoadsXML runs.
    ''' </summary>
    Public dtAPI537Load As DataTable
    ''' <summary>
    ''' Row that btnOk_Click writes the panel results into, set by a click in column 6. A click on
    ''' that column's header gives -1, which btnOk_Click turns away.
    ''' </summary>
    Public gridrowindex As Integer = 0 ' Give rowindex from Grid
    ''' <summary>
    ''' Either "ENGLISH" or "METRIC". It picks the grid header units, how OK_Click reads cell values
    ''' and which pipe-size column the combo shows. The radio-button handler can change it after
    ''' load.
    ''' </summary>
    Public Units_Form As String = "ENGLISH"
    Public NozzleLoadsId As String = "" ' Stores selected Nozzle Loads Id
    Public PipeSize As Double = 0.0 ' Stores data for that particular NozzleLoadId
    Public Fx As Double = 0.0 ' Stores data for that particular NozzleLoadId
    Public Multiplier As Double = 0.0 ' Exclusively created for txt Multiplier
    Public Fy As Double = 100 ' Stores data for that particular NozzleLoadId
    ''' <summary>
    ''' Fz and Mz are Integer, so CInt rounds their table values to whole numbers before they enter
    ''' the shear and moment sums, unlike Fx and Mx.
    ''' </summary>
    Public Fz As Integer = 0 ' Stores data for that particular NozzleLoadId
    Public Mx As Double = 0.0 ' Stores data for that particular NozzleLoadId
    Public My As Double = 100 ' Stores data for that particular NozzleLoadId
    Public Mz As Integer = 0 ' Stores data for that particular NozzleLoadId
    Public Elev_Min As Double = 0.0 'Minimum Elevation
    Public Elev_Max As Double = 0.0 'Maximum Elevation
    ''' <summary>
    ''' The grid shows each stored elevation plus Elev_Adj, and OK_Click subtracts it again. For
    ''' example, with Elev_Adj 10, a stored 50 shows as 60, and 60 typed in is stored as 50.
    ''' </summary>
    Public Elev_Adj As Double = 0.0 'Adjustment required to transform stack elevations to reactor elevations
    Public IsGuyed As Boolean = False 'True if Guyed, false otherwise
    ''' <summary>
    ''' Set only by btnExtCancel_Click; the caller can read it after ShowDialog returns.
    ''' </summary>
    Public Cancel As Boolean = False



    ''' <summary>
    ''' Created in the Load handler only while IsDataChanged is False. OK_Click checks it under the
    ''' same condition to decide whether to set IsDataChanged.
    ''' </summary>
    Private _ControlTracker As FormControlTracker 'Back-end object that tracks control changes for this form

    ''' <summary>
    ''' Scratch values for one grid row in OK_Click: cx is the elevation after removing Elev_Adj, cy
    ''' is column 3 (shear), cw is column 4 (vertical) and cz is column 5 (moment).
    ''' </summary>
    Private cw As Double
    Private cx As Double
    Private cy As Double
    Private cz As Double

    ''' <summary>
    ''' Every field here must be set before ShowDialog, because the Load handler raised by
    ''' ShowDialog reads the units, the collection and Elev_Adj. The call blocks until the dialog
    ''' closes, by which time OK_Click has rebuilt the collection object that was passed in.
    ''' </summary>
    Public Sub LaunchForm(ByRef _ExtLoad_Col As clsExtLoad_Collection, ByVal _ElevMax As Double, ByVal _ElevMin As Double, ByVal _ElevAdj As Double, ByVal _IsGuyed As Boolean, ByVal _Units As String)
        Units_Form = _Units
        Form_ExtLoad_Col = _ExtLoad_Col
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        IsGuyed = _IsGuyed
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Loads the whole XML into a fresh DataSet and keeps a copy of its "API537Load" table. If that
    ''' table is absent, Tables returns Nothing and the Copy call throws, and the exception passes
    ''' to the caller.
    ''' </summary>
    Public Sub ReadDataOfAPI537LoadsXML()
        Try
            dsAPI537LoadsXMLdata = New DataSet
            dsAPI537LoadsXMLdata.ReadXml(API537LoadsFilePath)
            dtAPI537Load = dsAPI537LoadsXMLdata.Tables("API537Load").Copy
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Clears DataSource first so rebinding to the same table applies the new DisplayMember. Inch
    ''' or millimetre sizes are shown, and the row id stays the value. A unit other than the two
    ''' names leaves DisplayMember unchanged.
    ''' </summary>
    Public Sub BindNominalNozzleDiameter(Unit As String)
        Try
            cmbNominalNozzleDiameter.DataSource = Nothing
            cmbNominalNozzleDiameter.DataSource = dtAPI537Load
            If Unit = "ENGLISH" Then
                cmbNominalNozzleDiameter.DisplayMember = "PipeSize_Inch"
            ElseIf Unit = "METRIC" Then
                cmbNominalNozzleDiameter.DisplayMember = "PipeSize_MM"
            End If
            cmbNominalNozzleDiameter.ValueMember = "NozzleLoadsId"
            cmbNominalNozzleDiameter.Text = "Select Nozzle Load"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub CalculateSVM(ByVal nozzleLoadsId As String, ByVal multiplier As Double)
        Try
            multiplier = Convert.ToDouble(txtAPILoadMultiplier.Text)
            If Me.dtAPI537Load Is Nothing Then : Return : End If
            ' Fill the data of the form in form variables
            Dim dr1 As DataRow() = dtAPI537Load.[Select]("NozzleLoadsId = '" & nozzleLoadsId & "'")
            If (dr1.Length > 0) Then
                If rdENGLISH.Checked Then
                    PipeSize = CDbl(dr1(0)("PipeSize_Inch"))
                    Fx = CDbl(dr1(0)("Fx_Lbs"))
                    Fy = CDbl(dr1(0)("Fy_Lbs"))
                    Fz = CInt(dr1(0)("Fz_Lbs"))
                    Mx = CDbl(dr1(0)("Mx_lb_ft"))
                    My = CDbl(dr1(0)("My_lb_ft"))
                    Mz = CInt(dr1(0)("Mz_lb_ft"))
                ElseIf rdMETRIC.Checked Then
                    PipeSize = CDbl(dr1(0)("PipeSize_MM"))
                    Fx = CDbl(dr1(0)("Fx_N"))
                    Fy = CDbl(dr1(0)("Fy_N"))
                    Fz = CInt(dr1(0)("Fz_N"))
                    Mx = CDbl(dr1(0)("Mx_N_m"))
                    My = CDbl(dr1(0)("My_N_m"))
                    Mz = CInt(dr1(0)("Mz_N_m"))
                End If

                If rdENGLISH.Checked Then
                    lblCalculatedShear.Text = ((multiplier * Math.Sqrt(Fx ^ 2 + Fz ^ 2)).ToString("#######.##")) & ""
                    lblCalculatedVertical.Text = ((multiplier * (Fy)).ToString("#######.##")) & ""
                    lblCalculatedMoment.Text = ((multiplier * Math.Sqrt(Mx ^ 2 + Mz ^ 2)).ToString("#######.##")) & ""
                ElseIf rdMETRIC.Checked Then
                    lblCalculatedShear.Text = ((multiplier * Math.Sqrt(Fx ^ 2 + Fz ^ 2)).ToString("#######.##")) & ""
                    lblCalculatedVertical.Text = ((multiplier * (Fy)).ToString("#######.##")) & ""
                    lblCalculatedMoment.Text = ((multiplier * Math.Sqrt(Mx ^ 2 + Mz ^ 2)).ToString("#######.##")) & ""
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub CalculateSVM()
        Try
            Multiplier = Convert.ToDouble(txtAPILoadMultiplier.Text)
            If Me.dtAPI537Load Is Nothing Then : Return : End If
            ' Fill the data of the form in form variables
            Dim dr1 As DataRow() = dtAPI537Load.[Select]("NozzleLoadsId = '" & NozzleLoadsId & "'")
            If (dr1.Length > 0) Then
                If rdENGLISH.Checked Then
                    PipeSize = CDbl(dr1(0)("PipeSize_Inch"))
                    Fx = CDbl(dr1(0)("Fx_Lbs"))
                    Fy = CDbl(dr1(0)("Fy_Lbs"))
                    Fz = CInt(dr1(0)("Fz_Lbs"))
                    Mx = CDbl(dr1(0)("Mx_lb_ft"))
                    My = CDbl(dr1(0)("My_lb_ft"))
                    Mz = CInt(dr1(0)("Mz_lb_ft"))
                ElseIf rdMETRIC.Checked Then
                    PipeSize = CDbl(dr1(0)("PipeSize_MM"))
                    Fx = CDbl(dr1(0)("Fx_N"))
                    Fy = CDbl(dr1(0)("Fy_N"))
                    Fz = CInt(dr1(0)("Fz_N"))
                    Mx = CDbl(dr1(0)("Mx_N_m"))
                    My = CDbl(dr1(0)("My_N_m"))
                    Mz = CInt(dr1(0)("Mz_N_m"))
                End If

                ' Shear combines Fx and Fz, and moment combines Mx and Mz, each as the root of the
                ' sum of squares, while vertical is Fy alone. For example, multiplier 2 with Fx
                ' 300 and Fz 400 gives shear 2 × 500 = 1000. The "#######.##" format keeps up to
                ' two decimals and turns a zero result into an empty string.
                If rdENGLISH.Checked Then
                    lblShear.Text = "Shear (lbs)"
                    lblVertical.Text = "Vertical (lbs)"
                    lblMoment.Text = "Moment (lb-ft)"
                    lblCalculatedShear.Text = ((Multiplier * Math.Sqrt(Fx ^ 2 + Fz ^ 2)).ToString("#######.##")) & ""
                    lblCalculatedVertical.Text = ((Multiplier * (Fy)).ToString("#######.##")) & ""
                    lblCalculatedMoment.Text = ((Multiplier * Math.Sqrt(Mx ^ 2 + Mz ^ 2)).ToString("#######.##")) & ""
                ElseIf rdMETRIC.Checked Then
                    lblShear.Text = "Shear (N)"
                    lblVertical.Text = "Vertical (N)"
                    lblMoment.Text = "Moment (N-m)"
                    lblCalculatedShear.Text = ((Multiplier * Math.Sqrt(Fx ^ 2 + Fz ^ 2)).ToString("#######.##")) & ""
                    lblCalculatedVertical.Text = ((Multiplier * (Fy)).ToString("#######.##")) & ""
                    lblCalculatedMoment.Text = ((Multiplier * Math.Sqrt(Mx ^ 2 + Mz ^ 2)).ToString("#######.##")) & ""
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Resets the panel to a blank state with the multiplier at 1. ExtLoadGrid_CellClick,
    ''' btnOk_Click and btnCancel_Click all call it.
    ''' </summary>
    Private Sub ClearPanel()
        Try
            ' Cleared first because setting the multiplier text to "1" raises TextChanged, which
            ' runs CalculateSVM. With an empty id, no table row matches, and the labels are
            ' blanked just after.
            NozzleLoadsId = ""
            txtAPILoadMultiplier.Text = "1"
            lblShear.Text = "Shear"
            lblVertical.Text = "Vertical"
            lblMoment.Text = "Moment"
            lblCalculatedShear.Text = ""
            lblCalculatedVertical.Text = ""
            lblCalculatedMoment.Text = ""
            cmbNominalNozzleDiameter.SelectedValue = ""
            ' Setting SelectedIndex to -1 raises SelectedValueChanged, and that handler's
            ' SelectedItem check keeps it from recalculating.
            cmbNominalNozzleDiameter.SelectedIndex = -1
            cmbNominalNozzleDiameter.Text = "Select Nozzle Load"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the multiplier text is rejected, after warning the user and refocusing the
    ''' box. Callers go on to convert and recalculate only when it returns False.
    ''' </summary>
    Private Function txtAPILoadMultiplier_TextValidation() As Boolean
        Try
            ' The pattern is a single negated character class. It matches whenever the trimmed
            ' text contains any character other than digits and the symbols * . { } , + $ 0 1. For
            ' example, "1.5" passes and "1.5a" is rejected.
            If Regex.IsMatch(txtAPILoadMultiplier.Text.Trim(), "[^\d*\.{0,1}\d+$]") Then 'Check only numeric values
                MessageBox.Show("Please enter numeric Multiplier Value in 'Load Multiplier'", "Nozzle Load", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtAPILoadMultiplier.Focus()
                txtAPILoadMultiplier.SelectionStart = 0
                txtAPILoadMultiplier.SelectionLength = txtAPILoadMultiplier.TextLength - 1
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Closes without touching the collection; the caller can tell this path by Cancel being True.
    ''' </summary>
    Private Sub btnExtCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExtCancel.Click
        Me.Cancel = True
        Me.Close()
    End Sub
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmddelete.Click

    End Sub

	Private Sub cmdInsert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdinsert.Click

    End Sub

	''' <summary>
	''' Reads every grid row in order, checks it and adds it to the cleared collection. The first
	''' bad row shows a message and leaves the sub with the form still open. Rows before it will
	''' already have been added, so the collection then holds only those.
	''' </summary>
	Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
        'Declaration of local variables
        Dim i As Integer

		'Used in ReadCells
		Dim strDesc As String
		Dim strLoadType As String

		'Launch Post-Processing
		Form_ExtLoad_Col.Clear()

		'Read Cells
		Try
			With Me.ExtLoadGrid
				For i = 1 To .RowCount 'i = 1 to Number of Rows of the Grid (Include Empty Rows)
					' The cell is read through Unit_Elev with the current Units_Form, then
					' Elev_Adj is removed, so cx is in the same basis as Elev_Min and Elev_Max.
					cx = Unit_Elev.GetValFromForm(.Item("Elev", i - 1).Value, Units_Form, False) - Elev_Adj
                    Dim tmp As String = .Item("Elev", i - 1).Value

                    'For Guyed stacks, the user can input the elevation at the guy ring which defines the guy wire connection.
                    'This creates an error where the elevation is input as equal to the vessel (structure) maximum elevation in the form.
                    'The modification below enables the user to input the elevation Elev_Max or the elevation "Elev_Max + GuyAdj" in the grid.
                    If MecaFunctions.ElevMatch(cx, Elev_Max) Then
                        cx = Elev_Max
                    End If
                    'Note that the Guy Wires are allowed to be placed at the Elev_Min location
                    If MecaFunctions.ElevMatch(cx, Elev_Min) Then
                        cx = Elev_Min
                    End If

                    ' This range check runs after the snapping above, so values that ElevMatch
                    ' treats as equal to a bound are accepted. The message adds Elev_Adj back so
                    ' the limit reads in the grid's elevation basis.
                    If cx > Elev_Max Then
                        Dim Elev_Max_Str As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & tmp & " " & Unit_Elev.UnitStr(Units_Form) & " > " & _
                        Elev_Max_Str & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    ElseIf cx < Elev_Min Then
                        Dim Elev_Min_Str As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & tmp & " " & Unit_Elev.UnitStr(Units_Form) & " < " & _
                        Elev_Min_Str & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If
                    ' Column 2 is the load type; a row whose formatted value is Nothing stops the
                    ' save.
                    If .Item(2, i - 1).FormattedValue = Nothing Then
                        MsgBox("Error, a load type was not specified for all entries.  Please correct.")
                        Exit Sub
                    End If

                    ' Columns 3, 4 and 5 hold shear, vertical and moment. This matches the header
                    ' setup in the Load handler and the cells that btnOk_Click fills.
                    cy = Unit_Force.GetValFromForm(.Item(3, i - 1).Value, Units_Form, False)
                    cw = Unit_Force.GetValFromForm(.Item(4, i - 1).Value, Units_Form, False)
                    cz = Unit_Moment.GetValFromForm(.Item(5, i - 1).Value, Units_Form, False)
                    ' A row passes if any one of the three loads is nonzero; a row with all three
                    ' at zero stops the save.
                    If (cw = 0 And cy = 0 And cz = 0) Then
                        MsgBox("Error, an entry was made with all zero loads")
                        Exit Sub
                    End If

                    strDesc = Unit_String.StripQuotes(.Item(0, i - 1).Value)
                    strLoadType = .Item(2, i - 1).FormattedValue()

					' Arguments go in the order description, elevation, moment (cz), shear (cy),
					' vertical (cw), load type.
					Form_ExtLoad_Col.Add(strDesc, cx, cz, cy, cw, strLoadType)
				Next

			End With
        Catch ex As Exception
            ' An exception while reading rows is shown here, and control then drops through to the
            ' close below, so the dialog still closes.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

		'Close Form
		If (IsDataChanged = False) Then
			If (_ControlTracker.IsDirty = True) Then
				IsDataChanged = True
			End If
		End If

		Me.Close()

	End Sub


	''' <summary>
	''' Inserting at Rows.Count adds the new row at the end. The current cell then moves to the new
	''' last row's first column and opens it for editing.
	''' </summary>
	Private Sub btnAddRow_Click(ByVal sender As System.Object, _
	ByVal e As System.EventArgs) Handles btnAddRow.Click

		Try


			If ExtLoadGrid.Rows.Count > 0 Then
				Me.ExtLoadGrid.Rows.Insert(ExtLoadGrid.Rows.Count)
            Else
                Me.ExtLoadGrid.Rows.Insert(0)
            End If
            Me.ExtLoadGrid.CurrentCell = Me.ExtLoadGrid.Rows(Me.ExtLoadGrid.Rows.Count - 1).Cells(0)
            Me.ExtLoadGrid.BeginEdit(True)

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


	End Sub

    ''' <summary>
    ''' Inserts a blank row above the current row. With no current cell, the null reference is
    ''' caught and shown as a prompt to select a line.
    ''' </summary>
    Private Sub cmdinsert_Click_1(sender As System.Object, e As System.EventArgs) Handles cmdinsert.Click
        Try
            Me.ExtLoadGrid.Rows.Insert(ExtLoadGrid.CurrentCell.RowIndex)
        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row that holds the current cell, or asks the user to pick one when there is
    ''' none.
    ''' </summary>
    Private Sub cmddelete_Click_1(sender As System.Object, e As System.EventArgs) Handles cmddelete.Click
        Try
            If (ExtLoadGrid.CurrentCell IsNot Nothing) Then
                Dim IndexOfDel As Integer = ExtLoadGrid.CurrentCell.RowIndex
                ExtLoadGrid.Rows.RemoveAt(ExtLoadGrid.CurrentCell.RowIndex)
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub ExtLoadGrid_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ExtLoadGrid.CellEndEdit

        With Me.ExtLoadGrid

        End With

    End Sub

	''' <summary>
	''' Pressing Down on the last row adds a new row, so the user can keep entering loads from the
	''' keyboard.
	''' </summary>
	Private Sub ExtLoadGrid_KeyDown(ByVal sender As Object, _
				ByVal e As System.Windows.Forms.KeyEventArgs) Handles ExtLoadGrid.KeyDown

        Try

            If e.KeyCode = Keys.Down Then
                If ExtLoadGrid.CurrentCell.RowIndex + 1 = ExtLoadGrid.Rows.Count Then
							ExtLoadGrid.Rows.Add()

				End If

			End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

	Private Sub Extload_Load1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' These two calls sit outside the Try below, so an XML read failure passes out of the Load
        ' event instead of showing the custom message.
        ReadDataOfAPI537LoadsXML()
        BindNominalNozzleDiameter(Units_Form)
        ' Checking a radio button here raises rdENGLISH_CheckedChanged, which rebinds the combo
        ' for the chosen unit.
        If Units_Form = "ENGLISH" Then
            rdENGLISH.Checked = True
        Else
            rdMETRIC.Checked = True
        End If

        Dim LoadTypeComboBox As DataGridViewComboBoxColumn

        'Headers
        Try
            With Me.ExtLoadGrid
                .Columns("Desc").HeaderText = "Desc "
                .Columns("Elev").HeaderText = "Elevation " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("LoadType").HeaderText = "Load Type"
                .Columns("Shear").HeaderText = "Shear " & Unit_Force.UnitParenthesisStr(Units_Form)
                .Columns("Vertical").HeaderText = "Vertical* " & Unit_Force.UnitParenthesisStr(Units_Form)
                .Columns("Moment").HeaderText = "Moment " & Unit_Moment.UnitParenthesisStr(Units_Form)
                .Columns("btnAPILoads").HeaderText = "APILoads"
                .Columns("Desc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("Elev").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns("LoadType").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("Shear").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns("Vertical").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns("Moment").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns("btnAPILoads").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            End With
            ' Rows are cleared before the collection is copied in, so only the collection's items
            ' are shown.
            ExtLoadGrid.Rows.Clear()


            LoadTypeComboBox = DirectCast(ExtLoadGrid.Columns("LoadType"), DataGridViewComboBoxColumn)
            LoadTypeComboBox.Items.Clear()
            LoadTypeComboBox.Items.Add("Dead")
            LoadTypeComboBox.Items.Add("Live")
            LoadTypeComboBox.Items.Add("Oper")
            LoadTypeComboBox.Items.Add("Wind")
            LoadTypeComboBox.Items.Add("Seismic")
            ' Five load types are offered in the drop-down. A cell without a value shows "Oper"
            ' through NullValue.
            LoadTypeComboBox.MaxDropDownItems = 8
            With ExtLoadGrid
                .Columns("LoadType").DefaultCellStyle.NullValue = "Oper"
                .AllowUserToResizeColumns = True
                Dim LoadCase As clsExtLoad
                For Each LoadCase In Me.Form_ExtLoad_Col
                    ' Any load type outside the eight names listed is overwritten with "Oper" on
                    ' the collection item itself, before the row is added.
                    If ((LoadCase.LoadType <> "Dead") And (LoadCase.LoadType <> "Live") And (LoadCase.LoadType <> "Oper") And _
                    (LoadCase.LoadType <> "Thermal Cold") And (LoadCase.LoadType <> "Thermal Hot") And _
                    (LoadCase.LoadType <> "Wind") And (LoadCase.LoadType <> "Seismic") And (LoadCase.LoadType <> "Vortex")) Then _
                    LoadCase.LoadType = "Oper"

					' Elevation is shown with Elev_Adj added, the reverse of the subtraction in
					' OK_Click.
					.Rows.Add(LoadCase.Desc, _
                    Unit_Elev.SendStrToForm(LoadCase.Elev + Elev_Adj, Units_Form, False, False), _
                    LoadCase.LoadType, _
                    Unit_Force.SendStrToForm(LoadCase.Shear, Units_Form, False, False), _
                    Unit_Force.SendStrToForm(LoadCase.Vertical, Units_Form, False, False), _
                    Unit_Moment.SendStrToForm(LoadCase.Moment, Units_Form, False, False))
				Next

			End With

			' Shows the user which elevation the bottom of the stack has in the grid's basis.
			lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)

			'Set _ControlTracker if IsDataChanged is False (I.E. First time user gets into Control Setup)
			If (IsDataChanged = False) Then
				_ControlTracker = New FormControlTracker(Me)
				_ControlTracker.MarkAsClean()
			End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

	End Sub

    ''' <summary>
    ''' Handles both radio buttons, so one switch runs it twice, once for the button losing its
    ''' check and once for the one gaining it. The checked button sets Units_Form, which OK_Click
    ''' also uses to read grid values.
    ''' </summary>
    Private Sub rdENGLISH_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdENGLISH.CheckedChanged, rdMETRIC.CheckedChanged
        Try
            If rdENGLISH.Checked Then
                ' The selected id is saved before rebinding, because rebinding resets the
                ' selection. Restoring it afterwards keeps the same table row selected, now shown
                ' in the other unit.
                NozzleLoadsId = cmbNominalNozzleDiameter.SelectedValue
                Units_Form = "ENGLISH"
                BindNominalNozzleDiameter(Units_Form)
                cmbNominalNozzleDiameter.SelectedValue = NozzleLoadsId
            ElseIf rdMETRIC.Checked Then
                NozzleLoadsId = cmbNominalNozzleDiameter.SelectedValue
                Units_Form = "METRIC"
                BindNominalNozzleDiameter(Units_Form)
                cmbNominalNozzleDiameter.SelectedValue = NozzleLoadsId
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates only when an item is selected, its index is above 0, the multiplier box is not
    ''' empty and the multiplier passes validation. The id is stored before CalculateSVM because
    ''' that method looks up the NozzleLoadsId field.
    ''' </summary>
    Private Sub cmbNominalNozzleDiameter_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cmbNominalNozzleDiameter.SelectedValueChanged
        Try
            If cmbNominalNozzleDiameter.SelectedItem IsNot Nothing Then
                If cmbNominalNozzleDiameter.SelectedIndex > 0 Then
                    If txtAPILoadMultiplier.Text.Equals(String.Empty) = False Then
                        If txtAPILoadMultiplier_TextValidation() = False Then
                            Multiplier = Convert.ToDouble(txtAPILoadMultiplier.Text)
                            NozzleLoadsId = cmbNominalNozzleDiameter.SelectedValue.ToString()
                            CalculateSVM()
                            cmbNominalNozzleDiameter.SelectedValue = NozzleLoadsId
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Column 6 is the API loads button column. Clicking it resets the panel, remembers the row and
    ''' shows the panel.
    ''' </summary>
    Private Sub ExtLoadGrid_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ExtLoadGrid.CellClick
        Try
            If e.ColumnIndex = 6 Then
                ClearPanel()
                gridrowindex = e.RowIndex
                BindNominalNozzleDiameter(Units_Form)
                pnlNozzleLoads.Visible = True
                cmddelete.SendToBack()

            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the panel results back to the row remembered by ExtLoadGrid_CellClick, then resets
    ''' and hides the panel.
    ''' </summary>
    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        Try
            Dim unit As String = ""
            If rdENGLISH.Checked Then
                unit = "in"
            Else
                unit = "mm"
            End If
            If gridrowindex < 0 Then
                Return
            End If
            ' For example, a combo text of "6" in English units with multiplier "2" gives "6 in
            ' Dia Noz w/ 2 x API Loads".
            ExtLoadGrid.Rows(gridrowindex).Cells(0).Value = (cmbNominalNozzleDiameter.Text & " " & unit & " Dia Noz w/ " & txtAPILoadMultiplier.Text.ToString() & " x API Loads")
            ' The label texts go in as strings, and OK_Click later reads them through the unit
            ' helpers for the current Units_Form.
            ExtLoadGrid.Rows(gridrowindex).Cells(3).Value = lblCalculatedShear.Text
            ExtLoadGrid.Rows(gridrowindex).Cells(4).Value = lblCalculatedVertical.Text
            ExtLoadGrid.Rows(gridrowindex).Cells(5).Value = lblCalculatedMoment.Text

            ClearPanel()
            pnlNozzleLoads.Visible = False
            cmddelete.BringToFront()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the panel without writing anything to the grid.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Try
            ClearPanel()
            pnlNozzleLoads.Visible = False
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates on every edit of the multiplier. Empty text is skipped, and rejected text shows
    ''' the warning from txtAPILoadMultiplier_TextValidation.
    ''' </summary>
    Private Sub txtAPILoadMultiplier_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAPILoadMultiplier.TextChanged
        Try
            If txtAPILoadMultiplier.Text.Equals(String.Empty) = False Then
                If txtAPILoadMultiplier_TextValidation() = False Then
                    Multiplier = Convert.ToDouble(txtAPILoadMultiplier.Text)
                    CalculateSVM()
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the grid's data error message, with the column and row indexes as the title.
    ''' </summary>
    Private Sub ExtLoadGrid_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles ExtLoadGrid.DataError
        MessageBox.Show(e.Exception.Message.ToString(), "ColumnIndex: " & e.ColumnIndex.ToString() & "RowIndex: " & e.RowIndex.ToString())
    End Sub
End Class
