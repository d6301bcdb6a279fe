' Holds the button handlers and grid helpers of the design-codes dialog. On OK it copies the
' combo-box selections into the shared Codes object, reads the live-load grid, and for each
' category (stress, wind, vortex, fatigue, seismic) reads the grid back into the parameter set of
' the selected code, using the form's unit system. Cancel puts back Codes from the FormCodes copy
' and the deflection criteria from DeflCriteria. DataGrid_Initialize builds the four-column
' Parameter/Description/Value/Units layout and the shared cell styles, which Datagrid_Load then
' relies on when it adds one row per user-input item, so a grid must be initialized before it is
' loaded.
Imports MecaLibrary.MecaInput
Imports Tracker_Module
Imports MecaLibrary.Strings
Imports MecaLibrary

Partial Public Class frmDesignCodes
    Inherits System.Windows.Forms.Form

    ' Allow form to control specific data what will impact the Tracker
    ' Class for tracking changes to the UserInput Values for the Form
    '    This is FormControlTracker in the class.

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' If reading any grid throws, the error is shown and the sub exits before Close runs, so
        ' the dialog stays open with the user's entries still in place and can be corrected and
        ' confirmed again.
        Try
            ' Return Standard Code, Wind Code, Fatigue Code, Stress Code, Seismic Code
            If StandardCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(StandardCode) Then
                Codes.Standard = StandardCode
                ' Each combo box's SelectedValue holds the key string, such as
                ' "Code_Wind_ASCE716", that the Select Case blocks below match exactly.
                Codes.Wind = CStr(cbWind.SelectedValue)
                Codes.Vortex = CStr(cbVortex.SelectedValue)
                Codes.Stress = CStr(cbStress.SelectedValue)
                Codes.Fatigue = CStr(cbFatigue.SelectedValue)
                ' Only seismic has a fallback for an empty selection. It stores
                ' "Code_Seismic_None", which matches no case in the seismic dispatch, so no
                ' seismic grid is read.
                If cbSeismic.SelectedValue Is Nothing Then
                    Codes.Seismic = "Code_Seismic_None"
                Else
                    Codes.Seismic = CStr(cbSeismic.SelectedValue)
                End If

            End If


            ' Live Loads
            Codes.LiveLoad.UserInput_GetFromForm(dgLiveLoad, Units_Form)
            ' Stress
            If Not String.IsNullOrEmpty(Codes.Stress) Then
                ' Only the parameter set of the selected stress code is refreshed from dgStress.
                ' The sets of the other stress codes keep their values. Because one grid serves
                ' every stress code, it must be showing the selected code's rows when OK is
                ' pressed.
                Select Case Codes.Stress
                    Case "Code_Stress_STS16"
                        ' ASME STS-1-2016
                        Codes.Stress_STS16.UserInput_GetFromForm(dgStress, Units_Form)
                    Case "Code_Stress_CICIND10"
                        ' CICIND 2010
                        Codes.Stress_CICIND10.UserInput_GetFromForm(dgStress, Units_Form)
                    Case "Code_Stress_ISO13705"
                        ' ISO 13705:2016
                        Codes.Stress_ISO13705.UserInput_GetFromForm(dgStress, Units_Form)
                    Case "Code_Stress_Euro"
                        Codes.Stress_Euro.UserInput_GetFromForm(dgStress, Units_Form)
                    Case "Code_Stress_AISC36010"
                        ' AISC-360-16
                        Codes.Stress_AISC360_16.UserInput_GetFromForm(dgStress, Units_Form)
                    Case Else
                        ' No parameters to save.
                End Select
            End If

            ' Wind Loads
            If Not String.IsNullOrEmpty(Codes.Wind) Then
                ' Wind follows the same pattern on dgWind: one parameter set per wind key, and a
                ' key that is not listed here reads nothing from the grid.
                Select Case Codes.Wind
                    Case "Code_Wind_ASCE705"
                        ' ASCE 705-10
                        Codes.Wind_ASCE705.UserInput_GetFromForm(dgWind, Units_Form)
                    Case "Code_Wind_ASCE710"
                        ' ASCE 705-10
                        Codes.Wind_ASCE710.UserInput_GetFromForm(dgWind, Units_Form)
                    Case "Code_Wind_ASCE716"
                        ' ASCE 705-16
                        Codes.Wind_ASCE716.UserInput_GetFromForm(dgWind, Units_Form)
                    Case "Code_Wind_BS6399"
                        ' BS6399:1997
                        Codes.Wind_BS6399.UserInput_GetFromForm(dgWind, Units_Form)
                    Case "Code_Wind_BSCP3"
                        ' BSCP3 1971
                        Codes.Wind_BSCP3.UserInput_GetFromForm(dgWind, Units_Form)
                    Case "Code_Wind_CICIND99"
                        ' CICIND 99
                        Codes.Wind_CICIND99.UserInput_GetFromForm(dgWind, Units_Form)
                    Case "Code_Wind_CICIND10"
                        ' CICIND 2010
                        Codes.Wind_CICIND10.UserInput_GetFromForm(dgWind, Units_Form)
                    Case "Code_Wind_EURO"
                        ' Eurocode EN1991-1-4:2005
                        Codes.Wind_EURO.UserInput_GetFromForm(dgWind, Units_Form)
                    Case "Code_Wind_Indian"
                        Codes.Wind_Indian.UserInput_GetFromForm(dgWind, Units_Form)
                    Case "Code_Wind_NBCC10"
                        'NBCC 2010
                        Codes.Wind_NBCC10.UserInput_GetFromForm(dgWind, Units_Form)
                    Case "Code_Wind_NBCC15"
                        'NBCC 2015
                        Codes.Wind_NBCC15.UserInput_GetFromForm(dgWind, Units_Form)
                    Case "Code_Wind_UBC97"
                        'UBC 97
                        Codes.Wind_UBC97.UserInput_GetFromForm(dgWind, Units_Form)

                End Select
            End If

            'Vortex
            If Not String.IsNullOrEmpty(Codes.Vortex) Then
                ' Vortex parameters are read from dgVortex into the set matching the selected
                ' vortex key. Other keys fall to Case Else and nothing is read.
                Select Case Codes.Vortex
                    Case "Code_Vortex_BS4076"
                        Codes.Vortex_BS4076.UserInput_GetFromForm(dgVortex, Units_Form)
                    Case "Code_Vortex_CICIND99"
                        Codes.Vortex_CICIND99.UserInput_GetFromForm(dgVortex, Units_Form)
                    Case "Code_Vortex_CICIND10"
                        Codes.Vortex_CICIND10.UserInput_GetFromForm(dgVortex, Units_Form)
                    Case "Code_Vortex_Euro"
                        Codes.Vortex_Euro.UserInput_GetFromForm(dgVortex, Units_Form)
                    Case "Code_Vortex_ISO13705"
                        Codes.Vortex_ISO13705.UserInput_GetFromForm(dgVortex, Units_Form)
                    Case "Code_Vortex_Indian"
                        Codes.Vortex_Indian.UserInput_GetFromForm(dgVortex, Units_Form)
                    Case "Code_Vortex_STS16"
                        Codes.Vortex_STS16.UserInput_GetFromForm(dgVortex, Units_Form)
                    Case Else
                        ' No parameters to save.
                End Select
            End If


            ' Fatigue
            If Not String.IsNullOrEmpty(Codes.Fatigue) Then
                Select Case Codes.Fatigue
                    Case "Code_Fatigue_AISC36010"
                    Case "Code_Fatigue_CICIND99"
                        ' CICIND-99
                        Codes.Fatigue_CICIND99.UserInput_GetFromForm(dgFatigue, Units_Form)
                    Case "Code_Fatigue_CICIND10"
                        ' CICIND-10
                        Codes.Fatigue_CICIND10.UserInput_GetFromForm(dgFatigue, Units_Form)
                    Case "Code_Fatigue_DIN4133"
                        ' DIN 4133 12.1.3
                        Codes.Fatigue_DIN4133.UserInput_GetFromForm(dgFatigue, Units_Form)
                    Case "Code_Fatigue_Euro"
                        ' Eurocode EN 1991-1-4:2005
                        Codes.Fatigue_Euro.UserInput_GetFromForm(dgFatigue, Units_Form)
                End Select
                ' Whenever a fatigue code other than the AISC one is selected, the AISC fatigue
                ' set is cleared. Its values therefore survive only while it is the chosen fatigue
                ' code.
                If Codes.Fatigue <> "Code_Fatigue_AISC36010" Then Codes.Fatigue_AISC36010.Clear()

            End If

            'Seismic
            If Not String.IsNullOrEmpty(Codes.Seismic) Then
                ' Seismic dispatch on dgSeismic. The "Code_Seismic_None" fallback set above, or
                ' any unknown key, reaches Case Else and leaves all seismic sets untouched.
                Select Case Codes.Seismic
                    Case "Code_Seismic_Indian"
                        ' Indian Code 1893-1984
                        Codes.EQ_Indian.UserInput_GetFromForm(dgSeismic, Units_Form)
                    Case "Code_Seismic_UBC"
                        Codes.EQ_UBC.UserInput_GetFromForm(dgSeismic, Units_Form)
                    Case "Code_Seismic_Manual"
                        Codes.EQ_Manual.UserInput_GetFromForm(dgSeismic, Units_Form)
                    Case "Code_Seismic_IBC12"
                        Codes.EQ_IBC12.UserInput_GetFromForm(dgSeismic, Units_Form)
                    Case "Code_Seismic_IBC15"
                        Codes.EQ_IBC15.UserInput_GetFromForm(dgSeismic, Units_Form)
                    Case "Code_Seismic_NBCC10"
                        Codes.EQ_NBCC10.UserInput_GetFromForm(dgSeismic, Units_Form)
                    Case "Code_Seismic_NBCC15"
                        Codes.EQ_NBCC15.UserInput_GetFromForm(dgSeismic, Units_Form)
                    Case "Code_Seismic_Euro"
                        Codes.EQ_Euro.UserInput_GetFromForm(dgSeismic, Units_Form)
                    Case "Code_Seismic_Response"
                        Codes.EQ_Response.UserInput_GetFromForm(dgSeismic, Units_Form)
                    Case Else
                        ' No need to add any code if NONE.
                End Select
            End If

            ' Deflection Values if changed.
            Call Defl_Unload()

            ' Check Any Changes made on the form
            If Not IsDataChanged AndAlso _ControlTracker.IsDirty Then
                ' The flag is only ever raised here, never cleared, so a change recorded before
                ' the dialog opened stays recorded even when the control tracker reports no edits.
                ' It runs after the grids and deflection values are saved, so it reflects the
                ' whole OK pass.
                IsDataChanged = True
            End If

            ' Exit 
            Close()
            Exit Sub

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Exit Sub
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel is set first so the caller can tell the dialog was closed without accepting. The
        ' lines that follow then undo any edits made to Codes while the form was open.
        Cancel = True

        ' Return Original Codes from the Form START
        Codes = Nothing
        ' Codes is replaced by a clone of the saved FormCodes copy rather than by the copy itself.
        ' Later edits to Codes therefore do not reach the object the form was holding.
        Codes = FormCodes.Clone
        ' The deflection criteria are reset to DeflCriteria, which undoes whatever the deflection
        ' controls changed during the session.
        Defl_Criteria = DeflCriteria
        FormCodes = Nothing
        ' Return Original Codes from the Form END

        Close()
    End Sub

    Private Sub btnShapeFac_Click(sender As Object, e As EventArgs) Handles btnShapeFac.Click
        ' Call form to enter in shape factors.
        Try
            Dim ShapeFacForm As New frmShapeFactors
            ' Passes the current shape factors, the maximum and minimum elevations, the elevation
            ' adjustment and the form's unit system to the shape-factor form.
            ShapeFacForm.LaunchForm(Codes.Shape_Factors, Elev_Max, Elev_Min, Elev_Adj, Units_Form)
            Exit Sub

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Exit Sub
        End Try
    End Sub

    Private Sub btnHelp_Vortex_Click(sender As Object, e As EventArgs) Handles btnHelp_Vortex.Click
        Try
            Dim Message As String
            ' The vortex help text is fixed and does not depend on the selected vortex code. It is
            ' built once and then shown in a message box.
            Message = _
                "The code selected does not have any specific guidelines with regard to deflection limitations for vortex shedding.  If the stresses and fatigue stresses are within acceptable limitations, the the stack is acceptable; however, it is our experience that if a stack experiences vibrations due to vortex shedding that it can be quite troublesome to observers.  " &
                "Please make special note of the 'Critical Wind Speed' calcualted by BribeLor.  This represents the wind speed at which the stack can experience vortex shedding.  If this value is low, as is often the case, then that means that the stack can experience vibration on a frequent basis and it will be observed by many.  Ordinary observers will view any vibration as a design flaw and/or risk to public safety, and so for this reason we generally follow a conservative limit of [0.05 x Stack Top OD] in order to take a conservative approach. For more educational informatin and a video explaining vortex shedding please visit www.stackdesign.example/vortex-Shedding.html "


            Select Case Codes.Vortex
                Case "Code_Vortex_STS16"
                Case Else
            End Select

            ' MsgBox is modal, so the handler waits here until the user dismisses the message.
            MsgBox(Message)
            Exit Sub

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Exit Sub
        End Try
    End Sub

    Private Sub btnHelp_Static_Click(sender As Object, e As EventArgs) Handles btnHelp_Static.Click
        Try
            Dim Message As String

            ' This general static-deflection text is the default, and it is shown for every stress
            ' code except the one replaced below.
            Message = "The code selected provides no specific limiation on deflection, as long as the stresses are within acceptable limits.  " &
                "It is recommended that the P-delta effect be considered (Checking Non-linear Analysis when performing analysis) when deflections are large.  " &
                "Generally when the Valretro Standard Deflection limits are followed (Self Supported = Ht/133 and Guyed = Ht / 100) then P-Delta effects are not a problem.  "

            Select Case Codes.Stress

                ' When the stress code is STS16, the general message is overwritten with text
                ' specific to that standard's deflection rules.
                Case "Code_Stress_STS16"
                    Message = "ASME STS-1 states the following 'The maximum deflection under the static design loading shall be calculated, and the foundation rotation or movement shall be considered in evaluating deflection.  " &
                        "There is no practical limit placed on the maximum deflection a stack can experience; however, for large deflections, the resulting secondary stresses caused by P-Delta should be considered.  The calcualted maximum deflection shall also be considered in evaluating the suitability of equipment anchored to the stack.'  " &
                        "BribeLor will consider the PDelta effects if the non-linear analysis is performed. " &
                        "In our experience, if the Standard values (Ht/133 for self and Ht/100 for guyed) are followed, then there generally are not any P-Delta issues; however, and experienced designer could justifying using a lessor limit or no limit at all as allowed by the ASME STS-1 standard. "
                Case Else
            End Select

            MsgBox(Message)
            Exit Sub

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Exit Sub
        End Try

    End Sub

    Private Sub btnWindConversion_Click(sender As Object, e As EventArgs) Handles btnWindConversion.Click
        Try
            Dim FormConvert As New frmWindConversion
            ' Show opens the conversion form modelessly, so the handler returns at once and both
            ' forms stay usable together.
            FormConvert.Show()

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Clears every column and rebuilds four in a fixed order: Parameter (0), Description (1),
    ''' Value (2), Units (3). Datagrid_Load writes cells by these indexes, so the order must not
    ''' change. The default widths are 70, 250, 110 and 50 pixels.
    ''' </summary>
    Public Sub DataGrid_Initialize(DG As DataGridView, Optional Width_Param As Integer = 70, Optional Width_Desc As Integer = 250, Optional Width_Value As Integer = 110, Optional Width_Units As Integer = 50)
        ' Initialize the Flags for the output window.
        Try
            With DG
                .Columns.Clear()

                ' Sets the shared CellReadOnly, CellWrite and CellTitle styles on every call.
                ' Datagrid_Load reads CellTitle's colors for title rows, so it depends on this
                ' having run first.
                CellReadOnly.ForeColor = Color.Black
                CellReadOnly.BackColor = Color.White
                CellWrite.ForeColor = Color.Blue
                CellWrite.BackColor = Color.White
                CellTitle.ForeColor = Color.Red
                CellTitle.BackColor = Color.LightGreen

                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                ' EditOnEnter starts editing as soon as a cell is entered, so a click on a Value
                ' cell goes straight into edit mode.
                .EditMode = DataGridViewEditMode.EditOnEnter

                Dim ColNumber As Integer

                ' Add Parameter Column
                ColNumber = .Columns.Add("Parameter", "Parameter")
                .Columns(ColNumber).Width = Width_Param
                .Columns(ColNumber).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(ColNumber).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(ColNumber).DefaultCellStyle.BackColor = CellReadOnly.BackColor
                .Columns(ColNumber).DefaultCellStyle.ForeColor = CellReadOnly.ForeColor
                ' Parameter and Description are display-only columns, shown black on white.
                .Columns(ColNumber).ReadOnly = True

                ' Add Description Column
                ColNumber = .Columns.Add("Description", "Description")
                .Columns(ColNumber).Width = Width_Desc
                .Columns(ColNumber).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(ColNumber).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(ColNumber).DefaultCellStyle.BackColor = CellReadOnly.BackColor
                .Columns(ColNumber).DefaultCellStyle.ForeColor = CellReadOnly.ForeColor
                .Columns(ColNumber).ReadOnly = True

                ' Add Value Column
                ColNumber = .Columns.Add("Value", "Value")
                .Columns(ColNumber).Width = Width_Value
                .Columns(ColNumber).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(ColNumber).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(ColNumber).DefaultCellStyle.BackColor = CellWrite.BackColor
                .Columns(ColNumber).DefaultCellStyle.ForeColor = CellWrite.ForeColor
                ' Value is the only editable column, and its blue text marks it as the place where
                ' the user types input.
                .Columns(ColNumber).ReadOnly = False

                ' Add Units Column
                ColNumber = .Columns.Add("Units", "Units")
                .Columns(ColNumber).Width = Width_Units
                .Columns(ColNumber).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(ColNumber).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(ColNumber).DefaultCellStyle.BackColor = CellReadOnly.BackColor

            End With

            Exit Sub

        Catch ex As Exception
            ' Errors are rethrown so that the handler of the calling button reports them.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Clears all rows and then adds one row per item in UserInput, in collection order. Each
    ''' item's entry type decides which cells are filled and whether a cell is swapped for a button,
    ''' checkbox or combo cell. Value and units text are converted for the given unit system. An
    ''' empty collection leaves the grid with no rows.
    ''' </summary>
    Public Sub Datagrid_Load(ByRef dgv As DataGridView, units As String, UserInput As clsUserInputCollection)
        Try
            dgv.SelectAll()
            dgv.Rows.Clear()

            Dim ButtonCell As DataGridViewButtonCell
            Dim CheckBoxCell As DataGridViewCheckBoxCell
            Dim i As Integer

            For i = 0 To UserInput.Count - 1
                With dgv
                    ' Add Row at End of List
                    Dim RowNew As Integer
                    .Rows.Add()
                    RowNew = .Rows.Count - 1

                    ' Display Tool Tip over all fields in the row
                    For iCell As Integer = 0 To .Rows(RowNew).Cells.Count - 1
                        ' Every cell in the row gets the item's tooltip, so hovering anywhere on
                        ' the row shows the same help.
                        .Rows(RowNew).Cells(iCell).ToolTipText = UserInput(i).GetToolTip
                    Next
                    ' Hide and Move Display for Cells that are Not Used
                    Select Case UserInput(i).GetEntryType
                        ' Plain value types fill all four cells. The Value cell shows the item's
                        ' value as a string converted for the unit system, and the Units cell
                        ' shows the matching unit label.
                        Case "SINGLE", "DOUBLE", "INTEGER", "STRING"
                            .Rows(RowNew).Cells(0).Value = UserInput(i).GetParameter
                            .Rows(RowNew).Cells(1).Value = UserInput(i).GetDescription
                            .Rows(RowNew).Cells(2).Value = UserInput(i).SendStrToDGV(units)
                            .Rows(RowNew).Cells(3).Value = UserInput(i).GetUnits(units)
                        ' Title rows show only the description, in CellTitle's red on light green,
                        ' and the whole row is marked read-only.
                        Case "TITLE"
                            .Rows(RowNew).Cells(1).Value = UserInput(i).GetDescription
                            .Rows(RowNew).DefaultCellStyle.BackColor = CellTitle.BackColor
                            .Rows(RowNew).DefaultCellStyle.ForeColor = CellTitle.ForeColor
                            .Rows(RowNew).ReadOnly = True
                        ' For a button entry, the Description cell is swapped for a button cell
                        ' whose caption is the item's description. The Value and Units cells are
                        ' filled as for plain entries.
                        Case "BUTTON"
                            .Rows(RowNew).Cells(0).Value = UserInput(i).GetParameter
                            ButtonCell = New DataGridViewButtonCell
                                .Rows(RowNew).Cells(1) = ButtonCell
                                ' Mono inserts a cell set by index before the old one; the old one is dropped.
                                If .Rows(RowNew).Cells.Count > .ColumnCount Then .Rows(RowNew).Cells.Remove(.Rows(RowNew).Cells(2))
                                .Rows(RowNew).Cells(1).Value = UserInput(i).GetDescription
                            ButtonCell = Nothing
                            .Rows(RowNew).Cells(2).Value = UserInput(i).SendStrToDGV(units)
                            .Rows(RowNew).Cells(3).Value = UserInput(i).GetUnits(units)
                        ' For a checkbox entry, the Value cell is swapped for a checkbox cell, and
                        ' the string from SendStrToDGV becomes its value.
                        Case "CHECKBOX"
                            .Rows(RowNew).Cells(0).Value = UserInput(i).GetParameter
                            .Rows(RowNew).Cells(1).Value = UserInput(i).GetDescription
                            CheckBoxCell = New DataGridViewCheckBoxCell
                                .Rows(RowNew).Cells(2) = CheckBoxCell
                                If .Rows(RowNew).Cells.Count > .ColumnCount Then .Rows(RowNew).Cells.Remove(.Rows(RowNew).Cells(3))
                                .Rows(RowNew).Cells(2).Value = UserInput(i).SendStrToDGV(units)
                            CheckBoxCell = Nothing
                            .Rows(RowNew).Cells(3).Value = UserInput(i).GetUnits(units)
                        Case "DROPDOWN"
                            .Rows(RowNew).Cells(0).Value = UserInput(i).GetParameter
                            .Rows(RowNew).Cells(1).Value = UserInput(i).GetDescription
                            ' A combo cell is built only when the item has list entries. With an
                            ' empty list, the ordinary text cell stays and simply shows the value
                            ' as text.
                            If UserInput(i).GetDropDownList.Count > 0 Then
                                Dim DropDownCell As New DataGridViewComboBoxCell
                                ' Add Count Items to the ComboBox.  Add Each of them.
                                Dim j As Integer
                                For j = 0 To UserInput(i).GetDropDownList.Count() - 1
                                    DropDownCell.Items.Add(UserInput(i).GetDropDownList()(j))
                                Next
                                .Rows(RowNew).Cells(2) = DropDownCell
                                If .Rows(RowNew).Cells.Count > .ColumnCount Then .Rows(RowNew).Cells.Remove(.Rows(RowNew).Cells(3))
                            End If
                            .Rows(RowNew).Cells(2).Value = UserInput(i).SendStrToDGV(units)
                            ' The Value cell's ValueType is taken from the runtime type of the
                            ' value string, so the cell's value type follows whatever SendStrToDGV
                            ' returns.
                            .Rows(RowNew).Cells(2).ValueType = UserInput(i).SendStrToDGV(units).GetType
                            CheckBoxCell = Nothing
                            .Rows(RowNew).Cells(3).Value = UserInput(i).GetUnits(units)

                    End Select

                    ' Make All Text Entered ReadOnly if not A Data Entry Field
                    .Rows(RowNew).Cells(0).ReadOnly = True
                    .Rows(RowNew).Cells(1).ReadOnly = True
                    ' Whatever the entry type, after the type-specific setup cells 0, 1 and 3 of
                    ' every row are read-only and cell 2 is editable, so column 2 is where all
                    ' user input is entered.
                    .Rows(RowNew).Cells(2).ReadOnly = False
                    .Rows(RowNew).Cells(3).ReadOnly = True

                    ' Do Not Allow New Rows to be Added to Grid.
                    .AllowUserToAddRows = False

                End With
            Next i
            ' Repaints the grid once after all rows are added, so the swapped button, checkbox and
            ' combo cells are drawn with their new values.
            dgv.Refresh()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
