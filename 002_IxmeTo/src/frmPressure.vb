' Dialog for editing a table of pressure and circumferential and longitudinal joint efficiency by
' elevation along a stack, which writes the result back into the clsPressure_Collection it was
' given. LaunchForm stores the collection, elevation bounds, elevation offset and unit key in
' fields, then shows the form modally. The Load handler trims and fills the grid from that
' collection, the row buttons change only the grid, and OK validates each row and rebuilds the
' same collection object in grid order. Elevations are kept in the collection relative to the
' stack bottom and shown in the grid with Elev_Adj added, so every read subtracts it again.
Option Explicit On

Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions

Public Class frmPressure

  ''' <summary>
  ''' Lower and upper elevation bounds in collection terms, before Elev_Adj is added; btnOk_Click
  ''' refuses rows outside them, and Load drops stored entries above Elev_Max.
  ''' </summary>
  Public Elev_Min As Double = 0.0 '-- Minimum Elevation for input values.
  Public Elev_Max As Double = 0.0 '-- Maximum Elevation for input values.
  ''' <summary>
  ''' Offset added to every elevation shown in the grid and subtracted from every one read back; the
  ''' label reports it as the elevation of the stack bottom, so a stored elevation of 0 is the stack
  ''' bottom.
  ''' </summary>
  Public Elev_Adj As Double = 0.0 '-- Adjustment to stack length.

  '-- Used to work with Current Collection of pressures
  Private Form_Pressure_Col As clsPressure_Collection = New clsPressure_Collection
  ''' <summary>
  ''' Unit system key passed to every Unit_* conversion, so grid text and headers use the caller's
  ''' units.
  ''' </summary>
  Private Units_Form As String

  '-- Variables and objects for the field-level change tracking
  Private IsLoading As Boolean = False
  Private IsOkClick As Boolean = False

  '-- Used to enable closing window with out making changes.
  Public Cancel As Boolean = False

  ''' <summary>
  ''' Created in Load only when IsDataChanged is False, and btnOk_Click reads it under the same
  ''' condition; the two checks must stay paired or IsDirty is called on Nothing.
  ''' </summary>
  Private _ControlTracker As FormControlTracker

  '-- subroutines and Functions

  '-- Loads the form.
  Public Sub LaunchForm(ByRef _Pressure_Col As clsPressure_Collection, _
                        ByVal _ElevMax As Double, _
                        ByVal _ElevMin As Double, _
                        ByVal _ElevAdj As Double, _
                        ByVal _Units As String)

    Units_Form = _Units                       '-- Units to load Form
    ' Keeps a reference to the caller's collection, not a copy, so the trimming in Load and the
    ' rebuild in btnOk_Click change the caller's data directly.
    Form_Pressure_Col = _Pressure_Col         '-- Pressure collection to use   
    Elev_Max = _ElevMax
    Elev_Min = _ElevMin
    Elev_Adj = _ElevAdj

    '-- Display the form
    Me.ShowDialog()

  End Sub

  Private Sub frmPressureLoads_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    '_____________________________________________________________________________________________
    '  This subroutine initializes the form and loads the grid with the stack pressures
    '_____________________________________________________________________________________________

    Try

      '-- Flag that controls are currently being loaded
      IsLoading = True

      ' Headers carry the unit suffix for the current unit system; the efficiency columns are
      ' unitless.
      With dgvPressureList
        .Columns("Elevation").HeaderText = "Elevation " & Unit_Elev.UnitParenthesisStr(Units_Form)
        .Columns("Pressure").HeaderText = "Pressure " & Unit_Stress.UnitParenthesisStr(Units_Form)
        .Columns("Joint_Efficiency_Circumferential").HeaderText = "Circumferential Joint Efficiency"
        .Columns("Joint_Efficiency_Longitudinal").HeaderText = "Longitudinal Joint Efficiency"
      End With
      lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True)

      If Form_Pressure_Col IsNot Nothing Then

        '-- Then Form_Pressure_Collection has a Load and Loads are present.

        dgvPressureList.Rows.Clear() ' Clear existing rows.

        With dgvPressureList

          '-- Get rid of excess values around Elev_Max
          Dim K As Integer
          If Form_Pressure_Col.Count > 0 Then

            ' Walks backwards so RemoveAt does not shift entries not yet checked; with Elev_Max
            ' 100 and stored elevations 120, 80, 40, only 120 is removed.
            For K = Form_Pressure_Col.Count - 1 To 0 Step -1
              With Form_Pressure_Col(K)
                '-- Remove any Elevations that are greater than the Elev_Max
                If .Elevation > Elev_Max Then Form_Pressure_Col.RemoveAt(K)
              End With
            Next

            If Form_Pressure_Col.Count > 0 Then
              With Form_Pressure_Col(0)
                ' Item 0 is treated as the top row: if it sits below Elev_Max, a row at exactly
                ' Elev_Max with zero pressure and 0.7 efficiencies is put first, so 80, 40 becomes
                ' 100, 80, 40. The insert is made in the caller's collection even if the dialog is
                ' later cancelled.
                If .Elevation < Elev_Max Then
                  Dim Add_Pressure As New clsPressure
                  Add_Pressure.Elevation = Elev_Max
                  Add_Pressure.Pressure = 0.0
                  Add_Pressure.Circ_Joint_Eff = 0.7
                  Add_Pressure.Long_Joint_Eff = 0.7
                  Form_Pressure_Col.Insert(0, Add_Pressure)
                End If
              End With
            Else ' Form_Pressure_Col.Count = 0
              ' Every stored entry was above Elev_Max, so a single default row at the top
              ' elevation is shown and the loop below adds nothing.
              .Rows.Add() ' Add Row.
              .Item("Elevation", 0).Value = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form)
              .Item("Pressure", 0).Value = Unit_Stress.SendStrToForm(0, Units_Form)
              .Item("Joint_Efficiency_Circumferential", 0).Value = Unit_None3.SendStrToForm(0.7, Units_Form)
              .Item("Joint_Efficiency_Longitudinal", 0).Value = Unit_None3.SendStrToForm(0.7, Units_Form)
              .Rows(0).Cells(0).ReadOnly = True
            End If

            ' Rows are added in collection order, so grid row K mirrors item K; a stored elevation
            ' of 80 with Elev_Adj 10 shows as 90.
            For K = 0 To Form_Pressure_Col.Count - 1
              Dim Cur_Pressure As clsPressure = Form_Pressure_Col(K)
              .Rows.Add() ' Add Row.
              .Item("Elevation", K).Value = Unit_Elev.SendStrToForm(Cur_Pressure.Elevation + Elev_Adj, Units_Form)
              .Item("Pressure", K).Value = Unit_Stress.SendStrToForm(Cur_Pressure.Pressure, Units_Form)
              .Item("Joint_Efficiency_Circumferential", K).Value = Unit_None3.SendStrToForm(Cur_Pressure.Circ_Joint_Eff, Units_Form)
              .Item("Joint_Efficiency_Longitudinal", K).Value = Unit_None3.SendStrToForm(Cur_Pressure.Long_Joint_Eff, Units_Form)
            Next

          Else ' Form_Pressure_Col.Count = 0
            ' An empty collection gets the same single default row: top elevation, zero pressure,
            ' 0.7 efficiencies.
            .Rows.Add() ' Add Row.
            .Item("Elevation", 0).Value = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form)
            .Item("Pressure", 0).Value = Unit_Stress.SendStrToForm(0, Units_Form)
            .Item("Joint_Efficiency_Circumferential", 0).Value = Unit_None3.SendStrToForm(0.7, Units_Form)
            .Item("Joint_Efficiency_Longitudinal", 0).Value = Unit_None3.SendStrToForm(0.7, Units_Form)
            .Rows(0).Cells(0).ReadOnly = True
          End If

          If dgvPressureList.Rows.Count > 0 Then
            dgvPressureList.Rows(0).Cells(0).ReadOnly = True
            dgvPressureList.Rows(0).Cells(0).Style.BackColor = Color.Gray
          End If

        End With

        If dgvPressureList.Rows.Count > 0 Then
          dgvPressureList.Rows(0).Cells(0).ReadOnly = True
          dgvPressureList.Rows(0).Cells(0).Style.BackColor = Color.Gray
        End If

      Else ' Form_Pressure_Col = Nothing
        ' No collection at all also gets the default top row.
        dgvPressureList.Rows.Add() ' Add Row.
        dgvPressureList.Item("Elevation", 0).Value = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form)
        dgvPressureList.Item("Pressure", 0).Value = Unit_Stress.SendStrToForm(0, Units_Form)
        dgvPressureList.Item("Joint_Efficiency_Circumferential", 0).Value = Unit_None3.SendStrToForm(0.7, Units_Form)
        dgvPressureList.Item("Joint_Efficiency_Longitudinal", 0).Value = Unit_None3.SendStrToForm(0.7, Units_Form)
        dgvPressureList.Rows(0).Cells(0).ReadOnly = True
        dgvPressureList.Rows(0).Cells(0).Style.BackColor = Color.Gray
      End If

      ' The elevation cell of the first row is locked and greyed so the top elevation cannot be
      ' edited in the grid.
      If dgvPressureList.Rows.Count > 0 Then
        dgvPressureList.Rows(0).Cells(0).ReadOnly = True
        dgvPressureList.Rows(0).Cells(0).Style.BackColor = Color.Gray
      End If
      lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True)
      IsLoading = False

      If IsDataChanged = False Then

        '_____________________________________________________________
        ' Sets up window to accept field-level user input tracking.
        '_____________________________________________________________

        '-- Creates new instance of FormControlTracker to track user input for this screen.
        _ControlTracker = New FormControlTracker(Me)
        ' Tracking starts only after the grid has been filled and is marked clean at that point,
        ' so the loading writes above come before it.
        _ControlTracker.MarkAsClean()

      End If

    Catch ex As Exception
      ' A failure while loading is shown through frmCustomMessage and leaves the grid as filled so
      ' far.
      frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
    End Try

  End Sub

  Private Sub btnAddRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddRow.Click

    '___________________________________________________
    ' Subroutine to add row to the datagridview list
    '___________________________________________________

    Try

      Dim Row_Index As Integer

      If dgvPressureList.Rows.Count > 0 Then

        ' Inserting at Rows.Count appends at the bottom; the new row defaults to the stack bottom
        ' (stored elevation 0) and zero pressure, and copies both efficiencies from the row above
        ' by passing its displayed value through SendStrToForm again.
        Row_Index = dgvPressureList.Rows.Count
        dgvPressureList.Rows.Insert(Row_Index)
        dgvPressureList.Item("Elevation", Row_Index).Value = Unit_Elev.SendStrToForm(0.0 + Elev_Adj, Units_Form)
        dgvPressureList.Item("Pressure", Row_Index).Value = Unit_Stress.SendStrToForm(0, Units_Form)
        dgvPressureList.Item("Joint_Efficiency_Circumferential", Row_Index).Value = Unit_None3.SendStrToForm(dgvPressureList.Item("Joint_Efficiency_Circumferential", Row_Index - 1).Value, Units_Form)
        dgvPressureList.Item("Joint_Efficiency_Longitudinal", Row_Index).Value = Unit_None3.SendStrToForm(dgvPressureList.Item("Joint_Efficiency_Longitudinal", Row_Index - 1).Value, Units_Form)
      Else

        ' With no rows there is nothing to copy from, so an empty row is inserted.
        dgvPressureList.Rows.Insert(0)  ' Add Row.
      End If

      ' Moves focus to the first cell of the last row, and BeginEdit(True) selects its text so the
      ' user can type the elevation at once.
      dgvPressureList.CurrentCell = dgvPressureList.Rows(dgvPressureList.Rows.Count - 1).Cells(0)
      dgvPressureList.BeginEdit(True)

    Catch ex As Exception
      frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
    End Try

  End Sub

  Private Sub btnInsertRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsertRow.Click

    '___________________________________________________
    ' Subroutine to insert row to the datagridview list
    '___________________________________________________


    Try

      ' The new row takes the current row's index, pushing the current row down; it gets the same
      ' defaults as an added row and copies efficiencies from the row just above it, index Row -
      ' 1.
      Dim Row As Integer = dgvPressureList.CurrentCell.RowIndex()
      dgvPressureList.Rows.Insert(dgvPressureList.CurrentCell.RowIndex())
      dgvPressureList.Item("Elevation", Row).Value = Unit_Elev.SendStrToForm(0.0 + Elev_Adj, Units_Form)
      dgvPressureList.Item("Pressure", Row).Value = Unit_Stress.SendStrToForm(0, Units_Form)
      dgvPressureList.Item("Joint_Efficiency_Circumferential", Row).Value = Unit_None3.SendStrToForm(dgvPressureList.Item("Joint_Efficiency_Circumferential", Row - 1).Value, Units_Form)
      dgvPressureList.Item("Joint_Efficiency_Longitudinal", Row).Value = Unit_None3.SendStrToForm(dgvPressureList.Item("Joint_Efficiency_Longitudinal", Row - 1).Value, Units_Form)
      dgvPressureList.BeginEdit(True)

    Catch ex As Exception
      ' Any exception here, including having no current cell, is reported as the need to select a
      ' line rather than through frmCustomMessage.
      MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Try

  End Sub

  Private Sub btnDeleteRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteRow.Click

    '___________________________________________________
    ' Subroutine to delete row to the datagridview list
    '___________________________________________________

    Try

      '-- First test to see if the Deletion is empty or not.
      If dgvPressureList.CurrentCell Is Nothing = False Then
        ' Removes the row holding the current cell and reopens editing only while rows remain.
        dgvPressureList.Rows.RemoveAt(dgvPressureList.CurrentCell.RowIndex)
        If dgvPressureList.Rows.Count > 0 Then dgvPressureList.BeginEdit(True)
      Else
        MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If

    Catch ex As Exception
      frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
    End Try

  End Sub

  '-- OK Button
  Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click

    '_________________________________________________________
    ' Sub to save pressures and close the form.
    '_________________________________________________________

    Static Elevation As Double ' Elevation
    ' Static locals keep their values between clicks, but each is assigned for every row before it
    ' is read.
    Static Circ As Double
    Static [Long] As Double

    Try

      ' The caller's collection is emptied before validation, so an Exit Sub on a bad row leaves
      ' it holding only the rows accepted so far while the form stays open; pressing OK again
      ' clears it and starts over.
      Form_Pressure_Col.Clear() '-- Erase any self-imbedded list.

      With dgvPressureList

        ' Each row is converted to collection terms by subtracting Elev_Adj; with Elev_Adj 10, a
        ' typed 110 becomes 100.
        For I = 0 To .RowCount - 1

          '-- Collect Value from Form to Double then send to collector.
          Elevation = Unit_Elev.GetValFromForm(.Item("Elevation", I).Value, Units_Form) - Elev_Adj
          ' When ElevMatch reports a value as matching a bound, it is replaced by the exact bound
          ' before the range checks, so a rounded display of Elev_Max or Elev_Min is not refused.
          Dim ElevStr As String = .Item("Elevation", I).Value
          '
          If ElevMatch(Elevation, Elev_Max) Then
            Elevation = Elev_Max ' Forces Elevation to be exact
          End If
          If ElevMatch(Elevation, Elev_Min) Then
            Elevation = Elev_Min ' Forces Elevation to be exact
          End If

          ' Rows outside Elev_Min to Elev_Max stop the save with a message quoting the bound in
          ' display terms; with Elev_Max 100 and Elev_Adj 10, a typed 115 gives 105 and is refused
          ' against 110.
          If Elevation > Elev_Max Then 'higher than highest support list value
            Dim maxElev As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True)
            MsgBox("Error, Elevation " & ElevStr & " " & Unit_Elev.UnitStr(Units_Form) &
                   " > " & maxElev & ", which is not allowed.  Please revise Elevation.")
            Exit Sub
          End If
          If Elevation < Elev_Min Then 'lower than lowest support list value
            Dim minElev As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True)
            MsgBox("Error, Elevation " & ElevStr & " " & Unit_Elev.UnitStr(Units_Form) &
                   " < " & minElev & ", which is not allowed.  Please revise Elevation.")
            Exit Sub
          End If

          ' Joint efficiencies must be above 0 and at most 1: 0.85 and 1.0 pass, while 1.2 and 0
          ' are refused.
          Circ = Unit_None3.GetValFromForm(.Item("Joint_Efficiency_Circumferential", I).Value, Units_Form)
          Dim CircStr As String = .Item("Joint_Efficiency_Circumferential", I).Value
          If Circ > 1.0 Then
            Dim maxUnit As String = Unit_None3.SendStrToForm(1, Units_Form, True)
            MsgBox("Error, Circumferential " & CircStr & " >= " & maxUnit &
                   ", which is not allowed.  Please revise Circumferential.")
            Exit Sub
          End If
          If Circ <= 0 Then
            Dim minUnit As String = Unit_None3.SendStrToForm(0, Units_Form, True)
            MsgBox("Error, Circumferential " & CircStr & " <= " & minUnit &
                   ", which is not allowed.  Please revise Circumferential.")
            Exit Sub
          End If

          ' The longitudinal efficiency gets the same range check as the circumferential one.
          [Long] = Unit_None3.GetValFromForm(.Item("Joint_Efficiency_Longitudinal", I).Value, Units_Form)
          Dim LongStr As String = .Item("Joint_Efficiency_Longitudinal", I).Value
          If [Long] > 1.0 Then
            Dim maxUnit1 As String = Unit_None3.SendStrToForm(1, Units_Form, True)
            MsgBox("Error, Longitudinal " & LongStr & " >= " & maxUnit1 &
                   ", which is not allowed.  Please revise Longitudinal.")
            Exit Sub
          End If
          If [Long] <= 0 Then
            Dim minUnit0 As String = Unit_None3.SendStrToForm(0, Units_Form, True)
            MsgBox("Error, Longitudinal " & LongStr & " <= " & minUnit0 &
                   ", which is not allowed.  Please revise Longitudinal.")
            Exit Sub
          End If

          ' An empty pressure cell is written back as zero text so the parse below reads 0.
          If .Item("Pressure", I).Value Is Nothing Then .Item("Pressure", I).Value = Unit_Stress.SendStrToForm(0, Units_Form)
          If .Item("Joint_Efficiency_Circumferential", I).Value Is Nothing Then .Item("Joint_Efficiency_Circumferential", I).Value = Unit_None3.SendStrToForm(.Item("Joint_Efficiency_Circumferential", I - 1).Value, Units_Form)
          If .Item("Joint_Efficiency_Longitudinal", I).Value Is Nothing Then .Item("Joint_Efficiency_Longitudinal", I).Value = Unit_None3.SendStrToForm(.Item("Joint_Efficiency_Longitudinal", I - 1).Value, Units_Form)
          ' Entries are added in grid order with the elevation already adjusted and snapped, so
          ' the next Load shows them in the same order.
          Form_Pressure_Col.Add(Elevation, Unit_Stress.GetValFromForm(.Item("Pressure", I).Value, Units_Form), Circ, [Long])

        Next

      End With

      '-- Obtain the state of IsDataChanged variable from Tracker_Module.
      If IsDataChanged = False Then
        ' Only a dirty tracker sets the shared IsDataChanged flag; this form never clears it, so
        ' once True it stays True.
        If _ControlTracker.IsDirty Then
          '-- Since dirty, flag the data as changed.
          IsDataChanged = True
        End If
      End If

      '-- Close the form
      Me.Close()

    Catch ex As Exception
      '-- Problems with recieving data, inform the user.
      frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
    End Try

  End Sub

  ''' <summary>
  ''' Cancel leaves the collection as it stood after Load, including any trimming done there, and
  ''' the caller can read the public Cancel field once ShowDialog returns.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    '-- Then we cancel the data collection
    Cancel = True
    '-- Close the form
    Me.Close()
  End Sub

End Class
