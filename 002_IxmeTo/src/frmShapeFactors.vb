' A modal dialog edits a clsShapeFactors object: an optional L and P shape factor override, and an
' optional manual list of riser shape factors keyed by elevation. LaunchForm stores the object,
' the elevation bounds and the units in fields, then shows the form. The Load handler fills the
' grid from the object, turning stored elevations into displayed ones by adding Elev_Adj, and
' keeps the first row's elevation locked at the top elevation. OK reverses that conversion, checks
' every row against Elev_Min and Elev_Max, and writes the lists back into the object before
' closing. A FormControlTracker made at load sets the IsDataChanged flag when anything was edited.
Imports MecaLibrary

Public Class frmShapeFactors

    'Form Variables
    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    Public Elev_Adj As Double = 0
    ''' <summary>
    ''' Row of the last elevation rejected in CellValueChanged; that handler uses it to blank the
    ''' offending cell.
    ''' </summary>
    Public gridRowIndex As Integer = 0

    Dim IsLoading As Boolean = False ' indicates in initial loading of data - to affect use of events on form
    Dim IsMessage As Boolean = False ' indicates whether messagebox has been shown to alert user of incorrect data entry
    ''' <summary>
    ''' LaunchForm replaces this with the caller's object, and btnOk_Click writes its results into
    ''' whatever object this refers to.
    ''' </summary>
    Private Form_ShapeFactor As New clsShapeFactors
    Private Units_Form As String

    ''' <summary>
    ''' Only btnCancel_Click sets this, so after ShowDialog returns the caller can tell Cancel from
    ''' OK; closing the window any other way leaves it False.
    ''' </summary>
    Public Cancel As Boolean = False

    ''' <summary>
    ''' Created in the Load handler only while IsDataChanged is False, and read in btnOk_Click under
    ''' the same condition.
    ''' </summary>
    Private _ControlTracker As FormControlTracker

    ''' <summary>
    ''' The fields must be set before ShowDialog, because the Load handler reads them and runs
    ''' inside ShowDialog. ShowDialog blocks until the form closes, so any OK changes are already in
    ''' the object when this returns.
    ''' </summary>
    Public Sub LaunchForm(ByRef _ShapeFactor As clsShapeFactors, _
                          ByVal _ElevMax As Double, _
                          ByVal _ElevMin As Double, _
                          ByVal _ElevAdj As Double, _
                          ByVal _Units As String)

        Units_Form = _Units
        Form_ShapeFactor = _ShapeFactor
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj

        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Enables the riser panel only for manual entry, then rebuilds the grid through
    ''' SetDefaultGrid. Only rbManually's handler calls this, because rbAutomatic's handler is
    ''' empty.
    ''' </summary>
    Private Sub SetPanelAbility()
        Try
            If rbAutomatic.Checked Then
                pnlRiserShapeFactor.Enabled = False
            ElseIf rbManually.Checked Then
                pnlRiserShapeFactor.Enabled = True
            End If

            SetDefaultGrid()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' When the panel is enabled, this adds a row and puts the top elevation (Elev_Max + Elev_Adj)
    ''' into row 0, which is the new row only if the grid was empty. It then locks and greys that
    ''' first elevation cell. When the panel is disabled, it empties the grid.
    ''' </summary>
    Private Sub SetDefaultGrid()
        Try
            If pnlRiserShapeFactor.Enabled Then
                With Me.dgvShapeFactorList
                    .Rows.Add()
                    .Item("Riser_Elev", 0).Value = MecaUnits.Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form)
                End With

                If dgvShapeFactorList.Rows.Count > 0 Then
                    dgvShapeFactorList.Rows(0).Cells(0).ReadOnly = True
                    dgvShapeFactorList(0, 0).Style.BackColor = Color.LightGray
                End If
            Else
                dgvShapeFactorList.Rows.Clear()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Private Sub frmShapeFactors_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' While IsLoading is True, CellValueChanged skips its ordering check, so rows filled
            ' in by code are not validated.
            IsLoading = True

            With dgvShapeFactorList
                .Columns("Riser_Elev").HeaderText = ("Elevation " & MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form))
                .Columns("Riser").HeaderText = "Riser Shape Factor"
            End With
            lblElAdj.Text = ("All elevations are entered based upon the bottom of stack being at elevation " & MecaUnits.Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True))

            If Form_ShapeFactor IsNot Nothing Then

                chbLPOverride.Checked = Form_ShapeFactor.Override_LandP
                If chbLPOverride.Checked Then
                    txtLPShapeFac.Text = MecaUnits.Unit_None3.SendStrToForm(Form_ShapeFactor.LandP, Units_Form)
                End If

                ' When this turns the button on, its CheckedChanged runs SetPanelAbility and adds
                ' a default row. The Clear below discards that row before the stored rows are
                ' loaded.
                rbManually.Checked = Form_ShapeFactor.Override_Riser
                If rbManually.Checked Then
                    dgvShapeFactorList.Rows.Clear()
                    With dgvShapeFactorList

                        If Form_ShapeFactor.Riser_Elev.Count > 0 Then
                            ' Walks backwards so that RemoveAt does not shift indices still to be
                            ' visited. Values within ElevMatch tolerance of Elev_Max snap to it.
                            ' Values still above Elev_Max are dropped together with their paired
                            ' factor, which keeps both lists the same length.
                            For i As Integer = Form_ShapeFactor.Riser_Elev.Count - 1 To 0 Step -1
                                If MecaFunctions.ElevMatch(CSng(Form_ShapeFactor.Riser_Elev(i)), Elev_Max) Then
                                    Form_ShapeFactor.Riser_Elev(i) = Elev_Max
                                End If

                                If Form_ShapeFactor.Riser_Elev(i) > Elev_Max Then
                                    Form_ShapeFactor.Riser_Elev.RemoveAt(i)
                                    Form_ShapeFactor.Riser.RemoveAt(i)
                                End If

                            Next

                            ' Makes the first entry the top elevation. Example: with Elev_Max 50
                            ' and stored {60, 30}, 60 is removed, and {30} becomes {50, 30} with
                            ' an empty factor in front.
                            If Form_ShapeFactor.Riser_Elev(0) < Elev_Max Then
                                Form_ShapeFactor.Riser_Elev.Insert(0, Elev_Max)
                                Form_ShapeFactor.Riser.Insert(0, "")
                            End If

                            ' Row i shows Riser_Elev(i) + Elev_Adj beside its factor, so grid
                            ' order matches list order.
                            For i As Integer = 0 To Form_ShapeFactor.Riser_Elev.Count - 1
                                .Rows.Add()
                                .Item("Riser_Elev", i).Value = MecaUnits.Unit_Elev.SendStrToForm(Form_ShapeFactor.Riser_Elev(i) + Elev_Adj, Units_Form)
                                .Item("Riser", i).Value = MecaUnits.Unit_None3.SendStrToForm(Form_ShapeFactor.Riser(i), Units_Form)
                            Next
                        Else
                            ' With no stored rows, the grid gets a single row at the top elevation
                            ' with a blank factor.
                            .Rows.Add()
                            .Item("Riser_Elev", 0).Value = MecaUnits.Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form)
                            .Rows(0).Cells(0).ReadOnly = True
                        End If

                        If dgvShapeFactorList.Rows.Count > 0 Then
                            dgvShapeFactorList.Rows(0).Cells(0).ReadOnly = True
                        End If
                    End With
                End If

                If dgvShapeFactorList.Rows.Count > 0 Then
                    dgvShapeFactorList.Rows(0).Cells(0).ReadOnly = True
                End If

            Else
                dgvShapeFactorList.Rows.Add()
                dgvShapeFactorList.Item("Riser_Elev", 0).Value = MecaUnits.Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form)

                dgvShapeFactorList.Rows(0).Cells(0).ReadOnly = True
            End If


            ' Every branch ends with row 0's elevation read-only, because that row must stay at
            ' the top elevation.
            If dgvShapeFactorList.Rows.Count > 0 Then
                dgvShapeFactorList.Rows(0).Cells(0).ReadOnly = True

            End If
            lblElAdj.Text = ("All elevations are entered based upon the bottom of stack being at elevation " & MecaUnits.Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True))

            IsLoading = False

            ' The tracker's snapshot is taken after loading, so the loaded values count as
            ' unchanged. If IsDataChanged is already True, no tracker is made.
            If Not IsDataChanged Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception

            ' A failure during loading is reported, but the form still opens.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub chbLPOverride_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbLPOverride.CheckedChanged
        ' The text box is editable only while the override is checked, and btnOk_Click reads it
        ' only in that case.
        If chbLPOverride.Checked Then
            txtLPShapeFac.ReadOnly = False
        ElseIf chbLPOverride.Checked = False Then
            txtLPShapeFac.ReadOnly = True
        End If
    End Sub

    Private Sub rbAutomatic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAutomatic.CheckedChanged

    End Sub

    Private Sub rbManually_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbManually.CheckedChanged
        Try
            SetPanelAbility()
        Catch ex As Exception

            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Commits the pending value as soon as the cell turns dirty, so CellValueChanged runs without
    ''' waiting for the user to leave the cell.
    ''' </summary>
    Private Sub dgvShapeFactorList_CurrentCellDirtyStateChanged(sender As System.Object, e As System.EventArgs) Handles dgvShapeFactorList.CurrentCellDirtyStateChanged
        Try
            If Me.dgvShapeFactorList.IsCurrentCellDirty Then
                Me.dgvShapeFactorList.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
            Me.dgvShapeFactorList.Refresh()
        Catch ex As Exception

            MessageBox.Show(ex.Message)
        End Try
    End Sub


    'This event handles value changed within the datagridview 
    Private Sub dgvShapeFactorList_CellValueChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvShapeFactorList.CellValueChanged
        Try
            If IsLoading = False Then
                If IsMessage = False Then
                    ' The ordering check runs only for the elevation column of rows after the
                    ' first, and only when both this row and the row above hold values.
                    Dim previousRow As Integer = e.RowIndex - 1

                    If e.RowIndex >= 1 Then
                        If previousRow >= 0 Then
                            If previousRow < e.RowIndex Then
                                If e.ColumnIndex = 0 Then
                                    If dgvShapeFactorList.Rows(e.RowIndex).Cells(0).Value IsNot Nothing Then
                                        If dgvShapeFactorList.Rows(previousRow).Cells(0).Value IsNot Nothing Then
                                            Dim enteredElev As Object = dgvShapeFactorList.Rows(e.RowIndex).Cells(0).Value

                                            ' Both values are converted with GetValFromForm before
                                            ' comparing. Equal values pass, so elevations may not
                                            ' rise going down the grid. Example: 120 above and 130
                                            ' entered gives the message, and the cell is cleared.
                                            If MecaUnits.Unit_Elev.GetValFromForm(CType(enteredElev, String), Units_Form) > MecaUnits.Unit_Elev.GetValFromForm(CType(dgvShapeFactorList.Rows(previousRow).Cells(0).Value, String), Units_Form) Then
                                                MessageBox.Show("Elevations must go from highest to lowest elevation. " + enteredElev + " is greater than " + dgvShapeFactorList.Rows(previousRow).Cells(0).Value)
                                                gridRowIndex = e.RowIndex

                                                ' Clearing the cell below raises CellValueChanged
                                                ' again. IsMessage makes that nested call skip the
                                                ' check until the flag is reset.
                                                IsMessage = True
                                            End If

                                            If IsMessage = True Then
                                                dgvShapeFactorList(0, gridRowIndex).Value = ""
                                                IsMessage = False
                                            End If
                                        End If
                                    End If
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

    Private Sub btnAddRow_Click(sender As Object, e As System.EventArgs) Handles btnAddRow.Click
        Try
            ' Appends a row at the end, makes its elevation cell current and opens it for editing.
            ' Any failure shows the selection message.
            If dgvShapeFactorList.Rows.Count > 0 Then
                dgvShapeFactorList.Rows.Insert(dgvShapeFactorList.Rows.Count)
            Else
                dgvShapeFactorList.Rows.Insert(0)
            End If

            dgvShapeFactorList.CurrentCell = dgvShapeFactorList.Rows(dgvShapeFactorList.Rows.Count - 1).Cells(0)
            dgvShapeFactorList.BeginEdit(True)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Private Sub btnInsertRow_Click(sender As System.Object, e As System.EventArgs) Handles btnInsertRow.Click
        Try
            ' Inserts a blank row at the current row's index. With no current cell this throws,
            ' and the catch shows the message.
            dgvShapeFactorList.Rows.Insert(dgvShapeFactorList.CurrentCell.RowIndex)
            dgvShapeFactorList.BeginEdit(True)
        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    Private Sub btnDeleteRow_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteRow.Click
        Try
            If dgvShapeFactorList.CurrentCell IsNot Nothing Then
                ' Removes whichever row holds the current cell.
                dgvShapeFactorList.Rows.RemoveAt(dgvShapeFactorList.CurrentCell.RowIndex)

                If dgvShapeFactorList.Rows.Count > 0 Then
                    dgvShapeFactorList.BeginEdit(True)
                End If
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Catch ex As Exception

            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub txtLPShapeFac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLPShapeFac.KeyPress
        Try
            ' Lets through digits, backspace (Chr(8)), '.' and '-'; every other keystroke is
            ' discarded.
            If IsNumeric(e.KeyChar.ToString) Or e.KeyChar = Chr(8) Or e.KeyChar = "." Or e.KeyChar = "-" Then
                e.Handled = False
            Else
                e.Handled = True
            End If

        Catch ex As Exception

            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    ''' <summary>
    ''' Holds the row being checked in btnOk_Click, already converted back to stored terms.
    ''' </summary>
    Private cr As Double

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try

            ' The L and P values are written before the riser rows are checked, so they stay
            ' written even when a bad elevation stops this method early.
            Form_ShapeFactor.Override_LandP = chbLPOverride.Checked
            If Form_ShapeFactor.Override_LandP Then
                Form_ShapeFactor.LandP = MecaUnits.Unit_None3.GetValFromForm(txtLPShapeFac.Text.Trim, Units_Form)
            End If

            Form_ShapeFactor.Override_Riser = rbManually.Checked
            If Form_ShapeFactor.Override_Riser Then
                ' Both lists are replaced and refilled in grid order; index i of Riser_Elev pairs
                ' with index i of Riser.
                Form_ShapeFactor.Riser_Elev = New ArrayList
                Form_ShapeFactor.Riser = New ArrayList
                With dgvShapeFactorList
                    For i As Integer = 0 To .RowCount - 1
                        ' Example: a displayed 140 with Elev_Adj 100 gives cr 40.
                        cr = MecaUnits.Unit_Elev.GetValFromForm(.Item("Riser_Elev", i).Value, Units_Form) - Elev_Adj
                        Dim crStr As String = .Item("Riser_Elev", i).Value

                        ' Values within ElevMatch tolerance snap onto a bound, so rounding in the
                        ' displayed text does not fail the range checks below.
                        If MecaFunctions.ElevMatch(CSng(cr), Elev_Max) Then
                            cr = Elev_Max
                        End If


                        If MecaFunctions.ElevMatch(CSng(cr), Elev_Min) Then
                            cr = Elev_Min
                        End If

                        If cr > Elev_Max Then
                            ' The message shows the bound in display terms (bound + Elev_Adj).
                            ' Exit Sub leaves the form open so the user can correct the row.
                            Dim Elev_MaxAdj As String = MecaUnits.Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True)
                            MsgBox("Error, " & "Elevation " & crStr & " " & MecaUnits.Unit_Elev.UnitStr(Units_Form) & " > " & Elev_MaxAdj & ", " & _
                                   "which is not allowed.  Please revise Elevation.")
                            Exit Sub
                        End If


                        If cr < Elev_Min Then
                            Dim Elev_MinAdj As String = MecaUnits.Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True)
                            MsgBox("Error, " & "Elevation " & crStr & " " & MecaUnits.Unit_Elev.UnitStr(Units_Form) & " < " & Elev_MinAdj & ", " & _
                                   "which is not allowed.  Please revise Elevation.")

                            Exit Sub
                        End If

                        Form_ShapeFactor.Riser_Elev.Add(cr)
                        Form_ShapeFactor.Riser.Add(MecaUnits.Unit_None3.GetValFromForm(.Item("Riser", i).Value, Units_Form))
                    Next

                End With
            End If

            ' The tracker can only set IsDataChanged, never clear it; once True, it stays True.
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

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without the OK write-back; the caller reads Cancel to know the dialog was
        ' dismissed.
        Cancel = True
        Me.Close()
    End Sub

End Class
