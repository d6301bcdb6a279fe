' A modal dialog for editing a list of elevation and category pairs in a grid. LaunchForm stores
' the collection, the elevation offset and the units code, then shows the dialog. Load fills the
' grid from the collection, shifting each elevation by Elev_Adj and formatting it in the form's
' units. OK clears the collection held in ObjCatStk, which is the one passed to LaunchForm, and
' rebuilds it from the grid; Cancel closes without touching it. While editing, the grid checks
' that elevations fall from top row to bottom row and blanks a cell that breaks that order.
Imports MecaLibrary.MecaUnits

Public Class frmEuroCategoryForStack

#Region "Variables"

    ''' <summary>
    ''' Units code passed to every unit conversion call, both when the grid is written and when it
    ''' is read back.
    ''' </summary>
    Private Units_Form As String
    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    ''' <summary>
    ''' Offset added to stored elevations for display and subtracted when saving: a stored 10 with
    ''' Elev_Adj 2 shows as 12 and is saved back as 10.
    ''' </summary>
    Public Elev_Adj As Double = 0

    Private Form_Euro_Col As New FatigueCategory.clsFatigueCategory_Collection
    Private ObjCatStk As New FatigueCategory.clsFatigueCategory_Collection

    ''' <summary>
    ''' Keeps the ordering check in CellEndEdit off until Load has filled the grid.
    ''' </summary>
    Private IsLoading As Boolean = True

    Public gridRowIndex As Integer = 0
    ''' <summary>
    ''' Set when an ordering message has been shown so the offending cell gets blanked; it also
    ''' stops the check from running again while it is set.
    ''' </summary>
    Private IsMessage As Boolean = False

#End Region

    ''' <summary>
    ''' Launch form and in passing result by reference
    ''' </summary>
    Public Sub LaunchForm(ByRef _Col As FatigueCategory.clsFatigueCategory_Collection, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String)
        Units_Form = _Units
        Form_Euro_Col = _Col
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        ObjCatStk = _Col
        ' ShowDialog blocks, so LaunchForm returns only after OK or Cancel has closed the form.
        Me.ShowDialog()
    End Sub

    Private Sub frmEuroCategoryForStack_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' format dgvCategoryList  header
        With Me.dgvCategoryList
            ' The header carries the unit text so the user knows which units to type.
            .Columns.Item("Elev").HeaderText = "Elevation " + Unit_Elev.UnitParenthesisStr(Units_Form)
            .Columns.Item("Category").HeaderText = "Category"
        End With

        ' Load data from clsFatigueCategory_Collection Object
        If ObjCatStk Is Nothing = False Then
            ' Delete all rows
            Me.dgvCategoryList.Rows.Clear()
            With Me.dgvCategoryList
                For i As Integer = 0 To ObjCatStk.Count - 1
                    .Rows.Add()
                    .Item("Elev", i).Value = Unit_Elev.SendStrToForm((ObjCatStk(i).Elev) + Elev_Adj, Units_Form)
                    .Item("Category", i).Value = Unit_None.SendStrToForm(ObjCatStk(i).Category, Units_Form)
                Next
            End With
        End If

        ' Cleared only after the grid is filled, so filling the rows does not trigger the ordering
        ' check.
        IsLoading = False
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' no change to the original object
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' Assign datagridview values to Object
        ObjCatStk.Clear()
        Dim Elev As Double
        Dim Category As Double
        With Me.dgvCategoryList
            For i As Integer = 0 To .RowCount - 1
                Elev = Unit_Elev.GetValFromForm(.Item("Elev", i).Value, Units_Form) - Elev_Adj
                Category = Unit_None.GetValFromForm(.Item("Category", i).Value, Units_Form)
                ' A row whose converted value minus Elev_Adj is exactly 0 is treated as empty and
                ' skipped. With Elev_Adj 5, a row showing 5 is dropped.
                If Elev <> 0 Then ' Test for void rows
                    ObjCatStk.Add(Elev, Category)
                End If
            Next
        End With
        Me.Close()
    End Sub

#Region "Buttons Add and Delete Rows"

    Private Sub btnAddRow_Click(sender As Object, e As EventArgs) Handles btnAddRow.Click
        Try
            Dim rowindex As Integer = 0

            ' New rows always go at the end of the grid. The first cell of the last row then
            ' becomes current and opens for editing.
            If Me.dgvCategoryList.Rows.Count > 0 Then
                rowindex = Me.dgvCategoryList.Rows.Count
                Me.dgvCategoryList.Rows.Insert(Me.dgvCategoryList.Rows.Count)
            Else
                Me.dgvCategoryList.Rows.Insert(0)
                rowindex = 0
            End If
            Me.dgvCategoryList.CurrentCell = Me.dgvCategoryList.Rows(Me.dgvCategoryList.Rows.Count - 1).Cells(0)
            Me.dgvCategoryList.BeginEdit(True)

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click
        Try
            ' Removes the row holding the current cell, then reopens editing on whatever cell the
            ' grid makes current next.
            If Me.dgvCategoryList.CurrentCell Is Nothing = False Then
                Me.dgvCategoryList.Rows.RemoveAt(Me.dgvCategoryList.CurrentCell.RowIndex)
                If Me.dgvCategoryList.Rows.Count > 0 Then
                    Me.dgvCategoryList.BeginEdit(True)
                End If
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnInsertRow_Click(sender As Object, e As EventArgs) Handles btnInsertRow.Click
        Try
            Dim rowindex As Integer = 0

            ' Inserts the new row directly below the row holding the current cell.
            If Me.dgvCategoryList.RowCount > 0 Then
                rowindex = Me.dgvCategoryList.CurrentCell.RowIndex
                Me.dgvCategoryList.Rows.Insert(rowindex + 1)
                Me.dgvCategoryList.BeginEdit(True)
            Else
                MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

#End Region

#Region "Grid Events"

    Private Sub dgvCategoryList_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCategoryList.CellEndEdit
        ' Check for error with elevation sequence
        Try
            If IsLoading = False AndAlso IsMessage = False Then
                Dim j As Integer = e.RowIndex - 1
                Dim k As Integer = e.RowIndex + 1
                ' The first row has no row above it, so it is never checked.
                If e.RowIndex < 1 Then Exit Sub
                If Not (j >= 0 AndAlso j < e.RowIndex) Then Exit Sub
                ' Only the elevation column (index 0) is checked; category edits pass through.
                If e.ColumnIndex = 0 Then
                    If Not (Me.dgvCategoryList.Rows(e.RowIndex).Cells(0).Value Is Nothing) AndAlso Not (Me.dgvCategoryList.Rows(j).Cells(0).Value Is Nothing) Then
                        Dim Elevtm1 As Object = Me.dgvCategoryList.Rows(e.RowIndex).Cells(0).Value
                        ' check if Elev(n) > Elev(n-1)
                        If Unit_Elev.GetValFromForm(CStr(Elevtm1), Units_Form) > Unit_Elev.GetValFromForm(Me.dgvCategoryList.Rows(j).Cells(0).Value, Units_Form) Then
                            MessageBox.Show("Elevations must go from highest to lowest elevation. " + Elevtm1 + " is greater than " + Me.dgvCategoryList.Rows(j).Cells(0).Value)
                            gridRowIndex = e.RowIndex
                            IsMessage = True
                        End If
                        ' check if Elev(n) < Elev(n+1)
                        If k < Me.dgvCategoryList.RowCount Then
                            If Unit_Elev.GetValFromForm(CStr(Elevtm1), Units_Form) < Unit_Elev.GetValFromForm(Me.dgvCategoryList.Rows(k).Cells(0).Value, Units_Form) Then
                                MessageBox.Show("Elevations must go from highest to lowest elevation. " + Elevtm1 + " is lower than " + Me.dgvCategoryList.Rows(k).Cells(0).Value)
                                gridRowIndex = e.RowIndex
                                IsMessage = True
                            End If
                        End If
                        ' When either test fails, the edited cell is blanked rather than restored,
                        ' and the flag is reset for the next edit.
                        If IsMessage Then
                            Me.dgvCategoryList.Item(0, gridRowIndex).Value = ""
                            IsMessage = False
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvCategoryList_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvCategoryList.CurrentCellDirtyStateChanged
        Try
            If Me.dgvCategoryList.IsCurrentCellDirty Then
                ' Committing on the dirty state pushes the typed value into the cell at once,
                ' rather than waiting for the cell to lose focus.
                Me.dgvCategoryList.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
            Me.dgvCategoryList.Refresh()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

End Class
