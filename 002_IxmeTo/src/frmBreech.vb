' Edits a riser's list of breech openings in a grid that LaunchForm shows modally, after storing
' the collection, elevation limits, elevation offset, unit system and optional diameter and
' thickness data for frmBreech_Load to use when filling the grid. Elevations are shown raised by
' Elev_Adj and lowered again when saved. OK runs Validations, which warns about openings closer
' than two stack diameters, stops on an opening wider than the stack, and otherwise hands off to
' AddToCollection to range-check elevations, rebuild the collection from the grid and close the
' form. When no diameters are known, OK first asks for a stack OD in a panel, and that panel's OK
' runs the same validations with the typed value. A FormControlTracker snapshot taken at load
' decides whether OK sets the module's IsDataChanged flag.
Imports Module_Breech
Imports System.Text.RegularExpressions
Imports MecaLibrary
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Imports System.Windows.Forms
Imports IxmeTo.Module_Main
Imports MecaLibrary.Riser_Calculations
Imports Tracker_Module

Public Class frmBreech

    ''' <summary>
    ''' Holds the collection passed to LaunchForm; AddToCollection clears it and refills it from the
    ''' grid rows.
    ''' </summary>
    Private Form_Breech_Col As New clsBreech_Collection
    Private Units_Form As String

    'Min and Max Elevation Values for this Riser.
    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    ''' <summary>
    ''' Offset added to every stored elevation for display and subtracted on save, so the bottom of
    ''' the stack reads as this value on screen.
    ''' </summary>
    Public Elev_Adj As Double = 0
    ''' <summary>
    ''' Stack outside diameter typed into the Stack OD panel; Validations uses it in place of a
    ''' looked-up diameter whenever Diameters is empty.
    ''' </summary>
    Private StackOD As Double
    Dim Diameters As Riser_Diameters.clsDiameter_Collection
    Dim Thickness As Riser_Thickness.clsThickness_Collection

    ''' <summary>
    ''' Set True only by the Cancel button, for the caller to read after ShowDialog returns; closing
    ''' the form any other way leaves it False.
    ''' </summary>
    Public Cancel As Boolean = False

    ''' <summary>
    ''' Created in frmBreech_Load only while IsDataChanged is False, and btnOk_Click reads it only
    ''' under that same condition.
    ''' </summary>
    Dim _ControlTracker As FormControlTracker


    ''' <summary>
    ''' Returns True when the Stack OD text is rejected, so callers go on only when it returns
    ''' False.
    ''' </summary>
    Private Function txtStackOD_TextValidation() As Boolean

        Dim result As Boolean = False
        Try
            ' The pattern is a single character class, so it matches when the text contains any
            ' character other than a digit or one of * . { } 0 1 , + $.
            If Regex.IsMatch(txtStackOD.Text.ToString.Trim, "[^\d*\.{0,1}\d+$]") Then
                MessageBox.Show("Please enter numeric value in 'Stack OD'",
                                "Ladders And Platforms", MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
                With txtStackOD
                    .Focus()
                    .SelectionStart = 0
                    ' A match needs at least one character, so TextLength is at least 1 here and
                    ' the length set is never negative.
                    .SelectionLength = .TextLength - 1
                End With
                result = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return result
    End Function

    Private Sub ClearPanel()
        StackOD = 0.0
        txtStackOD.Clear()
    End Sub

    ''' <summary>
    ''' Only stores the arguments and blocks in ShowDialog; grid filling happens in frmBreech_Load,
    ''' which runs after these fields are set.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Breech_Col As clsBreech_Collection, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String,
                          Optional _Diameters As Riser_Diameters.clsDiameter_Collection = Nothing,
                          Optional _Thickness As Riser_Thickness.clsThickness_Collection = Nothing)
        Units_Form = _Units
        Form_Breech_Col = _Breech_Col
        Diameters = _Diameters
        Thickness = _Thickness
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj

        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Form-level scratch values shared by AddToCollection and Validations; each call overwrites
    ''' them before reading, and they keep their last values between calls.
    ''' </summary>
    Dim bz As Double
    Dim PL As Single
    Dim PW As Single
    Dim TiltVal As Single
    Dim Z1 As Single
    Dim Z2 As Single
    Dim Nb As Single

    ''' <summary>
    ''' Reached only from Validations after every opening passed the width check, so a range error
    ''' here is the last point at which saving can stop.
    ''' </summary>
    Private Sub AddToCollection()
        Try
            'This code clears the current collection and put all of the entries on the screen into the collection.
            Form_Breech_Col.Clear()

            With dgvBreechList

                For I As Integer = 0 To .RowCount - 1

                    ' Converts the screen elevation and removes the offset; with Elev_Adj 10, a
                    ' typed 25 is stored as 15.
                    bz = Unit_Elev.GetValFromForm(.Item("Elev", I).Value, Units_Form, False) - Elev_Adj

                    Dim bz_string As String = .Item("Elev", I).Value

                    ' Values that ElevMatch treats as equal to a bound are snapped onto it first,
                    ' so an entry at exactly the limit is not rejected by the strict comparisons
                    ' below.
                    If ElevMatch(bz, Elev_Max) Then bz = Elev_Max
                    If ElevMatch(bz, Elev_Min) Then bz = Elev_Min

                    If bz > Elev_Max Then
                        ' The limit is shown with the offset added back so it reads in the same
                        ' terms as the typed elevation.
                        Dim strElev_Max As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & bz_string & " " & Unit_Elev.UnitStr(Units_Form) & " > " & strElev_Max &
                               ", which is not allowed.  Please revise Elevation.")
                        ' Stops at the first out-of-range row; the rows before it are already in
                        ' the cleared collection, and the form stays open for correction.
                        Exit Sub

                    ElseIf bz < Elev_Min Then
                        Dim strElev_Min As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & bz_string & " " & Unit_Elev.UnitStr(Units_Form) & " < " & strElev_Min &
                               ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    ' Arguments follow the collection's Add order: elevation, height, width,
                    ' quantity, stiffener area, orientation, tilt, projection and wall thickness,
                    ' each parsed with its own unit converter.
                    Form_Breech_Col.Add(bz,
                                 Unit_Elev.GetValFromForm(.Item("Ht", I).Value, Units_Form, False),
                                 Unit_Elev.GetValFromForm(.Item("Wid", I).Value, Units_Form, False),
                                 CInt(Unit_Integer.GetValFromForm(.Item("Qty", I).Value, Units_Form, False)),
                                 Unit_Len_2.GetValFromForm(.Item("Area", I).Value, Units_Form, False),
                                 Unit_Deg.GetValFromForm(.Item("Orien", I).Value, Units_Form, False),
                                 Unit_Deg.GetValFromForm(.Item("Tilt", I).Value, Units_Form, False),
                                 Unit_Len.GetValFromForm(.Item("Proj", I).Value, Units_Form, False),
                                 Unit_Len.GetValFromForm(.Item("Thk", I).Value, Units_Form, False))
                Next
            End With

            ' Closing here ends the ShowDialog in LaunchForm with Cancel still False.
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    Private Sub frmBreech_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            With dgvBreechList

                ' Column headers carry the active unit label so the typed values match what
                ' GetValFromForm expects on save.
                .Columns("Elev").HeaderText = "Elevation " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Ht").HeaderText = "Breech Height " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Wid").HeaderText = "Breech Width " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Area").HeaderText = "Stiffener Area " & Unit_Len_2.UnitParenthesisStr(Units_Form)
                .Columns("Qty").HeaderText = "Quantity"
                .Columns("Orien").HeaderText = "Orientation " & Unit_Deg.UnitParenthesisStr(Units_Form) & " * "
                .Columns("Tilt").HeaderText = "Tilt " & Unit_Deg.UnitParenthesisStr(Units_Form) & " * "
                .Columns("Proj").HeaderText = "Projection " & Unit_Len.UnitParenthesisStr(Units_Form) & " * "
                .Columns("Thk").HeaderText = "Wall Thk " & Unit_Len.UnitParenthesisStr(Units_Form) & " * "


            End With

            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)

            dgvBreechList.Rows.Clear()

            ' NullValue only changes what a blank cell shows; its Value stays Nothing, which is
            ' why Validations writes these same defaults into empty cells before reading them.
            dgvBreechList.Columns("Area").DefaultCellStyle.NullValue = Unit_Len_2.SendStrToForm(0, Units_Form, False, False)
            dgvBreechList.Columns("Qty").DefaultCellStyle.NullValue = Unit_Integer.SendStrToForm(1, Units_Form, False, False)
            dgvBreechList.Columns("Orien").DefaultCellStyle.NullValue = Unit_Deg.SendStrToForm(0, Units_Form, False, False)
            dgvBreechList.Columns("Tilt").DefaultCellStyle.NullValue = Unit_Deg.SendStrToForm(0, Units_Form, False, False)
            dgvBreechList.Columns("Proj").DefaultCellStyle.NullValue = Unit_Len.SendStrToForm(12, Units_Form, False, False)


            If Form_Breech_Col.Count > 0 Then
                For I As Integer = 0 To (Form_Breech_Col.Count - 1)

                    Dim Breech As clsBreech = Form_Breech_Col.Item(I)
                    With dgvBreechList

                        .Rows.Add()

                        .Item("Elev", I).Value = Unit_Elev.SendStrToForm(Breech.Elev + Elev_Adj, Units_Form, False, False)
                        .Item("Ht", I).Value = Unit_Elev.SendStrToForm(Breech.Ht, Units_Form, False, False)
                        .Item("Wid", I).Value = Unit_Elev.SendStrToForm(Breech.Wid, Units_Form, False, False)
                        .Item("Area", I).Value = Unit_Len_2.SendStrToForm(Breech.Area, Units_Form, False, False)
                        .Item("Qty", I).Value = Unit_Integer.SendStrToForm(Breech.Qty, Units_Form, False, False)
                        .Item("Orien", I).Value = Unit_Deg.SendStrToForm(Breech.Orien, Units_Form, False, False)
                        .Item("Tilt", I).Value = Unit_Deg.SendStrToForm(Breech.Tilt, Units_Form, False, False)
                        .Item("Proj", I).Value = Unit_Len.SendStrToForm(Breech.Proj, Units_Form, False, False)
                        .Item("Thk", I).Value = Unit_Len.SendStrToForm(Breech.Thk, Units_Form, False, False)

                    End With
                Next

            End If

            'Setting the help section to be invisible.
            pnlHelp.Visible = False

            ' The snapshot is taken after the grid is filled, so loading the existing openings
            ' does not count as an edit.
            If IsDataChanged = False Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Cancel = True
        Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try


            'If when unloading the form, the Stack OD has not yet been entered, then this error message will appear.
            If Diameters.Count = 0 Then
                pnlStackOD.Visible = True
            Else
                Validations()
            End If

            'checks if form is dirty and sets the Module Variable
            If Not IsDataChanged Then
                ' Promotes grid or control edits to the module flag only once; when the flag is
                ' already True nothing here changes it.
                If _ControlTracker.IsDirty Then
                    IsDataChanged = True
                End If
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub btnInsertRow_Click(sender As Object, e As EventArgs) Handles btnInsertRow.Click
        Try
            ' If Need to add a row
            Dim n As Integer

            ' When no cell is selected CurrentCell is Nothing, and the resulting exception is
            ' caught and shown as the message below.
            n = dgvBreechList.CurrentCell.RowIndex

            ' Inserts the blank row above the selected one, which moves the selected row down by
            ' one.
            dgvBreechList.Rows.Insert(n)    'Function adds a new row to the Datagrid
            dgvBreechList.BeginEdit(True)
        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click

        Try
            If Not dgvBreechList.CurrentCell Is Nothing Then
                dgvBreechList.Rows.RemoveAt(dgvBreechList.CurrentCell.RowIndex)
                'Makes sure you get to start typing again if rows remain.
                If dgvBreechList.Rows.Count > 0 Then
                    ' Editing restarts on whichever row becomes current after the removal, so
                    ' typing can continue without another click.
                    dgvBreechList.BeginEdit(True)
                End If
            Else
                MessageBox.Show("You must first select a line before Deleting a line",
                                "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnAddRow_Click(sender As Object, e As EventArgs) Handles btnAddRow.Click
        Try

            If dgvBreechList.Rows.Count > 0 Then
                ' Inserting at Rows.Count appends; with 3 rows the new row lands at index 3 and
                ' becomes current on the next line.
                dgvBreechList.Rows.Insert(dgvBreechList.Rows.Count)
            Else
                dgvBreechList.Rows.Insert(0)   'Function adds a new row to the Datagrid
            End If
            dgvBreechList.CurrentCell = dgvBreechList.Rows(dgvBreechList.Rows.Count - 1).Cells(0)
            dgvBreechList.BeginEdit(True)

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub btnPnlOk_Click(sender As Object, e As EventArgs) Handles btnPnlOk.Click
        Try
            If txtStackOD_TextValidation() = False Then

                StackOD = Convert.ToDouble(txtStackOD.Text.Trim)
                txtStackOD.Clear()
                pnlStackOD.Visible = False

                Validations()

            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Scratch values for Validations: Dist is the spacing figure compared in the loop, Diameter
    ''' the stack size for the current row.
    ''' </summary>
    Dim Dist As Single
    Dim Diameter As Single

    ''' <summary>
    ''' Both loops read the grid as text; the first only warns through message boxes, while the
    ''' second can stop before AddToCollection is reached.
    ''' </summary>
    Private Sub Validations()

        Try

            Dim RowCount As Integer = Me.dgvBreechList.RowCount


            For M As Integer = 1 To RowCount

                With dgvBreechList

                    ' Writes the displayed defaults into blank cells so the later parse in
                    ' AddToCollection finds a value for every optional column.
                    If .Item("Area", (M - 1)).Value Is Nothing Then .Item("Area", (M - 1)).Value = Unit_Len_2.SendStrToForm(0, Units_Form, False, False)
                    If .Item("Qty", (M - 1)).Value Is Nothing Then .Item("Qty", (M - 1)).Value = Unit_Integer.SendStrToForm(1, Units_Form, False, False)
                    If .Item("Orien", (M - 1)).Value Is Nothing Then .Item("Orien", (M - 1)).Value = Unit_Deg.SendStrToForm(0, Units_Form, False, False)
                    If .Item("Tilt", (M - 1)).Value Is Nothing Then .Item("Tilt", (M - 1)).Value = Unit_Deg.SendStrToForm(0, Units_Form, False, False)
                    If .Item("Proj", (M - 1)).Value Is Nothing Then .Item("Proj", (M - 1)).Value = Unit_Len.SendStrToForm(12, Units_Form, False, False)


                    Z1 = Unit_Elev.GetValFromForm(.Item("Elev", (M - 1)).Value + Elev_Adj, Units_Form, False)
                    PL = Unit_Elev.GetValFromForm(.Item("Ht", (M - 1)).Value + Elev_Adj, Units_Form, False)

                    ' Rows with no positive elevation or height skip the spacing check entirely.
                    If Z1 > 0 And PL > 0 Then
                        Z2 = PL
                        TiltVal = PL
                        'If this is the first entry then use the stacks actual OD, not the calculated OD
                        If Diameters.Count = 0 Then
                            Diameter = StackOD

                        Else
                            Diameter = Diameters.FindDia(Z1, Thickness, False)

                        End If

                        ' Spacing checks run only with more than two rows; each row M after the
                        ' first is compared with every other row L.
                        If dgvBreechList.RowCount > 2 Then

                            Dim Count As Integer = dgvBreechList.RowCount

                            For L As Integer = 1 To Count

                                If M > 1 Then

                                    '----- Calculates the distance between the center line of the nozzles. Note: Screen is displayed to user in Z1 no elev. adj.
                                    If Z1 > 0 And (Convert.ToDouble(dgvBreechList.Item("Elev", (M - 2)).Value) > 0) And M <> L Then
                                        'Nb is the elevation of the top of the nozzle.
                                        Nb = Convert.ToDouble(dgvBreechList.Item("Elev", (L - 1)).Value) + (Convert.ToDouble(dgvBreechList.Item("Ht", (L - 1)).Value) / 2)
                                        Dist = (Z1 - PL) / 2

                                        'Checking if the hole is too close to the top of the stack.
                                        If Dist > Z2 Then
                                            ' Each of these branches shows the same message naming
                                            ' rows L and M, and only the first branch whose
                                            ' condition holds runs for a pair.
                                            If Dist < Z2 + 2 * Diameter Then

                                                MsgBox("The opening at " & dgvBreechList.Item("Elev", L - 1).Value &
                                                       " is closer than 2 stack diameters from the opening at " & dgvBreechList.Item("Elev", M - 1).Value)

                                            End If

                                        ElseIf Dist <= Z2 And Dist >= TiltVal Then
                                            'Checking if the hole is too close to the bottom of the stack.
                                            MsgBox("The opening at " & dgvBreechList.Item("Elev", L - 1).Value &
                                                   " is closer than 2 stack diameters from the opening at " & dgvBreechList.Item("Elev", M - 1).Value)

                                        ElseIf Nb <= Z2 And Nb >= TiltVal Then
                                            MsgBox("The opening at " & dgvBreechList.Item("Elev", L - 1).Value &
                                                   " is closer than 2 stack diameters from the opening at " & dgvBreechList.Item("Elev", M - 1).Value)

                                        ElseIf Nb + (2 * Diameter) > TiltVal Then
                                            MsgBox("The opening at " & dgvBreechList.Item("Elev", L - 1).Value &
                                                   " is closer than 2 stack diameters from the opening at " & dgvBreechList.Item("Elev", M - 1).Value)
                                        End If

                                    End If
                                End If
                            Next
                        End If
                    End If
                End With
            Next

            'This section checks to see if one of the breech is wider than the stack.
            'It then gives the user a warning.

            Dim RowCount2 As Integer = Me.dgvBreechList.RowCount


            For M As Integer = 1 To RowCount2

                With dgvBreechList


                    ' Width and height are read as plain numbers from the screen text here,
                    ' without unit conversion.
                    PW = Convert.ToDouble(.Item("Wid", M - 1).Value)
                    PL = Convert.ToDouble(.Item("Ht", M - 1).Value)

                    'This if statement is to handle the situation where stack OD is not yet known.
                    If Diameters.Count = 0 Then
                        Diameter = StackOD
                    Else
                        Z1 = Convert.ToDouble(.Item("Elev", M - 1).Value)
                        Diameter = Diameters.FindDia(Z1, Thickness, False)
                    End If

                    ' A diameter of 0, from a missing OD or lookup, falls back to 5 so the width
                    ' comparison still runs.
                    If Diameter = 0 Then Diameter = 5
                    'Checking to see if one of the breeches is wider than the stack.
                    If PW > Diameter Then
                        MsgBox("Warning the Diameter of opening at " & .Item("Elev", M - 1).Value & " is wider than the stack.  This is impossible.")
                        ' Leaving here skips AddToCollection, so nothing is saved and the form
                        ' stays open; a width of 6 against a diameter of 5 ends up here.
                        Exit Sub
                    End If
                End With

            Next

            AddToCollection()

        Catch ex As Exception
            ' Errors go back to btnOk_Click or btnPnlOk_Click, whose Catch blocks show them in the
            ' custom message form.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Discards the typed OD and hides the panel without running Validations, so nothing is saved
    ''' and the form stays open.
    ''' </summary>
    Private Sub btnPnlCancel_Click(sender As Object, e As EventArgs) Handles btnPnlCancel.Click
        ClearPanel()
        pnlStackOD.Visible = False
    End Sub

    ''' <summary>
    ''' The help panel starts hidden from frmBreech_Load and is shown here until its own cancel
    ''' button hides it again.
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        pnlHelp.Visible = True
    End Sub

    Private Sub btnHelpCancel_Click(sender As Object, e As EventArgs) Handles btnHelpCancel.Click
        pnlHelp.Visible = False
    End Sub

    Private Sub txtHelpInfo_TextChanged(sender As Object, e As EventArgs) Handles txtHelpInfo.TextChanged

    End Sub

    Private Sub dgvBreechList_Scroll(sender As Object, e As ScrollEventArgs) Handles dgvBreechList.Scroll

    End Sub

    Private Sub dgvBreechList_Paint(sender As Object, e As PaintEventArgs) Handles dgvBreechList.Paint

    End Sub

End Class
