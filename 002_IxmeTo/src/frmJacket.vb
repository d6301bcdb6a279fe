' Shows a modal grid for editing a list of jackets, each with a radial distance, top and bottom
' elevation and weight, and writes the edited rows back into the collection given to it.
' LaunchForm stores the collection, elevation limits, offset and unit system, then blocks on
' ShowDialog. The Load handler fills the grid, shifting each elevation up by Elev_Adj. The OK
' handler reverses that shift, checks the limits and rebuilds the collection. A shared
' IsDataChanged flag is raised when the change tracker finds an edit.
Imports Jacket
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions

Public Class frmJacket
    ''' <summary>
    ''' Elev_Min and Elev_Max are in stored elevations without Elev_Adj; messages add Elev_Adj back
    ''' so the user sees the limits as they are shown on screen.
    ''' </summary>
    Public Elev_Min As Double = 0.0
    Public Elev_Max As Double = 0.0
    Public Elev_Adj As Double = 0.0
    Dim Form_Jacket_Col As New clsJacket_Collection
    Dim Units_Form As String
    ''' <summary>
    ''' Set only by the Cancel button, so closing through OK or the window frame leaves it False.
    ''' </summary>
    Public Cancel As Boolean = False

#Region "Change Tracker"
    Dim _ControlTracker As FormControlTracker
#End Region

    Public Sub LaunchForm(ByRef _Jacket_Col As clsJacket_Collection, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String)

        Units_Form = _Units
        Form_Jacket_Col = _Jacket_Col
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj

        ' ShowDialog blocks until the form closes, so the caller can read Form_Jacket_Col and
        ' Cancel as soon as this returns.
        Me.ShowDialog()

    End Sub

    Private Sub frmJacket_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            With dgvJacketList

                .Columns("Dist").HeaderText = "Radial Dist. " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Top_Elev").HeaderText = "Top Elev " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Bot_Elev").HeaderText = "Bot Elev " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Wt").HeaderText = "Weight " & Unit_WtperArea.UnitParenthesisStr(Units_Form)

            End With

            Me.dgvJacketList.Rows.Clear()
            ' NullValue only changes what an empty cell shows; btnOk_Click writes these same 5 and
            ' 0.25 defaults into empty cells so the saved values match the display.
            dgvJacketList.Columns("Wt").DefaultCellStyle.NullValue = Unit_WtperArea.SendStrToForm(5, Units_Form)
            dgvJacketList.Columns("Dist").DefaultCellStyle.NullValue = Unit_Elev.SendStrToForm(0.25, Units_Form)

            If Form_Jacket_Col.Count > 0 Then
                For I As Integer = 0 To Form_Jacket_Col.Count - 1
                    Dim JacketItem As clsJacket = Form_Jacket_Col.Item(I)
                    With dgvJacketList
                        .Rows.Add()
                        .Item("Dist", I).Value = Unit_Elev.SendStrToForm(JacketItem.Dist, Units_Form)
                        ' Shown elevation is the stored one plus Elev_Adj, for example a stored
                        ' top of 10 with Elev_Adj 2 shows as 12.
                        .Item("Top_Elev", I).Value = Unit_Elev.SendStrToForm(JacketItem.Top_Elev + Elev_Adj, Units_Form)
                        .Item("Bot_Elev", I).Value = Unit_Elev.SendStrToForm(JacketItem.Bot_Elev + Elev_Adj, Units_Form)
                        .Item("Wt", I).Value = Unit_WtperArea.SendStrToForm(JacketItem.Wt, Units_Form)
                    End With
                Next
            End If

            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " &
                                                                Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True)

            'Establish Control Tracking
            If IsDataChanged = False Then
                ' The tracker is built only while IsDataChanged is False and after the grid is
                ' filled, so the loaded values count as clean.
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

#Region "DataGrid Row Insert/Add/Delete"
    Private Sub btnAddRow_Click(sender As Object, e As EventArgs) Handles btnAddRow.Click
        ''Module Data Grid View - Add Row and Begin Edit
        Try
            With Me.dgvJacketList
                If .Rows.Count > 0 Then
                    ' Inserting at Rows.Count puts the new row after the last one, and the next
                    ' line selects its first cell for editing.
                    .Rows.Insert(.Rows.Count)
                Else
                    .Rows.Insert(0)
                End If
                .CurrentCell = Me.dgvJacketList.Rows(.Rows.Count - 1).Cells(0)
                .BeginEdit(True)
            End With

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnInsertRow_Click(sender As Object, e As EventArgs) Handles btnInsertRow.Click
        ''Module Data Grid View - Add Row and Begin Edit
        Try
            With Me.dgvJacketList
                ' With no current cell, CurrentCell.RowIndex throws and the catch shows the
                ' selection message.
                .Rows.Insert(.CurrentCell.RowIndex)
                .BeginEdit(True)
            End With

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click
        ''Module Data Grid View - Delete Selected Row
        Try
            If Me.dgvJacketList.CurrentCell IsNot Nothing Then
                With Me.dgvJacketList
                    ' Removing the uncommitted new row throws, which the catch reports as a line
                    ' that cannot be deleted.
                    .Rows.RemoveAt(.CurrentCell.RowIndex)
                    If .Rows.Count > 0 Then
                        .BeginEdit(True)
                    End If
                End With
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Uncommited line cannot be deleted", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#End Region

    Dim cl As Double, cm As Double

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            Dim ElevTopStr As String         'String for output of Top elevation 
            Dim ElevBotStr As String         'String for output of Bot elevation

            ' The collection is emptied first and refilled row by row, in grid order.
            Me.Form_Jacket_Col.Clear()
            With dgvJacketList
                For I As Integer = 0 To .RowCount - 1
                    ' Subtracting Elev_Adj undoes the shift made in the Load handler, so a shown
                    ' 12 with Elev_Adj 2 is stored as 10.
                    cl = Unit_Elev.GetValFromForm(.Item("Top_Elev", I).Value, Units_Form) - Elev_Adj
                    cm = Unit_Elev.GetValFromForm(.Item("Bot_Elev", I).Value, Units_Form) - Elev_Adj

                    ElevTopStr = .Item("Top_Elev", I).Value + " " + Unit_Elev.UnitStr(Units_Form)
                    ElevBotStr = .Item("Bot_Elev", I).Value + " " + Unit_Elev.UnitStr(Units_Form)

                    'Error Check
                    If ElevMatch(cl, Elev_Max) Then cl = Elev_Max
                    If ElevMatch(cl, Elev_Min) Then cl = Elev_Min
                    'Top
                    If cl > Elev_Max Then
                        Dim EMaxStr As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True)
                        MsgBox("Error, Elevation " & ElevTopStr & " > " & EMaxStr & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If
                    If cl < Elev_Min Then
                        Dim EMinStr As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True)
                        MsgBox("Error, Elevation " & ElevTopStr & " < " & EMinStr & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If
                    'Bottom
                    If ElevMatch(cm, Elev_Max) Then cm = Elev_Max
                    If ElevMatch(cm, Elev_Min) Then cm = Elev_Min
                    If cm > Elev_Max Then
                        Dim EMaxStr As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True)
                        MsgBox("Error, Elevation " & ElevBotStr & " > " & EMaxStr & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If
                    If cm < Elev_Min Then
                        Dim EMinStr As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True)
                        MsgBox("Error, Elevation " & ElevBotStr & " < " & EMinStr & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    'Top must be above the bottom
                    If cl <= cm And cl > 0.0 Then
                        MsgBox("Error, the bottom elevation of an attachment is equal to or above the top elevation")
                        Exit Sub
                    End If

                    ' An untouched cell holds Nothing, and the same default shown through
                    ' NullValue is written in before converting.
                    If .Item("Dist", I).Value Is Nothing Then
                        .Item("Dist", I).Value = Unit_Elev.SendStrToForm(0.25, Units_Form)
                    End If
                    If .Item("Wt", I).Value Is Nothing Then
                        .Item("Wt", I).Value = Unit_WtperArea.SendStrToForm(5, Units_Form)
                    End If

                    Form_Jacket_Col.Add(cl, cm, Unit_Elev.GetValFromForm(.Item("Dist", I).Value, Units_Form), Unit_WtperArea.GetValFromForm(.Item("Wt", I).Value, Units_Form))
                Next
            End With

            ' Pairs with the Load handler: the tracker exists only when IsDataChanged was False
            ' there, and once True the flag is never reset here.
            If IsDataChanged = False Then
                If _ControlTracker.IsDirty = True Then
                    IsDataChanged = True
                End If
            End If

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Form_Jacket_Col is left as LaunchForm received it, because only the OK handler clears
        ' and refills it.
        Cancel = True
        Me.Close()
    End Sub
End Class
