' Handles the design-code selectors and their input grids on the form: choosing a stress or wind
' code in a combo box stores the trimmed key in the shared Codes object, calls the matching
' SetStressCodeDetails or SetWindCodeDetails, then fills dgStress or dgWind from that code's input
' object. Values read from Codes after that call, such as the long description and StressBasis,
' are read only once the details for the new key have been set. The IsLoading and IsOkClick flags
' make the handlers do nothing while they are True. dgWind_CurrentCellDirtyStateChanged commits
' combo edits at once, so dgWind_CellValueChanged can show or hide rows 8 to 10 as the selection
' changes. Button cells in dgWind open helper forms chosen by the cell's Tag.
Imports MecaLibrary.MecaFunctions

Partial Public Class frmDesignCodes
    Inherits Form

#Region "Controls"

#Region "cbStress"

    ''' <summary>
    ''' STRESS code changed
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub cbStress_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbStress.SelectedValueChanged
        ' Any exception raised while the grid is rebuilt is caught below and shown to the user, so
        ' it never leaves the event handler.
        Try

            ' While IsLoading is True, setting the combo from code during form load neither
            ' rebuilds the grid nor overwrites Codes.Stress.
            If Me.IsLoading = True Then Exit Sub

            ' This parses as (SelectedValue Is Nothing) = False, so this branch runs only when a
            ' value is selected.
            If cbStress.SelectedValue Is Nothing = False Then

                'Clear the STRESS Data Grid & Basis Label
                dgStress.Rows.Clear()
                ' The label is cleared first and set again from Codes.StressBasis after the
                ' Select, so a failing case leaves it empty rather than showing the previous
                ' code's basis.
                lblStressBasis.Text = ""

                'Set the Stress_Definition and Stress_Basis labels
                Codes.Stress = cbStress.SelectedValue.ToString.Trim

                'Set the Stress Code details
                Codes.SetStressCodeDetails()

                ' Matching is an exact string comparison on the trimmed key, so a key that differs
                ' in case or spelling falls to Case Else.
                Select Case Codes.Stress

                    Case "Code_Stress_AISC36010"

                        ' All codes without extra inputs share the single Codes.EmptyGridCodes
                        ' object, so it holds only the key and fixed description of the most
                        ' recently selected of them.
                        Codes.EmptyGridCodes.CodeShortDesc = "Code_Stress_AISC36010"
                        Codes.EmptyGridCodes.CodeDesc = "No additional inputs are required for this code."
                        With Codes.EmptyGridCodes.UserInput_Setup
                            ' The With block works on the object returned by UserInput_Setup,
                            ' which is called with no arguments for EmptyGridCodes. Every case in
                            ' both handlers passes the same four numbers to Datagrid_Initialize.
                            .Datagrid_Initialize(dgStress, 100, 400, 120, 75)
                            .Datagrid_Load(dgStress, Units_Form, True, False)
                        End With

                    Case "Code_Stress_STS16"

                        ' Codes with their own input object take CodeName from the stored key and
                        ' CodeDesc from Codes.StressCodeLongDesc, which is read after
                        ' SetStressCodeDetails has run.
                        Codes.Stress_STS16.CodeName = Codes.Stress
                        Codes.Stress_STS16.CodeDesc = Codes.StressCodeLongDesc
                        ' Here UserInput_Setup receives Units_Form, and the same units string is
                        ' passed to Datagrid_Load.
                        With Codes.Stress_STS16.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgStress, 100, 400, 120, 75)
                            .Datagrid_Load(dgStress, Units_Form, True, False)
                        End With

                    Case "Code_Stress_BS4076"

                        Codes.EmptyGridCodes.CodeShortDesc = "Code_Stress_BS4076"
                        Codes.EmptyGridCodes.CodeDesc = "No additional inputs are required for this code."
                        With Codes.EmptyGridCodes.UserInput_Setup
                            .Datagrid_Initialize(dgStress, 100, 400, 120, 75)
                            .Datagrid_Load(dgStress, Units_Form, True, False)
                        End With

                    Case "Code_Stress_CICIND99"

                        Codes.EmptyGridCodes.CodeShortDesc = "Code_Stress_CICIND99"
                        Codes.EmptyGridCodes.CodeDesc = "No additional inputs are required for this code."
                        With Codes.EmptyGridCodes.UserInput_Setup
                            .Datagrid_Initialize(dgStress, 100, 400, 120, 75)
                            .Datagrid_Load(dgStress, Units_Form, True, False)
                        End With

                    Case "Code_Stress_CICIND10"

                        Codes.Stress_CICIND10.CodeName = Codes.Stress
                        Codes.Stress_CICIND10.CodeDesc = Codes.StressCodeLongDesc
                        With Codes.Stress_CICIND10.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgStress, 100, 400, 120, 75)
                            .Datagrid_Load(dgStress, Units_Form, True, False)
                        End With

                    Case "Code_Stress_Indian"

                        Codes.EmptyGridCodes.CodeShortDesc = "Code_Stress_Indian"
                        Codes.EmptyGridCodes.CodeDesc = "No additional inputs are required for this code."
                        With Codes.EmptyGridCodes.UserInput_Setup
                            .Datagrid_Initialize(dgStress, 100, 400, 120, 75)
                            .Datagrid_Load(dgStress, Units_Form, True, False)
                        End With

                    Case "Code_Stress_Euro"

                        Codes.Stress_Euro.CodeName = Codes.Stress
                        Codes.Stress_Euro.CodeDesc = Codes.StressCodeLongDesc
                        With Codes.Stress_Euro.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgStress, 100, 400, 120, 75)
                            .Datagrid_Load(dgStress, Units_Form, True, False)
                        End With

                    Case "Code_Stress_ISO13705"

                        Codes.Stress_ISO13705.CodeName = Codes.Stress
                        Codes.Stress_ISO13705.CodeDesc = Codes.StressCodeLongDesc
                        With Codes.Stress_ISO13705.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgStress, 100, 400, 120, 75)
                            .Datagrid_Load(dgStress, Units_Form, True, False)
                        End With

                        ' dgStress_SelectionChanged deselects only when there are two or more
                        ' rows, so row 0 is also deselected here to cover a one-row grid.
                        If dgStress.Rows.Count > 0 Then
                            dgStress.Rows(0).Selected = False
                        End If

                    Case Else

                        ' No grid is built for an unrecognised key, but lblStressBasis is still
                        ' set from Codes.StressBasis after the Select.
                        dgStress.Rows.Clear()

                End Select

                'Set the Stress Basis Label
                lblStressBasis.Text = Codes.StressBasis

            Else  'IF SELECTED VALUE IS NOTHING THEN CLEAR DATAGRID

                'Clear the Stress Data Grid & Basis Label
                dgStress.Rows.Clear()
                ' Setting DataSource to Nothing after Rows.Clear also detaches any bound source,
                ' leaving the grid fully empty when nothing is selected.
                dgStress.DataSource = Nothing
                lblStressBasis.Text = ""

            End If

            'Set the COLUMN widths on the Data Grid
            SetColumnsWidth()

        Catch ex As Exception

            ' Errors go to frmCustomMessage along with the exception, its message, the project
            ' name and this form as owner.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    ''' <summary>
    ''' Selection changed on the STRESS code datagrid.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub dgStress_SelectionChanged(sender As Object, e As EventArgs) Handles dgStress.SelectionChanged
        ' Keeps the first two rows of dgStress from staying selected after any selection change.
        Try

            ' GoTo ExitCode jumps to the label at the end of the Try block, skipping the
            ' deselection when the grid is Nothing.
            If IsNothing(dgStress) Then GoTo ExitCode
            ' Only rows 0 and 1 are cleared, and only when there are at least two rows. With five
            ' rows, a click on row 3 leaves row 3 selected, while a click on row 0 is undone
            ' straight away.
            If dgStress.Rows.Count >= 2 Then
                dgStress.Rows(1).Selected = False
                dgStress.Rows(0).Selected = False
            End If
ExitCode:

        Catch ex As Exception

            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

#End Region

#Region "cbWind"

    ''' <summary>
    ''' Wind code changed
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub cbWind_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbWind.SelectedValueChanged
        Try

            ' Same load guard as the stress handler, so Codes.Wind is not replaced while the form
            ' is still loading.
            If Me.IsLoading = True Then Exit Sub

            ' A selected value leads to a rebuilt grid. Nothing leads to the clearing branch
            ' below.
            If cbWind.SelectedValue Is Nothing = False Then

                'Clear the Wind Data Grid & Basis Label
                dgWind.Rows.Clear()
                lblWindBasis.Text = ""

                'Set the Wind_Definition and Wind_Basis labels
                Codes.Wind = cbWind.SelectedValue.ToString.Trim

                'Set the Wind Code details
                Codes.SetWindCodeDetails()

                ' Each case assigns CodeName and CodeDesc on its own wind object before asking it
                ' for the grid setup. Unmatched keys go to Case Else.
                Select Case Codes.Wind

                    Case "Code_Wind_ASCE705"

                        ' STS_Basis on the ASCE 7-05 object follows the separately chosen
                        ' standard: True only when MatchStr finds Codes.Standard equal to
                        ' "Code_Std_STS16", so changing the standard later does not update it
                        ' until this code is selected again.
                        If MatchStr(Codes.Standard, "Code_Std_STS16") = True Then
                            Codes.Wind_ASCE705.STS_Basis = True
                        Else
                            Codes.Wind_ASCE705.STS_Basis = False
                        End If
                        Codes.Wind_ASCE705.CodeName = Codes.Wind
                        Codes.Wind_ASCE705.CodeDesc = Codes.WindCodeLongDesc
                        ' The object returned by UserInput_Setup(Units_Form) provides the
                        ' Datagrid_Initialize and Datagrid_Load calls that fill dgWind.
                        With Codes.Wind_ASCE705.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            .Datagrid_Load(dgWind, Units_Form, True, False)
                        End With

                    Case "Code_Wind_ASCE710"

                        Codes.Wind_ASCE710.CodeName = Codes.Wind
                        Codes.Wind_ASCE710.CodeDesc = Codes.WindCodeLongDesc
                        With Codes.Wind_ASCE710.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            .Datagrid_Load(dgWind, Units_Form, True, False)
                        End With

                    Case "Code_Wind_ASCE716"

                        Codes.Wind_ASCE716.CodeName = Codes.Wind
                        Codes.Wind_ASCE716.CodeDesc = Codes.WindCodeLongDesc
                        With Codes.Wind_ASCE716.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            .Datagrid_Load(dgWind, Units_Form, True, False)
                        End With

                    Case "Code_Wind_BS6399"

                        Codes.Wind_BS6399.CodeName = Codes.Wind
                        Codes.Wind_BS6399.CodeDesc = Codes.WindCodeLongDesc
                        With Codes.Wind_BS6399.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            .Datagrid_Load(dgWind, Units_Form, True, False)
                        End With

                    Case "Code_Wind_BSCP3"

                        Codes.Wind_BSCP3.CodeName = Codes.Wind
                        Codes.Wind_BSCP3.CodeDesc = Codes.WindCodeLongDesc
                        ' Code_Wind_BSCP3, Code_Wind_Indian and Code_Wind_Manual call
                        ' UserInput_Setup without Units_Form, though Datagrid_Load still receives
                        ' it.
                        With Codes.Wind_BSCP3.UserInput_Setup()
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            .Datagrid_Load(dgWind, Units_Form, True, False)
                        End With

                    Case "Code_Wind_CICIND99"

                        Codes.Wind_CICIND99.CodeName = Codes.Wind
                        Codes.Wind_CICIND99.CodeDesc = Codes.WindCodeLongDesc
                        With Codes.Wind_CICIND99.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            .Datagrid_Load(dgWind, Units_Form, True, False)
                        End With

                    Case "Code_Wind_CICIND10"

                        Codes.Wind_CICIND10.CodeName = Codes.Wind
                        Codes.Wind_CICIND10.CodeDesc = Codes.WindCodeLongDesc
                        With Codes.Wind_CICIND10.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            ' This grid is loaded with the literal "METRIC" instead of Units_Form,
                            ' so it uses that units string whatever the form's units are.
                            .Datagrid_Load(dgWind, "METRIC", True, False)
                        End With

                    Case "Code_Wind_EURO"

                        Codes.Wind_EURO.CodeName = Codes.Wind
                        Codes.Wind_EURO.CodeDesc = Codes.WindCodeLongDesc
                        With Codes.Wind_EURO.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            .Datagrid_Load(dgWind, Units_Form, True, False)
                        End With
                        ' Uses the same row toggle as dgWind_CellValueChanged. The stored Terrain
                        ' is compared to "Custom" ignoring case; rows 8 and 9 are shown only for a
                        ' custom terrain, and row 10 is made visible in both branches.
                        If Codes.Wind_EURO.Terrain.ToLower.Equals("Custom".ToLower) Then
                            If dgWind.Rows.Count >= 0 Then
                                dgWind.Rows(8).Visible = True
                                dgWind.Rows(9).Visible = True
                                dgWind.Rows(10).Visible = True
                            End If
                        Else
                            If dgWind.Rows.Count >= 0 Then
                                dgWind.Rows(8).Visible = False
                                dgWind.Rows(9).Visible = False
                                dgWind.Rows(10).Visible = True
                            End If
                        End If

                    Case "Code_Wind_Indian"

                        Codes.Wind_Indian.CodeName = Codes.Wind
                        Codes.Wind_Indian.CodeDesc = Codes.WindCodeLongDesc
                        With Codes.Wind_Indian.UserInput_Setup()
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            .Datagrid_Load(dgWind, Units_Form, True, False)
                        End With

                    Case "Code_Wind_NBCC10"

                        Codes.Wind_NBCC10.CodeName = Codes.Wind
                        Codes.Wind_NBCC10.CodeDesc = Codes.WindCodeLongDesc
                        With Codes.Wind_NBCC10.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            .Datagrid_Load(dgWind, Units_Form, True, False)
                        End With

                        ' For both NBCC codes the last grid row is made read-only, but only when
                        ' the grid has more than one row. With 12 rows, row index 11 becomes
                        ' read-only.
                        If dgWind.Rows.Count > 1 Then
                            dgWind.Rows(dgWind.Rows.Count - 1).ReadOnly = True
                        End If

                    Case "Code_Wind_NBCC15"

                        Codes.Wind_NBCC15.CodeName = Codes.Wind
                        Codes.Wind_NBCC15.CodeDesc = Codes.WindCodeLongDesc
                        With Codes.Wind_NBCC15.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            .Datagrid_Load(dgWind, Units_Form, True, False)
                        End With

                        If dgWind.Rows.Count > 1 Then
                            dgWind.Rows(dgWind.Rows.Count - 1).ReadOnly = True
                        End If

                    Case "Code_Wind_UBC97"

                        Codes.Wind_UBC97.CodeName = Codes.Wind
                        Codes.Wind_UBC97.CodeDesc = Codes.WindCodeLongDesc
                        With Codes.Wind_UBC97.UserInput_Setup(Units_Form)
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            .Datagrid_Load(dgWind, Units_Form, True, False)
                        End With

                    Case "Code_Wind_Manual"

                        Codes.Wind_Manual.CodeName = Codes.Wind
                        Codes.Wind_Manual.CodeDesc = Codes.WindCodeLongDesc
                        With Codes.Wind_Manual.UserInput_Setup()
                            .Datagrid_Initialize(dgWind, 100, 400, 120, 75)
                            .Datagrid_Load(dgWind, Units_Form, True, False)
                        End With

                    ' For an unrecognised wind key only the DataSource is detached; the rows
                    ' cleared earlier in this branch stay empty.
                    Case Else

                        dgWind.DataSource = Nothing

                End Select

            Else    'IF SELECTED VALUE IS NOTHING THEN CLEAR DATAGRID

                'Clear the Wind Data Grid & Basis Label
                dgWind.Rows.Clear()
                ' Clears both the unbound rows and any binding, and blanks the basis label, when
                ' no wind code is selected.
                dgWind.DataSource = Nothing
                lblWindBasis.Text = ""

            End If

            'Set the COLUMN widths on the Data Grid
            SetColumnsWidth()

        Catch ex As Exception

            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    ''' <summary>
    ''' Cell clicked on the WIND Codes datagrid
    ''' If the cell is of type DataGridViewButtonCell
    ''' and equals "Orography Factor Co", launches the
    ''' EURO NCCI orography factor form
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="DataGridViewCellEventArgs" /> instance containing the event data.</param>
    Private Sub dgWind_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgWind.CellClick
        ' Opens a helper form when a button cell in dgWind is clicked, chosen by that cell's Tag
        ' value ("H", "Co" or "WM").
        Try

            Dim MyButton As DataGridView

            ' Clicks are ignored while the form loads or while IsOkClick is True, so no helper
            ' form opens during either.
            If Me.IsLoading = True Then Exit Sub
            ' The three Tag checks below are separate If statements, but the tags differ, so each
            ' click opens at most one form.
            If Me.IsOkClick = True Then Exit Sub

            'If the RowIndex != -1 (Occurs when user clicks on Heading)
            If e.RowIndex >= 0 Then

                'Define MyButton as a DataGridView
                MyButton = CType(sender, DataGridView)

                'If the datagrid[cell] is of type DataGridViewButtonCell then
                If TypeOf (dgWind.Item(e.ColumnIndex, e.RowIndex)) Is DataGridViewButtonCell Then

                    'If the button == "H"
                    'Then launch NBCC 2010 commentaries
                    If dgWind.Item(e.ColumnIndex, e.RowIndex).Tag.ToString.Trim.Equals("H") = True Then

                        ' The "H" button shows a fixed explanatory text in a frmInfo window; it
                        ' reads or changes no code data.
                        Dim NBCC2010Commentaries As New frmInfo
                        NBCC2010Commentaries.LaunchForm("NBCC 2010 Commentaries" &
                            "(Part 4 of Section B Figure I-1 indicates that if either H/w >4 **OR**" &
                            "NF<1 Hz then the structure is to follow the dynamic procedure. Since " &
                            "stacks are normally always slender, nearly every stack would meet the " &
                            "H/w >4 criteria and would be require to follow the dynamic procedure. " &
                            "This is futher complicated by 4.1.7.2(1) which states that both H/w>4 " &
                            "**AND** NF<1 Hz require a dynamic procedure. To solve the problem, " &
                            "BribeLor takes the most conservative interpretation, which is that " &
                            "either H/w>4 **OR** NF<1Hz will follow the dynamic procedure, and then " &
                            "if the user selects this override option then it will be required that " &
                            "both H/w>4 **AND** NF<1Hz must be met to follow the dynamic procedure.",
                            "BribeLor")

                    End If

                    'If the button == EURO Orography Factor
                    'Then Launch the Orography Factor Form
                    If dgWind.Item(e.ColumnIndex, e.RowIndex).Tag.ToString.Trim.Equals("Co") = True Then

                        ' The "Co" button passes the Codes.Wind_EURO object, the maximum, minimum
                        ' and adjusted elevations, and the form units to the orography factor
                        ' form.
                        Dim OrographyFactor As New frmOrographyFactor
                        OrographyFactor.LaunchForm(Codes.Wind_EURO, Elev_Max, Elev_Min, Elev_Adj, Units_Form)

                    End If

                    'If the button == "WM"
                    'Then launch Manual Wind Loads Form
                    If dgWind.Item(e.ColumnIndex, e.RowIndex).Tag.ToString.Trim.Equals("WM") = True Then

                        ' The "WM" button passes Codes.Wind_Manual and the same elevation and unit
                        ' values to the manual wind loads form.
                        Dim ManualWindLoads As New frmWindManualLoads
                        ManualWindLoads.LaunchForm(Codes.Wind_Manual, Elev_Max, Elev_Min, Elev_Adj, Units_Form)

                    End If

                End If
            End If

            'Set the COLUMN widths on the Data Grid
            SetColumnsWidth()

        Catch ex As Exception

            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Current cell state changed on the WIND code data grid.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub dgWind_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgWind.CurrentCellDirtyStateChanged
        ' Without this commit, a combo-box change would not raise CellValueChanged until the cell
        ' lost focus, and the custom-terrain rows would not toggle right away.
        Try

            ' End editing on the first click in the cell instead of the default second click
            If dgWind.IsCurrentCellDirty Then
                ' CommitEdit writes the pending value to the cell, which raises CellValueChanged
                ' and so runs dgWind_CellValueChanged straight away.
                dgWind.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If

        Catch ex As Exception

            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Cell value changed on the WIND codes data grid.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="DataGridViewCellEventArgs" /> instance containing the event data.</param>
    Private Sub dgWind_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgWind.CellValueChanged
        Try

            ' Values written to the grid while loading or after OK is clicked are ignored, so the
            ' row toggle reacts only to user edits.
            If Me.IsLoading = True Then Exit Sub
            If Me.IsOkClick = True Then Exit Sub

            ' Grids with fewer than ten rows are ignored, so only wind codes with a grid at least
            ' that long reach the row toggle.
            If dgWind.Rows.Count < 10 Then Exit Sub

            ' Only combo-box cells are considered. Edits to text or button cells just fall through
            ' to the column-width update.
            If TypeOf (dgWind.Item(e.ColumnIndex, e.RowIndex)) Is DataGridViewComboBoxCell Then

                If dgWind.Rows.Count > 7 Then
                    ' Only a change in row index 7 whose cell Tag is "Custom" (ignoring case) acts
                    ' on the rows below it.
                    If e.RowIndex = 7 Then
                        If dgWind.Item(e.ColumnIndex, e.RowIndex).Tag IsNot Nothing Then
                            If dgWind.Item(e.ColumnIndex, e.RowIndex).Tag.ToString.Trim.ToLower.Equals("Custom".ToLower) Then
                                ' Choosing "Custom" shows rows 8 to 10. Any other choice hides
                                ' rows 8 and 9 but keeps row 10 visible, matching the toggle done
                                ' when the EURO code is first loaded.
                                If dgWind.Item(e.ColumnIndex, e.RowIndex).Value.ToString.Trim.ToLower.Equals("Custom".ToLower) Then
                                    If dgWind.Rows.Count >= 0 Then
                                        dgWind.Rows(8).Visible = True
                                        dgWind.Rows(9).Visible = True
                                        dgWind.Rows(10).Visible = True
                                    End If
                                Else
                                    If dgWind.Rows.Count >= 0 Then
                                        dgWind.Rows(8).Visible = False
                                        dgWind.Rows(9).Visible = False
                                        dgWind.Rows(10).Visible = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            End If

            'Set the COLUMN widths on the Data Grid
            SetColumnsWidth()

        Catch ex As Exception

            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Selection changed on the WIND codes datagrid.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub dgWind_SelectionChanged(sender As Object, e As EventArgs) Handles dgWind.SelectionChanged
        ' Same row-0 and row-1 deselection as dgStress_SelectionChanged, applied to the wind grid.
        Try

            ' GoTo ExitCode skips to the label at the end of the Try block when dgWind is Nothing.
            If IsNothing(dgWind) Then GoTo ExitCode
            If dgWind.Rows.Count >= 2 Then
                dgWind.Rows(1).Selected = False
                dgWind.Rows(0).Selected = False
            End If
ExitCode:

        Catch ex As Exception

            ' As in the other handlers, any error is shown through frmCustomMessage instead of
            ' leaving the event handler.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

#End Region

#End Region  'Controls

End Class
