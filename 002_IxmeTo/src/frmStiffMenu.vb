' A modal dialog that lists a collection of stiffening rings in a grid, one row per ring, showing
' its number, a description in the chosen units and its positive elevations joined by commas.
' Callers use one of the launch overloads, which store the inputs and show the form with
' ShowDialog. The Load handler fills the grid and the cone check box, then snapshots the controls.
' Clicking a row opens the selection dialog for that ring, and the grid is then rebuilt from the
' collection. Add and delete keep grid rows and collection items at matching indexes, and OK
' writes back the cone flag and sets IsDataChanged when the tracker reports edits.
Imports MecaLibrary
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Riser_Diameters
Imports MecaLibrary.Riser_Thickness
Imports MecaLibrary.Stiffening_Rings
Imports IxmeTo.frmStiffSelection
Imports IxmeTo.frmCustomMessage
Imports System.Windows.Forms

Public Class frmStiffMenu


    Public Cancelled As Boolean
    Private _Units_Form As String
    Public Property Units_Form() As String
        Get
            Return _Units_Form
        End Get
        Set(value As String)
            _Units_Form = value
        End Set
    End Property
    ''' <summary>
    ''' The backing fields for Elev_Min and Elev_Max are public, so callers can set them without
    ''' going through the properties. Both start at zero.
    ''' </summary>
    Public _Elev_Min As Double = 0.0
    Public Property Elev_Max() As Double
        Get
            Return _Elev_Max
        End Get
        Set(value As Double)
            _Elev_Max = value
        End Set
    End Property
    Public Property Elev_Min() As Double
        Get
            Return _Elev_Min
        End Get
        Set(value As Double)
            _Elev_Min = value
        End Set
    End Property
    Public _Elev_Max As Double = 0.0
    Private _Elev_Adj As Double
    Public Property Elev_Adj() As Double
        Get
            Return _Elev_Adj
        End Get
        Set(value As Double)
            _Elev_Adj = value
        End Set
    End Property
    Private StackOD As Double
    Public Spacing As Double

    ''' <summary>
    ''' Only the single-ring LaunchForm overload sets this. The grid and every handler here work
    ''' from StiffeningRings instead.
    ''' </summary>
    Public Form_StiffenerRing As clsStiffener

    Public StiffTypeCombo As New ArrayList
    Public comboColumn As New DataGridViewComboBoxColumn
    Private _Diameters As New clsDiameter_Collection
    Public Property Diameters() As clsDiameter_Collection
        Get
            Return _Diameters
        End Get
        Set(value As clsDiameter_Collection)
            _Diameters = value
        End Set
    End Property
    Private _Thickness As New clsThickness_Collection
    Public Property Thickness() As clsThickness_Collection
        Get
            Return _Thickness
        End Get
        Set(value As clsThickness_Collection)
            _Thickness = value
        End Set
    End Property
    Private _Codes As New Module_Codes.clsCodes
    Public Property Codes() As Module_Codes.clsCodes
        Get
            Return _Codes
        End Get
        Set(value As Module_Codes.clsCodes)
            _Codes = value
        End Set
    End Property
    Private _StiffeningRings As New clsStiffener_Collection
    Public Property StiffeningRings() As clsStiffener_Collection
        Get
            Return _StiffeningRings
        End Get
        Set(value As clsStiffener_Collection)
            _StiffeningRings = value
        End Set
    End Property
    Private _StiffeningRing As New clsStiffener
    Public Property StiffeningRing() As clsStiffener
        Get
            Return _StiffeningRing
        End Get
        Set(value As clsStiffener)
            _StiffeningRing = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the grid row of the ring last opened for editing. It is also used as the index into
    ''' StiffeningRings, which works only because rows and collection items are kept in the same
    ''' order.
    ''' </summary>
    Public StiffSelected As Integer
    Private userSelectedIndex As Integer
    ''' <summary>
    ''' Only the Cancel button sets this. Closing through OK leaves it False, so the caller can tell
    ''' which way the dialog was closed.
    ''' </summary>
    Public Cancel As Boolean = False
    ''' <summary>
    ''' Created in Load only when IsDataChanged is False at that moment. btnOk_Click reads it only
    ''' under that same condition.
    ''' </summary>
    Private _ControlTracker As FormControlTracker

    ''' <summary>
    ''' Stores the inputs and blocks in ShowDialog until the dialog closes. This overload does not
    ''' replace StiffeningRings, so the grid shows whatever collection the form already holds, which
    ''' is a new empty one by default.
    ''' </summary>
    Public Sub LaunchForm(ByRef StiffenerRing As clsStiffener, ByRef Diameter_Col As clsDiameter_Collection, ByRef Thickness_Col As clsThickness_Collection,
                          ByVal _ElevMax As Double, ByVal _ElevMin As Double, ByVal _ElevAdj As Double, ByVal _Units As String)
        Units_Form = _Units
        Form_StiffenerRing = StiffenerRing
        Diameters = Diameter_Col
        Thickness = Thickness_Col
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Me.ShowDialog()
    End Sub
    ''' <summary>
    ''' Swaps in the caller's collection object, so rows added or removed through the dialog change
    ''' that same object. The caller sees those changes once ShowDialog returns.
    ''' </summary>
    Public Sub LaunchForm(ByRef _StiffenerRings As clsStiffener_Collection, ByRef Diameter_Col As clsDiameter_Collection, ByRef Thickness_Col As clsThickness_Collection,
                         ByVal _ElevMax As Double, ByVal _ElevMin As Double, ByVal _ElevAdj As Double, ByVal _Units As String)
        Units_Form = _Units
        StiffeningRings = _StiffenerRings
        Diameters = Diameter_Col
        Thickness = Thickness_Col
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Me.ShowDialog()
    End Sub
    ''' <summary>
    ''' Rebuilds every row from StiffeningRings after an edit. Column 0 is left empty and acts as
    ''' the click target that opens the editor. Column 1 gets the one-based number, so ring index 0
    ''' shows as 1.
    ''' </summary>
    Private Sub Update_Form()
        With dgvStiffenerList
            .Rows.Clear()
            Dim i As Integer
            For i = 0 To StiffeningRings.Count - 1
                Dim StiffDesc As String
                StiffDesc = CStr(StiffeningRings.Item(i).Stiff_Ring_Desc(Units_Form))
                .Rows.Add()
                .Item(1, i).Value = i + 1
                .Item(2, i).Value = StiffDesc
                Dim stiffstr As New ArrayList
                Dim tStiff As clsStiffener
                tStiff = StiffeningRings.Item(i)
                Dim retStr As String = ""

                ' A ring with no elevation list gets an empty elevations cell rather than causing
                ' an error.
                If (Not tStiff.Elevations Is Nothing) Then

                    For j As Integer = 0 To tStiff.Elevations.Count - 1
                        ' Val turns each entry into a number. Entries that are zero, negative or
                        ' non-numeric are left out, so a list of 120 and 240 shows as the two
                        ' unit-formatted values separated by ", ".
                        If Val(tStiff.Elevations(j)) > 0.0 Then
                            Dim Temp = Unit_Elev.SendStrToForm(Val(tStiff.Elevations(j)), Units_Form, False, True)
                            If j > 0 Then Temp = ", " & Temp
                            retStr = retStr & (Temp)
                        End If
                    Next
                    .Item(3, i).Value = retStr
                Else
                    .Item(3, i).Value = ""
                End If
            Next
        End With
    End Sub
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Cancel = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' The exception handler reports any error through the shared message box and leaves the dialog
    ''' open.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Try
            If chkCone.Checked = True Then
                Me.StiffeningRings.Cone = True
            Else
                Me.StiffeningRings.Cone = False
            End If

            ' AndAlso stops the tracker from being read when IsDataChanged is already True. In
            ' that case Load never created the tracker.
            If IsDataChanged = False AndAlso _ControlTracker.IsDirty Then
                IsDataChanged = True
            End If
            Me.Close()
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid the same way Update_Form does, but only when a non-empty collection was
    ''' supplied.
    ''' </summary>
    Private Sub Stiff_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Not StiffeningRings Is Nothing Then
                If StiffeningRings.Count > 0 Then
                    With dgvStiffenerList
                        .Rows.Clear()
                        Dim i As Integer
                        For i = 0 To StiffeningRings.Count - 1
                            Dim t = StiffeningRings.Item(i)
                            Dim StiffDesc As String
                            StiffDesc = t.Stiff_Ring_Desc(Units_Form)
                            .Rows.Add()
                            .Item(1, i).Value = i + 1
                            .Item(2, i).Value = StiffDesc
                            Dim stiffstr As New ArrayList
                            Dim retStr As String = ""

                            If (Not t.Elevations Is Nothing) Then

                                For j As Integer = 0 To t.Elevations.Count - 1
                                    If Val(t.Elevations(j)) > 0.0 Then
                                        Dim Temp = Unit_Elev.SendStrToForm(Val(t.Elevations(j)), Units_Form, False, True)
                                        If j > 0 Then Temp = ", " & Temp
                                        retStr = retStr & (Temp)
                                    End If
                                Next
                                .Item(3, i).Value = retStr
                            Else
                                .Item(3, i).Value = ""
                            End If
                        Next
                    End With

                End If
                lblElAdj.Text = ""
            End If
            ' The check box is set from the collection before the tracker snapshot is taken, so
            ' loading the saved value does not count as a user edit.
            If StiffeningRings.Cone = True Then
                chkCone.Checked = True
            Else
                chkCone.Checked = False
            End If


            ' The snapshot must come after the grid and check box are filled. Otherwise IsDirty
            ' would report the form's own loading as a change.
            If Not IsDataChanged Then
                ' Create and save the initial state of the controls
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

            ' The first two columns, the click target and the ring number, are fixed at 70 pixels.
            Dim t2022 As DataGridViewColumn = dgvStiffenerList.Columns(0)
            t2022.Width = 70
            Dim t3022 As DataGridViewColumn = dgvStiffenerList.Columns(1)
            t3022.Width = 70

        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub
    ''' <summary>
    ''' This is the only overload that also supplies Codes, which the selection dialog receives.
    ''' After ShowDialog returns, the collection is written back to the ByRef argument; since it is
    ''' the same object that was passed in, the caller keeps its reference.
    ''' </summary>
    Public Sub Launch_Form(ByVal _Elev_Max As Double, ByVal _Elev_Min As Double, ByVal _Elev_Adj As Double,
                           ByVal _Diameters As clsDiameter_Collection,
                           ByVal _Thickness As clsThickness_Collection, ByVal _Codes As Module_Codes.clsCodes,
                           ByRef _StiffRings As clsStiffener_Collection, ByVal _Units As String)

        StiffeningRings = _StiffRings

        Dim tmpSt As New clsStiffener
        If StiffeningRings.Count > 0 Then
            tmpSt = StiffeningRings.Item(0)
        Else
        End If

        Elev_Max = _Elev_Max
        Elev_Min = _Elev_Min
        Elev_Adj = _Elev_Adj
        Diameters = _Diameters
        Thickness = _Thickness
        Codes = _Codes
        Units_Form = _Units
        Me.ShowDialog()
        _StiffRings = StiffeningRings
        If StiffeningRings.Count > 0 Then
            Dim test As clsStiffener = StiffeningRings.Item(0)
        End If
    End Sub

    ''' <summary>
    ''' Diameters, Thickness and Codes keep their previous values here, which are the empty defaults
    ''' on a new form, and the elevation limits stay at zero.
    ''' </summary>
    Public Sub Launch_Form(ByVal _Units As String, ByRef _StiffRings As clsStiffener_Collection)
        Units_Form = _Units
        StiffeningRings = _StiffRings
        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' The number shown in the new row is the row count plus one, so with two rows the new row
    ''' reads 3 and sits at index 2. A default equal-angle ring is appended to the collection at
    ''' that same index.
    ''' </summary>
    Private Sub btnAddRow_Click(sender As Object, e As EventArgs) Handles btnAddRow.Click
        Try
            Dim newRow As New DataGridViewRow
            Dim Number_of_Rows As Integer = dgvStiffenerList.Rows.Count + 1

            dgvStiffenerList.Rows.Add("", Number_of_Rows, "None")

            StiffeningRings.Add("American", "ANGLE", "Equal Angle w/ Leg Inward", "L2X2X1/4", "A-36", Nothing, Nothing,
                                False, 0.0, False)

            Dim e1 As System.Windows.Forms.DataGridViewCellEventArgs
            ' Simulates a click on column 0 of the new last row. This opens the selection dialog
            ' for the default ring straight away, and the "None" placeholder is then replaced when
            ' Update_Form redraws the grid.
            e1 = New DataGridViewCellEventArgs(0, (dgvStiffenerList.Rows.Count - 1))
            dgvStiffenerList_CellClick(Me, e1)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The same index is removed from both the grid and the collection so they stay aligned. Later
    ''' rows keep their old numbers until the next Update_Form.
    ''' </summary>
    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click
        Try
            If Not dgvStiffenerList.CurrentCell Is Nothing Then
                Dim SelIndex As Integer = dgvStiffenerList.CurrentCell.RowIndex
                dgvStiffenerList.Rows.RemoveAt(SelIndex)
                Me.StiffeningRings.RemoveAt(SelIndex)
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Only column 0 opens the editor. The selection dialog is given the ring object itself, so its
    ''' changes end up in StiffeningRings, and Update_Form then redraws every row.
    ''' </summary>
    Private Sub dgvStiffenerList_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvStiffenerList.CellClick
        Try
            If e.ColumnIndex = 0 Then
                StiffSelected = e.RowIndex
                Dim tmpSt As clsStiffener = StiffeningRings.Item(StiffSelected)
                Dim frm As New frmStiffSelection
                frm.Launch_Form("Stiffener # " & StrInt(e.RowIndex + 1), tmpSt, StiffSelected,
                                         Elev_Adj, Elev_Max, Units_Form, Diameters, Thickness, Codes)
                Update_Form()
            End If
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Works like a column-0 click, but for a double-click on cell content in any column.
    ''' </summary>
    Private Sub dgvStiffenerList_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvStiffenerList.CellContentDoubleClick
        Try
            StiffSelected = e.RowIndex
            Dim tmpSt As clsStiffener = StiffeningRings.Item(StiffSelected)
            Dim frm As New frmStiffSelection
            frm.Launch_Form("Stiffener # " & StrInt(e.RowIndex + 1), tmpSt, StiffSelected,
                                         Elev_Adj, Elev_Max, Units_Form, Diameters, Thickness, Codes)
            Update_Form()
        Catch ex As Exception
            ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnInsertRow_Click(sender As Object, e As EventArgs) Handles btnInsertRow.Click
        Try
            Dim newRow As New DataGridViewRow

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
