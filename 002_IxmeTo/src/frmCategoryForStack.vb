' A modal dialog edits the elevation and category table of a fatigue object. LaunchForm stores the
' object, its category collection, the elevation bounds, the adjustment and the unit string, then
' shows the dialog. Load fills the grid from the collection, with each elevation shifted by
' Elev_Adj. The row buttons add, insert and delete rows, and CellEndEdit blanks any elevation that
' breaks the highest-to-lowest order against its neighbours. OK rebuilds the collection from the
' grid with the adjustment removed, stores a clone on the fatigue object and sets its Category
' from FindCat at Elev_Max.
Imports MecaLibrary.MecaUnits

Public Class frmCategoryForStack

    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    Public Elev_Adj As Double = 0
    Dim Units_Form As String
    ''' <summary>
    ''' Holds whatever _Col.CICIND_Cat returns. btnOk_Click clears and refills it before a clone is
    ''' assigned back to the fatigue object.
    ''' </summary>
    Dim CICINDCategory_Col As New CICIND_Category.clsCICINDCategory_Collection

    ''' <summary>
    ''' Keeps CellEndEdit from checking order while Load fills the grid. It becomes False only after
    ''' every row is written.
    ''' </summary>
    Dim IsLoading As Boolean = True


    Private Fatigue_CICIND10 As New Code_CICIND10.clsFatigue_CICIND10
    ''' <summary>
    ''' Row of the cell that last broke the elevation order. Its elevation is blanked at the end of
    ''' CellEndEdit.
    ''' </summary>
    Public gridRowIndex As Integer = 0
    ''' <summary>
    ''' Set when the current edit breaks the order, and cleared once the offending cell has been
    ''' emptied.
    ''' </summary>
    Private IsMessage As Boolean = False
    ''' <summary>
    ''' All fields must be set before ShowDialog raises Load. ShowDialog blocks until the form
    ''' closes, so any OK changes are already on _Col when this returns.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Col As Code_CICIND10.clsFatigue_CICIND10, ByVal _ElevMax As Double,
                          ByVal _ElevMin As Double, _ElevAdj As Double, ByVal _Units As String)
        Units_Form = _Units
        Fatigue_CICIND10 = _Col
        CICINDCategory_Col = _Col.CICIND_Cat
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        ShowDialog()
        Fatigue_CICIND10 = Fatigue_CICIND10
    End Sub

    Private Sub frmCategoryForStack_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With dgvCategoryList
            '***** Setting the headings

            .Columns.Item("Elev").HeaderText = "Elevation " + Unit_Elev.UnitParenthesisStr(Units_Form)
            .Columns.Item("Category").HeaderText = "Category"

            ' A Nothing collection leaves the grid as designed and skips filling it.
            If CICINDCategory_Col Is Nothing Then
            Else
                .Rows.Clear()

                With .Rows
                    For ThisRow = 0 To CICINDCategory_Col.Count - 1
                        .Add()
                        ' The display adds the adjustment and OK subtracts it again. For example,
                        ' stored 30 with Elev_Adj 5 shows 35, and OK turns 35 back into 30.
                        .Item(ThisRow).Cells.Item("Elev").Value = Unit_Elev.SendStrToForm(CICINDCategory_Col.Item(ThisRow).Elev + Elev_Adj, Units_Form, False, False)
                        .Item(ThisRow).Cells.Item("Category").Value = Unit_Elev.SendStrToForm(CICINDCategory_Col.Item(ThisRow).Category, Units_Form, False, False)
                    Next
                End With

            End If
        End With

        IsLoading = False
    End Sub

    Private Sub btnAddRow_Click(sender As Object, e As EventArgs) Handles btnAddRow.Click
        Try

            Dim theIndex As Integer = 0

            If dgvCategoryList.Rows.Count > 0 Then
                theIndex = dgvCategoryList.Rows.Count
                dgvCategoryList.Rows.Insert(dgvCategoryList.Rows.Count)

            Else
                dgvCategoryList.Rows.Insert(0)
                theIndex = 0
            End If
            ' Moves the current cell to the first cell of the new last row and opens it for
            ' editing, so typing goes straight into its elevation.
            dgvCategoryList.CurrentCell = dgvCategoryList.Rows(dgvCategoryList.Rows.Count - 1).Cells(0)
            dgvCategoryList.BeginEdit(True)

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim Theelev As Double
        Dim Thecategory As Double

        ' The old entries are discarded, so only the rows now in the grid survive.
        CICINDCategory_Col.Clear()

        With dgvCategoryList
            For ThisRow = 0 To .RowCount - 1
                Theelev = Unit_Elev.GetValFromForm(.Item("Elev", ThisRow).Value, Units_Form, False) - Elev_Adj
                Thecategory = Unit_Elev.GetValFromForm(.Item("Category", ThisRow).Value, Units_Form, False)
                ' A row whose adjusted elevation is exactly zero is not kept. With Elev_Adj 5, a
                ' displayed 5 gives 0 and is dropped.
                If Theelev <> 0.0 Then CICINDCategory_Col.Add(Theelev, Thecategory)
            Next
        End With

        Fatigue_CICIND10.CICIND_Cat = CICINDCategory_Col.Clone
        ' CInt rounds the value FindCat returns for the top elevation to the nearest integer, with
        ' halves going to the even number.
        Fatigue_CICIND10.Category = CInt(CICINDCategory_Col.FindCat(Elev_Max))

        Me.Close()
    End Sub

    Private Sub btnInsertRow_Click(sender As Object, e As EventArgs) Handles btnInsertRow.Click

        Try

            Dim theIndex As Integer = 0

            ' The new blank row goes above the current row and pushes it down.
            If dgvCategoryList.RowCount > 0 Then
                theIndex = dgvCategoryList.CurrentCell.RowIndex
                dgvCategoryList.Rows.Insert(theIndex)
                dgvCategoryList.BeginEdit(True)
            Else
                MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click
        Try

            If dgvCategoryList.CurrentCell Is Nothing Then
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                dgvCategoryList.Rows.RemoveAt(dgvCategoryList.CurrentCell.RowIndex)
                If dgvCategoryList.Rows.Count > 0 Then
                    ' Editing resumes only when a row remains to hold the current cell.
                    dgvCategoryList.BeginEdit(True)
                End If
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub dgvCategoryList_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCategoryList.CellEndEdit
        Try


            '***** Checks to see if elevation is lower than one above
            If IsLoading Or IsMessage Then Exit Sub
            Dim previousRowIndex As Integer = e.RowIndex - 1
            Dim nextRowIndex As Integer = e.RowIndex + 1

            ' Only elevations below the first row are checked, so the first row is never compared
            ' with the row under it.
            If e.RowIndex < 1 Then Exit Sub
            If previousRowIndex < 0 Then Exit Sub
            If previousRowIndex >= e.RowIndex Then Exit Sub

            If e.ColumnIndex <> 0 Then Exit Sub
            If dgvCategoryList.Rows(e.RowIndex).Cells(0).Value Is Nothing Then Exit Sub
            If dgvCategoryList.Rows(previousRowIndex).Cells(0).Value Is Nothing Then Exit Sub

            Dim theValue = dgvCategoryList.Rows(e.RowIndex).Cells(0).Value
            '*** Check if higher than previous entry
            If Unit_Elev.GetValFromForm(theValue, Units_Form, False) > Unit_Elev.GetValFromForm(dgvCategoryList.Rows(previousRowIndex).Cells(0).Value, Units_Form, False) Then

                MessageBox.Show("Elevations must go from highest to lowest elevation. " + theValue + " is greater than " + dgvCategoryList.Rows(previousRowIndex).Cells(0).Value)
                gridRowIndex = e.RowIndex
                IsMessage = True
            End If


            '*** Check if lower than next cell
            If nextRowIndex < dgvCategoryList.RowCount Then
                ' For example, an edited 10 above a next row of 20 breaks the order.
                If Unit_Elev.GetValFromForm(theValue, Units_Form, False) < Unit_Elev.GetValFromForm(dgvCategoryList.Rows(nextRowIndex).Cells(0).Value, Units_Form, False) Then
                    MessageBox.Show("Elevations must go from highest to lowest elevation. " + theValue + " is lower than " + dgvCategoryList.Rows(nextRowIndex).Cells(0).Value)
                    gridRowIndex = e.RowIndex
                    IsMessage = True
                End If
            End If

            '*** If it has changed, then reset the variable.
            If IsMessage Then
                ' Clearing the cell forces the user to re-enter the elevation. The flag is then
                ' reset so the next edit is checked again.
                dgvCategoryList.Item(0, gridRowIndex).Value = ""
                IsMessage = False
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvCategoryList_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvCategoryList.CurrentCellDirtyStateChanged
        ' ******* IT IS ALWAYS FOR DATAGRIDVIEW: dgvCategoryList
        Try

            If dgvCategoryList.IsCurrentCellDirty Then
                ' Commits each change at once, so the cell Value and any value read from the grid
                ' reflect the text as it is typed.
                dgvCategoryList.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
            dgvCategoryList.Refresh()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
