' Lets the user pick vortex shedding and fatigue design codes on this form, and rebuilds the
' matching input grid each time. Each pick writes the code name into the shared Codes object and
' refreshes its details. It then copies the name and long description into that code's own object,
' builds its input collection for Units_Form, and loads it into dgVortex or dgFatigue. In the
' vortex grid, each edit is committed at once, so choosing from a combo cell can lock or unlock
' row 3 and rebuild the grid for the chosen group. Handlers do nothing while IsLoading is True,
' and errors go to frmCustomMessage instead of being rethrown.
Imports MecaLibrary.MecaInput

Partial Public Class frmDesignCodes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared state that every handler writes the selected code into and whose per-code members
    ''' supply the grid inputs; it must be assigned before a handler runs with IsLoading False,
    ''' since each one dereferences it.
    ''' </summary>
    Public Property Codes As Module_Codes.clsCodes

    ''' <summary>
    ''' Unit system passed to most UserInput_Setup calls and to every Datagrid_Load call, so grid
    ''' values are built and shown in the same units.
    ''' </summary>
    Public Property Units_Form As String

    ''' <summary>
    ''' Clears the vortex grid and refills it for the newly selected code; SetVortexCodeDetails runs
    ''' before VortexCodeLongDesc is copied, so the code object gets the description of the current
    ''' selection.
    ''' </summary>
    Private Sub cbVortex_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbVortex.SelectedValueChanged
        Try
            ' Selection events also fire while the form is filling its controls; skipping them
            ' then keeps the grid from being rebuilt from half-set state.
            If IsLoading = False Then

                ' With no selection the Else branch below empties the grid instead of building
                ' one.
                If cbVortex.SelectedValue IsNot Nothing Then

                    ' Old rows are cleared first so rows from the previous code do not remain
                    ' above or below the new code's inputs.
                    Call dgVortex.Rows.Clear()
                    lblVortexBasis.Text = ""
                    Codes.Vortex = cbVortex.SelectedValue.ToString().Trim()
                    Codes.SetVortexCodeDetails()

                    ' Cases compare the trimmed SelectedValue exactly and are case-sensitive; any
                    ' other value reaches Case Else with the rows already cleared.
                    Select Case Codes.Vortex
                        Case "Code_Vortex_ISO13705"
                            Codes.Vortex_ISO13705.CodeName = Codes.Vortex
                            Codes.Vortex_ISO13705.CodeDesc = Codes.VortexCodeLongDesc
                            Dim iU As clsUserInputCollection = Codes.Vortex_ISO13705.UserInput_Setup(Units_Form)
                            iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgVortex, Units_Form, True, False)
                            ' Row 3 starts read-only and is unlocked only by
                            ' dgVortex_CellValueChanged when a tagged combo cell is set to
                            ' "Custom"; the count check skips grids with rows 0 to 2 only.
                            If dgVortex.Rows.Count > 3 Then dgVortex.Rows(3).ReadOnly = True

                            iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgVortex, Units_Form, True, False)

                        Case "Code_Vortex_STS16"
                            Codes.Vortex_STS16.CodeName = Codes.Vortex
                            Codes.Vortex_STS16.CodeDesc = Codes.VortexCodeLongDesc
                            Dim iU As clsUserInputCollection = Codes.Vortex_STS16.UserInput_Setup(Units_Form)
                            iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgVortex, Units_Form, True, False)
                            If dgVortex.Rows.Count > 3 Then dgVortex.Rows(3).ReadOnly = True

                        Case "Code_Vortex_BS4076"
                            Codes.Vortex_BS4076.CodeName = Codes.Vortex
                            Codes.Vortex_BS4076.CodeDesc = Codes.VortexCodeLongDesc
                            ' BS4076 builds its inputs without a units argument, and unlike most
                            ' coded cases it leaves row 3 editable.
                            Dim iU As clsUserInputCollection = Codes.Vortex_BS4076.UserInput_Setup()
                            iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgVortex, Units_Form, True, False)

                        Case "Code_Vortex_CICIND99"
                            Codes.Vortex_CICIND99.CodeName = Codes.Vortex
                            Codes.Vortex_CICIND99.CodeDesc = Codes.VortexCodeLongDesc
                            Dim iU As clsUserInputCollection = Codes.Vortex_CICIND99.UserInput_Setup(Units_Form)
                            iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgVortex, Units_Form, True, False)
                            If dgVortex.Rows.Count > 3 Then dgVortex.Rows(3).ReadOnly = True

                        Case "Code_Vortex_CICIND10"
                            Codes.Vortex_CICIND10.CodeName = Codes.Vortex
                            Codes.Vortex_CICIND10.CodeDesc = Codes.VortexCodeLongDesc
                            Dim iU As clsUserInputCollection = Codes.Vortex_CICIND10.UserInput_Setup(Units_Form)
                            iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgVortex, Units_Form, True, False)
                            If dgVortex.Rows.Count > 3 Then dgVortex.Rows(3).ReadOnly = True

                        ' Disable and both NBCC codes load the shared EmptyGridCodes placeholder,
                        ' which carries only a short name and description text rather than
                        ' code-specific inputs.
                        Case "Code_Vortex_Disable"
                            Codes.EmptyGridCodes.CodeShortDesc = "Code_Vortex_Disable"
                            Codes.EmptyGridCodes.CodeDesc = "Vortex Shedding Disabled."
                            Dim iU As clsUserInputCollection = Codes.EmptyGridCodes.UserInput_Setup()
                            iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgVortex, Units_Form, True, False)

                        Case "Code_Vortex_Euro"
                            Codes.Vortex_Euro.CodeName = Codes.Vortex
                            Codes.Vortex_Euro.CodeDesc = Codes.VortexCodeLongDesc
                            Dim iU As clsUserInputCollection = Codes.Vortex_Euro.UserInput_Setup(Units_Form)
                            iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgVortex, Units_Form, True, False)
                            If dgVortex.Rows.Count > 3 Then dgVortex.Rows(3).ReadOnly = True

                        Case "Code_Vortex_Indian"
                            Codes.Vortex_Indian.CodeName = Codes.Vortex
                            Codes.Vortex_Indian.CodeDesc = Codes.VortexCodeLongDesc

                            Dim iU As clsUserInputCollection = Codes.Vortex_Indian.UserInput_Setup(Units_Form)
                            iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgVortex, Units_Form, True, False)
                            If dgVortex.Rows.Count > 3 Then dgVortex.Rows(3).ReadOnly = True

                        Case "Code_Vortex_NBCC10"
                            Codes.EmptyGridCodes.CodeShortDesc = "Code_Vortex_NBCC10"
                            Codes.EmptyGridCodes.CodeDesc = "No additional inputs are required for this code."
                            Dim iU As clsUserInputCollection = Codes.EmptyGridCodes.UserInput_Setup()
                            iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgVortex, Units_Form, True, False)

                        Case "Code_Vortex_NBCC15"
                            Codes.EmptyGridCodes.CodeShortDesc = "Code_Vortex_NBCC15"
                            Codes.EmptyGridCodes.CodeDesc = "No additional inputs are required for this code."
                            Dim iU As clsUserInputCollection = Codes.EmptyGridCodes.UserInput_Setup()
                            iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgVortex, Units_Form, True, False)

                        Case Else
                            ' An unrecognised code leaves the grid empty, because its rows were
                            ' cleared above and its data source is detached here.
                            dgVortex.DataSource = Nothing
                    End Select
                Else
                    ' No selected code: the grid is emptied and unbound.
                    dgVortex.Rows.Clear()
                    dgVortex.DataSource = Nothing
                    lblStressBasis.Text = ""
                End If
                ' Column widths are reapplied after every change made outside loading, including
                ' the emptied case.
                SetColumnsWidth()
            End If
        Catch ex As Exception
            ' The dialog is owned by this form; the grid may be left partly rebuilt if the failure
            ' came mid-load.
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' A DataGridView normally commits a combo cell only when the cell leaves edit mode; committing
    ''' as soon as the cell is dirty makes CellValueChanged fire the moment the user picks an item.
    ''' </summary>
    Private Sub dgVortex_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgVortex.CurrentCellDirtyStateChanged
        Try
            If dgVortex.IsCurrentCellDirty Then
                dgVortex.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Reacts to a combo cell change in the vortex grid. It first sets row 3's read-only state from
    ''' a "Custom" choice, then re-reads the code and rebuilds the grid with the chosen value as the
    ''' code's group.
    ''' </summary>
    Private Sub dgVortex_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgVortex.CellValueChanged
        Try
            ' Skipped while loading and while OK is being handled, so values written to the grid
            ' then do not start a rebuild.
            If IsLoading = False And IsOkClick = False Then
                If TypeOf dgVortex.Item(e.ColumnIndex, e.RowIndex) Is DataGridViewComboBoxCell Then
                    ' Passes when the grid has more than two rows, or when the change is in row 2.
                    If (dgVortex.Rows.Count > 2) Or (e.RowIndex = 2) Then
                        If Not dgVortex.Item(e.ColumnIndex, e.RowIndex).Tag Is Nothing Then
                            ' Only cells whose Tag equals the code name followed by "Custom",
                            ' ignoring case, control row 3; for "Code_Vortex_STS16" the lowered
                            ' tag must read "code_vortex_sts16custom".
                            If dgVortex.Item(e.ColumnIndex, e.RowIndex).Tag.ToString().Trim.ToLower.Equals(Codes.Vortex.ToLower + "Custom".ToLower) Then
                                If dgVortex.Item(e.ColumnIndex, e.RowIndex).Value.ToString().Trim.ToLower.Equals("Custom".ToLower) Then
                                    If dgVortex.Rows.Count > 3 Then
                                        ' Choosing "Custom" lets the user type into row 3.
                                        dgVortex.Rows(3).ReadOnly = False
                                    End If
                                Else
                                    If Codes.Vortex.Trim.ToLower.Equals("Code_Vortex_STS16".ToLower) Then
                                        ' For STS16, any non-Custom choice resets column 2 of row
                                        ' 3 to "0.2" (Item takes column, then row) before the row
                                        ' is locked again.
                                        dgVortex.Item(2, 3).Value = "0.2"
                                    End If
                                    ' Same condition as Rows.Count > 3: row index 3 must exist.
                                    If dgVortex.Rows.Count >= 4 Then
                                        dgVortex.Rows(3).ReadOnly = True
                                    End If
                                End If
                            End If
                        End If

                        ' The code is re-read from the combo box and its details refreshed, so the
                        ' rebuild uses the code that is currently shown; this runs for any
                        ' qualifying combo cell, tagged or not.
                        Codes.Vortex = cbVortex.SelectedValue.ToString().Trim()
                        Codes.SetVortexCodeDetails()
                        Select Case Codes.Vortex
                            Case "Code_Vortex_CICIND99"
                                Codes.Vortex_CICIND99.CodeName = Codes.Vortex
                                Codes.Vortex_CICIND99.CodeDesc = Codes.VortexCodeLongDesc
                                ' The edited cell's value becomes the code's group, so
                                ' UserInput_Setup builds inputs for that group before the grid is
                                ' reloaded and row 3 locked again.
                                Codes.Vortex_CICIND99.Group = CStr(dgVortex.Item(e.ColumnIndex, e.RowIndex).Value)

                                Dim iU As clsUserInputCollection = Codes.Vortex_CICIND99.UserInput_Setup(Units_Form)
                                iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                                iU.Datagrid_Load(dgVortex, Units_Form, True, False)
                                If dgVortex.Rows.Count > 3 Then dgVortex.Rows(3).ReadOnly = True

                            Case "Code_Vortex_CICIND10"
                                Codes.Vortex_CICIND10.CodeName = Codes.Vortex
                                Codes.Vortex_CICIND10.CodeDesc = Codes.VortexCodeLongDesc
                                ' CICIND10 stores the choice in VibGroup rather than Group.
                                Codes.Vortex_CICIND10.VibGroup = CStr(dgVortex.Item(e.ColumnIndex, e.RowIndex).Value)

                                Dim iU As clsUserInputCollection = Codes.Vortex_CICIND10.UserInput_Setup(Units_Form)
                                iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                                iU.Datagrid_Load(dgVortex, Units_Form, True, False)
                                ' Unlike the other cases, CICIND10 leaves row 3 editable after the
                                ' rebuild, and it indexes row 3 without a row count check.
                                dgVortex.Rows(3).ReadOnly = False

                            Case "Code_Vortex_Euro"
                                Codes.Vortex_Euro.CodeName = Codes.Vortex
                                Codes.Vortex_Euro.CodeDesc = Codes.VortexCodeLongDesc
                                Codes.Vortex_Euro.Group = CStr(dgVortex.Item(e.ColumnIndex, e.RowIndex).Value)

                                Dim iU As clsUserInputCollection = Codes.Vortex_Euro.UserInput_Setup(Units_Form)
                                iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                                iU.Datagrid_Load(dgVortex, Units_Form, True, False)
                                If dgVortex.Rows.Count > 3 Then dgVortex.Rows(3).ReadOnly = True

                            Case "Code_Vortex_Indian"
                                Codes.Vortex_Indian.CodeName = Codes.Vortex
                                Codes.Vortex_Indian.CodeDesc = Codes.VortexCodeLongDesc
                                Codes.Vortex_Indian.Group = CStr(dgVortex.Item(e.ColumnIndex, e.RowIndex).Value)

                                Dim iU As clsUserInputCollection = Codes.Vortex_Indian.UserInput_Setup(Units_Form)
                                iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                                iU.Datagrid_Load(dgVortex, Units_Form, True, False)
                                If dgVortex.Rows.Count > 3 Then dgVortex.Rows(3).ReadOnly = True

                            Case "Code_Vortex_STS16"
                                Codes.Vortex_STS16.CodeName = Codes.Vortex
                                Codes.Vortex_STS16.CodeDesc = Codes.VortexCodeLongDesc
                                Codes.Vortex_STS16.Group = CStr(dgVortex.Item(e.ColumnIndex, e.RowIndex).Value)

                                Dim iU As clsUserInputCollection = Codes.Vortex_STS16.UserInput_Setup(Units_Form)
                                iU.Datagrid_Initialize(dgVortex, 100, 400, 120, 75)
                                iU.Datagrid_Load(dgVortex, Units_Form, True, False)
                                If dgVortex.Rows.Count > 3 Then dgVortex.Rows(3).ReadOnly = True

                            Case Else
                                ' Codes without a group choice here, such as ISO13705, BS4076,
                                ' NBCC or Disable, only have their data source detached; the rows
                                ' already shown remain.
                                dgVortex.DataSource = Nothing
                        End Select
                    End If
                End If
                ' Widths are reapplied after any change outside loading or OK handling, even if no
                ' rebuild happened.
                SetColumnsWidth()
            End If
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Whenever the selection changes, rows 0 and 1 are deselected so they never stay highlighted;
    ''' rows from 2 onward keep their selection.
    ''' </summary>
    Private Sub dgVortex_SelectionChanged(sender As Object, e As EventArgs) Handles dgVortex.SelectionChanged
        Try
            ' Returns at once if the grid reference is Nothing.
            If IsNothing(dgVortex) Then Exit Sub
            ' With fewer than two rows nothing is deselected, because Rows(1) would not exist.
            If dgVortex.Rows.Count >= 2 Then
                dgVortex.Rows(1).Selected = False
                dgVortex.Rows(0).Selected = False
            End If
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Fatigue counterpart of the vortex handler: it clears dgFatigue, stores the code, refreshes
    ''' its details and loads the chosen code's inputs, with a different lock rule for each code.
    ''' </summary>
    Private Sub cbFatigue_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbFatigue.SelectedValueChanged
        Try
            If IsLoading = False Then

                If cbFatigue.SelectedValue IsNot Nothing Then

                    Call dgFatigue.Rows.Clear()
                    lblFatigueBasis.Text = ""
                    Codes.Fatigue = cbFatigue.SelectedValue.ToString().Trim()
                    Codes.SetFatigueCodeDetails()

                    Select Case Codes.Fatigue
                        Case "Code_Fatigue_AISC36010"
                            Codes.Fatigue_AISC36010.CodeName = Codes.Fatigue
                            Codes.Fatigue_AISC36010.CodeDesc = Codes.FatigueCodeLongDesc
                            Dim iU As clsUserInputCollection = Codes.Fatigue_AISC36010.UserInput_Setup(Units_Form)
                            iU.Datagrid_Initialize(dgFatigue, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgFatigue, Units_Form, True, False)
                            ' AISC36010 locks only the cell in column 2 of row 1, so the other
                            ' cells of that row stay editable.
                            If dgFatigue.Rows.Count > 1 Then dgFatigue.Rows(1).Cells(2).ReadOnly = True


                        Case "Code_Fatigue_CICIND99"
                            Codes.Fatigue_CICIND99.CodeName = Codes.Fatigue
                            Codes.Fatigue_CICIND99.CodeDesc = Codes.FatigueCodeLongDesc
                            Dim iU As clsUserInputCollection = Codes.Fatigue_CICIND99.UserInput_Setup(Units_Form)
                            iU.Datagrid_Initialize(dgFatigue, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgFatigue, Units_Form, True, False)
                            ' CICIND99 locks the whole of row 2 when it exists; DIN4133 below does
                            ' the same.
                            If dgFatigue.Rows.Count > 2 Then dgFatigue.Rows(2).ReadOnly = True

                        Case "Code_Fatigue_CICIND10"
                            Codes.Fatigue_CICIND10.CodeName = Codes.Fatigue
                            Codes.Fatigue_CICIND10.CodeDesc = Codes.FatigueCodeLongDesc
                            Dim iU As clsUserInputCollection = Codes.Fatigue_CICIND10.UserInput_Setup(Units_Form)
                            iU.Datagrid_Initialize(dgFatigue, 100, 400, 120, 75)
                            ' CICIND10 leaves every row editable.
                            iU.Datagrid_Load(dgFatigue, Units_Form, True, False)

                        Case "Code_Fatigue_Euro"
                            Codes.Fatigue_Euro.CodeName = Codes.Fatigue
                            Codes.Fatigue_Euro.CodeDesc = Codes.FatigueCodeLongDesc
                            Dim iU As clsUserInputCollection = Codes.Fatigue_Euro.UserInput_Setup(Units_Form)
                            iU.Datagrid_Initialize(dgFatigue, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgFatigue, Units_Form, True, False)
                            ' Euro locks nothing and only clears the default highlight on row 0.
                            If dgFatigue.Rows.Count > 0 Then dgFatigue.Rows(0).Selected = False

                        Case "Code_Fatigue_DIN4133"
                            Codes.Fatigue_DIN4133.CodeName = Codes.Fatigue
                            Codes.Fatigue_DIN4133.CodeDesc = Codes.FatigueCodeLongDesc
                            Dim iU As clsUserInputCollection = Codes.Fatigue_DIN4133.UserInput_Setup(Units_Form)
                            iU.Datagrid_Initialize(dgFatigue, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgFatigue, Units_Form, True, False)
                            If dgFatigue.Rows.Count > 2 Then dgFatigue.Rows(2).ReadOnly = True

                        Case "Code_Fatigue_None"
                            ' The None code reuses its own name as the placeholder's short
                            ' description, unlike the vortex placeholders, which use fixed
                            ' strings.
                            Codes.EmptyGridCodes.CodeShortDesc = Codes.Fatigue
                            Codes.EmptyGridCodes.CodeDesc = "No Fatigue Code is Entered."
                            Dim iU As clsUserInputCollection = Codes.EmptyGridCodes.UserInput_Setup()
                            iU.Datagrid_Initialize(dgFatigue, 100, 400, 120, 75)
                            iU.Datagrid_Load(dgFatigue, Units_Form, True, False)

                        Case Else
                            ' An unrecognised fatigue code leaves the cleared grid unbound.
                            dgFatigue.DataSource = Nothing
                    End Select
                Else
                    ' No selected fatigue code: the grid is emptied and unbound.
                    dgFatigue.Rows.Clear()
                    dgFatigue.DataSource = Nothing
                    lblStressBasis.Text = ""
                End If

                ' Column widths are reapplied after every fatigue change made outside loading.
                SetColumnsWidth()
            End If
        Catch ex As Exception
            ' The error is reported in a dialog owned by this form, and the fatigue grid keeps
            ' whatever state it reached.
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

End Class
