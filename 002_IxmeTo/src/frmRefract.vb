' A modal dialog for editing a list of refractory entries in a grid. LaunchForm stores the
' caller's collection, the elevation limits, the elevation offset and the unit system, then shows
' the dialog. The Load handler fills the grid from the collection, adding Elev_Adj to every
' elevation shown. OK calls AddToCollection, which rebuilds the same collection from the grid
' rows, removing the offset and checking each elevation against Elev_Min and Elev_Max. IsLoading
' keeps CellValueChanged quiet while the grid is filled, and a FormControlTracker snapshot decides
' whether IsDataChanged is set.
Imports MecaLibrary
Public Class frmRefract
    ''' <summary>
    ''' Replaced in LaunchForm by the caller's collection object, so edits made in AddToCollection
    ''' land in that caller's collection.
    ''' </summary>
    Private Form_Refractory_Col As New clsRefractory_Collection
    Private Units_Form As String
    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    Public Elev_Adj As Double = 0
    Private StackOD As Double
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' Set only by the Cancel button; the caller can read it after ShowDialog returns.
    ''' </summary>
    Public Cancel As Boolean = False
    ''' <summary>
    ''' Created in Load only while IsDataChanged is false, so it can be Nothing when the OK handler
    ''' runs.
    ''' </summary>
    Private _ControlTracker As FormControlTracker

    Public Sub LaunchForm(ByRef _Refractory_Col As clsRefractory_Collection, ByVal _ElevMax As Double, _
                          ByVal _ElevMin As Double, ByVal _ElevAdj As Double, ByVal _Units As String)


        Units_Form = _Units
        Form_Refractory_Col = _Refractory_Col
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj

        ' Every field above must already be set here, because the Load handler fired by ShowDialog
        ' reads them to build the grid.
        Me.ShowDialog()

    End Sub

    Private Sub AddToCollection()
        Try
            ' The collection is rebuilt from scratch out of the grid rows, so rows the user
            ' deleted disappear from it.
            Form_Refractory_Col.Clear()

            ' NullValue only changes how empty cells are displayed; the loop below writes the same
            ' defaults into the cells themselves.
            dgvRefactoryList.Columns("Bot_Elev").DefaultCellStyle.NullValue = Elev_Min
            dgvRefactoryList.Columns("Top_Elev").DefaultCellStyle.NullValue = Elev_Max
            dgvRefactoryList.Columns("Thickness").DefaultCellStyle.NullValue = 2
            dgvRefactoryList.Columns("Density").DefaultCellStyle.NullValue = 11
            dgvRefactoryList.Columns("Location1").DefaultCellStyle.NullValue = "Internal"
            dgvRefactoryList.Columns("Support").DefaultCellStyle.NullValue = "Linear"

            With dgvRefactoryList
                ' With zero rows the loop is skipped, leaving the collection empty before the form
                ' closes.
                Dim acols As Integer = .RowCount - 1
                ' Static, so the values outlive each call, but both are overwritten on every pass
                ' before they are read.
                Static cp, cq As Double

                For colcount As Integer = 0 To acols

                    ' Each blank cell gets its default written back into the grid, so the user
                    ' sees what was assumed if validation stops the save.
                    If (.Item("Bot_Elev", colcount).Value Is Nothing) Then
                        .Item("Bot_Elev", colcount).Value = Elev_Min
                    End If

                    If (.Item("Top_Elev", colcount).Value Is Nothing) Then
                        .Item("Top_Elev", colcount).Value = Elev_Max
                    End If

                    If (.Item("Thickness", colcount).Value Is Nothing) Then
                        .Item("Thickness", colcount).Value = 2
                    End If

                    If (.Item("Density", colcount).Value Is Nothing) Then
                        .Item("Density", colcount).Value = 11
                    End If

                    If (.Item("Location1", colcount).Value Is Nothing) Then
                        .Item("Location1", colcount).Value = "Internal"
                    End If

                    If (.Item("Support", colcount).Value Is Nothing) Then
                        .Item("Support", colcount).Value = "Linear"
                    End If

                    If (.Item("Support_Level", colcount).Value Is Nothing) Then
                        .Item("Support_Level", colcount).Value = "0"
                    End If

                    'Convert elevations to values without Elev_Adj 
                    'Get Cp
                    cp = MecaUnits.Unit_Elev.GetValFromForm(CStr(.Item("Top_Elev", colcount).Value), Units_Form, False) - Elev_Adj
                    ' The grid shows elevations with Elev_Adj added, so subtracting it gives
                    ' stack-relative values that can be compared with Elev_Min and Elev_Max. For
                    ' example, with Elev_Adj 100 an entry of 110 gives 10.
                    cq = MecaUnits.Unit_Elev.GetValFromForm(CStr(.Item("Bot_Elev", colcount).Value), Units_Form, False) - Elev_Adj

                    ' Built from the raw cell text plus the unit label, so error messages echo
                    ' exactly what the user typed.
                    Dim cpStr As String = .Item("Top_Elev", colcount).Value.ToString & _
                        " " & MecaUnits.Unit_Elev.UnitStr(Units_Form)
                    Dim cqStr As String = .Item("Bot_Elev", colcount).Value.ToString & _
                     " " & MecaUnits.Unit_Elev.UnitStr(Units_Form)

                    'Check Values
                    If MecaFunctions.ElevMatch(CSng(cp), CSng(Elev_Max)) Then
                        cp = Elev_Max
                    End If
                    If MecaFunctions.ElevMatch(CSng(cp), CSng(Elev_Min)) Then
                        cp = Elev_Min
                    End If
                    If cp > Elev_Max Then
                        ' The limit is shown with Elev_Adj added back, in the same frame the user
                        ' typed in.
                        Dim tempStr As String = MecaUnits.Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & cpStr & " > " & tempStr & ", which is not allowed.  Please revise Elevation.")
                        ' Leaving here skips Me.Close, so the dialog stays open for correction.
                        ' Rows before this one are already in the collection.
                        Exit Sub
                    End If
                    If cp < Elev_Min Then
                        Dim tempStr As String = MecaUnits.Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & cpStr & " < " & tempStr & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If
                    If MecaFunctions.ElevMatch(CSng(cq), CSng(Elev_Max)) Then
                        cq = Elev_Max
                    End If
                    If MecaFunctions.ElevMatch(CSng(cq), CSng(Elev_Min)) Then
                        cq = Elev_Min
                    End If
                    If cq > Elev_Max Then
                        Dim tempStr As String = MecaUnits.Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & cqStr & " > " & tempStr & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If
                    If cq < Elev_Min Then
                        Dim tempStr As String = MecaUnits.Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & cqStr & " < " & tempStr & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If
                    ' With a top of 5 and a bottom of 5 the row is rejected. A top of 0 or below
                    ' skips this check entirely.
                    If cp <= cq And cp > 0 Then
                        MsgBox("Error, the bottom elevation of an attachment is equal to or above the top elevation")
                        Exit Sub
                    End If

                    'With these conditions add to collection
                    Form_Refractory_Col.Add(MecaUnits.Unit_String.StripQuotes(CStr(.Item("Desc", colcount).Value)) _
                                , cp, cq _
                                , MecaUnits.Unit_Len.GetValFromForm(CStr(.Item("Thickness", colcount).Value), Units_Form, False) _
                                , MecaUnits.Unit_Density.GetValFromForm(CStr(.Item("Density", colcount).Value), Units_Form, False) _
                                , MecaUnits.Unit_String.StripQuotes(CStr(.Item("Location1", colcount).Value)) _
                                , MecaUnits.Unit_String.StripQuotes(CStr(.Item("Support", colcount).Value)) _
                                , MecaUnits.Unit_Elev.GetValFromForm(CStr(.Item("Support_Level", colcount).Value), Units_Form, False) _
                                )

                Next

            End With

            ' Reached only when every row passed its checks.
            Me.Close()

        Catch x As Exception
            ' Rethrown to btnOk_Click, which shows the message.
            Throw x
        End Try

    End Sub

    Private Sub frmRefract_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' While this is True, CellValueChanged does not toggle Support_Level read-only state
            ' as rows are filled.
            Me.IsLoading = True

            With dgvRefactoryList
                'Change column names based on units
                .Columns("Desc").HeaderText = "Description"
                ' Headers carry the unit label for the current unit system, matching how values
                ' are parsed back in AddToCollection.
                .Columns("Bot_Elev").HeaderText = "Bot Elevation " & MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Top_Elev").HeaderText = "Top Elevation " & MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Thickness").HeaderText = "Thickness " & MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form)
                .Columns("Density").HeaderText = "Density " & MecaUnits.Unit_Density.UnitParenthesisStr(Units_Form)
                .Columns("Support_Level").HeaderText = "Support Level " & MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form)

                ' Tells the user the offset that is added to every displayed elevation.
                lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " _
                   & MecaUnits.Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)

            End With

            'Location (1)
            Dim LocationCol As DataGridViewComboBoxColumn = dgvRefactoryList.Columns("Location1")
            ' The item lists are cleared before being filled, so they hold only these entries each
            ' time the form loads.
            LocationCol.Items.Clear()
            LocationCol.Items.Add("Internal")
            LocationCol.Items.Add("External")
            LocationCol.MaxDropDownItems = 2

            'Support (2)
            Dim SupportCol As DataGridViewComboBoxColumn = dgvRefactoryList.Columns("Support")
            SupportCol.Items.Clear()
            SupportCol.Items.Add("Linear")
            SupportCol.Items.Add("Bottom")
            SupportCol.Items.Add("Other")
            SupportCol.MaxDropDownItems = 3

            'Copy collection to grid
            dgvRefactoryList.Rows.Clear()
            ' The grid was just cleared, so each Rows.Add puts the new row at index acount, which
            ' the indexed writes below rely on.
            If Me.Form_Refractory_Col.Count > 0 Then
                For acount As Integer = 0 To Me.Form_Refractory_Col.Count - 1

                    Dim tempref As clsRefractory

                    tempref = Form_Refractory_Col.Item(acount)
                    With dgvRefactoryList
                        .Rows.Add()
                        .Item("Desc", acount).Value = tempref.Desc 'needs to be string
                        ' The inverse of AddToCollection: Elev_Adj is added back so the user sees
                        ' elevations above the stated base.
                        .Item("Bot_Elev", acount).Value = MecaUnits.Unit_Elev.SendStrToForm(tempref.Bot_Elev + Elev_Adj, Units_Form, False, False)
                        .Item("Top_Elev", acount).Value = MecaUnits.Unit_Elev.SendStrToForm(tempref.Top_Elev + Elev_Adj, Units_Form, False, False)
                        .Item("Thickness", acount).Value = MecaUnits.Unit_Len.SendStrToForm(tempref.Thickness, Units_Form, False, False)
                        .Item("Density", acount).Value = MecaUnits.Unit_Density.SendStrToForm(tempref.Density, Units_Form, False, False)

                        'Location1
                        If MecaFunctions.IsComboListValidValue(.Item("Location1", acount), tempref.Location) Then
                            .Item("Location1", acount).Value = tempref.Location
                        Else
                            .Item("Location1", acount).Value = "Internal"
                        End If

                        'Support
                        If MecaFunctions.IsComboListValidValue(.Item("Support", acount), tempref.Support) Then
                            .Item("Support", acount).Value = tempref.Support
                        Else
                            .Item("Support", acount).Value = "Linear"
                        End If

                        ' A level of 0 leaves the cell blank and locked. AddToCollection later
                        ' fills the blank with "0", so the value survives a save.
                        If tempref.Support_Level = 0 Then
                            .Item("Support_Level", acount).ReadOnly = True
                        Else
                            .Item("Support_Level", acount).ReadOnly = False
                            .Item("Support_Level", acount).Value = MecaUnits.Unit_Elev.SendStrToForm(tempref.Support_Level, Units_Form, False, False)
                        End If
                    End With

                Next

            End If

            'Set Default values if any are changed
            dgvRefactoryList.Columns("Bot_Elev").DefaultCellStyle.NullValue = Elev_Min.ToString
            dgvRefactoryList.Columns("Top_Elev").DefaultCellStyle.NullValue = Elev_Max.ToString
            dgvRefactoryList.Columns("Thickness").DefaultCellStyle.NullValue = 2.ToString
            dgvRefactoryList.Columns("Density").DefaultCellStyle.NullValue = 11.ToString
            dgvRefactoryList.Columns("Location1").DefaultCellStyle.NullValue = "Internal"
            dgvRefactoryList.Columns("Support").DefaultCellStyle.NullValue = "Linear"

            ' From here on, user edits to Support lock or unlock Support_Level.
            Me.IsLoading = False

            'Change Tracker
            If Not IsDataChanged Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch x As Exception
            ' Load errors are reported to the user, and the dialog stays open.
            frmCustomMessage.ShowCustomMessage(x, x.Message, Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' The collection is left as it was because AddToCollection is never called.
        Me.Cancel = True
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            ' A failed check inside AddToCollection returns normally, so the dirty check below
            ' still runs even when the form stays open.
            AddToCollection()
            'Change Tracker
            If Not IsDataChanged AndAlso _ControlTracker.IsDirty Then
                IsDataChanged = True
            End If

        Catch x As Exception
            frmCustomMessage.ShowCustomMessage(x, x.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnInsertRow_Click(sender As Object, e As EventArgs) Handles btnInsertRow.Click
        Try

            ' With no current cell this throws, and the Catch turns that into the selection
            ' message. The new row goes above the selected one.
            dgvRefactoryList.Rows.Insert(dgvRefactoryList.CurrentCell.RowIndex)
            dgvRefactoryList.BeginEdit(True)

        Catch x As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click
        Try

            ' The delete needs a selected cell; without one only a message is shown.
            If Not (dgvRefactoryList.CurrentCell Is Nothing) Then
                dgvRefactoryList.Rows.RemoveAt(dgvRefactoryList.CurrentCell.RowIndex)
                If dgvRefactoryList.Rows.Count > 0 Then
                    ' Editing resumes only when rows remain to hold a current cell.
                    dgvRefactoryList.BeginEdit(True)

                End If
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch x As Exception
            frmCustomMessage.ShowCustomMessage(x, x.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnAddRow_Click(sender As Object, e As EventArgs) Handles btnAddRow.Click
        Try
            ' Both branches insert at the end, because Rows.Count is 0 when the grid is empty.
            If dgvRefactoryList.Rows.Count > 0 Then
                dgvRefactoryList.Rows.Insert(dgvRefactoryList.Rows.Count)
            Else
                dgvRefactoryList.Rows.Insert(0)
            End If

            ' Moves focus to the first cell of the last row so typing starts in the new row.
            dgvRefactoryList.CurrentCell = dgvRefactoryList.Rows(dgvRefactoryList.Rows.Count - 1).Cells(0)
            dgvRefactoryList.BeginEdit(True)

        Catch x As Exception
            ' Any failure while adding a row shows the same selection message.
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub dgvRefactoryList_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvRefactoryList.CellValueChanged
        Try
            If Not IsLoading Then
                ' Only changes in the column at index 6 are handled, while the value itself is
                ' read from the Support column by name.
                If e.ColumnIndex = 6 Then
                    ' A row index below zero comes from the header row and is ignored.
                    If e.RowIndex >= 0 Then
                        If Not dgvRefactoryList.Item("Support", e.RowIndex).Value Is Nothing Then
                            Dim tempStr As String = dgvRefactoryList.Item("Support", e.RowIndex).Value.ToString
                            ' The test is trimmed and case-insensitive, and only "Other" unlocks
                            ' Support_Level. Load, by contrast, unlocks it from a nonzero stored
                            ' level.
                            If tempStr.Trim.ToLower.Equals("Other".ToLower) Then
                                dgvRefactoryList.Item("Support_Level", e.RowIndex).ReadOnly = False
                            Else
                                dgvRefactoryList.Item("Support_Level", e.RowIndex).ReadOnly = True
                            End If
                        End If
                    End If

                End If
            End If
        Catch x As Exception
            ' Errors in this handler are shown to the user instead of stopping the grid edit.
            frmCustomMessage.ShowCustomMessage(x, x.Message, Module_Main.ValretroProjectName, Me)
        End Try


    End Sub
End Class
