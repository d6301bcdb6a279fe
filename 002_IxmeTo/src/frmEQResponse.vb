Imports MecaLibrary
Imports MecaLibrary.MecaUnits

Public Class frmEQResponse

    '==================================================
    'This form displays the Response Spectrum Table
    '==================================================

    Private Form_EQ_Response_Col As New IxmeTo.clsEQ_Response_Collection
    Private Units_Form As String
    Private IsLoading As Boolean = False
    Private IsOkClick As Boolean = False
    Private _ControlTracker As Tracker_Module.FormControlTracker

    Public Sub LaunchForm(ByRef _EQ_Response_Col As clsEQ_Response_Collection, _Units As String)

        Units_Form = _Units
        ' This is the collection that btnOk_Click clears and refills; btnCancel_Click leaves it as
        ' passed.
        Form_EQ_Response_Col = _EQ_Response_Col
        Me.ShowDialog()

    End Sub

    Private Sub frmWindManualLoads_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            IsLoading = True

            With Me.dgvEQResponseList
                .Columns("Period").HeaderText = "Period (s)"
                .Columns("Acceleration").HeaderText = "Acceleration (g's)"
            End With

            If Form_EQ_Response_Col.Count > 0 Then
                For i As Integer = 0 To Form_EQ_Response_Col.Count - 1
                    Dim response As clsEQ_Response = Form_EQ_Response_Col(i)
                    With Me.dgvEQResponseList
                        ' The grid starts empty and has no new-row placeholder, so the row just
                        ' added has index i.
                        .Rows.Add()
                        ' The 9.0E+99 entry is shown as the raw number rather than through
                        ' SendStrToForm, matching max_period in btnOk_Click.
                        If response.Period = 9.0E+99 Then
                            .Item("Period", i).Value = 9.0E+99
                        Else
                            .Item("Period", i).Value = Unit_None3.SendStrToForm(response.Period, Units_Form, False, False)
                        End If
                        .Item("Acceleration", i).Value = Unit_None3.SendStrToForm(response.Acceleration, Units_Form, False, False)
                    End With
                Next i
            End If

            lblElAdj.Text = "" 'Insures that any "Any Text Here" is deleted

            ' Loading ends before the tracker is created, so filling the grid is not counted as a
            ' user change.
            Me.IsLoading = False

            'Enable Change Tracker
            If Not IsDataChanged Then _ControlTracker = New Tracker_Module.FormControlTracker(Me) : _ControlTracker.MarkAsClean()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click

        Try

            ' Inserting at Rows.Count appends. With no rows that index is 0, so both branches add
            ' at the end.
            If Me.dgvEQResponseList.Rows.Count > 0 Then
                Me.dgvEQResponseList.Rows.Insert(Me.dgvEQResponseList.Rows.Count, New Object() {})
            Else
                Me.dgvEQResponseList.Rows.Insert(0, New Object() {})
            End If

            'Select First Cell in Inserted Row
            Me.dgvEQResponseList.CurrentCell = Me.dgvEQResponseList.Rows(Me.dgvEQResponseList.Rows.Count - 1).Cells(0)

            'Begin Editing
            Me.dgvEQResponseList.BeginEdit(True)


        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnInsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsertRow.Click
        'Inserts a blank row at the current index - with editing

        Try

            ' With no current cell this throws, and the handler shows the select-a-line message.
            Me.dgvEQResponseList.Rows.Insert(Me.dgvEQResponseList.CurrentCell.RowIndex, New Object() {})

            'Begin Editing
            Me.dgvEQResponseList.BeginEdit(True)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub btnDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteRow.Click
        'Deletes current row - with editing

        Try

            If Not Me.dgvEQResponseList.CurrentCell Is Nothing Then
                Me.dgvEQResponseList.Rows.RemoveAt(Me.dgvEQResponseList.CurrentCell.RowIndex)
                ' BeginEdit is called only while a row remains to edit.
                If Me.dgvEQResponseList.Rows.Count > 0 Then Me.dgvEQResponseList.BeginEdit(True)
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Try
            Dim AddZeroPeriod As Boolean = False    'Tracks whether or not period = 0 was added
            Dim AddInfinitePeriod As Boolean = False    'Tracks whether or not period = max was added
            Dim result As DialogResult
            Dim result2 As DialogResult

            ' The caller's collection is emptied before the grid is read. If an error occurs after
            ' this point, the collection is left partly filled and the form stays open.
            Form_EQ_Response_Col.Clear()

            'Look to see if there is a value of "0" for period.  If not.. prompt to add it (min_period_accel)
            'Look to see if there is a value of "9.0E+99" for period.  If not.. prompt to add it (max_period_accel)
            Dim min_period As Double = 0
            ' Must equal the value Load checks for at the top of the table.
            Dim max_period As Double = 9.0E+99
            Dim min_period_accel As Double = 0
            Dim max_period_accel As Double = 0

            With Me.dgvEQResponseList
                Dim iRows As Integer = .RowCount - 1

                For i As Integer = 0 To iRows
                    ' Blank cells are written back as 0 before reading. A blank period therefore
                    ' counts as an existing zero period, and the zero-period prompt is skipped.
                    If .Item("Period", i).Value Is Nothing Then .Item("Period", i).Value = Unit_None3.SendStrToForm(0, Units_Form, False, False)
                    If .Item("Acceleration", i).Value Is Nothing Then .Item("Acceleration", i).Value = Unit_None3.SendStrToForm(0, Units_Form, False, False)

                    'Add all values from the datagrid into the collection of response data
                    Form_EQ_Response_Col.Add(Unit_None3.GetValFromForm(CStr(.Item("Period", i).Value), Units_Form, False), Unit_None3.GetValFromForm(CStr(.Item("Acceleration", i).Value), Units_Form, False))
                Next i
            End With 'For the datagridview control

            'Sort Collection - Lowest to Highest
            Form_EQ_Response_Col.SortByPeriod()
            ' With no rows this index fails, and the handler reports it. The collection is then
            ' left empty and the dialog does not close.
            min_period_accel = Form_EQ_Response_Col(0).Acceleration
            max_period_accel = Form_EQ_Response_Col(Form_EQ_Response_Col.Count - 1).Acceleration

            'Look to see if there is a value of "0" for period.  If so..make a note of it
            'Look to see if there is a value of "9.0E+99" for period.  If so..make a note of it
            For j As Integer = 0 To Form_EQ_Response_Col.Count - 1
                Dim response As clsEQ_Response = Form_EQ_Response_Col(j)
                ' A True flag here means the period is already present, so no prompt is needed.
                If response.Period = min_period Then AddZeroPeriod = True
                If response.Period = max_period Then AddInfinitePeriod = True
            Next

            'Look to see if there is a value of "0" for period.  If not.. prompt to add it - and DO IT with min_period_accel
            If AddZeroPeriod = False Then
                result = MessageBox.Show("It is recommended that a period of 0 is entered, so that every possible mode that is calculated will have a corresponding acceleration.  Would you like to automatically add an entry for Period = 0 sec and Accel = " & min_period_accel, "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            End If

            ' When no prompt was shown, result keeps its default of DialogResult.None, so nothing
            ' is inserted.
            If result = System.Windows.Forms.DialogResult.Yes Then
                Dim tresponse As IxmeTo.clsEQ_Response = New IxmeTo.clsEQ_Response
                tresponse.Period = min_period
                tresponse.Acceleration = min_period_accel
                ' Inserting at index 0 keeps ascending order only while no negative period was
                ' entered.
                Form_EQ_Response_Col.Insert(0, tresponse)
            End If

            'Look to see if there is a value of "9.0E+99" for period.  If not.. prompt to add it - and DO IT with max_period_accel
            If AddInfinitePeriod = False Then
                result2 = MessageBox.Show("It is recommended that a very large period is entered at 9.0E+99 seconds, so that every possible mode that is calculated will have a corresponding acceleration.  Would you like to automatically add an entry for period = 9.0E+99 and Accel = " & max_period_accel, "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            End If

            If result2 = System.Windows.Forms.DialogResult.Yes Then
                ' Appended last, after the highest entered period.
                Form_EQ_Response_Col.Add(max_period, max_period_accel)
            End If

            'Mark To Save
            If Not IsDataChanged AndAlso Me._ControlTracker.IsDirty Then IsDataChanged = True
            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
