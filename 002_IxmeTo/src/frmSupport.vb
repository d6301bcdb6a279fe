Option Explicit On
Option Strict On
Option Infer Off

Imports MecaLibrary.Module_Support
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions

Public Class frmSupport
    Private gridrowindex As Integer = 0      ' Used to store which row on the grid the user just clicked on to choose a standard support

    Private Units_Form As String    ' The units of length that the form is currently in
    Private gjoint As Integer
    Private lfx As Boolean
    Private lfy As Boolean
    Private lfz As Boolean
    Private lmx As Boolean
    Private lmy As Boolean
    Private lmz As Boolean

    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    Public Elev_Adj As Double = 0


    Private Form_Support_Col As New clsSupport_Collection      ' A local storage array to hold the supports that come in to the form

    ''' <summary>
    ''' Only btnCancel sets this. With ControlBox off, Ok and Cancel are the only ways out of the
    ''' dialog.
    ''' </summary>
    Public Cancel As Boolean = False
    Private _ControlTracker As FormControlTracker
    Private IsGuyed As Boolean
    Private ct As Double

    Public Sub LaunchForm(_Support_Col As clsSupport_Collection, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String, _IsGuyed As Boolean)

        Units_Form = _Units
        ' This collection is what btnOk_Click clears and refills. Its contents only change when
        ' the user passes every check.
        Form_Support_Col = _Support_Col
        IsGuyed = _IsGuyed
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj

        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' This gives 1 for True and 0 for False, the numeric form that Form_Support_Col.Add takes.
    ''' </summary>
    Private Function ConvertBooleanToDouble(ByVal _Support_Var As Boolean) As Double

        Dim TempValue As Double = 0
        Try

            If _Support_Var = True Then
                TempValue = 1
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return TempValue

    End Function


    Private Sub frmSupport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


        Try
            With Me.dgvSupportList

                ' Change the unit strings on the gridview column headings to match with the form's units
                .Columns("Desc").HeaderText = "Description"
                .Columns("Elev").HeaderText = "Elev " & Unit_Elev.UnitParenthesisStr(Units_Form)
                Me.lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)

            End With

            ' First, clear the datagrid, then place information in it
            Me.dgvSupportList.Rows.Clear()

            ' The grid is cleared first, so row i of the grid is item i of the collection.
            If Form_Support_Col.Count > 0 Then
                For i As Integer = 0 To Form_Support_Col.Count - 1
                    Dim _tempSupport As clsSupport = Form_Support_Col.Item(i)
                    With Me.dgvSupportList
                        .Rows.Add()
                        .Item("Desc", i).Value = _tempSupport.Desc
                        .Item("Elev", i).Value = Unit_Elev.SendStrToForm(_tempSupport.Elev + Elev_Adj, Units_Form)
                        .Item("Fx", i).Value = _tempSupport.Fx
                        .Item("Fy", i).Value = _tempSupport.Fy
                        .Item("Fz", i).Value = _tempSupport.Fz
                        .Item("Mx", i).Value = _tempSupport.Mx
                        .Item("My", i).Value = _tempSupport.My
                        .Item("Mz", i).Value = _tempSupport.Mz
                    End With
                Next
            End If

            ' A tracker exists only when no change was pending at load. The save step reads it
            ' through AndAlso, so when IsDataChanged was already True, the missing tracker is
            ' never touched.
            If Tracker_Module.IsDataChanged = False Then
                _ControlTracker = New Tracker_Module.FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

#Region "Datagrid Handling"

    Private Sub btnAddRow_Click(sender As System.Object, e As System.EventArgs) Handles btnAddRow.Click
        ' Insert a row at the end of the current list

        Try

            If Me.dgvSupportList.Rows.Count > 0 Then
                ' AllowUserToAddRows is off, so there is no placeholder row, and inserting at
                ' Rows.Count appends. Both branches append.
                Me.dgvSupportList.Rows.Insert(Me.dgvSupportList.Rows.Count)
            Else
                Me.dgvSupportList.Rows.Insert(0)
            End If

            ' The new last row gets focus on its Elev cell, ready for typing.
            Me.dgvSupportList.CurrentCell = Me.dgvSupportList.Rows(Me.dgvSupportList.Rows.Count - 1).Cells(0)
            Me.dgvSupportList.BeginEdit(True)

        Catch ex As Exception

            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub

    Private Sub btnInsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsertRow.Click
        ' Add a row on the row above where the current cell is

        Try
            ' With no current cell this throws, and the catch shows the selection message. The new
            ' row goes above the current one.
            Me.dgvSupportList.Rows.Insert(Me.dgvSupportList.CurrentCell.RowIndex)
            Me.dgvSupportList.BeginEdit(True)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub btnDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteRow.Click
        ' Delete the row that the currently active cell belongs to
        Try
            If Me.dgvSupportList.CurrentCell IsNot Nothing Then

                Me.dgvSupportList.Rows.RemoveAt(Me.dgvSupportList.CurrentCell.RowIndex)
                ' Editing only resumes if a row remains to hold the current cell.
                If Me.dgvSupportList.Rows.Count > 0 Then
                    Me.dgvSupportList.BeginEdit(True)
                End If

            Else

                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

#End Region

#Region "GP Commands"

    Private Sub dgvSupportList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSupportList.CellClick
        ' We need to check to see if the column is the standard button column, and if it is, open the guide pane button
        Try
            ' ColumnIndex -1 is the row-header column.
            If e.ColumnIndex <> -1 Then

                ' Column indexes follow the designer order: 0 Elev, 1 Desc, 2 to 7 Fx, Fy, Fz, Mx,
                ' My, Mz, and 8 Std. Reordering columns by drag leaves these indexes unchanged,
                ' but adding or removing a column shifts them.
                If e.ColumnIndex = 8 Then

                    ' The row is kept until the panel's Ok writes the preset, because the grid's
                    ' current cell may change meanwhile.
                    gridrowindex = e.RowIndex
                    Me.pnlChooseSupport.Visible = True
                    Me.btnDeleteRow.SendToBack()

                ElseIf e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then

                    Me.dgvSupportList.CurrentCell = Me.dgvSupportList.Rows(e.RowIndex).Cells(e.ColumnIndex)
                    Me.dgvSupportList.BeginEdit(True)

                End If
            Else
                ' do not do anything if the column headers are clicked on
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnGPOk_Click(sender As Object, e As System.EventArgs) Handles btnGPOk.Click
        ' We need to turn on the appropriate rows for the support and then hide the guide pane
        Try
            ' Fixed restrains all six directions. Pinned restrains forces only. Lateral Guide
            ' restrains Fx and Fz but leaves Fy and all moments free. The description cell is
            ' overwritten with the radio button's text.
            If Me.rbFixed.Checked = True Then
                Me.dgvSupportList.Rows(gridrowindex).Cells(1).Value = Me.rbFixed.Text
                Me.dgvSupportList.Rows(gridrowindex).Cells(2).Value = True
                Me.dgvSupportList.Rows(gridrowindex).Cells(3).Value = True
                Me.dgvSupportList.Rows(gridrowindex).Cells(4).Value = True
                Me.dgvSupportList.Rows(gridrowindex).Cells(5).Value = True
                Me.dgvSupportList.Rows(gridrowindex).Cells(6).Value = True
                Me.dgvSupportList.Rows(gridrowindex).Cells(7).Value = True

            ElseIf Me.rbPinned.Checked = True Then
                Me.dgvSupportList.Rows(gridrowindex).Cells(1).Value = Me.rbPinned.Text
                Me.dgvSupportList.Rows(gridrowindex).Cells(2).Value = True
                Me.dgvSupportList.Rows(gridrowindex).Cells(3).Value = True
                Me.dgvSupportList.Rows(gridrowindex).Cells(4).Value = True
                Me.dgvSupportList.Rows(gridrowindex).Cells(5).Value = False
                Me.dgvSupportList.Rows(gridrowindex).Cells(6).Value = False
                Me.dgvSupportList.Rows(gridrowindex).Cells(7).Value = False

            ElseIf Me.rbLateralGuide.Checked = True Then
                Me.dgvSupportList.Rows(gridrowindex).Cells(1).Value = Me.rbLateralGuide.Text
                Me.dgvSupportList.Rows(gridrowindex).Cells(2).Value = True
                Me.dgvSupportList.Rows(gridrowindex).Cells(3).Value = False
                Me.dgvSupportList.Rows(gridrowindex).Cells(4).Value = True
                Me.dgvSupportList.Rows(gridrowindex).Cells(5).Value = False
                Me.dgvSupportList.Rows(gridrowindex).Cells(6).Value = False
                Me.dgvSupportList.Rows(gridrowindex).Cells(7).Value = False

            End If

            ' The panel only hides after a preset is applied. Cancel hides it with the row
            ' untouched.
            Me.pnlChooseSupport.Visible = False
            Me.btnDeleteRow.BringToFront()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnGPCancel_Click(sender As Object, e As System.EventArgs) Handles btnGPCancel.Click
        ' We need to close the guide pane button without making any changes
        Me.pnlChooseSupport.Visible = False

    End Sub

#End Region

    Private Sub btnOk_Click(sender As Object, e As System.EventArgs) Handles btnOk.Click
        ' Report back any support information
        ' Check to make sure that the grid is complete first
        Try


            ' First, we need to check that the base support is setup properly.  It must be full vertical support
            With Me.dgvSupportList
                Dim ts_fx As Boolean = True
                Dim ts_fy As Boolean = True
                Dim ts_fz As Boolean = True
                Dim ts_mx As Boolean = True
                Dim ts_my As Boolean = True
                Dim ts_mz As Boolean = True

                ' Only a one-row grid has its base flags read. With two or more rows, or none, the
                ' flags stay True and the fixed-base prompt never appears. Row 0 is taken as the
                ' base.
                If Me.dgvSupportList.Rows.Count = 1 Then
                    ts_fx = CBool(.Item("Fx", 0).Value)
                    ts_fy = CBool(.Item("Fy", 0).Value)
                    ts_fz = CBool(.Item("Fz", 0).Value)
                    ts_mx = CBool(.Item("Mx", 0).Value)
                    ts_my = CBool(.Item("My", 0).Value)
                    ts_mz = CBool(.Item("Mz", 0).Value)
                End If

                If IsGuyed = False Then

                    ' Any one free direction at the base of a free-standing stack triggers the
                    ' prompt. Guyed stacks skip this check.
                    If ts_fx = False _
                    Or ts_fy = False _
                    Or ts_fz = False _
                    Or ts_mx = False _
                    Or ts_my = False _
                    Or ts_mz = False Then

                        Dim Msg_String As String = "Error: The stack being modelled appears to " & _
                                        "be a self supported (Free standing) stack, and therefore requires a fixed support at the base." & _
                                        ChrW(160) & " Do you want the support to be revised to be a fixed support?"

                        Dim _DR As System.Windows.Forms.DialogResult = MessageBox.Show(Msg_String, "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                        ' Answering Yes makes row 0 fully fixed and carries on saving. No leaves
                        ' the dialog open with nothing saved.
                        If _DR = Windows.Forms.DialogResult.Yes Then
                            .Item("Fx", 0).Value = True
                            .Item("Fy", 0).Value = True
                            .Item("Fz", 0).Value = True
                            .Item("Mx", 0).Value = True
                            .Item("My", 0).Value = True
                            .Item("Mz", 0).Value = True
                        Else
                            Exit Sub
                        End If
                    End If
                End If

            End With

            ' Check if any support exists that restricts rotation about the modelling axis.  If none, then display an error
            Dim IsMyFound As Boolean = True

            With Me.dgvSupportList
                For i As Integer = 0 To .RowCount - 1

                    ' CBool of an untouched checkbox cell's Nothing value gives False, so a new
                    ' row counts as unrestrained in every direction.
                    IsMyFound = CBool(.Item("My", i).Value)
                    If IsMyFound = True Then
                        IsMyFound = True
                        Exit For
                    Else
                        IsMyFound = False
                    End If
                Next

            End With

            ' The save stops here, before the collection is cleared, so the caller's supports stay
            ' as they were.
            If IsMyFound = False Then

                ' The user must add a My support, else the analysis will crash.
                Dim Error_Msg1 As String = "In order for the model to be analyzed, at least one My restraint is required." & ChrW(160) & _
                                           " Without this restraint the model is not restrained from rotation about the axis of the cylinder and the analysis will crash." & ChrW(160) & _
                                           " Please add an My support."

                MessageBox.Show(Error_Msg1, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If


            ' First, clear the global support storage collection then fill it with the information in the form and pass it back
            Form_Support_Col.Clear()

            With Me.dgvSupportList

                For i As Integer = 0 To .RowCount - 1

                    ' Elevations are shown relative to Elev_Adj and stored without it. For
                    ' example, with Elev_Adj 5, a stored 10 shows as 15, and an entered 15 is
                    ' saved as 10. Elev_Min and Elev_Max are compared in stored terms, so the
                    ' limits in the messages add Elev_Adj back.
                    ct = Unit_Elev.GetValFromForm(CStr(.Item("Elev", i).Value), Units_Form) - Elev_Adj
                    Dim _ElevStr As String = CStr(.Item("Elev", i).Value)

                    ' Snapping to the limits has to come before the range test, so a value that
                    ' only differs from a limit through unit rounding is not rejected.
                    If ElevMatch(CSng(ct), CSng(Elev_Max)) = True Then ct = Elev_Max   ' A check for Min or Max matches due to rounding conversions.
                    If ElevMatch(CSng(ct), CSng(Elev_Min)) = True Then ct = Elev_Min   ' A check for Min or Max matches due to rounding conversions.

                    ' Rows are checked in order, and the first out-of-range elevation stops the
                    ' save with a message naming it.
                    If ct > Elev_Max Then
                        Dim Elev_MaxStr As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & _ElevStr & " " & Unit_Elev.UnitStr(Units_Form) & " > " & Elev_MaxStr & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    ElseIf ct < Elev_Min Then
                        Dim Elev_MinStr As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & _ElevStr & " " & Unit_Elev.UnitStr(Units_Form) & " < " & Elev_MinStr & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    ' We need to enter a number in the support code because ValretroLibrary version of Support returns an integer
                    Form_Support_Col.Add(Unit_String.StripQuotes(CStr(.Item("Desc", i).Value)), ct,
                                         ConvertBooleanToDouble(CBool(.Item("Fx", i).Value)),
                                         ConvertBooleanToDouble(CBool(.Item("Fy", i).Value)),
                                         ConvertBooleanToDouble(CBool(.Item("Fz", i).Value)),
                                         ConvertBooleanToDouble(CBool(.Item("Mx", i).Value)),
                                         ConvertBooleanToDouble(CBool(.Item("My", i).Value)),
                                         ConvertBooleanToDouble(CBool(.Item("Mz", i).Value)), 0)
                Next
            End With

            ' Mark the form as changed
            If IsDataChanged = False AndAlso _ControlTracker.IsDirty Then
                IsDataChanged = True
            End If


            Me.Close()


        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

        ' This also runs after an error message from the catch, so the dialog closes even when the
        ' save failed.
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' Do Not pass a stack back
        Cancel = True
        Me.Close()

    End Sub

End Class
