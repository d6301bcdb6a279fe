' Handles events for three grids on the design-codes dialog: fatigue, seismic and live load. The
' fatigue and seismic click handlers compare a button cell's Tag with the selected code key plus a
' fixed suffix, then open a modal detail form with that code's settings object from Codes and the
' elevation and unit values. Changing the seismic combo writes the chosen key into Codes, calls
' SetSeismicCodeDetails, then rebuilds dgSeismic from the matching code object's UserInput_Setup.
' Every handler reports exceptions through frmCustomMessage, and the click, combo and value-change
' handlers finish with SetColumnsWidth.
Option Explicit On

Partial Public Class frmDesignCodes
    Inherits System.Windows.Forms.Form

#Region "Fatigue Grid Code"

    ''' <summary>
    ''' Opens a detail form for a clicked fatigue button cell. The Tag is trimmed and lowercased,
    ''' then compared with the lowercased key plus suffix. For example, with key "K", only a Tag
    ''' reading "kFatigueCategory" in any case opens the AISC form. A button cell whose Tag is
    ''' Nothing throws on ToString, and the Catch reports it.
    ''' </summary>
    Private Sub dgFatigue_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgFatigue.CellClick
        Try
            ' Clicks are ignored while IsLoading or IsOkClick is set, so no detail form opens in
            ' those states.
            If IsLoading = True Or IsOkClick = True Then Exit Sub
            ' A click on the column header row arrives with RowIndex -1, so it is skipped here.
            If e.RowIndex < 0 Then Exit Sub

            If TypeOf (dgFatigue.Item(e.ColumnIndex, e.RowIndex)) Is DataGridViewButtonCell Then

                ' The help test uses Codes.Fatigue, while the category tests below use
                ' cbFatigue.SelectedValue. The tests are separate Ifs, not ElseIf, so every
                ' matching test runs in turn.
                If dgFatigue.Item(e.ColumnIndex, e.RowIndex).Tag.ToString.Trim.ToLower.Equals(Codes.Fatigue.ToLower & "Category Help".ToLower) Then
                    Dim ofrmCatMenu As New frmInfo
                    Call ofrmCatMenu.ShowDialog()
                End If

                ' The form receives Codes.Fatigue_AISC36010 together with the elevation range and
                ' units, so anything it changes is reached through that object.
                If dgFatigue.Item(e.ColumnIndex, e.RowIndex).Tag.ToString.Trim.ToLower.Equals(cbFatigue.SelectedValue.ToLower & "FatigueCategory".ToLower) Then
                    Dim ofrmFatigueAISC36010 As New frmFatigueAISC36010

                    With Codes
                        Call ofrmFatigueAISC36010.LaunchForm(.Fatigue_AISC36010, Elev_Max, Elev_Min, Elev_Adj, Units_Form)
                    End With

                End If

                ' The Euro form gets only the FatCat_Col member of Codes.Fatigue_Euro, not the
                ' whole fatigue object.
                If dgFatigue.Item(e.ColumnIndex, e.RowIndex).Tag.ToString.Trim.ToLower.Equals(cbFatigue.SelectedValue.ToLower & "EuroCategory".ToLower) Then
                    Dim offrmEuroCatStack As New frmEuroCategoryForStack

                    Call offrmEuroCatStack.LaunchForm(Codes.Fatigue_Euro.FatCat_Col, Elev_Max, Elev_Min, Elev_Adj, Units_Form)

                End If

                ' A Tag ending in "CICINDCategory" opens the stack category form on
                ' Codes.Fatigue_CICIND10.
                If dgFatigue.Item(e.ColumnIndex, e.RowIndex).Tag.ToString.Trim.ToLower.Equals(cbFatigue.SelectedValue.ToLower & "CICINDCategory".ToLower) Then
                    Dim offrmCatStack As New frmCategoryForStack

                    Call offrmCatStack.LaunchForm(Codes.Fatigue_CICIND10, Elev_Max, Elev_Min, Elev_Adj, Units_Form)

                End If
            End If

            ' Column widths are recomputed after every click that is not filtered out above,
            ' whether or not a form opened.
            Call SetColumnsWidth()
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Whenever the selection changes, rows 0 and 1 are deselected so neither of the first two rows
    ''' stays highlighted.
    ''' </summary>
    Private Sub dgFatigue_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgFatigue.SelectionChanged
        Try
            If IsNothing(dgFatigue) Then Exit Sub
            ' With fewer than two rows, Rows(1) does not exist, so the handler exits before
            ' indexing it.
            If dgFatigue.Rows.Count < 2 Then Exit Sub 'err checking 

            dgFatigue.Rows(1).Selected = False
            dgFatigue.Rows(0).Selected = False
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

#End Region

#Region "Seismic Grid Code"

    ''' <summary>
    ''' Rebuilds the seismic grid for the newly chosen code. Only IsLoading is checked here, not
    ''' IsOkClick.
    ''' </summary>
    Private Sub cbSeismic_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbSeismic.SelectedIndexChanged
        Try
            If IsLoading = True Then Exit Sub
            If cbSeismic.SelectedValue Is Nothing = False Then

                ' The display text becomes the short description, and SelectedValue becomes the
                ' key that drives the Select Case below.
                Codes.SeismicCodeShortDesc = cbSeismic.Text.Trim
                Codes.Seismic = cbSeismic.SelectedValue.ToString.Trim
                ' The old rows and basis label are cleared first, so a code that adds no rows
                ' leaves the grid empty. SetSeismicCodeDetails runs before SeismicCodeLongDesc and
                ' SeismicBasis are read below.
                dgSeismic.Rows.Clear()
                lblSeismicBasis.Text = ""
                Call Codes.SetSeismicCodeDetails()

                ' Each case copies the key and long description onto its own code object, then
                ' sizes dgSeismic with the same four values (100, 400, 120, 75) and loads it. The
                ' UBC and NBCC cases call UserInput_Setup without Units_Form. A key that matches
                ' no case leaves the grid empty, but the basis label is still set.
                Select Case Codes.Seismic
                    Case "Code_Seismic_Indian"
                        Codes.EQ_Indian.CodeName = Codes.Seismic
                        Codes.EQ_Indian.CodeDesc = Codes.SeismicCodeLongDesc
                        With Codes.EQ_Indian.UserInput_Setup(Units_Form)
                            Call .Datagrid_Initialize(dgSeismic, 100, 400, 120, 75)
                            Call .Datagrid_Load(dgSeismic, Units_Form, True, False)
                        End With

                    Case "Code_Seismic_UBC"
                        Codes.EQ_UBC.CodeName = Codes.Seismic
                        Codes.EQ_UBC.CodeDesc = Codes.SeismicCodeLongDesc
                        With Codes.EQ_UBC.UserInput_Setup
                            Call .Datagrid_Initialize(dgSeismic, 100, 400, 120, 75)
                            Call .Datagrid_Load(dgSeismic, Units_Form, True, False)
                        End With

                    Case "Code_Seismic_Manual"
                        Codes.EQ_Manual.CodeName = Codes.Seismic
                        Codes.EQ_Manual.CodeDesc = Codes.SeismicCodeLongDesc
                        With Codes.EQ_Manual.UserInput_Setup(Units_Form)
                            Call .Datagrid_Initialize(dgSeismic, 100, 400, 120, 75)
                            Call .Datagrid_Load(dgSeismic, Units_Form, True, False)
                        End With

                    Case "Code_Seismic_IBC12"
                        Codes.EQ_IBC12.CodeName = Codes.Seismic
                        Codes.EQ_IBC12.CodeDesc = Codes.SeismicCodeLongDesc
                        With Codes.EQ_IBC12.UserInput_Setup(Units_Form)
                            Call .Datagrid_Initialize(dgSeismic, 100, 400, 120, 75)
                            Call .Datagrid_Load(dgSeismic, Units_Form, True, False)
                        End With

                    Case "Code_Seismic_IBC15"
                        Codes.EQ_IBC15.CodeName = Codes.Seismic
                        Codes.EQ_IBC15.CodeDesc = Codes.SeismicCodeLongDesc
                        With Codes.EQ_IBC15.UserInput_Setup(Units_Form)
                            Call .Datagrid_Initialize(dgSeismic, 100, 400, 120, 75)
                            Call .Datagrid_Load(dgSeismic, Units_Form, True, False)
                        End With

                    Case "Code_Seismic_Response"
                        Codes.EQ_Response.CodeName = Codes.Seismic
                        Codes.EQ_Response.CodeDesc = Codes.SeismicCodeLongDesc
                        With Codes.EQ_Response.UserInput_Setup(Units_Form)
                            Call .Datagrid_Initialize(dgSeismic, 100, 400, 120, 75)
                            Call .Datagrid_Load(dgSeismic, Units_Form, True, False)
                        End With

                    Case "Code_Seismic_NBCC10"
                        Codes.EQ_NBCC10.CodeName = Codes.Seismic
                        Codes.EQ_NBCC10.CodeDesc = Codes.SeismicCodeLongDesc
                        With Codes.EQ_NBCC10.UserInput_Setup
                            Call .Datagrid_Initialize(dgSeismic, 100, 400, 120, 75)
                            Call .Datagrid_Load(dgSeismic, Units_Form, True, False)
                        End With
                        ' After loading, the NBCC10, NBCC15 and Euro cases deselect the first row
                        ' when one exists.
                        If dgSeismic.Rows.Count > 0 Then dgSeismic.Rows(0).Selected = False
                    Case "Code_Seismic_NBCC15"
                        Codes.EQ_NBCC15.CodeName = Codes.Seismic
                        Codes.EQ_NBCC15.CodeDesc = Codes.SeismicCodeLongDesc
                        With Codes.EQ_NBCC15.UserInput_Setup
                            Call .Datagrid_Initialize(dgSeismic, 100, 400, 120, 75)
                            Call .Datagrid_Load(dgSeismic, Units_Form, True, False)
                        End With
                        If dgSeismic.Rows.Count > 0 Then dgSeismic.Rows(0).Selected = False
                    Case "Code_Seismic_Euro"
                        Codes.EQ_Euro.CodeName = Codes.Seismic
                        Codes.EQ_Euro.CodeDesc = Codes.SeismicCodeLongDesc
                        With Codes.EQ_Euro.UserInput_Setup(Units_Form)
                            Call .Datagrid_Initialize(dgSeismic, 100, 400, 120, 75)
                            Call .Datagrid_Load(dgSeismic, Units_Form, True, False)
                        End With
                        If dgSeismic.Rows.Count > 0 Then dgSeismic.Rows(0).Selected = False
                    ' The None case fills EmptyGridCodes with a fixed short description and
                    ' message, so the grid still shows one explanatory entry instead of being
                    ' blank.
                    Case "Code_Seismic_None"
                        Codes.EmptyGridCodes.CodeShortDesc = "Code_Seismic_None"
                        Codes.EmptyGridCodes.CodeDesc = "No Seismic Code is Entered."
                        With Codes.EmptyGridCodes.UserInput_Setup()
                            Call .Datagrid_Initialize(dgSeismic, 100, 400, 120, 75)
                            Call .Datagrid_Load(dgSeismic, Units_Form, True, False)
                        End With
                End Select

                ' SeismicBasis is read after the grid load, so it reflects the
                ' SetSeismicCodeDetails call for the current key.
                lblSeismicBasis.Text = Codes.SeismicBasis
            Else
                ' With no selected value, the rows are cleared, the DataSource is detached and the
                ' label is blanked.
                dgSeismic.Rows.Clear()
                dgSeismic.DataSource = Nothing
                lblSeismicBasis.Text = ""
            End If

            Call SetColumnsWidth()
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

#End Region

#Region "dgSeismic Code"
#Region "Cell Click Code"
    ''' <summary>
    ''' Opens the EQ response form for a clicked button cell. With key "Code_Seismic_Response", the
    ''' Tag must read "code_seismic_responseeqres" after trimming and lowercasing. The form edits
    ''' Codes.EQ_Response in the current units.
    ''' </summary>
    Private Sub dgSeismic_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSeismic.CellClick
        Try
            If IsLoading = True Or IsOkClick = True Then Exit Sub
            If e.RowIndex >= 0 Then

                Dim DGV As DataGridView = DirectCast(sender, DataGridView)

                If TypeOf (dgSeismic.Item(e.ColumnIndex, e.RowIndex)) Is DataGridViewButtonCell Then
                    If dgSeismic.Item(e.ColumnIndex, e.RowIndex).Tag.ToString.Trim.ToLower.Equals(Codes.Seismic.ToLower & "EQRes".ToLower) Then
                        Dim ofrmEQResponse As New frmEQResponse

                        With Codes
                            Call ofrmEQResponse.LaunchForm(.EQ_Response, Units_Form)

                        End With

                    End If
                End If
            End If

            Call SetColumnsWidth()
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
#End Region

#Region "Selection of Cells Code"
    ''' <summary>
    ''' Commits each edit as soon as the cell turns dirty, so a combo-box choice raises
    ''' CellValueChanged right away instead of when focus leaves the cell.
    ''' </summary>
    Private Sub dgSeismic_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles dgSeismic.CurrentCellDirtyStateChanged
        Try
            If dgSeismic.IsCurrentCellDirty = True Then dgSeismic.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Applies the Zone rule. It acts only when the changed cell is a combo box in row index 1, the
    ''' grid has more than two rows, and the cell's Tag equals the key plus "Zone". A value of "4"
    ''' unlocks rows 5 and 6, and any other value locks them again.
    ''' </summary>
    Private Sub dgSeismic_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSeismic.CellValueChanged
        Try
            If IsLoading = True Or IsOkClick = True Then Exit Sub
            If TypeOf (dgSeismic.Item(e.ColumnIndex, e.RowIndex)) Is DataGridViewComboBoxCell Then

                If dgSeismic.Rows.Count > 2 AndAlso e.RowIndex = 1 Then
                    ' A combo cell with no Tag is passed over rather than tested.
                    If dgSeismic.Item(e.ColumnIndex, e.RowIndex).Tag Is Nothing = False Then
                        If dgSeismic.Item(e.ColumnIndex, e.RowIndex).Tag.ToString.Trim.ToLower.Equals(Codes.Seismic.ToLower & "Zone".ToLower) Then
                            'For that selected zone, make the last 2 rows as editable
                            If dgSeismic.Item(e.ColumnIndex, e.RowIndex).Value.ToString.Trim.ToLower.Equals("4".ToLower) Then
                                dgSeismic.Rows(5).ReadOnly = False
                                dgSeismic.Rows(6).ReadOnly = False
                            Else
                                dgSeismic.Rows(5).ReadOnly = True
                                dgSeismic.Rows(6).ReadOnly = True
                            End If
                        End If
                    End If
                End If

            End If

            ' Widths are refreshed after every value change, including those that no Zone rule
            ' touched.
            Call SetColumnsWidth()
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

#End Region

#Region "Row Selection Code"
    ''' <summary>
    ''' Uses the same deselection rule as the fatigue grid: rows 0 and 1 are cleared after every
    ''' selection change once at least two rows exist.
    ''' </summary>
    Private Sub dgSeismic_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgSeismic.SelectionChanged
        Try
            If IsNothing(dgSeismic) Then Exit Sub
            If dgSeismic.Rows.Count < 2 Then Exit Sub 'err checking

            dgSeismic.Rows(1).Selected = False
            dgSeismic.Rows(0).Selected = False
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

#End Region

#End Region

#Region "Live Load Grid Code"

    ''' <summary>
    ''' The live load grid follows the same rule, keeping its first two rows unselected whenever the
    ''' selection changes.
    ''' </summary>
    Private Sub dgLiveLoad_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgLiveLoad.SelectionChanged
        Try
            If IsNothing(dgLiveLoad) Then Exit Sub
            If dgLiveLoad.Rows.Count < 2 Then Exit Sub 'err checking 

            dgLiveLoad.Rows(1).Selected = False
            dgLiveLoad.Rows(0).Selected = False
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

#End Region
End Class
