' Edits a list of vertical stiffener records in a grid, showing stored values in the chosen units
' and every elevation shifted up by an adjustment offset. LaunchForm takes the caller's collection
' and elevation limits, then opens the form modally. The Load handler fills the grid from that
' collection and takes a snapshot of the control state. On OK the same collection object is
' cleared and rebuilt row by row, with elevations shifted back and checked against the limits.
' Because the caller holds that object, the caller sees the rebuilt list once ShowDialog returns.
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions

Public Class frmVerticalStiff

    ''' <summary>
    ''' Elev_Min and Elev_Max are stored, unshifted elevations, while Elev_Adj is added only for
    ''' display. For example, a stored 0 with Elev_Adj 10 shows as 10.
    ''' </summary>
    Public Elev_Min As Double = Nothing
    Public Elev_Max As Double = Nothing
    Public Elev_Adj As Double = Nothing

    Private IsLoading As Boolean = False

    ''' <summary>
    ''' LaunchForm replaces this with the caller's collection, so OK rewrites the caller's data
    ''' directly.
    ''' </summary>
    Private Form_VerStiff_Col As New clsVerStiff_Collection
    Private Units_Form As String
    Dim View As DataView
    ''' <summary>
    ''' Only the Cancel button sets this to True. Any other close, including OK, leaves it False.
    ''' </summary>
    Public Cancel As Boolean = False


    ''' <summary>
    ''' Created in Load only when the global IsDataChanged is still False; otherwise it stays
    ''' Nothing.
    ''' </summary>
    Private _ControlTracker As FormControlTracker

    ''' <summary>
    ''' The caller must use this instead of calling ShowDialog directly, so that units, limits and
    ''' the collection are set before the Load handler reads them.
    ''' </summary>
    Sub LaunchForm(ByRef _VerStiff_Col As clsVerStiff_Collection, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String)
        Units_Form = _Units


        Form_VerStiff_Col = _VerStiff_Col

        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj

        ShowDialog()

    End Sub

    Private Sub frmVerticalStiff_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)


            With dgvVerticalStiffList
                .Columns("Top_Elev").HeaderText = "Top Elev  " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Bot_Elev").HeaderText = "Bottom Elev  " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Depth").HeaderText = "Depth " & Unit_Len.UnitParenthesisStr(Units_Form)
                .Columns("Thk").HeaderText = "Thickness " & Unit_Len.UnitParenthesisStr(Units_Form)
                .Columns("Orientation").HeaderText = "Orientation " & Unit_Deg.UnitParenthesisStr(Units_Form)
            End With

            'clear datagridview
            dgvVerticalStiffList.Rows.Clear()
            ' NullValue only changes what an empty cell displays; the cell's Value stays Nothing,
            ' which is why btnOk writes these same defaults back into empty cells before parsing
            ' them.
            dgvVerticalStiffList.Columns("Qty").DefaultCellStyle.NullValue = 4.ToString
            dgvVerticalStiffList.Columns("Shape_Fac").DefaultCellStyle.NullValue = Unit_None3.SendStrToForm(1.4, Units_Form, False, False)

            'display current collection values in list box

            If Form_VerStiff_Col.Count > 0 Then

                ' The grid was just cleared, so row index i lines up with collection index i.
                For i = 0 To Form_VerStiff_Col.Count - 1


                    Dim stiffness As clsVerStiff = Form_VerStiff_Col(i)
                    With dgvVerticalStiffList

                        .Rows.Add()

                        ' A stored Top_Elev of 5 with Elev_Adj 2 is shown as 7.
                        .Item("Top_Elev", i).Value = Unit_Elev.SendStrToForm(stiffness.Top_Elev + Elev_Adj, Units_Form, False, False)
                        .Item("Bot_Elev", i).Value = Unit_Elev.SendStrToForm(stiffness.Bot_Elev + Elev_Adj, Units_Form, False, False)

                        .Item("Depth", i).Value = Unit_Len.SendStrToForm(stiffness.Depth, Units_Form, False, False)
                        .Item("Thk", i).Value = Unit_Len.SendStrToForm(stiffness.Thk, Units_Form, False, False)
                        .Item("Qty", i).Value = CStr(stiffness.Qty)
                        .Item("Shape_Fac", i).Value = Unit_None3.SendStrToForm(stiffness.Shape_Fac, Units_Form, False, False)
                        .Item("Orientation", i).Value = Unit_Deg.SendStrToForm(stiffness.Orientation, Units_Form, False, False)
                    End With

                Next i
            End If


            ' The snapshot is taken after the grid is filled, so loading the rows does not count
            ' as an edit.
            If IsDataChanged = False Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch Ex As Exception
            frmCustomMessage.ShowCustomMessage(Ex, Ex.Message, ValretroProjectName, Me)
        End Try

    End Sub


    Private Sub btnAddRow_Click(sender As Object, e As EventArgs) Handles btnAddRow.Click
        Try

            'Add an empty row to the bottom of the display table
            If dgvVerticalStiffList.Rows.Count > 0 Then
                ' Inserting at index Count appends to the end. With no rows, Count is 0, so both
                ' branches add the row at the end.
                dgvVerticalStiffList.Rows.Insert(dgvVerticalStiffList.Rows.Count)
            Else
                dgvVerticalStiffList.Rows.Insert(0)
            End If

            'Make the empty cell the current cell
            dgvVerticalStiffList.CurrentCell = dgvVerticalStiffList.Item(0, dgvVerticalStiffList.Rows().Count - 1)


            'Set the bottom cell to Edit mode:
            dgvVerticalStiffList.BeginEdit(True)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub btnInsertRow_Click(sender As Object, e As EventArgs) Handles btnInsertRow.Click
        Try

            ' The new row goes above the current one. With no current cell this throws, and the
            ' handler shows the message instead.
            dgvVerticalStiffList.Rows.Insert(dgvVerticalStiffList.CurrentCell.RowIndex)

            dgvVerticalStiffList.BeginEdit(True)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub


    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click

        Try

            If dgvVerticalStiffList.CurrentCell IsNot Nothing Then
                ' After removal the grid moves the current cell to a neighbouring row, and edit
                ' mode starts there only if any rows remain.
                dgvVerticalStiffList.Rows.RemoveAt(dgvVerticalStiffList.CurrentCell.RowIndex)
                If dgvVerticalStiffList.Rows.Count > 0 Then
                    dgvVerticalStiffList.BeginEdit(True)
                End If
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch Ex As Exception
            frmCustomMessage.ShowCustomMessage(Ex, Ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' These Static values persist between clicks, but each row overwrites both before they are
        ' read.
        Static CA As Double, CB As Double 'Set up local variables for the sub-routine

        Try

            ' The collection is emptied before validation. If a row fails a check, Exit Sub leaves
            ' it holding only the rows before that one, and the form stays open.
            Form_VerStiff_Col.Clear()

            Dim NewRow_Count As Integer = dgvVerticalStiffList.Rows.Count

            For i = 1 To NewRow_Count

                Dim clsVerStiff As clsVerStiff = New clsVerStiff
                With clsVerStiff

                    ' Writes the displayed defaults (4 and 1.4) into empty cells so the parser
                    ' receives real values.
                    If dgvVerticalStiffList.Item("Qty", i - 1).Value Is Nothing Then
                        dgvVerticalStiffList.Item("Qty", i - 1).Value = 4.ToString
                    End If

                    If dgvVerticalStiffList.Item("Shape_Fac", i - 1).Value Is Nothing Then
                        dgvVerticalStiffList.Item("Shape_Fac", i - 1).Value = Unit_None3.SendStrToForm(1.4, Units_Form, False, False)
                    End If

                    ' Undoes the display shift. Shown 7 with Elev_Adj 2 gives a stored 5.
                    CA = Unit_Elev.GetValFromForm(dgvVerticalStiffList.Rows(i - 1).Cells("Top_Elev").Value, Units_Form, False) - Elev_Adj
                    CB = Unit_Elev.GetValFromForm(dgvVerticalStiffList.Rows(i - 1).Cells("Bot_Elev").Value, Units_Form, False) - Elev_Adj

                    ' Keeps the text the user typed, with its unit, for the error messages below.
                    Dim Orig_CA As String = dgvVerticalStiffList.Rows(i - 1).Cells("Top_Elev").Value + " " + Unit_Elev.UnitStr(Units_Form)
                    Dim Orig_CB As String = dgvVerticalStiffList.Rows(i - 1).Cells("Bot_Elev").Value + " " + Unit_Elev.UnitStr(Units_Form)

                    ' When ElevMatch reports a value as matching a limit, it is set to exactly
                    ' that limit. A value that only differs through display rounding then passes
                    ' the range checks that follow.
                    If ElevMatch(CA, CSng(Elev_Max)) Then
                        CA = Elev_Max
                    End If

                    If ElevMatch(CA, CSng(Elev_Min)) Then
                        CA = Elev_Min
                    End If

                    ' Limits are shown with Elev_Adj added back, so they match the elevations the
                    ' user entered.
                    If CA > Elev_Max Then
                        Dim Str_Elev_Max = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & Orig_CA & " > " & Str_Elev_Max & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub

                    ElseIf CA < Elev_Min Then

                        Dim Str_Elev_Min = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & Orig_CA & " < " & Str_Elev_Min & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub

                    End If

                    If ElevMatch(CB, CSng(Elev_Max)) Then
                        CB = Elev_Max
                    End If

                    If ElevMatch(CB, CSng(Elev_Min)) Then
                        CB = Elev_Min
                    End If

                    If CB > Elev_Max Then
                        Dim Str_Elev_Max = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & Orig_CB & " > " & Str_Elev_Max & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub

                    ElseIf CB < Elev_Min Then

                        Dim Str_Elev_Min = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & Orig_CB & " < " & Str_Elev_Min & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub

                    End If

                    ' The check only runs when the top is above stored zero. For example, top 0
                    ' and bottom 0 are accepted, while top 3 and bottom 3 are rejected.
                    If CA <= CB And CA > 0 Then
                        MsgBox("Error, the bottom elevation of an attachment is equal to or above the top elevation")
                        Exit Sub
                    End If

                    .Top_Elev = CA
                    .Bot_Elev = CB


                    .Depth = Unit_Len.GetValFromForm(dgvVerticalStiffList.Rows(i - 1).Cells("Depth").Value, Units_Form, False)
                    .Thk = Unit_Len.GetValFromForm(dgvVerticalStiffList.Rows(i - 1).Cells("ThK").Value, Units_Form, False)
                    ' The quantity is parsed as an integer-unit value, then converted with CInt.
                    .Qty = CInt(Unit_Integer.GetValFromForm(dgvVerticalStiffList.Rows(i - 1).Cells("Qty").Value, Units_Form, False))
                    .Shape_Fac = Unit_None3.GetValFromForm(dgvVerticalStiffList.Rows(i - 1).Cells("Shape_Fac").Value, Units_Form, False)
                    .Orientation = Unit_Deg.GetValFromForm(dgvVerticalStiffList.Rows(i - 1).Cells("Orientation").Value, Units_Form, False)
                End With

                ' Add VerStiff object to the collection
                Form_VerStiff_Col.Add(clsVerStiff)
            Next i

            ' This only ever raises the global flag and never clears it. An unchanged dialog
            ' leaves an earlier True in place.
            If IsDataChanged = False Then
                If _ControlTracker.IsDirty Then
                    IsDataChanged = True
                End If
            End If


        Catch Ex As Exception
            frmCustomMessage.ShowCustomMessage(Ex, Ex.Message, ValretroProjectName, Me)
        End Try


        ' Reached after a caught exception as well as after success, but not after a validation
        ' Exit Sub.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Nothing is written to the collection here, so the caller's list keeps its prior
        ' contents.
        Cancel = True
        Me.Close()
    End Sub

End Class
