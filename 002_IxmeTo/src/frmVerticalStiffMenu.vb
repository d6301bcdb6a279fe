' Shows a dialog that lists vertical stiffeners and lets the user add, delete and edit them.
' LaunchForm stores the stiffener collection, elevation limits, elevation adjustment and units,
' then shows the form modally. The Load handler fills the grid from that collection. Clicking
' column 0, or double-clicking any cell, opens frmVerticalStiffSelection for that row and then
' rebuilds the grid with Update_Form. Grid row index and collection index are kept equal by the
' add and delete handlers, so every handler can use a row index as a collection index.
Imports MecaLibrary
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits
Imports IxmeTo.VerStiff_Module
Imports IxmeTo.Tracker_Module
Public Class frmVerticalStiffMenu

    ''' <summary>
    ''' Index of the row most recently opened for editing; set by the click handlers and passed to
    ''' the selection form.
    ''' </summary>
    Public StiffSelected As Integer

    Private _Elev_Min As Double = 0
    Private _Elev_Max As Double = 0
    ''' <summary>
    ''' Added to each stiffener's top and bottom elevation before display, and passed on to the
    ''' selection form.
    ''' </summary>
    Private _Elev_Adj As Double = 0

    Private IsLoading As Boolean = False
    Private _Form_VerStiff_Col As New clsVerStiff_Collection

    Private _Units_Form As String
    Private View As DataView
    ''' <summary>
    ''' Set to True only by the Cancel button, so the caller can read it after ShowDialog returns.
    ''' </summary>
    Public Cancel As Boolean = False
    ''' <summary>
    ''' Created in Load only while IsDataChanged is False; btnOk_Click reads it only in that same
    ''' case.
    ''' </summary>
    Private _ControlTracker As FormControlTracker

    Public Property Units_Form() As String
        Get
            Units_Form = _Units_Form
        End Get
        Set(value As String)
            _Units_Form = value
        End Set
    End Property
    Public Property Elev_Max() As Double
        Get
            Elev_Max = _Elev_Max
        End Get
        Set(value As Double)
            _Elev_Max = value
        End Set
    End Property
    Public Property Elev_Min() As Double
        Get
            Elev_Min = _Elev_Min
        End Get
        Set(value As Double)
            _Elev_Min = value
        End Set
    End Property
    Public Property Elev_Adj() As Double
        Get
            Elev_Adj = _Elev_Adj
        End Get
        Set(value As Double)
            _Elev_Adj = value
        End Set
    End Property
    Public Property Form_VerStiff_Col() As clsVerStiff_Collection
        Get
            Form_VerStiff_Col = _Form_VerStiff_Col
        End Get
        Set(value As clsVerStiff_Collection)
            _Form_VerStiff_Col = value
        End Set
    End Property

    ''' <summary>
    ''' The properties are set before ShowDialog because the Load handler reads them; the call
    ''' returns only after the form closes.
    ''' </summary>
    Public Sub LaunchForm(ByRef _VerStiff_Col As clsVerStiff_Collection, ByVal _ElevMax As Double, ByVal _ElevMin As Double, ByVal _ElevAdj As Double, ByVal _Units As String)
        Units_Form = _Units
        Form_VerStiff_Col = _VerStiff_Col
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Me.ShowDialog()
    End Sub
    ''' <summary>
    ''' Rebuilds every row from the collection; column 3 gets the stiffener's positive elevations,
    ''' each formatted in Units_Form and joined with ", ". Values that Val reads as 0 or less,
    ''' including non-numeric text, are left out.
    ''' </summary>
    Private Sub Update_Form()
        Dim _StiffDesc As String
        Try
            With dgvStiffenerList
                .Rows.Clear()

                For i As Integer = 0 To Form_VerStiff_Col.Count - 1
                    _StiffDesc = Form_VerStiff_Col.Item(i).Stiffener.Stiff_Ring_Desc(Units_Form)
                    .Rows.Add()
                    .Item(1, i).Value = i + 1
                    .Item(2, i).Value = _StiffDesc
                    'Elevation
                    Dim _Elev As New ArrayList
                    Dim _VerStiff As clsVerStiff = Form_VerStiff_Col.Item(i)
                    Dim _newElevString As String = ""
                    Dim _newelev As String
                    If Not _VerStiff.Stiffener.Elevations Is Nothing Then
                        For k As Integer = 0 To _VerStiff.Stiffener.Elevations.Count - 1
                            If Val(_VerStiff.Stiffener.Elevations.Item(k)) > 0 Then
                                _newelev = Unit_Elev.SendStrToForm(_VerStiff.Stiffener.Elevations.Item(k), Units_Form, False, False)
                                If k > 0 Then _newelev = ", " & _newelev
                                _newElevString = _newElevString & _newelev
                            End If
                        Next
                        .Item(3, i).Value = _newElevString
                    Else
                        .Item(3, i).Value = ""
                    End If

                Next

            End With

        Catch ex As Exception
            ' The exception goes back to the caller, whose own Catch shows the message.
            Throw ex
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Cancel = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' IsDataChanged is only ever raised here, never cleared, so one dirty close keeps it True.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Try
            If Not IsDataChanged Then
                ' Check if form content changed
                If _ControlTracker.IsDirty Then
                    IsDataChanged = True
                End If
            End If
            Me.Close()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Example: a stiffener with Top_Elev 100 and Elev_Adj 5 shows 105, formatted in Units_Form.
    ''' Row numbers in column 1 are one-based.
    ''' </summary>
    Private Sub Stiff_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim _StiffDesc As String
        Try
            If Not Form_VerStiff_Col Is Nothing Then
                If Form_VerStiff_Col.Count > 0 Then
                    With dgvStiffenerList
                        .Rows.Clear()
                        For i As Integer = 0 To Form_VerStiff_Col.Count - 1
                            Dim _VerStiff As clsVerStiff = Form_VerStiff_Col.Item(i)
                            _StiffDesc = _VerStiff.Stiffener.Stiff_Ring_Desc(Units_Form)
                            .Rows.Add()
                            .Item(1, i).Value = i + 1
                            .Item(2, i).Value = _StiffDesc
                            .Item(3, i).Value = Unit_Elev.SendStrToForm(_VerStiff.Top_Elev + Elev_Adj, Units_Form, False, False)
                            .Item(4, i).Value = Unit_Elev.SendStrToForm(_VerStiff.Bot_Elev + Elev_Adj, Units_Form, False, False)

                        Next
                    End With
                End If
                ' The label is cleared only when a collection was supplied.
                lblElAdj.Text = ""
            End If
            ' Initialize control tracking
            If Not IsDataChanged Then
                ' The snapshot is taken after the grid is filled, so the loaded values count as
                ' the original state.
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean() ' Store original state
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Private Sub btnAddRow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddRow.Click
        Try
            Dim newRow As New DataGridViewRow()
            ' One-based number for the new row, counted before it is added; with 3 rows present
            ' the new row is numbered 4.
            Dim _row As Integer = dgvStiffenerList.Rows.Count + 1
            'Add Information to DataGrid
            dgvStiffenerList.Rows.Add("", _row, "None")
            'Add Stiffener to Variable
            Form_VerStiff_Col.Add(New clsVerStiff)

            ' Simulates a click on column 0 of the new last row, so the editor opens for the new
            ' stiffener at once.
            Dim _CellClickArgs As New DataGridViewCellEventArgs(0, dgvStiffenerList.Rows.Count - 1)
            dgvStiffenerList_CellClick(Me, _CellClickArgs)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnDeleteRow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteRow.Click
        Try
            If dgvStiffenerList.CurrentCell IsNot Nothing Then
                ' The same index is removed from the grid and the collection, so later rows stay
                ' aligned in both.
                Dim _row As Integer = dgvStiffenerList.CurrentCell.RowIndex
                dgvStiffenerList.Rows.RemoveAt(_row)
                Form_VerStiff_Col.RemoveAt(_row)
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Only column 0 acts as the edit button here; clicks on other columns do nothing.
    ''' </summary>
    Private Sub dgvStiffenerList_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvStiffenerList.CellClick
        Dim _VerStiff As clsVerStiff
        Dim _StiffDesc As String
        Try
            If e.ColumnIndex = 0 Then
                StiffSelected = e.RowIndex
                _VerStiff = Form_VerStiff_Col.Item(StiffSelected)
                ' Label is one-based: row index 2 gives "Stiffener # 3".
                _StiffDesc = "Stiffener # " & StrInt(e.RowIndex + 1)
                Dim frmNewStiff = New frmVerticalStiffSelection()
                frmNewStiff.Launch_Form(_StiffDesc, _VerStiff, StiffSelected, Elev_Adj, Elev_Max, Units_Form)
                ' Refreshes the grid so the edits made in the selection form are shown.
                Update_Form()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the single click, any column opens the editor here, using the clicked row as the
    ''' collection index.
    ''' </summary>
    Private Sub dgvStiffenerList_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvStiffenerList.CellContentDoubleClick

        Dim _VerStiff As clsVerStiff
        Dim _StiffDesc As String
        Try

            StiffSelected = e.RowIndex
            _VerStiff = Form_VerStiff_Col.Item(StiffSelected)
            _StiffDesc = "Stiffener # " & StrInt(e.RowIndex + 1)
            Dim frmNewStiff = New frmVerticalStiffSelection()
            frmNewStiff.Launch_Form(_StiffDesc, _VerStiff, StiffSelected, Elev_Adj, Elev_Max, Units_Form)
            Update_Form()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnInsertRow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInsertRow.Click

        Try
            Dim newRow As New DataGridViewRow()
        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
