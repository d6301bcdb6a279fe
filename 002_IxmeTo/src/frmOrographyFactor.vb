' Edits the paired elevation and Co orography factor lists held on a clsWind_Euro object through a
' modal grid. LaunchForm stores the object, the elevation limits and the display offset, then
' shows the dialog. The Load handler trims stored entries above the maximum, ensures a first row
' at the maximum, and fills the grid with elevations shifted by the offset. The row buttons change
' only the grid. The OK handler checks each row against the limits, removes the offset, and
' rebuilds both lists before closing.
Imports MecaLibrary
Imports Code_Euro

Public Class frmOrographyFactor

    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    ''' <summary>
    ''' Offset added to stored elevations for display and subtracted when reading back, so a stored
    ''' 10 with an offset of 2 shows as 12.
    ''' </summary>
    Public Elev_Adj As Double = 0

    ''' <summary>
    ''' Replaced by the caller's object in LaunchForm; its Co_Elev and Co lists are kept paired
    ''' index by index.
    ''' </summary>
    Dim Form_Wind_Euro As clsWind_Euro = New clsWind_Euro()

    Private Units_Form As String
    Private IsLoading As Boolean = False
    Private IsOkClick As Boolean = False


#Region "Tracker to keep track of Modifications"
    Dim _ControlTracker As FormControlTracker
#End Region

    ''' <summary>
    ''' The limits and offset must be set before ShowDialog, because the Load handler reads them.
    ''' The lists of the passed object are edited in place, so the caller sees the results once
    ''' ShowDialog returns.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Wind_Euro As clsWind_Euro, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String)
        Units_Form = _Units
        Form_Wind_Euro = _Wind_Euro
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Me.ShowDialog()

    End Sub

    Private Sub frmOrographyFactor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            IsLoading = True
            'Assign Units in Datagrid
            With Me.dgvOrganicFactorList
                .Columns("Co_Elev").HeaderText = "Elevation " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Co").HeaderText = "Co Orography Factor"
            End With

            If Form_Wind_Euro IsNot Nothing Then
                dgvOrganicFactorList.Rows.Clear()
                With dgvOrganicFactorList
                    Dim RowCounter As Integer = 0
                    If Form_Wind_Euro.Co_Elev IsNot Nothing AndAlso Form_Wind_Euro.Co_Elev.Count > 0 Then
                        ' Walks backward so each RemoveAt does not shift entries not yet visited.
                        ' It removes from both lists at the same index to keep the pairs aligned;
                        ' with {30, 20, 10} and a maximum of 25, only 30 goes.
                        For i As Integer = Form_Wind_Euro.Co_Elev.Count - 1 To 0 Step -1
                            If Form_Wind_Euro.Co_Elev(i) > Elev_Max Then
                                Form_Wind_Euro.Co_Elev.RemoveAt(i)
                                Form_Wind_Euro.Co.RemoveAt(i)
                            End If
                        Next

                        'Assure a value at top of building even if that value is not in data
                        If Form_Wind_Euro.Co_Elev.Count = 0 OrElse Form_Wind_Euro.Co_Elev(0) < Elev_Max Then
                            ' Only the first entry is compared, so the top elevation is expected
                            ' first; {20, 10} with a maximum of 25 becomes {25, 20, 10}, with a
                            ' blank factor for the new row.
                            Form_Wind_Euro.Co_Elev.Insert(0, Elev_Max)
                            Form_Wind_Euro.Co.Insert(0, "")
                        End If

                        For RowCounter = 0 To Form_Wind_Euro.Co_Elev.Count - 1
                            .Rows.Add()
                            ' Shows the stored elevation plus the offset, converted to the form's
                            ' units.
                            .Item("Co_Elev", RowCounter).Value = Unit_Elev.SendStrToForm(Form_Wind_Euro.Co_Elev(RowCounter) + Elev_Adj, Units_Form, False, False)

                            .Item("Co", RowCounter).Value = Form_Wind_Euro.Co(RowCounter)
                        Next
                    Else
                        ' With no stored pairs, the grid gets a single row at the top elevation
                        ' with an empty factor.
                        .Rows.Add()
                        .Item("Co_Elev", 0).Value = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, False, False)
                        .Rows.Item(0).Cells(0).ReadOnly = True
                    End If
                    If dgvOrganicFactorList.Rows.Count > 0 Then
                        dgvOrganicFactorList.Rows(0).Cells(0).ReadOnly = True
                    End If
                End With
                If dgvOrganicFactorList.Rows.Count > 0 Then
                    dgvOrganicFactorList.Rows(0).Cells(0).ReadOnly = True
                End If
            Else

                dgvOrganicFactorList.Rows.Add()
                dgvOrganicFactorList.Item("Co_Elev", 0).Value = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, False, False)
                dgvOrganicFactorList.Rows(0).Cells(0).ReadOnly = True
            End If

            ' Locks the first elevation cell so the top row keeps the maximum elevation.
            If dgvOrganicFactorList.Rows.Count > 0 Then
                dgvOrganicFactorList.Rows(0).Cells(0).ReadOnly = True
            End If




            'Track if data has been modified
            IsLoading = False
            ' The tracker is created only while the shared changed flag is clear, and after the
            ' grid is filled, so loading itself does not count as an edit.
            If Not IsDataChanged Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnAddRow_Click(sender As Object, e As EventArgs) Handles btnAddRow.Click
        Try
            If dgvOrganicFactorList.Rows.Count > 0 Then
                ' Inserting at Count appends at the end; focus then moves to the new row's first
                ' cell for editing.
                dgvOrganicFactorList.Rows.Insert(dgvOrganicFactorList.Rows.Count)
            Else
                dgvOrganicFactorList.Rows.Insert(0)
            End If
            dgvOrganicFactorList.CurrentCell = dgvOrganicFactorList.Rows(dgvOrganicFactorList.Rows.Count - 1).Cells(0)
            dgvOrganicFactorList.BeginEdit(True)
        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnInsertRow_Click(sender As Object, e As EventArgs) Handles btnInsertRow.Click
        Try
            ' Inserts above the current row; with no current cell the exception is caught and the
            ' message is shown.
            dgvOrganicFactorList.Rows.Insert(dgvOrganicFactorList.CurrentCell.RowIndex)
            dgvOrganicFactorList.BeginEdit(True)
        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click
        Try
            If dgvOrganicFactorList.CurrentCell IsNot Nothing Then
                dgvOrganicFactorList.Rows.RemoveAt(dgvOrganicFactorList.CurrentCell.RowIndex)
                If dgvOrganicFactorList.Rows.Count > 0 Then
                    dgvOrganicFactorList.BeginEdit(True)
                End If
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Holds the elevation of the row being checked, in stored units with the offset removed.
    ''' </summary>
    Dim bk As Double
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            ' Both lists are emptied or created before the grid is read. An Exit Sub below leaves
            ' only the rows already added and keeps the dialog open.
            If Form_Wind_Euro.Co_Elev IsNot Nothing Then
                Form_Wind_Euro.Co_Elev.Clear()
                Form_Wind_Euro.Co.Clear()
            End If
            If Form_Wind_Euro.Co_Elev Is Nothing Then
                Form_Wind_Euro.Co_Elev = New ArrayList()
                Form_Wind_Euro.Co = New ArrayList()
            End If

            With dgvOrganicFactorList
                For i As Integer = 0 To .RowCount - 1

                    ' Reverses the display conversion; a displayed 12 with an offset of 2 gives
                    ' 10.
                    bk = (Unit_Elev.GetValFromForm(CStr(.Item("Co_Elev", i).Value), Units_Form, False) - Elev_Adj)
                    Dim ElevStr As String = CStr(.Item("Co_Elev", i).Value)

                    ' Values that ElevMatch treats as equal to a limit are snapped to it, so
                    ' display rounding does not fail the range checks below.
                    If ElevMatch(CSng(bk), CSng(Elev_Max)) Then bk = Elev_Max

                    If ElevMatch(CSng(bk), CSng(Elev_Min)) Then bk = Elev_Min

                    If bk > Elev_Max Then
                        Dim MaxElev As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & ElevStr & " " & Unit_Elev.UnitStr(Units_Form) & " > " & MaxElev & ", which is not allowed.  Please revise Elevation.")

                        Exit Sub
                    End If


                    If bk < Elev_Min Then
                        Dim MinElev As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & ElevStr & " " & Unit_Elev.UnitStr(Units_Form) & " < " & MinElev & ", which is not allowed.  Please revise Elevation.")

                        Exit Sub
                    End If
                    ' A row with no factor is stored with a factor of 1.
                    If .Item("Co", i).Value Is Nothing Then .Item("Co", i).Value = 1
                    Form_Wind_Euro.Co_Elev.Add(bk)
                    Form_Wind_Euro.Co.Add(.Item("Co", i).Value)

                Next
            End With
            Me.Close()

            ' The tracker is still readable after Close and sets the shared flag only if the grid
            ' was edited.
            If Not IsDataChanged AndAlso _ControlTracker.IsDirty Then IsDataChanged = True

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        ' Leaves the grid unsaved, but the trimming and top-row insert done on load have already
        ' changed the object's lists.
        Me.Close()

    End Sub

End Class
