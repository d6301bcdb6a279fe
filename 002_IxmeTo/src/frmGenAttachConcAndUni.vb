' Edits two lists of loads attached to a stack in a modal dialog: concentrated loads at a single
' elevation, and uniform loads that span a top and a bottom elevation. LaunchForm stores the
' caller's two collections, the elevation limits, the elevation offset and the unit system, then
' shows the form. The Load handler fills both grids from the collections, converting each value to
' display units and adding the offset to every elevation. On OK, each grid row is parsed back,
' shifted by the offset, checked against the limits and appended to its cleared collection, and
' the first row that fails stops the save. Row buttons and context-menu copy and paste edit the
' grids in place.
Imports MecaLibrary
Imports MecaLibrary.MecaFunctions

Public Class frmGenAttachConcAndUni
    Private LadGenerate As New frmLadGenerate
    Private gridrowindex As Integer = -2
    ''' <summary>
    ''' These start as empty collections but are replaced in LaunchForm by the collections the
    ''' caller passed. btnOk_Click then clears and refills those same objects, so a successful OK is
    ''' how edits reach the caller.
    ''' </summary>
    Private Form_GenAttachConc_Col As New clsGenAttachConc_Collection
    Private Form_GenAttachUni_Col As New clsGenAttachUni_Collection

    Dim Units_Form As String
    ''' <summary>
    ''' Limits and offset are in stored terms. Stored elevations are measured from the stack bottom,
    ''' and the grids show stored + Elev_Adj. With Elev_Adj = 10, a stored 5 is shown as 15, and an
    ''' entry of 15 is saved as 15 - 10 = 5.
    ''' </summary>
    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    Public Elev_Adj As Double = 0
    Dim StackOD As Double
    Private IsAutoGenerate As Boolean = False

    ''' <summary>
    ''' Created in the Load handler only when IsDataChanged is not yet set. It is only read in
    ''' btnOk_Click under that same condition.
    ''' </summary>
    Private _ControlTracker As FormControlTracker
    ''' <summary>
    ''' Scratch values reused for each row while btnOk_Click converts and checks elevations. They
    ''' hold stored (offset-removed) values.
    ''' </summary>
    Private ConcElev As Double
    Private UniTopElev As Double
    Private UniBotElev As Double

#Region "TextValidation"


    ''' <summary>
    ''' Returns True when the Stack OD text is rejected. After warning the user, it focuses the box
    ''' and selects its text so the value can be retyped.
    ''' </summary>
    Private Function txtStackOD_TextValidation() As Boolean


        Dim HasError As Boolean = False

        Try
            ' The pattern is a single bracketed character class. The text is rejected when it
            ' contains any character outside that class, such as a letter or a space.
            If (System.Text.RegularExpressions.Regex.IsMatch(txtStackOD.Text.ToString.Trim, "[^\d*\.{0,1}\d+$]")) Then
                MessageBox.Show("Please enter numeric value in 'Stack OD'", "Ladders And Platforms", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtStackOD.Focus()
                txtStackOD.SelectionStart = 0
                txtStackOD.SelectionLength = txtStackOD.TextLength - 1
                HasError = True
            End If


        Catch ex As Exception
            Throw ex
        Finally

        End Try
        Return HasError
    End Function
#End Region 'TextValidation


    ''' <summary>
    ''' Both are taken from the grids' load-type columns in LoadGrids, so they are Nothing until
    ''' LoadGrids has run.
    ''' </summary>
    Dim cmbGeneralAttachmentConcentratedLoadType As DataGridViewComboBoxColumn
    Dim cmbGeneralAttachmentUniformLoadType As DataGridViewComboBoxColumn

    ''' <summary>
    ''' All values must be set before ShowDialog, because the Load event reads Units_Form and
    ''' Elev_Adj and fills the grids from the collections. Elevation arguments are in stored terms,
    ''' measured from the stack bottom.
    ''' </summary>
    Public Sub LaunchForm(ByRef _GenAttachConc_Col As clsGenAttachConc_Collection, ByRef _GenAttachUni_Col As clsGenAttachUni_Collection, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String)

        Units_Form = _Units
        Form_GenAttachConc_Col = _GenAttachConc_Col
        Form_GenAttachUni_Col = _GenAttachUni_Col
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj


        ' ShowDialog blocks until the form closes. When LaunchForm returns, the collections hold
        ' either the saved rows or their earlier contents, and Cancel tells which button closed
        ' the form.
        Me.ShowDialog()

    End Sub

#Region "Subroutines"
    Private Sub ClearPanel()

    End Sub

    ''' <summary>
    ''' Rebuilds both grids from the collections. Headers get the unit label for the current unit
    ''' system, and each value is formatted for display. Any exception is rethrown, so the Load
    ''' handler reports it.
    ''' </summary>
    Private Sub LoadGrids()
        Try
            'GenAttachConc and GenAttachUniform List
            '-----------------------------------------------------
            dgvGeneralAttachmentsConcentratedLoadList.Rows.Clear()
            With dgvGeneralAttachmentsConcentratedLoadList
                .Columns("Description").HeaderText = "Description"
                ' UnitParenthesisStr appends the unit in parentheses, so headers follow the unit
                ' system given to LaunchForm.
                .Columns("Elev").HeaderText = "Elev " & MecaLibrary.MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Area").HeaderText = "Area " & MecaLibrary.MecaUnits.Unit_Len_Big_2.UnitParenthesisStr(Units_Form)
                .Columns("Wt").HeaderText = "Weight " & MecaLibrary.MecaUnits.Unit_Wt.UnitParenthesisStr(Units_Form)
                .Columns("LoadType").HeaderText = "Load Type"
            End With

            ' The column is used as a combo-box column. Its items are reset each time so that
            ' Dead, Live and Oper are the only allowed values.
            cmbGeneralAttachmentConcentratedLoadType = dgvGeneralAttachmentsConcentratedLoadList.Columns("LoadType")
            cmbGeneralAttachmentConcentratedLoadType.Items.Clear()
            cmbGeneralAttachmentConcentratedLoadType.Items.Add("Dead")
            cmbGeneralAttachmentConcentratedLoadType.Items.Add("Live")
            cmbGeneralAttachmentConcentratedLoadType.Items.Add("Oper")
            cmbGeneralAttachmentConcentratedLoadType.MaxDropDownItems = 3
            ' A row whose load-type cell is empty displays Dead. btnOk_Click also writes Dead into
            ' such cells before saving.
            dgvGeneralAttachmentsConcentratedLoadList.Columns("LoadType").DefaultCellStyle.NullValue = "Dead"

            If Form_GenAttachConc_Col.Count > 0 Then
                With dgvGeneralAttachmentsConcentratedLoadList
                    For i = 0 To Form_GenAttachConc_Col.Count - 1
                        Dim GM As clsGenAttachConc = Form_GenAttachConc_Col(i)
                        ' The grid was cleared above, so the row added on pass i sits at index i
                        ' and can be addressed directly.
                        .Rows.Add()
                        .Item("Description", i).Value = GM.Desc
                        ' Elevations are shown with the offset added. Area and weight are only
                        ' converted to display units.
                        .Item("Elev", i).Value = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(GM.Elev + Elev_Adj, Units_Form, False, False)
                        .Item("Area", i).Value = MecaLibrary.MecaUnits.Unit_Len_Big_2.SendStrToForm(GM.Area, Units_Form, False, False)
                        .Item("Wt", i).Value = MecaLibrary.MecaUnits.Unit_Wt.SendStrToForm(GM.Wt, Units_Form, False, False)
                        'check the load type is valid value
                        If IsComboListValidValue(cmbGeneralAttachmentConcentratedLoadType, GM.Type) Then
                            .Item("LoadType", i).Value = GM.Type
                        Else
                            .Item("LoadType", i).Value = "Dead"
                        End If
                    Next
                End With
            End If

            ' Same procedure as the concentrated grid, but each row has two elevations. The
            ' uniform area uses the wind-area unit, where the concentrated area uses the large
            ' length-squared unit.
            dgvGeneralAttachmentsUniformLoadList.Rows.Clear()
            With dgvGeneralAttachmentsUniformLoadList
                .Columns("UniDescription").HeaderText = "Description"
                .Columns("Top_Elev").HeaderText = "Top Elev " & MecaLibrary.MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Bot_Elev").HeaderText = "Bot Elev " & MecaLibrary.MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("UniArea").HeaderText = "Area " & MecaLibrary.MecaUnits.Unit_WindArea.UnitParenthesisStr(Units_Form)
                .Columns("WtUni").HeaderText = "Weight " & MecaLibrary.MecaUnits.Unit_WtUni.UnitParenthesisStr(Units_Form)
                .Columns("UniLoadType").HeaderText = "Load Type"
            End With

            cmbGeneralAttachmentUniformLoadType = dgvGeneralAttachmentsUniformLoadList.Columns("UniLoadType")
            cmbGeneralAttachmentUniformLoadType.Items.Clear()
            cmbGeneralAttachmentUniformLoadType.Items.Add("Dead")
            cmbGeneralAttachmentUniformLoadType.Items.Add("Live")
            cmbGeneralAttachmentUniformLoadType.Items.Add("Oper")
            cmbGeneralAttachmentUniformLoadType.MaxDropDownItems = 3
            dgvGeneralAttachmentsUniformLoadList.Columns("UniLoadType").DefaultCellStyle.NullValue = "Dead"

            If Form_GenAttachUni_Col.Count > 0 Then
                With dgvGeneralAttachmentsUniformLoadList
                    For i = 0 To Form_GenAttachUni_Col.Count - 1
                        Dim GM As clsGenAttachUni = Form_GenAttachUni_Col(i)
                        .Rows.Add()
                        .Item("UniDescription", i).Value = GM.Desc
                        .Item("Top_Elev", i).Value = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(GM.Top_Elev + Elev_Adj, Units_Form, False, False)
                        .Item("Bot_Elev", i).Value = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(GM.Bot_Elev + Elev_Adj, Units_Form, False, False)
                        .Item("UniArea", i).Value = MecaLibrary.MecaUnits.Unit_WindArea.SendStrToForm(GM.Area, Units_Form, False, False)
                        .Item("WtUni", i).Value = MecaLibrary.MecaUnits.Unit_WtUni.SendStrToForm(GM.WtUni, Units_Form, False, False)
                        'check the load type is valid value
                        If IsComboListValidValue(cmbGeneralAttachmentUniformLoadType, GM.Type) Then
                            .Item("UniLoadType", i).Value = GM.Type
                        Else
                            .Item("UniLoadType", i).Value = "Dead"
                        End If
                    Next
                End With
            End If

        Catch ex As Exception
            Throw ex
        Finally

        End Try


    End Sub

#End Region 'Subroutines

    Private Sub frmGenAttachConcAndUni_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Shows the offset so users know that entered elevations are relative to it rather
            ' than to a stack bottom at zero.
            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & MecaUnits.Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)

            LoadGrids()

            ' Paste stays disabled until a copy records a source row. Both copy indices restart at
            ' row 0 each time the form opens.
            PasteToolStripMenuItem.Enabled = False
            PasteUniformToolStripMenuItem1.Enabled = False
            CopyConcentRowIndex = 0
            CopyUniformRowIndex = 0
            ' The tracker is only made and marked clean when no earlier change is pending. A flag
            ' that is already set never needs to be recomputed.
            If (Not IsDataChanged) Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        Finally

        End Try

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
#Region "Concentrated Load Elev Check"

            ' The collection is emptied before the rows are read. Each row is appended only after
            ' its checks pass, and the first failing row exits with the rows read so far already
            ' added.
            Form_GenAttachConc_Col.Clear()
            With dgvGeneralAttachmentsConcentratedLoadList

                For i = 0 To .RowCount - 1
                    ' The displayed value is converted to stored units, and the offset is
                    ' subtracted to measure it from the stack bottom.
                    ConcElev = MecaUnits.Unit_Elev.GetValFromForm(CStr(.Item("Elev", i).Value), Units_Form, False) - Elev_Adj
                    Dim StrElev As String = CStr(.Item("Elev", i).Value)

                    ' When ElevMatch treats the value as equal to a limit, the exact limit is used
                    ' instead. A small conversion difference then cannot push an elevation just
                    ' past a bound.
                    If ElevMatch(ConcElev, Elev_Max) Then ConcElev = Elev_Max
                    If ElevMatch(ConcElev, Elev_Min) Then ConcElev = Elev_Min

                    ' Range checks use stored values, and messages show the limit in display
                    ' terms. With Elev_Max = 100 and Elev_Adj = 10, an entry of 115 becomes 105
                    ' and is rejected, and the message quotes 110.
                    If ConcElev > Elev_Max Then
                        Dim StrElev_Max1 As String = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & StrElev & " " & MecaUnits.Unit_Elev.UnitStr(Units_Form) & " > " & StrElev_Max1 & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If
                    If ConcElev < Elev_Min Then
                        Dim StrElev_Min As String = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm((Elev_Min + Elev_Adj), Units_Form, True, False)
                        MsgBox("Error, Elevation " & StrElev & " " & MecaUnits.Unit_Elev.UnitStr(Units_Form) & " < " & StrElev_Min & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    ' An empty load type is saved as Dead, matching what the grid displayed.
                    If .Item("LoadType", i).Value Is Nothing Then
                        .Item("LoadType", i).Value = "Dead"
                    End If

                    ' Description and load type pass through StripQuotes. Area and weight are
                    ' converted back from display units, and the elevation is the snapped,
                    ' offset-free value.
                    Form_GenAttachConc_Col.Add(MecaUnits.Unit_String.StripQuotes(CStr(.Item("Description", i).Value)), ConcElev,
                                         MecaUnits.Unit_Len_Big_2.GetValFromForm(CStr(.Item("Area", i).Value), Units_Form, False),
                                         MecaUnits.Unit_Wt.GetValFromForm(CStr(.Item("Wt", i).Value), Units_Form, False),
                                         MecaUnits.Unit_String.StripQuotes(CStr(.Item("LoadType", i).Value)))

                Next
            End With
#End Region 'Concentrated Load Elev Check

#Region "Uniform Load Elev Check"

            Form_GenAttachUni_Col.Clear()
            With dgvGeneralAttachmentsUniformLoadList


                For i = 0 To .RowCount - 1
                    Dim UniDesc As String = CStr(.Item("UniDescription", i).Value)
                    ' Both ends are converted in the same way as a concentrated elevation, but
                    ' snapped and range-checked separately below.
                    UniTopElev = MecaUnits.Unit_Elev.GetValFromForm(CStr(.Item("Top_Elev", i).Value), Units_Form, False) - Elev_Adj
                    UniBotElev = MecaUnits.Unit_Elev.GetValFromForm(CStr(.Item("Bot_Elev", i).Value), Units_Form, False) - Elev_Adj

                    ' Message text is built from the raw cell text plus the unit label, so errors
                    ' quote exactly what the user typed.
                    Dim StrElev_Top As String = CStr(.Item("Top_Elev", i).Value + " " + MecaUnits.Unit_Elev.UnitStr(Units_Form))
                    Dim StrElev_Bot As String = CStr(.Item("Bot_Elev", i).Value + " " + MecaUnits.Unit_Elev.UnitStr(Units_Form))

                    ' The top is checked first, so a row with both ends out of range reports only
                    ' the top.
                    If ElevMatch(UniTopElev, Elev_Max) Then UniTopElev = Elev_Max
                    If ElevMatch(UniTopElev, Elev_Min) Then UniTopElev = Elev_Min

                    If UniTopElev > Elev_Max Then
                        Dim StrElev_Max1 As String = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & StrElev_Top & " > " & StrElev_Max1 & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If
                    If UniTopElev < Elev_Min Then
                        Dim StrElev_Min As String = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm((Elev_Min + Elev_Adj), Units_Form, True, False)
                        MsgBox("Error, Elevation " & StrElev_Top & " < " & StrElev_Min & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    If ElevMatch(UniBotElev, Elev_Max) Then UniBotElev = Elev_Max
                    If ElevMatch(UniBotElev, Elev_Min) Then UniBotElev = Elev_Min

                    If UniBotElev > Elev_Max Then
                        Dim StrElev_Max2 As String = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & StrElev_Bot & " > " & StrElev_Max2 & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If
                    If UniBotElev < Elev_Min Then
                        Dim StrElev_Min As String = MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm((Elev_Min + Elev_Adj), Units_Form, True, False)
                        MsgBox("Error, Elevation " & StrElev_Bot & " < " & StrElev_Min & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    ' The ordering check runs only when the top is at or above zero. When top <
                    ' bottom, the user may swap them: top 20 and bottom 30 become top 30 and
                    ' bottom 20. Declining stops the save.
                    If UniTopElev >= 0 Then
                        If UniTopElev < UniBotElev Then
                            If MessageBox.Show(UniDesc & ":  The bottom elevation (" & StrElev_Bot & ") > top elevation (" & StrElev_Top & ") , do you want to swap it?", Me.Text, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                                Dim temp As Double
                                temp = UniTopElev
                                UniTopElev = UniBotElev
                                UniBotElev = temp
                            Else
                                MsgBox("Error, the bottom elevation of an attachment is equal to or above the top elevation")
                                Exit Sub
                            End If
                        End If
                    End If
                    ' An empty load type is saved as Dead, the same as for concentrated rows.
                    If .Item("UniLoadType", i).Value Is Nothing Then
                        .Item("UniLoadType", i).Value = "Dead"
                    End If
                    Form_GenAttachUni_Col.Add(MecaUnits.Unit_String.StripQuotes(CStr(.Item("UniDescription", i).Value)), UniTopElev, UniBotElev,
                                          MecaUnits.Unit_WindArea.GetValFromForm(CStr(.Item("UniArea", i).Value), Units_Form, False),
                                    MecaUnits.Unit_WtUni.GetValFromForm(CStr(.Item("WtUni", i).Value), Units_Form, False),
                                        MecaUnits.Unit_String.StripQuotes(CStr(.Item("UniLoadType", i).Value)))

                Next
            End With


#End Region 'Uniform Elev_Check

            ' IsDataChanged is set only when the tracker saw an edit. The tracker exists here
            ' because it is created under the same condition in the Load handler.
            If Not IsDataChanged Then
                If _ControlTracker.IsDirty Then
                    IsDataChanged = True
                End If
            End If

            ' The form only closes after both grids have been saved. Any early Exit Sub above
            ' leaves it open for correction.
            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' The caller reads this after ShowDialog returns. It is only set by the Cancel button, so
    ''' closing the form another way leaves it False.
    ''' </summary>
    Public Cancel As Boolean = False
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Cancel = True
        ' Only the concentrated grid is cleared. The collections are untouched, because only
        ' btnOk_Click writes to them.
        dgvGeneralAttachmentsConcentratedLoadList.Rows.Clear()
        Me.Close()
    End Sub
    Private Sub btnInsertRow_Click(sender As Object, e As EventArgs) Handles btnInsertRow.Click
        Try
            ' The new row goes in at the current row's index, pushing that row down. With no
            ' current cell the exception is caught and the user is asked to select a line.
            dgvGeneralAttachmentsConcentratedLoadList.Rows.Insert(dgvGeneralAttachmentsConcentratedLoadList.CurrentCell.RowIndex)
            dgvGeneralAttachmentsConcentratedLoadList.BeginEdit(True)
        Catch exGr As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End Try
    End Sub

    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click
        Try
            If Not (dgvGeneralAttachmentsConcentratedLoadList.CurrentCell Is Nothing) Then
                ' The row holding the current cell is removed. Editing resumes only when rows
                ' remain, because BeginEdit needs a current cell.
                dgvGeneralAttachmentsConcentratedLoadList.Rows.RemoveAt(dgvGeneralAttachmentsConcentratedLoadList.CurrentCell.RowIndex)
                If (dgvGeneralAttachmentsConcentratedLoadList.Rows.Count > 0) Then
                    dgvGeneralAttachmentsConcentratedLoadList.BeginEdit(True)
                End If

            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Return
        End Try
    End Sub
    Private Sub btnAddRow_Click(sender As Object, e As EventArgs) Handles btnAddRow.Click
        Try
            ' Inserting at Rows.Count puts the new row at the end. Then the last row's first cell
            ' becomes current and opens for editing.
            If dgvGeneralAttachmentsConcentratedLoadList.Rows.Count > 0 Then
                dgvGeneralAttachmentsConcentratedLoadList.Rows.Insert(dgvGeneralAttachmentsConcentratedLoadList.Rows.Count)
            Else
                dgvGeneralAttachmentsConcentratedLoadList.Rows.Insert(0)
            End If

            dgvGeneralAttachmentsConcentratedLoadList.CurrentCell = dgvGeneralAttachmentsConcentratedLoadList.Rows(dgvGeneralAttachmentsConcentratedLoadList.Rows.Count - 1).Cells(0)
            dgvGeneralAttachmentsConcentratedLoadList.BeginEdit(True)
        Catch exGr As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Same as btnAddRow_Click, but for the uniform load grid.
    ''' </summary>
    Private Sub btnAddUniformLoadRow_Click(sender As Object, e As EventArgs) Handles btnAddUniformLoadRow.Click
        Try
            If dgvGeneralAttachmentsUniformLoadList.Rows.Count > 0 Then
                dgvGeneralAttachmentsUniformLoadList.Rows.Insert(dgvGeneralAttachmentsUniformLoadList.Rows.Count)
            Else
                dgvGeneralAttachmentsUniformLoadList.Rows.Insert(0)
            End If

            dgvGeneralAttachmentsUniformLoadList.CurrentCell = dgvGeneralAttachmentsUniformLoadList.Rows(dgvGeneralAttachmentsUniformLoadList.Rows.Count - 1).Cells(0)
            dgvGeneralAttachmentsUniformLoadList.BeginEdit(True)
        Catch exGr As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Same as btnInsertRow_Click, but for the uniform load grid.
    ''' </summary>
    Private Sub btnInsertUniformLoadRow_Click(sender As Object, e As EventArgs) Handles btnInsertUniformLoadRow.Click
        Try
            dgvGeneralAttachmentsUniformLoadList.Rows.Insert(dgvGeneralAttachmentsUniformLoadList.CurrentCell.RowIndex)
            dgvGeneralAttachmentsUniformLoadList.BeginEdit(True)
        Catch exGr As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Same as btnDeleteRow_Click, but for the uniform load grid.
    ''' </summary>
    Private Sub btnDeleteUniformLoadRow_Click(sender As Object, e As EventArgs) Handles btnDeleteUniformLoadRow.Click
        Try
            If Not (dgvGeneralAttachmentsUniformLoadList.CurrentCell Is Nothing) Then
                dgvGeneralAttachmentsUniformLoadList.Rows.RemoveAt(dgvGeneralAttachmentsUniformLoadList.CurrentCell.RowIndex)
                If (dgvGeneralAttachmentsUniformLoadList.Rows.Count > 0) Then
                    dgvGeneralAttachmentsUniformLoadList.BeginEdit(True)
                End If

            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Only a row index is stored, not the values. Paste reads whatever row sits at that index when
    ''' it runs, so inserting or deleting rows in between changes the source.
    ''' </summary>
    Private CopyConcentRowIndex As Integer = 0

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        Try
            If dgvGeneralAttachmentsConcentratedLoadList.Rows.Count > 0 Then
                ' SelectedRows is filled by the full-row selection set in the row-header click
                ' handler. With nothing selected, indexing it throws and the generic handler
                ' reports it.
                CopyConcentRowIndex = dgvGeneralAttachmentsConcentratedLoadList.SelectedRows(0).Index
            Else
                CopyConcentRowIndex = 0
            End If

            If (CopyConcentRowIndex < 0) Then
                MessageBox.Show("Please select a row to Copy.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                CopyConcentRowIndex = 0
            Else
                ' Paste is enabled only after a source row has been recorded.
                PasteToolStripMenuItem.Enabled = True
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Return
        End Try

    End Sub


    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        Try
            If CopyConcentRowIndex < 0 Then
                Return
            End If

            Dim PasteRowIndex As Integer = 0

            ' The target is the first selected row. An empty grid falls back to row 0.
            If dgvGeneralAttachmentsConcentratedLoadList.Rows.Count > 0 Then
                PasteRowIndex = dgvGeneralAttachmentsConcentratedLoadList.SelectedRows(0).Index
            Else
                PasteRowIndex = 0
            End If

            If (PasteRowIndex < 0) Then
                MessageBox.Show("Please select a row to Paste.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Return
            End If

            With dgvGeneralAttachmentsConcentratedLoadList
                ' Overwriting is confirmed only when the target already has a description or an
                ' elevation. No is the default button, so pressing Enter keeps the existing data.
                If (Not String.IsNullOrEmpty(CStr(.Item("Description", PasteRowIndex).Value)) Or Not String.IsNullOrEmpty(CStr(.Item("Elev", PasteRowIndex).Value))) Then
                    Dim DlgRedult As DialogResult = MessageBox.Show("Do You Want to Override Data?", "BribeLor", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    If DlgRedult = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If
            End With

            Dim i As Integer
            With dgvGeneralAttachmentsConcentratedLoadList
                ' Values are copied by column position, so every column, including the load type,
                ' is duplicated from the source row.
                For i = 0 To .Columns.Count - 1
                    .Item(i, PasteRowIndex).Value = .Item(i, CopyConcentRowIndex).Value
                Next
            End With
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Return
        End Try
    End Sub
    ''' <summary>
    ''' Index of the uniform grid's copied row, used the same way as CopyConcentRowIndex.
    ''' </summary>
    Private CopyUniformRowIndex As Integer = 0

    ''' <summary>
    ''' Same as CopyToolStripMenuItem_Click, but for the uniform load grid.
    ''' </summary>
    Private Sub CopyUniformToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CopyUniformToolStripMenuItem1.Click
        Try
            If dgvGeneralAttachmentsUniformLoadList.Rows.Count > 0 Then
                CopyUniformRowIndex = dgvGeneralAttachmentsUniformLoadList.SelectedRows(0).Index
            Else
                CopyUniformRowIndex = 0
            End If

            If (CopyUniformRowIndex < 0) Then
                MessageBox.Show("Please select a row to Copy.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                CopyUniformRowIndex = 0
            Else
                PasteUniformToolStripMenuItem1.Enabled = True
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Same as PasteToolStripMenuItem_Click, but the target counts as filled when it has a
    ''' description or either elevation.
    ''' </summary>
    Private Sub PasteUniformToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PasteUniformToolStripMenuItem1.Click
        Try
            If CopyUniformRowIndex < 0 Then
                Return
            End If

            Dim PasteUniformRowIndex As Integer = 0
            If dgvGeneralAttachmentsUniformLoadList.Rows.Count > 0 Then
                PasteUniformRowIndex = dgvGeneralAttachmentsUniformLoadList.SelectedRows(0).Index
            Else
                PasteUniformRowIndex = 0
            End If

            If (PasteUniformRowIndex < 0) Then
                MessageBox.Show("Please select a row to Paste.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Return
            End If

            With dgvGeneralAttachmentsUniformLoadList
                If (Not String.IsNullOrEmpty(CStr(.Item("UniDescription", PasteUniformRowIndex).Value)) Or Not String.IsNullOrEmpty(CStr(.Item("Bot_Elev", PasteUniformRowIndex).Value)) Or Not String.IsNullOrEmpty(CStr(.Item("Top_Elev", PasteUniformRowIndex).Value))) Then
                    Dim DlgRedult As DialogResult = MessageBox.Show("Do You Want to Override Data?", "BribeLor", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    If DlgRedult = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If
            End With

            Dim i As Integer
            With dgvGeneralAttachmentsUniformLoadList
                For i = 0 To .Columns.Count - 1
                    .Item(i, PasteUniformRowIndex).Value = .Item(i, CopyUniformRowIndex).Value
                Next
            End With
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Return
        End Try
    End Sub

    Private Sub dgvGeneralAttachmentsConcentratedLoadList_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvGeneralAttachmentsConcentratedLoadList.RowHeaderMouseClick
        Try
            ' Clicking a row header switches the grid to full-row selection and selects only that
            ' row, which gives the copy and paste handlers a row to read from SelectedRows.
            dgvGeneralAttachmentsConcentratedLoadList.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvGeneralAttachmentsConcentratedLoadList.ClearSelection()
            dgvGeneralAttachmentsConcentratedLoadList.Rows(e.RowIndex).Selected = True
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the concentrated grid's row-header handler, but for the uniform load grid.
    ''' </summary>
    Private Sub dgvGeneralAttachmentsUniformLoadList_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvGeneralAttachmentsUniformLoadList.RowHeaderMouseClick
        Try
            dgvGeneralAttachmentsUniformLoadList.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvGeneralAttachmentsUniformLoadList.ClearSelection()
            dgvGeneralAttachmentsUniformLoadList.Rows(e.RowIndex).Selected = True
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
End Class
