' Edits the stack's diameter, wall thickness and corrosion allowance as three elevation-keyed
' grids, plus the stack height and the diameter display options. LaunchForm takes the caller's
' collections and elevation limits and shows the form modally. The Load handler fills the grids
' from the collections, adding Elev_Adj to each stored elevation for display. On OK, btnOk_Click
' checks that each grid runs from top to bottom, clears and rebuilds the collections from the grid
' text (subtracting Elev_Adj again), then adds a fatigue entry if the new stack height is outside
' the fatigue elevations. IsLoading and IsMessage are shared flags that stop the grid and radio
' handlers from reacting to changes the form makes itself.
Imports MecaLibrary
Public Class frmStackDims
    ''' <summary>
    ''' Elev_Max is the stack height in stored (unadjusted) elevations; btnOk_Click overwrites it
    ''' and LaunchForm passes it back through _ElevMax. Elev_Min is the lowest elevation a grid row
    ''' may have, and Elev_Adj is added to every stored elevation before it is shown and subtracted
    ''' from every entered one.
    ''' </summary>
    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    Public Elev_Adj As Double = 0
    ''' <summary>
    ''' Stack height in stored elevations (without Elev_Adj); it is only set through StackHt, which
    ''' also updates the top row of each grid.
    ''' </summary>
    Private _StackHt As Double = 0

    ''' <summary>
    ''' The three working collections that btnOk_Click clears and refills; LaunchForm replaces these
    ''' initial instances with the caller's.
    ''' </summary>
    Private Form_Dia_Col As New MecaLibrary.Riser_Diameters.clsDiameter_Collection
    Private Form_Thk_Col As New MecaLibrary.Riser_Thickness.clsThickness_Collection
    Private Form_Cor_Col As New Riser_Corrosion.clsCorrosion_Collection
    Private Units_Form As String
    Private Demo As Boolean
    ''' <summary>
    ''' Set only by btnCancel_Click so the caller can tell a cancel from a close through OK.
    ''' </summary>
    Public Cancel As Boolean = False
    ''' <summary>
    ''' True while Load fills the grids and sets the radio buttons, so the CellValueChanged and
    ''' unit-radio handlers do not react to those changes.
    ''' </summary>
    Private IsLoading As Boolean
    Private _FatigueAISC36010_Col As New Fatigue_AISC360.clsFatigue_AISC36010_Collection
    ''' <summary>
    ''' Snapshot of the control values taken at the end of Load; btnOk_Click asks it whether the
    ''' user changed anything.
    ''' </summary>
    Private _ControlTracker As FormControlTracker
    ''' <summary>
    ''' Set while a CellValueChanged handler clears a rejected elevation cell, so the
    ''' CellValueChanged raised by that clearing is ignored.
    ''' </summary>
    Private IsMessage As Boolean = False
    ''' <summary>
    ''' Row whose elevation cell a CellValueChanged handler blanks after rejecting an out-of-order
    ''' value.
    ''' </summary>
    Public gridRowIndex As Integer = 0

    ''' <summary>
    ''' Setting the height also writes it, plus Elev_Adj, into the first elevation cell of each grid
    ''' that has rows, so the top row of each grid always shows the stack top. With Elev_Adj = 10
    ''' and value 50, each top cell shows the display string for 60.
    ''' </summary>
    Public Property StackHt As Double
        Get
            Return _StackHt

        End Get
        Set(value As Double)
            _StackHt = value
            Dim vStr As String
            ' Formatted once and reused for all three grids.
            vStr = Unit_Elev.SendStrToForm(value + Elev_Adj, Units_Form, False, False)

            If dgvThkList.Rows.Count > 0 Then
                dgvThkList.Item(0, 0).Value = vStr

            End If
            If dgvDiaList.Rows.Count > 0 Then
                dgvDiaList.Item(0, 0).Value = vStr
            End If

            If dgvCorList.Rows.Count > 0 Then
                dgvCorList.Item(0, 0).Value = vStr
            End If
        End Set
    End Property

    Public Property FatigueAISC36010_Col() As Fatigue_AISC360.clsFatigue_AISC36010_Collection
        Get
            Return _FatigueAISC36010_Col
        End Get
        Set(value As Fatigue_AISC360.clsFatigue_AISC36010_Collection)
            _FatigueAISC36010_Col = value
        End Set
    End Property

    ''' <summary>
    ''' Copies the inputs into form fields, sets the height, then blocks in ShowDialog until OK or
    ''' Cancel closes the form. Only _ElevMax is written back: it receives Elev_Max, which
    ''' btnOk_Click sets to the new stack height, so after a cancel it returns the value that was
    ''' passed in.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Diameters_Col As MecaLibrary.Riser_Diameters.clsDiameter_Collection, ByRef _Thickness_Col As MecaLibrary.Riser_Thickness.clsThickness_Collection, ByRef _Corrosion_Col As Riser_Corrosion.clsCorrosion_Collection, ByRef _FatCol As Fatigue_AISC360.clsFatigue_AISC36010_Collection, ByRef _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String, _Demo As Boolean)
        Units_Form = _Units
        Form_Dia_Col = _Diameters_Col
        Form_Thk_Col = _Thickness_Col
        Form_Cor_Col = _Corrosion_Col
        FatigueAISC36010_Col = _FatCol
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj

        Demo = _Demo
        ' In demo mode the stack height box is disabled, so the height stays as passed in.
        If Demo = True Then
            _ElevMax = _ElevMax
            txtStackHt.Enabled = False

        Else
            txtStackHt.Enabled = True
        End If
        ' Must come after Elev_Adj and Units_Form are set, because the setter formats the value
        ' with both. The grids are still empty at this point, so the setter writes nothing into
        ' them.
        StackHt = _ElevMax
        ' Modal: the following line runs only after the form has closed.
        Me.ShowDialog()
        _ElevMax = Elev_Max

    End Sub

    ''' <summary>
    ''' Rebuilds the Dia column header from the OD/ID and unit radio buttons and relabels the two
    ''' unit radio buttons. Exceptions are rethrown, so each caller's own handler reports them.
    ''' </summary>
    Private Sub UpdateDiaGrid()
        Try
            Dim diaUnits As String = ""
            ' With small units the header takes the Unit_Len unit string; otherwise it takes the
            ' Unit_Elev string, the same unit as the elevations.
            If rdDiaUnitSmall.Checked = True Then
                diaUnits = Unit_Len.UnitStr(Units_Form)
            Else
                diaUnits = Unit_Elev.UnitStr(Units_Form)
            End If


            Dim diaStr As String = ""
            If rdOD.Checked = True Then
                diaStr = "Outer Diameter (" + diaUnits + ")"
            Else
                diaStr = "Inside Diameter (" + diaUnits + ")"
            End If


            ' The radio labels come from the unit classes for Units_Form, so they follow the
            ' English or metric setting.
            rdDiaUnitBig.Text = Unit_Len_Big.UnitStr(Units_Form)
            rdDiaUnitSmall.Text = Unit_Len.UnitStr(Units_Form)
            If rdDiaUnitBig.Checked = True Then


            Else

            End If

            dgvDiaList.Columns("Dia").HeaderText = diaStr
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Fills the three grids from the collections, sets the radio buttons and the height box, and
    ''' locks the first elevation cell of each grid. Runs with IsLoading True so the cell and radio
    ''' handlers ignore these changes; afterwards the dirty-tracking snapshot is taken.
    ''' </summary>
    Private Sub frmStackDims_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            IsLoading = True
            Dim dia As Double


            ' Tells the user that entered elevations are offset by Elev_Adj.
            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " + MecaLibrary.Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)

            'diameters
            With dgvDiaList
                .Columns("Elev").HeaderText = "Elev " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Dia").HeaderText = "Dia " & Unit_Len.UnitParenthesisStr(Units_Form)
            End With

            dgvDiaList.Rows.Clear()

            With dgvDiaList
                Dim j As Integer
                Dim K As Integer
                Dim lDia As clsDiameter

                If Form_Dia_Col.Count > 0 Then
                    K = Form_Dia_Col.Count - 1

                    'Rows with zero diameter are not shown
                    For j = 0 To K
                        lDia = Form_Dia_Col.Item(j)
                        If lDia.Diameter > 0 Then
                            .Rows.Add()
                            ' Displayed elevations are stored elevation plus Elev_Adj: stored 50
                            ' with Elev_Adj 10 shows 60, and btnOk_Click subtracts the 10 again.
                            .Item("Elev", j).Value = Unit_Elev.SendStrToForm(lDia.Elevation + Elev_Adj, Units_Form, False, False)

                            ' Stored diameters are in the large unit. With Units_Small set, the
                            ' value is multiplied by 12 for display, so 2.5 is shown as 30, and
                            ' btnOk_Click divides by 12 to get 2.5 back.
                            If Form_Dia_Col.Units_Small = False Then
                                .Item("Dia", j).Value = Unit_Len_Big.SendStrToForm(lDia.Diameter, Units_Form, False, False)
                            Else
                                .Item("Dia", j).Value = Unit_Len.SendStrToForm(lDia.Diameter * 12, Units_Form, False, False)
                            End If
                        End If
                    Next j

                Else
                    ' An empty collection still gets one row, at the stack top with a zero value,
                    ' so the locked first cell below always exists.
                    .Rows.Add()
                    .Item("Elev", 0).Value = Unit_Elev.SendStrToForm(StackHt + Elev_Adj, Units_Form, False, False)
                    .Item("Dia", 0).Value = "0.00"
                End If

            End With

            'thickness
            With dgvThkList
                .Columns("ThkElev").HeaderText = "Elev " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Thk").HeaderText = "Thickness " & Unit_Len.UnitParenthesisStr(Units_Form)
            End With

            dgvThkList.Rows.Clear()

            With dgvThkList
                Dim j As Integer
                Dim K As Integer
                Dim lThk As clsThickness

                ' Every thickness entry gets a row, unlike diameters, where zero rows are skipped;
                ' an empty collection gets the same stack-top row with 0.00.
                If Form_Thk_Col.Count > 0 Then
                    K = Form_Thk_Col.Count - 1
                    For j = 0 To K
                        lThk = Form_Thk_Col.Item(j)
                        .Rows.Add()
                        .Item("ThkElev", j).Value = Unit_Elev.SendStrToForm(lThk.Elevation + Elev_Adj, Units_Form, False, False)
                        .Item("Thk", j).Value = Unit_Len.SendStrToForm(lThk.Thickness, Units_Form, False, False)
                    Next j
                Else
                    .Rows.Add()
                    .Item("ThkElev", 0).Value = Unit_Elev.SendStrToForm(StackHt + Elev_Adj, Units_Form, False, False)
                    .Item("Thk", 0).Value = "0.00"
                End If
            End With

            'corrosion
            With dgvCorList
                .Columns("CorElev").HeaderText = "Elev " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Cor_All").HeaderText = "Cor Allowance " & Unit_Len.UnitParenthesisStr(Units_Form)
            End With

            dgvCorList.Rows.Clear()

            With dgvCorList
                Dim j As Integer
                Dim K As Integer
                Dim lcor As clsCorrosion

                ' Same fill rule as thickness: one row per entry, or a single stack-top row with
                ' 0.00 when the collection is empty.
                If Form_Cor_Col.Count > 0 Then
                    K = Form_Cor_Col.Count - 1
                    For j = 0 To K
                        lcor = Form_Cor_Col.Item(j)
                        .Rows.Add()
                        .Item("CorElev", j).Value = Unit_Elev.SendStrToForm(lcor.Elevation + Elev_Adj, Units_Form, False, False)
                        .Item("Cor_All", j).Value = Unit_Len.SendStrToForm(lcor.Corrosion, Units_Form, False, False)
                    Next j
                Else
                    .Rows.Add()
                    .Item("CorElev", 0).Value = Unit_Elev.SendStrToForm(StackHt + Elev_Adj, Units_Form, False, False)
                    .Item("Cor_All", 0).Value = "0.00"
                End If
            End With

            ' Any Dia_Type other than "ID" selects OD.
            If Form_Dia_Col.Dia_Type = "ID" Then
                rdID.Checked = True
            Else
                rdOD.Checked = True
            End If
            txtConeElem.Text = StrInt(Form_Dia_Col.Cone_Num_Elem)

            ' Setting these radios raises their CheckedChanged handlers, but IsLoading is still
            ' True, so the Dia values are not converted again.
            If Form_Dia_Col.Units_Small = True Then
                rdDiaUnitSmall.Checked = True
            Else
                rdDiaUnitBig.Checked = True
            End If



            ' Displayed stack height, with Elev_Adj included.
            dia = StackHt + Elev_Adj

            ' The top elevation cell of each grid is tied to the stack height by the StackHt
            ' setter, so it is made read-only here and greyed to show that.
            If dgvDiaList.Rows.Count > 0 Then
                ''Lock first line with diameter
                dgvDiaList.Item(0, 0).ReadOnly = True
                dgvDiaList.Item(0, 0).Style.BackColor = Color.LightGray
            End If

            If dgvThkList.Rows.Count > 0 Then
                ''Lock first line with diameter
                dgvThkList.Item(0, 0).ReadOnly = True
                dgvThkList.Item(0, 0).Style.BackColor = Color.LightGray
            End If

            If dgvCorList.Rows.Count > 0 Then
                ''Lock first line with diameter
                dgvCorList.Item(0, 0).ReadOnly = True
                dgvCorList.Item(0, 0).Style.BackColor = Color.LightGray
            End If

            ' Holds the adjusted value only briefly; setting txtStackHt.Text below raises
            ' TextChanged, whose handler parses the text and stores it minus Elev_Adj back in
            ' StackHt, which also rewrites the top grid cells.
            StackHt = dia
            'set StackHt

            Dim frmStr As String = ""

            If Units_Form = "METRIC" Then
                frmStr = Unit_Elev.MetricFormat
            Else
                frmStr = Unit_Elev.EnglishFormat
            End If
            lblStackHt.Text = "Stack Height " & Unit_Elev.UnitParenthesisStr(Units_Form)
            txtStackHt.Text = Format(dia, frmStr)
            txtStackHt.Text = Unit_Elev.SendStrToForm(dia, Units_Form, False, False)
            ' Runs after the radio buttons are set, so the Dia header matches the chosen OD/ID
            ' type and unit.
            UpdateDiaGrid()
            IsLoading = False

            ' The tracker is only created when no change is flagged yet. btnOk_Click reads
            ' _ControlTracker only under the same condition, so it is never used uncreated.
            If IsDataChanged = False Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If


        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Appends a row at the end of the diameter grid, makes its first cell current and opens it for
    ''' editing. Any failure shows the select-a-line message.
    ''' </summary>
    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click
        Try

            If Me.dgvDiaList.Rows.Count > 0 Then
                ' Inserting at index Rows.Count is the same as appending.
                Me.dgvDiaList.Rows.Insert(Me.dgvDiaList.Rows.Count)
            Else
                Me.dgvDiaList.Rows.Insert(0)
            End If
            ' The new row is always the last one, so its elevation cell becomes the current cell.
            Me.dgvDiaList.CurrentCell = Me.dgvDiaList.Rows(Me.dgvDiaList.Rows.Count - 1).Cells(0)
            Me.dgvDiaList.BeginEdit(True)

        Catch ex As Exception

            ''Inform user.
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub btnInsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsertRow.Click
        ' Inserts a blank row at the current row's index, pushing the current row down. With no
        ' current cell, CurrentCell is Nothing, and the exception raised by reading RowIndex is
        ' what shows the select-a-line message.
        Try
            'Inserts a row and set focus to the newly inserted row.
            Me.dgvDiaList.Rows.Insert(dgvDiaList.CurrentCell.RowIndex)
            Me.dgvDiaList.BeginEdit(True)
        Catch ex As Exception
            ''Inform user.
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row holding the current cell and, if rows remain, opens the new current cell for
    ''' editing.
    ''' </summary>
    Private Sub btnDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteRow.Click
        Try
            'Deletes the current row.
            If _
            Me.dgvDiaList.CurrentCell IsNot Nothing Then

                ' This can also remove row 0, the locked stack-top row; the next row then becomes
                ' the top row.
                Me.dgvDiaList.Rows.RemoveAt(dgvDiaList.CurrentCell.RowIndex)
                If Me.dgvDiaList.Rows.Count > 0 Then Me.dgvDiaList.BeginEdit(True)

            Else
                'Inform user.
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Thickness version of btnAddRow_Click: appends a row, selects its first cell and starts
    ''' editing.
    ''' </summary>
    Private Sub btnThkAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThkAddRow.Click
        Try


            If Me.dgvThkList.Rows.Count > 0 Then
                Me.dgvThkList.Rows.Insert(Me.dgvThkList.Rows.Count)
            Else
                Me.dgvThkList.Rows.Insert(0)
            End If
            Me.dgvThkList.CurrentCell = Me.dgvThkList.Rows(Me.dgvThkList.Rows.Count - 1).Cells(0)
            Me.dgvThkList.BeginEdit(True)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub


    ''' <summary>
    ''' Thickness version of btnInsertRow_Click; with no current cell, the exception path shows the
    ''' message.
    ''' </summary>
    Private Sub btnThkInsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThkInsertRow.Click
        Try
            'Inserts a row and set focus to the newly inserted row.
            Me.dgvThkList.Rows.Insert(dgvThkList.CurrentCell.RowIndex)
            Me.dgvThkList.BeginEdit(True)
        Catch ex As Exception
            ''Inform user.
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Thickness version of btnDeleteRow_Click.
    ''' </summary>
    Private Sub btnThkDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThkDeleteRow.Click
        Try
            'Deletes the current row.
            If _
            Me.dgvThkList.CurrentCell IsNot Nothing Then
                Me.dgvThkList.Rows.RemoveAt(dgvThkList.CurrentCell.RowIndex)
                If Me.dgvThkList.Rows.Count > 0 Then Me.dgvThkList.BeginEdit(True)
            Else
                'Inform user.
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Corrosion version of btnAddRow_Click.
    ''' </summary>
    Private Sub btnCorAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorAddRow.Click
        Try


            If Me.dgvCorList.Rows.Count > 0 Then
                Me.dgvCorList.Rows.Insert(Me.dgvCorList.Rows.Count)
            Else
                Me.dgvCorList.Rows.Insert(0)
            End If
            Me.dgvCorList.CurrentCell = Me.dgvCorList.Rows(Me.dgvCorList.Rows.Count - 1).Cells(0)
            Me.dgvCorList.BeginEdit(True)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Corrosion version of btnInsertRow_Click.
    ''' </summary>
    Private Sub btnCorInsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorInsertRow.Click
        Try
            'Inserts a row and set focus to the newly inserted row.
            Me.dgvCorList.Rows.Insert(dgvCorList.CurrentCell.RowIndex)

            Me.dgvCorList.BeginEdit(True)
        Catch ex As Exception
            ''Inform user.
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Corrosion version of btnDeleteRow_Click.
    ''' </summary>
    Private Sub btnCorDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorDeleteRow.Click
        Try
            'Deletes the current row.
            If _
            Me.dgvCorList.CurrentCell IsNot Nothing Then
                Me.dgvCorList.Rows.RemoveAt(dgvCorList.CurrentCell.RowIndex)
                If Me.dgvCorList.Rows.Count > 0 Then Me.dgvCorList.BeginEdit(True)
            Else
                'Inform user.
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Both OD and ID handlers only refresh the Dia header; the values in the grid are not changed.
    ''' </summary>
    Private Sub rdOD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdOD.CheckedChanged
        Try

            UpdateDiaGrid()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub rdID_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdID.CheckedChanged
        Try
            UpdateDiaGrid()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Converts every Dia cell to the newly chosen unit and records the choice in
    ''' Form_Dia_Col.Units_Small. English uses a factor of 12 and metric a factor of 1000, so 2.5 ft
    ''' becomes "30.0" in and 30 in becomes "2.5" ft. Cell text is read with Val, so non-numeric
    ''' text converts as 0.
    ''' </summary>
    Private Sub chkInputSmallUnits_CheckedChanged(sender As Object, e As EventArgs)
        Try
            If IsLoading = False Then
                For j As Integer = 0 To Me.dgvDiaList.RowCount - 1
                    Dim Dia As Double = Val(Me.dgvDiaList.Item("Dia", j).Value)
                    Dim Dia_Conv As Double = 0.0#
                    Dim Dia_Str As String = ""
                    If rdDiaUnitSmall.Checked = True Then
                        If Units_Form = "ENGLISH" Then 'ft to in 
                            Dia_Conv = Dia * 12
                            Dia_Str = Format(Dia_Conv, "0.0###")
                        Else 'm to mm
                            Dia_Conv = Dia * 1000
                            Dia_Str = Format(Dia_Conv, "0.0#")
                        End If
                    Else
                        If Units_Form = "ENGLISH" Then 'in to ft
                            Dia_Conv = Dia / 12
                            Dia_Str = Format(Dia_Conv, "0.0####")
                        Else 'mm to m
                            Dia_Conv = Dia / 1000
                            Dia_Str = Format(Dia_Conv, "0.0####")
                        End If
                    End If
                    Me.dgvDiaList.Item(1, j).Value = Dia_Str
                Next
                UpdateDiaGrid()

            End If
            If rdDiaUnitSmall.Checked Then
                Form_Dia_Col.Units_Small = True
            Else
                Form_Dia_Col.Units_Small = False
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when arr(0) through arr(n) never increase from one item to the next, meaning
    ''' they are in descending order with equal neighbours allowed. n is the last index: [60, 40,
    ''' 40, 0] with n = 3 gives True, and [40, 60] with n = 1 gives False. With n of 0 or less (one
    ''' item or none) the result is True.
    ''' </summary>
    Public Function SortedList(ByVal arr As ArrayList, ByVal n As Integer) As Boolean
        If n <= 0 Then Return True
        For j As Integer = 1 To n
            ' Items are Objects, so the comparison is late-bound on the values returned by
            ' GetValFromForm.
            If (arr(j - 1) < arr(j)) Then Return False
        Next j
        Return True
    End Function

    ''' <summary>
    ''' Validates the three grids, then rebuilds the collections from them. Order checks run on all
    ''' three grids before any collection is cleared, so an out-of-order grid leaves the collections
    ''' untouched. Range errors are found during the rebuild, after Clear, so an Exit Sub there
    ''' leaves that collection holding only the rows before the bad one. When everything passes, it
    ''' updates the fatigue list and the dirty flag and closes the form.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try

            'testing elevations' order
            Dim DiaElevArray As ArrayList = New ArrayList()
            With Me.dgvDiaList

                For j As Integer = 0 To .RowCount - 1
                    ' Elevations are compared in displayed units; Elev_Adj is the same for every
                    ' row, so it does not affect the order.
                    DiaElevArray.Add(Unit_Elev.GetValFromForm(.Item("Elev", j).Value, Units_Form, False))
                Next j

            End With


            Dim IsGreater As Boolean
            ' SortedList takes the last index, hence Count - 1.
            IsGreater = SortedList(DiaElevArray, DiaElevArray.Count - 1)

            If IsGreater = False Then
                MessageBox.Show("Error, the diameter elevations must be entered in descending order (From top to bottom), and it appears that they are not entered this way.", "Diameter", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim ThkElevArray As ArrayList = New ArrayList()
            With Me.dgvThkList

                For j As Integer = 0 To .RowCount - 1
                    ThkElevArray.Add(Unit_Elev.GetValFromForm(.Item("ThkElev", j).Value, Units_Form, False))
                Next j

            End With

            IsGreater = SortedList(ThkElevArray, ThkElevArray.Count - 1)

            If IsGreater = False Then
                MessageBox.Show("Error, the thickness elevations must be entered in descending order (From top to bottom), and it appears that they are not entered this way.", "Thickness", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim CorElevArray As ArrayList = New ArrayList()
            With Me.dgvCorList

                For j As Integer = 0 To .RowCount - 1
                    CorElevArray.Add(Unit_Elev.GetValFromForm(.Item("CorElev", j).Value, Units_Form, False))
                Next j

            End With

            IsGreater = SortedList(CorElevArray, CorElevArray.Count - 1)

            If IsGreater = False Then
                MessageBox.Show("Error, the corrosion elevations must be entered in descending order (From top to bottom), and it appears that they are not entered this way.", "Corrosion", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            ' Only a working value: it is assigned from each row before being read.
            Static Elev_Temp As Double

            ' Re-reads the height from the text box rather than trusting StackHt, then converts
            ' back to stored elevation.
            StackHt = Unit_Elev.GetValFromForm(txtStackHt.Text, Units_Form, False) - Elev_Adj
            ' From here on Elev_Max is the new stack height; it is the upper bound for the row
            ' checks below and the value LaunchForm returns.
            Elev_Max = StackHt


            'diameters
            Call Form_Dia_Col.Clear()

            ' The cone element count, unit choice and OD/ID type are saved on the collection
            ' together with the rows.
            With Form_Dia_Col
                .Cone_Num_Elem = Val(txtConeElem.Text)
                .Units_Small = rdDiaUnitSmall.Checked
                If rdOD.Checked = True Then
                    .Dia_Type = "OD"
                Else
                    .Dia_Type = "ID"
                End If
            End With

            With dgvDiaList
                Dim DiaTemp As Double
                Dim Dia As String
                If .RowCount > 1 Then
                End If
                For j As Integer = 0 To .RowCount - 1
                    ' Converts the displayed elevation back to stored: shown 60 with Elev_Adj 10
                    ' gives 50.
                    Elev_Temp = Unit_Elev.GetValFromForm(.Item("Elev", j).Value, Units_Form, False) - Elev_Adj
                    Dia = .Item("Elev", j).Value
                    ' When ElevMatch reports a match with a bound, the elevation is set to that
                    ' exact bound, so the strict comparisons below do not reject it.
                    If ElevMatch(Elev_Temp, Elev_Max) Then Elev_Temp = Elev_Max
                    If ElevMatch(Elev_Temp, Elev_Min) Then Elev_Temp = Elev_Min

                    ' Row 0 is exempt from the upper bound, since it is the stack-top row.
                    If Elev_Temp > Elev_Max And j > 0 Then
                        Dim vstr1 As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & Dia & " " & Unit_Elev.UnitStr(Units_Form) & " > " & vstr1 & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    If Elev_Temp < Elev_Min Then
                        Dim vstr2 As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & Dia & " " & Unit_Elev.UnitStr(Units_Form) & " < " & vstr2 & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If
                    ' Diameters are always stored in the large unit; a small-unit entry of 30
                    ' becomes 30 / 12 = 2.5.
                    If rdDiaUnitSmall.Checked = True Then
                        DiaTemp = Unit_Len.GetValFromForm(.Item("Dia", j).Value, Units_Form, False) / 12.0#
                    Else
                        DiaTemp = Unit_Len_Big.GetValFromForm(.Item("Dia", j).Value, Units_Form, False)
                    End If

                    Form_Dia_Col.Add(Elev_Temp, DiaTemp)
                Next j

            End With

            'thickness
            Call Form_Thk_Col.Clear()
            With dgvThkList
                Dim vstr As String
                For j As Integer = 0 To .RowCount - 1
                    ' The same conversion, snapping and bound checks as for diameters, applied to
                    ' the thickness rows.
                    Elev_Temp = Unit_Elev.GetValFromForm(.Item("ThkElev", j).Value, Units_Form, False) - Elev_Adj
                    vstr = .Item("ThkElev", j).Value
                    If ElevMatch(Elev_Temp, Elev_Max) Then
                        Elev_Temp = Elev_Max
                    End If
                    If ElevMatch(Elev_Temp, Elev_Min) Then
                        Elev_Temp = Elev_Min
                    End If

                    If Elev_Temp > Elev_Max And j > 0 Then
                        Dim vstr1 As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & vstr & " " & Unit_Elev.UnitStr(Units_Form) & " > " & vstr1 & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    If Elev_Temp < Elev_Min Then
                        Dim vstr2 As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & vstr & " " & Unit_Elev.UnitStr(Units_Form) & " < " & vstr2 & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    ' Thickness values are read with Unit_Len and stored as read, with no
                    ' small/large conversion.
                    Form_Thk_Col.Add(Elev_Temp, Unit_Len.GetValFromForm(.Item("Thk", j).Value, Units_Form, False))

                Next j

            End With

            'corrosion
            Call Form_Cor_Col.Clear()
            With dgvCorList
                Dim vstr As String
                For j As Integer = 0 To .RowCount - 1
                    ' The same conversion, snapping and bound checks again, this time for the
                    ' corrosion rows.
                    Elev_Temp = Unit_Elev.GetValFromForm(.Item("CorElev", j).Value, Units_Form, False) - Elev_Adj
                    vstr = .Item("CorElev", j).Value
                    If ElevMatch(Elev_Temp, Elev_Max) Then
                        Elev_Temp = Elev_Max
                    End If
                    If ElevMatch(Elev_Temp, Elev_Min) Then
                        Elev_Temp = Elev_Min
                    End If

                    If Elev_Temp > Elev_Max And j > 0 Then
                        Dim vstr1 As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & vstr & " " & Unit_Elev.UnitStr(Units_Form) & " > " & vstr1 & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    If Elev_Temp < Elev_Min Then
                        Dim vstr2 As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & vstr & " " & Unit_Elev.UnitStr(Units_Form) & " < " & vstr2 & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    Form_Cor_Col.Add(Elev_Temp, Unit_Len.GetValFromForm(.Item("Cor_All", j).Value, Units_Form, False))

                Next j

            End With
            ' Called only after all three collections have been rebuilt and passed the bound
            ' checks.
            Form_Dia_Col.Delete_Zeros()
            Form_Thk_Col.Delete_Zeros()
            Form_Cor_Col.Delete_Zeros()


            'add note about max if is no longer in col
            Dim AllElevList As New ArrayList
            Dim styrfat14 As New Fatigue_AISC360.clsFatigue_AISC36010
            For j As Integer = 0 To FatigueAISC36010_Col.Count - 1
                Dim styrfat As Fatigue_AISC360.clsFatigue_AISC36010
                styrfat = FatigueAISC36010_Col.Item(j)
                AllElevList.Add(styrfat.Elev)

            Next j

            Dim MaxElev As Double
            Dim MinElev As Double
            ' Distinct has no effect on the max or min; it only removes repeated elevations.
            MaxElev = AllElevList.ToArray.Distinct.Max
            MinElev = AllElevList.ToArray.Distinct.Min


            ' If the new stack height is above or below every fatigue elevation, a category "C"
            ' entry at that height is inserted first. For example, fatigue elevations 0 to 40 with
            ' a new height of 50 add an entry at 50.
            If Elev_Max > MaxElev Or Elev_Max < MinElev Then
                styrfat14.Elev = Elev_Max
                styrfat14.Category = "C"
                FatigueAISC36010_Col.InsertAt(0, styrfat14)
            End If


            ' Sets the shared IsDataChanged flag only if the snapshot taken in Load now differs
            ' from the controls; it never clears the flag.
            If IsDataChanged = False Then

                If _ControlTracker.IsDirty = True Then
                    IsDataChanged = True
                End If

            End If

            ' Closing ends ShowDialog in LaunchForm, which then copies Elev_Max back to the
            ' caller.
            Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without touching the collections or Elev_Max; the caller reads Cancel to know the
    ''' edit was abandoned.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Cancel = True
        Close()
    End Sub

    ''' <summary>
    ''' Every edit of the height box updates StackHt, and through its setter the top elevation cell
    ''' of each grid.
    ''' </summary>
    Private Sub txtStackHt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStackHt.TextChanged
        StackHt = Unit_Elev.GetValFromForm(txtStackHt.Text, Units_Form, False) - Elev_Adj
    End Sub

    ''' <summary>
    ''' Opens the pipe form with the diameter and thickness collections, then refills both grids
    ''' from them and sorts each grid by elevation, highest first.
    ''' </summary>
    Private Sub btnAddPipe_Click(sender As Object, e As EventArgs) Handles btnAddPipe.Click
        Try

            Dim ElevStr As String = ""
            Dim frm As New frmStackGeoPipe
            ' This call blocks until the pipe form closes, so the refill below sees any changes it
            ' made to the collections.
            frm.LaunchForm(Form_Dia_Col, Form_Thk_Col, Units_Form)

            'redo all forms..
            'diameters
            dgvDiaList.Rows.Clear()

            With dgvDiaList
                Dim j As Integer
                Dim K As Integer
                Dim lDia As clsDiameter

                If Form_Dia_Col.Count > 0 Then
                    K = Form_Dia_Col.Count - 1
                    For j = 0 To K
                        lDia = Form_Dia_Col.Item(j)

                        ' As in Load, rows with zero or negative diameter are skipped. Here the
                        ' current radio choice, not Units_Small, decides whether the diameter is
                        ' scaled for display.
                        If lDia.Diameter > 0 Then

                            .Rows.Add()
                            .Item("Elev", j).Value = Unit_Elev.SendStrToForm(lDia.Elevation + Elev_Adj, Units_Form, False, False)

                            If Units_Form = "ENGLISH" Then

                                If rdDiaUnitSmall.Checked = False Then
                                    .Item("Dia", j).Value = Unit_Len_Big.SendStrToForm(lDia.Diameter, Units_Form, False, False)
                                Else
                                    .Item("Dia", j).Value = Unit_Len.SendStrToForm(lDia.Diameter * 12, Units_Form, False, False)
                                End If
                            Else
                                If rdDiaUnitSmall.Checked = False Then
                                    .Item("Dia", j).Value = Unit_Len_Big.SendStrToForm(lDia.Diameter, Units_Form, False, False)
                                Else
                                    .Item("Dia", j).Value = Unit_Len_Big.SendStrToForm(lDia.Diameter * 1000, Units_Form, False, False)
                                End If
                            End If

                        End If

                    Next j
                End If

            End With

            'thickness
            dgvThkList.Rows.Clear()

            With dgvThkList
                Dim j As Integer
                Dim K As Integer
                Dim lThk As clsThickness

                ' An empty thickness collection leaves the grid with no rows here; no stack-top
                ' row is added.
                If Form_Thk_Col.Count > 0 Then
                    K = Form_Thk_Col.Count - 1
                    For j = 0 To K
                        lThk = Form_Thk_Col.Item(j)
                        .Rows.Add()
                        .Item("ThkElev", j).Value = Unit_Elev.SendStrToForm(lThk.Elevation + Elev_Adj, Units_Form, False, False)
                        .Item("Thk", j).Value = Unit_Len.SendStrToForm(lThk.Thickness, Units_Form, False, False)
                    Next j
                End If
            End With


            Dim ElevArray As ArrayList = New ArrayList()


            For j As Integer = 0 To Form_Dia_Col.Count - 1
                ElevArray.Add(Form_Dia_Col.Item(j).Elevation)
            Next j

            ' Highest stored diameter elevation; it becomes the new height text, which raises
            ' TextChanged and so updates StackHt.
            Dim Max_Elev As Double = ElevArray.ToArray.Distinct.Max
            Dim Min_Elev As Double = ElevArray.ToArray.Distinct.Min

            txtStackHt.Text = Unit_Elev.SendStrToForm(Max_Elev, Units_Form, False, False)
            ' Column 0 of each grid is the elevation column, so the sort below is handled
            ' numerically by dgv_SortCompare.
            dgvDiaList.Columns("Elev").ValueType = GetType(Decimal)
            dgvDiaList.Sort(dgvDiaList.Columns("Elev"), System.ComponentModel.ListSortDirection.Descending)

            dgvThkList.Columns(0).ValueType = GetType(Decimal)
            dgvThkList.Sort(dgvThkList.Columns(0), System.ComponentModel.ListSortDirection.Descending)

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

#Region "dgv checks"

    ''' <summary>
    ''' Sorts the elevation column (index 0) by numeric value rather than as text, so "9.5" and "10"
    ''' compare as 9.5 &lt; 10. Other columns are left to the grid's default comparison. The grid
    ''' applies the descending direction to the result.
    ''' </summary>
    Private Sub dgv_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles dgvDiaList.SortCompare, dgvThkList.SortCompare
        If e.Column.Index = 0 Then      ' if elevation column
            If (Double.Parse(e.CellValue1.ToString()) > Double.Parse(e.CellValue2.ToString())) Then
                e.SortResult = 1
            ElseIf (Double.Parse(e.CellValue1.ToString()) < Double.Parse(e.CellValue2.ToString())) Then
                e.SortResult = -1
            Else
                e.SortResult = 0
            End If

            ' Handled tells the grid to use SortResult instead of its own comparison.
            e.Handled = True
        End If
    End Sub

#End Region

    Private Sub frmStackDims_Leave(sender As Object, e As EventArgs) Handles Me.Leave
    End Sub

    ''' <summary>
    ''' Only the newly checked radio converts: switching units raises CheckedChanged on both
    ''' buttons, and this handler acts only when rdDiaUnitSmall is checked. Converts large to small,
    ''' e.g. English 2.5 becomes "30.0", metric 0.5 becomes "500.0", then refreshes the header.
    ''' </summary>
    Private Sub rdDiaUnitSmall_CheckedChanged(sender As Object, e As EventArgs) Handles rdDiaUnitSmall.CheckedChanged

        If IsLoading = False Then
            For j As Integer = 0 To Me.dgvDiaList.RowCount - 1
                Dim Dia As Double = Val(Me.dgvDiaList.Item("Dia", j).Value)
                Dim Dia_Conv As Double = 0.0#
                Dim Dia_Str As String = ""
                If rdDiaUnitSmall.Checked = True Then
                    If Units_Form = "ENGLISH" Then ' ft to in
                        Dia_Conv = Dia * 12
                        Dia_Str = Format(Dia_Conv, "0.0###")
                    Else 'm to mm
                        Dia_Conv = Dia * 1000
                        Dia_Str = Format(Dia_Conv, "0.0#")
                    End If

                    Me.dgvDiaList.Item(1, j).Value = Dia_Str
                End If

            Next

            UpdateDiaGrid()

        End If

    End Sub

    ''' <summary>
    ''' Counterpart of the small-unit handler: acts only when rdDiaUnitBig becomes checked and
    ''' converts small to large, e.g. English 30 becomes "2.5", metric 500 becomes "0.5".
    ''' </summary>
    Private Sub rdDiaUnitBig_CheckedChanged(sender As Object, e As EventArgs) Handles rdDiaUnitBig.CheckedChanged

        If IsLoading = False Then
            For j As Integer = 0 To Me.dgvDiaList.RowCount - 1
                Dim Dia As Double = Val(Me.dgvDiaList.Item("Dia", j).Value)
                Dim Dia_Conv As Double = 0.0#
                Dim Dia_Str As String = ""

                If rdDiaUnitBig.Checked = True Then
                    If Units_Form = "ENGLISH" Then 'in to ft
                        Dia_Conv = Dia / 12
                        Dia_Str = Format(Dia_Conv, "0.0####")
                    Else 'mm to m
                        Dia_Conv = Dia / 1000
                        Dia_Str = Format(Dia_Conv, "0.0####")
                    End If

                    Me.dgvDiaList.Item(1, j).Value = Dia_Str
                End If
            Next

            UpdateDiaGrid()

        End If

    End Sub

    ''' <summary>
    ''' When an elevation in row 1 or below is edited, compares it with the row above. If it is
    ''' higher (for example 50 under 40), the handler shows a message and blanks the cell. Row 0 is
    ''' never checked, and only the row above is compared, not the one below.
    ''' </summary>
    Private Sub dgvDiaList_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDiaList.CellValueChanged
        Try

            If IsLoading = False AndAlso IsMessage = False Then
                Dim RowBegin As Integer = e.RowIndex - 1
                Dim RowEnd As Integer = e.RowIndex


                ' Row 0 has no row above to compare with.
                If e.RowIndex >= 1 Then
                    If RowBegin >= 0 AndAlso RowBegin < RowEnd Then
                        If e.ColumnIndex = 0 Then

                            If dgvDiaList.Rows(e.RowIndex).Cells(0).Value IsNot Nothing _
                            AndAlso dgvDiaList.Rows(RowBegin).Cells(0).Value IsNot Nothing Then

                                Dim Elevation_Current = dgvDiaList.Rows(e.RowIndex).Cells(0).Value

                                ' Both values go through GetValFromForm so the numbers are
                                ' compared, not the text.
                                If Unit_Elev.GetValFromForm(Elevation_Current, Units_Form, False) > Unit_Elev.GetValFromForm(dgvDiaList.Rows(RowBegin).Cells(0).Value, Units_Form, False) Then
                                    MessageBox.Show("Diameter elevations must go from highest to lowest elevation. " + Elevation_Current + " is greater than " + dgvDiaList.Rows(RowBegin).Cells(0).Value, "Diameter")
                                    ''reset current row
                                    gridRowIndex = e.RowIndex
                                    ' Raised before the cell is blanked, so the CellValueChanged
                                    ' raised by blanking it fails the IsMessage guard and returns
                                    ' without checking again.
                                    IsMessage = True
                                End If

                                ' Blanks the rejected cell, then lowers the flag so later edits
                                ' are checked again.
                                If IsMessage = True Then
                                    dgvDiaList.Item(0, gridRowIndex).Value = ""
                                    IsMessage = False
                                End If


                            End If
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


    ''' <summary>
    ''' Same top-to-bottom check as dgvDiaList_CellValueChanged, for the thickness elevations, with
    ''' the same IsMessage guard so blanking the rejected cell does not trigger another check.
    ''' </summary>
    Private Sub dgvThkList_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvThkList.CellValueChanged
        Try

            If IsLoading = False AndAlso IsMessage = False Then
                Dim RowBegin As Integer = e.RowIndex - 1
                Dim RowEnd As Integer = e.RowIndex


                If e.RowIndex >= 1 Then
                    If RowBegin >= 0 AndAlso RowBegin < RowEnd Then
                        If e.ColumnIndex = 0 Then
                            If dgvThkList.Rows(e.RowIndex).Cells(0).Value IsNot Nothing _
                            AndAlso dgvThkList.Rows(RowBegin).Cells(0).Value IsNot Nothing Then

                                Dim Elevation_Current = dgvThkList.Rows(e.RowIndex).Cells(0).Value


                                If Unit_Elev.GetValFromForm(Elevation_Current, Units_Form, False) > Unit_Elev.GetValFromForm(dgvThkList.Rows(RowBegin).Cells(0).Value, Units_Form, False) Then
                                    MessageBox.Show("Thickness elevations must go from highest to lowest elevation. " + Elevation_Current + " is greater than " + dgvThkList.Rows(RowBegin).Cells(0).Value, "Thickness")
                                    gridRowIndex = e.RowIndex
                                    ''reset current row
                                    IsMessage = True
                                End If

                                If IsMessage = True Then
                                    dgvThkList.Item(0, gridRowIndex).Value = ""
                                    IsMessage = False
                                End If

                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same top-to-bottom check for the corrosion elevations: a value higher than the row above is
    ''' reported and blanked, with IsMessage preventing a second check from the blanking.
    ''' </summary>
    Private Sub dgvCorList_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCorList.CellValueChanged
        Try

            If IsLoading = False AndAlso IsMessage = False Then
                Dim RowBegin As Integer = e.RowIndex - 1
                Dim RowEnd As Integer = e.RowIndex

                If e.RowIndex >= 1 Then
                    If RowBegin >= 0 AndAlso RowBegin < RowEnd Then
                        If e.ColumnIndex = 0 Then

                            If dgvCorList.Rows(e.RowIndex).Cells(0).Value IsNot Nothing _
                            AndAlso dgvCorList.Rows(RowBegin).Cells(0).Value IsNot Nothing Then

                                Dim Elevation_Current = dgvCorList.Rows(e.RowIndex).Cells(0).Value

                                If Unit_Elev.GetValFromForm(Elevation_Current, Units_Form, False) > Unit_Elev.GetValFromForm(dgvCorList.Rows(RowBegin).Cells(0).Value, Units_Form, False) Then
                                    MessageBox.Show("Corrosion elevations must go from highest to lowest elevation. " + Elevation_Current + " is greater than " + dgvCorList.Rows(RowBegin).Cells(0).Value, "Corrosion")
                                    gridRowIndex = e.RowIndex
                                    ''reset current row
                                    IsMessage = True
                                End If

                                If IsMessage = True Then
                                    dgvCorList.Item(0, gridRowIndex).Value = ""
                                    IsMessage = False
                                End If

                            End If
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
End Class
