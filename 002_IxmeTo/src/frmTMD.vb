' Edits tuned mass damper settings for each vibration mode in a grid with one label column and one
' column per mode. A caller passes the collection, elevation limits, elevation adjustment and unit
' system to LaunchForm, which stores them and opens the form modally. The Load handler then builds
' the eight fixed rows, adds a column for each mode and fills it with values converted to the
' form's units. OK reads every mode column back into base units, checks support elevations against
' Elev_Max and refills the same collection before closing. Load, OK and the key handler all rely
' on the same row order, so the rows must stay in step across them.
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions

Public Class frmTMD
    Public Property Units_Form As String

    Public Property TMD As clsTMD
    Public Property TMDCol As clsTMD_Collection

    Public Property Elev_Max As Double
    Public Property Elev_Min As Double
    Public Property Elev_Adj As Double

    ''' <summary>
    ''' CInt rounds to the nearest integer with ties to even, so setting 2.5 stores 2 and 3.5 stores
    ''' 4. Load uses this count as the number of mode columns to build.
    ''' </summary>
    Public Property NumberOfMode As Double
        Get
            Return _NumberOfMode
        End Get
        Set(value As Double)
            _NumberOfMode = CInt(value)
        End Set
    End Property

    Public _NumberOfMode As Integer

    Public IsLoading As Boolean = False

    ''' <summary>
    ''' Counts the mode columns added so far. AddNewMode increments it before naming the column, so
    ''' the first mode column is "Mode #1".
    ''' </summary>
    Private currentTMD As Integer
    Public CurrentColumn As Integer

    Private Sub TMD_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            ' The rows must exist before any mode column is added, because AddNewMode puts a combo
            ' cell into row 0 of each new column.
            AddColumn()

            For iCounter As Integer = 0 To NumberOfMode - 1
                ' Column 0 holds the row labels, so mode index 0 lands in column 1, as long as
                ' each pass adds exactly one column.
                Dim iCol As Integer = iCounter + 1
                Dim ModeItem As clsTMD = TMDCol.Item(iCounter)
                If ModeItem IsNot Nothing Then
                    With ModeItem
                        If .Elev = 0 Then
                            AddNewMode()
                        Else
                            AddNewMode()
                        End If

                        ' A stored ModeType that the combo list accepts is shown as it is;
                        ' otherwise the column falls back to "No" with zero elevation. The stored
                        ' elevation is shown only for "Yes" modes.
                        If IsComboListValidValue(dgvTMD.Rows(0).Cells(iCol), .ModeType) = True Then
                            dgvTMD.Rows(0).Cells(iCol).Value = .ModeType
                            If .ModeType = "Yes" Then
                                dgvTMD.Rows(1).Cells(iCol).Value = MecaLibrary.MecaUnits.Unit_Elev2.SendStrToForm(.Elev, Units_Form, False, True)
                            Else
                                dgvTMD.Rows(1).Cells(iCol).Value = MecaLibrary.MecaUnits.Unit_Elev2.SendStrToForm(0, Units_Form, False, False)
                            End If
                        Else
                            dgvTMD.Rows(0).Cells(iCol).Value = "No"
                            dgvTMD.Rows(1).Cells(iCol).Value = MecaLibrary.MecaUnits.Unit_Elev2.SendStrToForm(0, Units_Form, False, False)
                        End If

                        ' Stored values are in base units and are shown as strings in Units_Form;
                        ' OK turns them back into numbers with GetValFromForm.
                        dgvTMD.Rows(2).Cells(iCol).Value = MecaLibrary.MecaUnits.Unit_Len_Big.SendStrToForm(.Pend_Length, Units_Form, False, False)
                        dgvTMD.Rows(3).Cells(iCol).Value = MecaLibrary.MecaUnits.Unit_Len_Big.SendStrToForm(.Mass_OD, Units_Form, False, False)
                        dgvTMD.Rows(4).Cells(iCol).Value = MecaLibrary.MecaUnits.Unit_Len_Big.SendStrToForm(.Mass_Ht, Units_Form, False, False)
                        dgvTMD.Rows(5).Cells(iCol).Value = MecaLibrary.MecaUnits.Unit_Wt.SendStrToForm(.Wt, Units_Form, False, False)
                        dgvTMD.Rows(6).Cells(iCol).Value = MecaLibrary.MecaUnits.Unit_None3.SendStrToForm(.Structural_Damping, Units_Form, False, False)
                        dgvTMD.Rows(7).Cells(iCol).Value = MecaLibrary.MecaUnits.Unit_UniForce_lb_ft.SendStrToForm(.Effective_Spring_Stiffness, Units_Form, False, False)
                    End With
                Else
                    ' A missing entry still gets a column, so later modes keep their column index.
                    AddNewMode()
                End If
            Next

            ' Elevations typed in the grid are relative to Elev_Adj, shown here in the form's
            ' units.
            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)

            IsLoading = True

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the eight label rows in the fixed order that Load and OK index: mode choice, support
    ''' elevation, pendulum length, mass outer diameter, mass height, weight, damping and spring
    ''' stiffness. The unit texts follow Units_Form.
    ''' </summary>
    Public Sub AddColumn()
        Dim iRow As Integer
        Dim style As New DataGridViewCellStyle

        style.Font = New Font("Arial", 9, FontStyle.Regular)

        style.Alignment = DataGridViewContentAlignment.MiddleLeft

        iRow = dgvTMD.Rows.Add("TMD for Mode")
        dgvTMD.Rows(iRow).Cells(0).Style = style
        iRow = dgvTMD.Rows.Add("Support Elevation (" & Unit_Len_Big.UnitStr(Units_Form) & ")")
        dgvTMD.Rows(iRow).Cells(0).Style = style
        iRow = dgvTMD.Rows.Add("Pendulum Length (" & Unit_Len_Big.UnitStr(Units_Form) & ")")
        dgvTMD.Rows(iRow).Cells(0).Style = style
        iRow = dgvTMD.Rows.Add("Mass Outer Diameter (" & Unit_Len_Big.UnitStr(Units_Form) & ")")
        dgvTMD.Rows(iRow).Cells(0).Style = style
        iRow = dgvTMD.Rows.Add("Mass Height (" & Unit_Len_Big.UnitStr(Units_Form) & ")")
        dgvTMD.Rows(iRow).Cells(0).Style = style
        iRow = dgvTMD.Rows.Add("Damper Weight (" & Unit_Wt.UnitStr(Units_Form) & ")")
        dgvTMD.Rows(iRow).Cells(0).Style = style
        iRow = dgvTMD.Rows.Add("Structural Damping")
        dgvTMD.Rows(iRow).Cells(0).Style = style
        iRow = dgvTMD.Rows.Add("Effective Spring Stiffness (" & Unit_UniForce_lb_ft.UnitStr(Units_Form) & ")")
        dgvTMD.Rows(iRow).Cells(0).Style = style

        ' The stiffness row is hidden unless the shared IsEffective_Spring_Stiffness flag is set,
        ' and the Ctrl+S handler turns that flag on. The row is still added either way, so row
        ' indices never shift.
        If IsEffective_Spring_Stiffness = False Then
            dgvTMD.Rows(iRow).Visible = False
        Else
            dgvTMD.Rows(iRow).Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Adds one mode column and returns its index. Row 0 of the new column is replaced by a Yes/No
    ''' combo cell, and the drop-down takes its width from the column after automatic sizing is
    ''' turned off.
    ''' </summary>
    Private Function AddNewMode() As Integer
        Try
            currentTMD += 1
            Dim iCol As Integer = dgvTMD.Columns.Add(currentTMD.ToString, "Mode #" & currentTMD.ToString)
            dgvTMD.Columns(iCol).SortMode = DataGridViewColumnSortMode.NotSortable
            Dim combo = New DataGridViewComboBoxCell()
            combo.Items.Add("Yes")
            combo.Items.Add("No")
            dgvTMD(dgvTMD.Columns.Count - 1, 0) = combo
            dgvTMD.Columns(iCol).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            combo.DropDownWidth = dgvTMD.Columns(dgvTMD.Columns.Count - 1).Width

            dgvTMD.SelectionMode = DataGridViewSelectionMode.CellSelect

            ' A fresh combo cell has no value, and in VB string comparison Nothing equals "", so
            ' each new column starts at "No".
            If dgvTMD.Rows(0).Cells(iCol).Value = "" Then dgvTMD.Rows(0).Cells(iCol).Value = "No"
            dgvTMD.Columns(iCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            Return iCol
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        Try

            TMDCol.Clear()

            ' Column 0 holds the labels, so the mode columns run from 1 to the last column.
            For iCounter = 1 To dgvTMD.Columns.Count - 1
                With dgvTMD.Rows
                    If Not (.Item(0).Cells(iCounter).Value Is Nothing AndAlso Not Not .Item(0).Cells(iCounter).Value = 0) OrElse
                    Not String.IsNullOrEmpty(.Item(0).Cells(iCounter).Value) Then

                        Dim TMD_Temp As New clsTMD

                        With TMD_Temp
                            If dgvTMD.Rows(0).Cells(iCounter).Value = "Yes" Then
                                .ModeType = "Yes"
                                .Elev = Unit_Elev2.GetValFromForm(dgvTMD.Rows(1).Cells(iCounter).Value, Units_Form, True)
                                ' Exit Sub returns before Close, so the dialog stays open for the
                                ' elevation to be revised.
                                If .Elev > Elev_Max Then
                                    Dim ElevStr As String = Unit_Elev2.SendStrToForm(Elev_Max, Units_Form, True, False)
                                    MessageBox.Show("Error, Elevation " & Unit_Elev2.SendStrToForm(.Elev, Units_Form, True, False) & " > " &
                                        ElevStr & ", which is not allowed.  Please revise Elevation.", ValretroProjectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit Sub
                                End If
                            ElseIf dgvTMD.Rows(0).Cells(iCounter).Value = "No" Then
                                .ModeType = "No"
                                .Elev = 0
                            End If

                            .Pend_Length = Unit_Len_Big.GetValFromForm(dgvTMD.Rows(2).Cells(iCounter).Value, Units_Form, False)
                            .Mass_OD = Unit_Len_Big.GetValFromForm(dgvTMD.Rows(3).Cells(iCounter).Value, Units_Form, False)
                            .Mass_Ht = Unit_Len_Big.GetValFromForm(dgvTMD.Rows(4).Cells(iCounter).Value, Units_Form, False)
                            .Wt = Unit_Wt.GetValFromForm(dgvTMD.Rows(5).Cells(iCounter).Value, Units_Form, False)
                            .Structural_Damping = Unit_None4.GetValFromForm(dgvTMD.Rows(6).Cells(iCounter).Value, Units_Form, False)

                            .Effective_Spring_Stiffness = Unit_UniForce_lb_ft.GetValFromForm(dgvTMD.Rows(7).Cells(iCounter).Value, Units_Form, False)

                        End With
                        ' Modes are appended in column order, so index N of the collection matches
                        ' column N+1 the next time the form loads.
                        TMDCol.Add(TMD_Temp)
                    End If
                End With
            Next

            Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without touching the collection.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Stores the inputs and then opens the form modally. ShowDialog does not return until the form
    ''' closes.
    ''' </summary>
    Public Sub LaunchForm(ByRef _TMD As clsTMD, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String)

        Units_Form = _Units
        TMD = _TMD
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        ShowDialog()
    End Sub

    ''' <summary>
    ''' The values must be set before ShowDialog, because the Load handler it raises reads them. The
    ''' call blocks until OK or Cancel closes the form, and only OK rewrites the collection.
    ''' </summary>
    Public Sub LaunchForm(ByRef _TMDCol As clsTMD_Collection, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String, _NumberMode As Integer)
        Units_Form = _Units
        TMDCol = _TMDCol
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        NumberOfMode = _NumberMode
        ShowDialog()
    End Sub

    Private Sub rbIncludeMode_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub rbNotIncludeMode_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub frmTMD_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Only Ctrl+S with no other modifier matches, because Modifiers must equal Control
            ' exactly. The RowCount check makes sure row 7 exists before it is shown. Setting the
            ' shared flag makes AddColumn show the stiffness row from the start on later loads.
            If e.KeyCode = Keys.S AndAlso e.Modifiers = Keys.Control Then
                If dgvTMD.RowCount > 7 Then
                    dgvTMD.Rows(7).Visible = True
                    IsEffective_Spring_Stiffness = True
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub frmTMD_Leave(sender As Object, e As EventArgs) Handles Me.Leave
    End Sub
End Class
