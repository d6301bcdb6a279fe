' Shows a modal dialog for editing a table of elevation and wind pressure pairs for manual wind
' loads, working on the collection passed to LaunchForm. Load drops entries above the maximum
' elevation, makes sure the top row sits at that maximum, and fills the grid with elevations
' shifted by Elev_Adj in display units. The user adds, inserts or deletes rows, and OK rebuilds
' the collection from the grid after checking that each elevation is within the range. A
' FormControlTracker created after loading tells OK whether anything was edited, which it reports
' through IsDataChanged.
Imports MecaLibrary
Imports IxmeTo.Wind_Manual
Imports Tracker_Module

Public Class frmWindManualLoads

    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    Public Elev_Adj As Double = 0
    ''' <summary>
    ''' LaunchForm replaces this with the collection passed in, and both Load and OK edit that
    ''' collection in place.
    ''' </summary>
    Private Form_Wind_Manual_Col As clsWind_Manual_Collection = New clsWind_Manual_Collection
    Private Units_Form As String
    Private IsLoading As Boolean = False
    Private IsOkClick As Boolean = False
    Private _ControlTracker As FormControlTracker

    ''' <summary>
    ''' The fields must be set before ShowDialog because Load reads them, and ShowDialog blocks
    ''' until the form closes.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Wind_Manual_Col As clsWind_Manual_Collection, ByVal _ElevMax As Double, ByVal _ElevMin As Double, ByVal _ElevAdj As Double, ByVal _Units As String)
        Units_Form = _Units
        Form_Wind_Manual_Col = _Wind_Manual_Col
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Me.ShowDialog()
    End Sub

    Private Sub frmWindManualLoads_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            IsLoading = True

            With dgvManualWindList
                .Columns("Elev").HeaderText = "Elev " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Pressure").HeaderText = "Pressure " & Unit_WindPress.UnitParenthesisStr(Units_Form)
            End With

            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True)

            'test the element variables
            If Form_Wind_Manual_Col IsNot Nothing Then
                dgvManualWindList.Rows.Clear()
                With dgvManualWindList
                    Dim ctr As Int32 = 0
                    Dim ctrx As Int32 = 0

                    If Form_Wind_Manual_Col.Count > 0 Then    ''There are data entries
                        'First Reduce the Elevation List to only those in the Elevation Range
                        For ctrx = Form_Wind_Manual_Col.Count - 1 To 0 Step -1
                            Dim ManLoad_Temp = Form_Wind_Manual_Col(ctrx)
                            If ManLoad_Temp.Elev > Elev_Max Then Form_Wind_Manual_Col.RemoveAt(ctrx)
                        Next

                        'Check that the First Element includes the ElevMax
                        Dim ManualLoad_Top = Form_Wind_Manual_Col(0)
                        ' Treats index 0 as the highest entry; if it is below the top of the
                        ' range, a new entry at Elev_Max with a default pressure is put first, so
                        ' the table always starts at the maximum.
                        If ManualLoad_Top.Elev < Elev_Max Then
                            Dim WndS_temp As New clsWind_Manual
                            WndS_temp.Elev = Elev_Max
                            Form_Wind_Manual_Col.Insert(0, WndS_temp)
                        End If

                        For ctr = 0 To Form_Wind_Manual_Col.Count - 1
                            Dim Elev As clsWind_Manual = Form_Wind_Manual_Col(ctr)
                            .Rows.Add()
                            ' Entries are stored relative to the bottom of the stack, so the
                            ' offset is added for display; a stored 50 with Elev_Adj 10 shows as
                            ' 60.
                            .Item("Elev", ctr).Value = Unit_Elev.SendStrToForm(Elev.Elev + Elev_Adj, Units_Form)
                            .Item("Pressure", ctr).Value = Unit_WindPress.SendStrToForm(Elev.Pressure, Units_Form)
                        Next
                    Else
                        .Rows.Add()
                        .Item("Elev", 0).Value = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form)
                        .Rows(0).Cells(0).ReadOnly = True
                    End If

                    If dgvManualWindList.Rows.Count > 0 Then
                        ' The first row's elevation cell is locked and grayed so the top elevation
                        ' cannot be edited; the same lock is applied again on every path below.
                        dgvManualWindList.Rows(0).Cells(0).ReadOnly = True
                        dgvManualWindList.Rows(0).Cells(0).Style.BackColor = Color.Gray
                    End If
                End With

                If dgvManualWindList.Rows.Count > 0 Then
                    dgvManualWindList.Rows(0).Cells(0).ReadOnly = True
                    dgvManualWindList.Rows(0).Cells(0).Style.BackColor = Color.Gray
                End If

             Else
                dgvManualWindList.Rows.Add()
                dgvManualWindList.Item("Elev", 0).Value = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form)
                dgvManualWindList.Rows(0).Cells(0).ReadOnly = True
                dgvManualWindList.Rows(0).Cells(0).Style.BackColor = Color.Gray
            End If

            If dgvManualWindList.Rows.Count > 0 Then
                dgvManualWindList.Rows(0).Cells(0).ReadOnly = True
                dgvManualWindList.Rows(0).Cells(0).Style.BackColor = Color.Gray
            End If

            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True)

            ' Sorting descending puts the highest elevation first, and the SortCompare handler
            ' compares this column numerically.
            dgvManualWindList.Columns("Elev").ValueType = GetType(Decimal)
            dgvManualWindList.Sort(dgvManualWindList.Columns("Elev"), System.ComponentModel.ListSortDirection.Descending)

            IsLoading = False
            ' The tracker is built only after the grid is filled, so the loaded values are its
            ' clean baseline.
            If IsDataChanged = False Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Parses both cells as Double so that 100 sorts above 20, which a text comparison would not
    ''' do; other columns keep the default comparison.
    ''' </summary>
    Private Sub dgv_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles dgvManualWindList.SortCompare
        If e.Column.Index = 0 Then '"Elevation column
            If Double.Parse(e.CellValue1.ToString) > Double.Parse(e.CellValue2.ToString) Then
                e.SortResult = 1
            ElseIf Double.Parse(e.CellValue1.ToString) < Double.Parse(e.CellValue2.ToString) Then
                e.SortResult = -1
            Else
                e.SortResult = 0
            End If
            e.Handled = True
        End If
    End Sub

    Private Sub btnAddRow_Click(sender As Object, e As EventArgs) Handles btnAddRow.Click
        Try
            If dgvManualWindList.Rows.Count > 0 Then
                ' Inserting at Rows.Count appends; the new row's elevation cell then becomes
                ' current and opens for editing.
                dgvManualWindList.Rows.Insert(dgvManualWindList.Rows.Count)
            Else
                dgvManualWindList.Rows.Insert(0)
            End If

            dgvManualWindList.CurrentCell = dgvManualWindList.Rows(dgvManualWindList.Rows.Count - 1).Cells(0)
            dgvManualWindList.BeginEdit(True)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnInsertRow_Click(sender As Object, e As EventArgs) Handles btnInsertRow.Click
        Try
            ' Inserts above the current row; with no current cell, the exception is caught and the
            ' user is asked to select a line.
            dgvManualWindList.Rows.Insert(dgvManualWindList.CurrentCell.RowIndex)
            dgvManualWindList.BeginEdit(True)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click
        Try
            If dgvManualWindList.CurrentCell IsNot Nothing Then
                ' Deletes the whole row that holds the current cell; editing restarts only if rows
                ' remain.
                dgvManualWindList.Rows.RemoveAt(dgvManualWindList.CurrentCell.RowIndex)
                If dgvManualWindList.Rows.Count > 0 Then dgvManualWindList.BeginEdit(True)
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Form-level holder for the stored elevation of the row being read in OK.
    ''' </summary>
    Dim bx As Double
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            ' The collection is cleared before validation, so a range error that exits midway
            ' leaves only the rows read before the bad one; pressing OK again clears it and starts
            ' over.
            Form_Wind_Manual_Col.Clear()
            With dgvManualWindList
                For ctr As Int32 = 0 To .RowCount - 1
                    ' Converts the displayed value back to a stored one by removing the offset; a
                    ' displayed 60 with Elev_Adj 10 becomes 50.
                    bx = Unit_Elev.GetValFromForm(CStr(.Item("Elev", ctr).Value), Units_Form) - Elev_Adj
                    Dim Str1 As String = CStr(.Item("Elev", ctr).Value)

                    ' Both sides are compared as Single, and a value that ElevMatch reports as
                    ' equal to a bound is snapped to that exact bound, so conversion rounding does
                    ' not trip the range checks below.
                    If ElevMatch(CSng(bx), CSng(Elev_Max)) Then bx = Elev_Max
                    If ElevMatch(CSng(bx), CSng(Elev_Min)) Then bx = Elev_Min

                    If bx > Elev_Max Then
                        Dim Str0 As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True)
                        MsgBox("Error, Elevation " & Str1 & " " & Unit_Elev.UnitStr(Units_Form) & " > " & Str0 & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    ElseIf bx < Elev_Min Then
                        Dim Str0 As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True)
                        MsgBox("Error, Elevation " & Str1 & " " & Unit_Elev.UnitStr(Units_Form) & " < " & Str0 & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    ' Reached only for in-range elevations; a blank pressure cell is given a zero
                    ' before it is read back.
                    ElseIf .Item("Pressure", ctr).Value Is Nothing Then
                        .Item("Pressure", ctr).Value = Unit_Len.SendStrToForm(0, Units_Form)
                    End If
                    ' Entries are added in grid row order, which is descending after the load sort
                    ' unless the user re-sorted.
                    Form_Wind_Manual_Col.Add(bx, Unit_WindPress.GetValFromForm(CStr(.Item("Pressure", ctr).Value), Units_Form))
                Next
            End With

            'Test for changes to Data 
            If IsDataChanged = False Then
                ' Set only when the flag is still false, so a change found once stays reported;
                ' the tracker is created only when the flag was false at load.
                If _ControlTracker.IsDirty Then IsDataChanged = True
            End If
            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Closes without reading the grid, but the trimming and top-row insertion done in Load
        ' have already changed the collection.
        Me.Close()
    End Sub

End Class
