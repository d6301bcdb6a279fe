' Provides a modal dialog for editing a list of riser breech openings (elevation, width, height,
' orientation, tilt) in a grid, each row backed by a clsBreech1 in breechCol. A caller must use
' LaunchForm, which stores the collection, unit system and riser data before ShowDialog so that
' the Load handler can label the columns and fill the rows. Grid row i and breechCol.Item(i) are
' kept in step by index. Add and delete change both at click time, while typed cell values reach
' the collection only when GridValue runs (on OK or before the vertical stiffener dialog). The
' form also opens stiffener dialogs and uses a control tracker to raise the shared IsDataChanged
' flag when OK is pressed.
Imports MecaLibrary
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits

Public Class frmBreech1Menu

#Region " Riser variables"

    ''' <summary>
    ''' Row index of the breech whose vertical stiffener cell was clicked. It is only set to valid
    ''' row indexes, since header clicks (-1) are filtered out.
    ''' </summary>
    Public BreechSelected As Integer  'Riser Breach selected by Riser List (starts a zero)
    ''' <summary>
    ''' Unit system string handed to every Unit_* conversion and header label, so display and
    ''' parsing use the same units.
    ''' </summary>
    Private _Units_Form As String
    Public _Elev_Min As Double = 0
    ''' <summary>
    ''' Elevation value passed on unchanged to the vertical stiffener dialog.
    ''' </summary>
    Private _Elev_Adj As Double
    Public _Elev_Max As Double = 0
    Public Form_Breech1 As clsBreech1
    ''' <summary>
    ''' Working collection. LaunchForm replaces it with the caller's collection, and each grid row
    ''' maps to the item at the same index.
    ''' </summary>
    Private _breechCol As clsBreech1_Collection = New clsBreech1_Collection
    Private _Diameters As Riser_Diameters.clsDiameter_Collection = New MecaLibrary.Riser_Diameters.clsDiameter_Collection
    Private _Thickness As Riser_Thickness.clsThickness_Collection = New MecaLibrary.Riser_Thickness.clsThickness_Collection
    Private _Codes As clsCodes = New clsCodes
    Private _Breech1 As clsBreech1 = New clsBreech1
    ''' <summary>
    ''' Only the Cancel button sets this to True. OK leaves it False, so a caller can tell the two
    ''' exits apart after ShowDialog returns.
    ''' </summary>
    Public Cancel As Boolean = False
    ''' <summary>
    ''' Set from LaunchForm and handed to the stiffening ring dialog from btnStiffener_Click.
    ''' </summary>
    Private _StiffeningRings As Stiffening_Rings.clsStiffener_Collection = New Stiffening_Rings.clsStiffener_Collection

#End Region

#Region " Control Variables "
    ''' <summary>
    ''' Snapshot of control state taken at load, which is compared on OK to decide whether
    ''' IsDataChanged must be raised.
    ''' </summary>
    Dim _ControlTracker As FormControlTracker
#End Region

#Region " Properties "

    Public Property Elev_Max As Double
        Get
            Return _Elev_Max
        End Get
        Set(value As Double)
            _Elev_Max = value
        End Set
    End Property

    Public Property Elev_Min As Double
        Get
            Return _Elev_Min
        End Get
        Set(value As Double)
            _Elev_Min = value
        End Set
    End Property

    Public Property Elev_Adj As Double
        Get
            Return _Elev_Adj
        End Get
        Set(value As Double)
            _Elev_Adj = value
        End Set
    End Property

    Public Property Units_Form As String
        Get
            Return _Units_Form
        End Get
        Set(value As String)
            _Units_Form = value
        End Set
    End Property

    Public Property Diameters As MecaLibrary.Riser_Diameters.clsDiameter_Collection
        Get
            Return _Diameters
        End Get
        Set(value As MecaLibrary.Riser_Diameters.clsDiameter_Collection)
            _Diameters = value
        End Set
    End Property

    Public Property Thickness As Riser_Thickness.clsThickness_Collection
        Get
            Return _Thickness
        End Get
        Set(value As Riser_Thickness.clsThickness_Collection)
            _Thickness = value
        End Set
    End Property

    Public Property Codes As clsCodes
        Get
            Return _Codes
        End Get
        Set(value As clsCodes)
            _Codes = value
        End Set
    End Property

    Public Property breechCol As clsBreech1_Collection
        Get
            Return _breechCol
        End Get
        Set(value As clsBreech1_Collection)
            _breechCol = value
        End Set
    End Property

    Public Property Breech1 As clsBreech1
        Get
            Return _Breech1
        End Get
        Set(value As clsBreech1)
            _Breech1 = value
        End Set
    End Property

    Public Property StiffeningRings As Stiffening_Rings.clsStiffener_Collection
        Get
            Return _StiffeningRings
        End Get
        Set(value As Stiffening_Rings.clsStiffener_Collection)
            _StiffeningRings = value
        End Set
    End Property

#End Region

#Region " Form Load "
    '******************************************************************************
    ' - Form_Load Event : Use to set up Grid, units, etc...
    '******************************************************************************
    Private Sub frmBreech1Menu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Insert Units in DataGridView grid
            With dgvBreechList
                ' Header texts get the unit suffix for the current Units_Form. Elevation uses the
                ' elevation unit, sizes the length unit, and angles the degree unit.
                .Columns.Item("Elevation").HeaderText = "Elevation " & CStr(Unit_Elev.UnitParenthesisStr(Units_Form))
                .Columns.Item("Width1").HeaderText = "Width  " & CStr(Unit_Len.UnitParenthesisStr(Units_Form))
                .Columns.Item("Height1").HeaderText = "Height " & CStr(Unit_Len.UnitParenthesisStr(Units_Form))
                .Columns.Item("Orientation").HeaderText = "Orientation " & CStr(Unit_Deg.UnitParenthesisStr(Units_Form))
                .Columns.Item("Tilt").HeaderText = "Tilt " & CStr(Unit_Deg.UnitParenthesisStr(Units_Form))
                .Columns.Item("VerticalStiffener").HeaderText = "Vertical Stiffener "
            End With

            'Load rows of data in grid
            Dim breech As clsBreech1
            ' The grid is cleared and filled only when there are breeches. An empty or Nothing
            ' collection leaves the designer rows untouched.
            If breechCol IsNot Nothing Then
                If breechCol.Count > 0 Then
                    With dgvBreechList
                        .Rows.Clear()

                        For i = 0 To breechCol.Count - 1
                            breech = New clsBreech1
                            breech = breechCol.Item(i)
                            .Rows.Add()
                            ' Columns 0–4 are written in the same order that GridValue reads them
                            ' back, so the column order here and there must match.
                            .Item(0, i).Value = Unit_Elev.SendStrToForm(breech.Elev, Units_Form, False, False)
                            .Item(1, i).Value = Unit_Len.SendStrToForm(breech.Width, Units_Form, False, False)
                            .Item(2, i).Value = Unit_Len.SendStrToForm(breech.Height, Units_Form, False, False)
                            .Item(3, i).Value = Unit_Deg.SendStrToForm(breech.Orientation, Units_Form, False, False)
                            .Item(4, i).Value = Unit_Deg.SendStrToForm(breech.Tilt, Units_Form, False, False)

                        Next

                    End With
                End If
            End If

            'Start tracking control changes for the dirty check
            If Not IsDataChanged Then
                _ControlTracker = New FormControlTracker(CType(Me, Form))
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub
#End Region

#Region " Command Button Functions "

    '******************************************************************************
    ' - Cancel vent
    '******************************************************************************
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Grid edits are not written back on Cancel. Rows added or deleted during the session
        ' have, however, already changed breechCol.
        Cancel = True 'Variable is set to True
        Close()
    End Sub

    '******************************************************************************
    ' - Launch Add Rows
    '******************************************************************************
    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click

        Try

            Dim dgvRowData As New DataGridViewRow
            ' Taken before the add, so it equals the index of the new row: with 2 existing rows
            ' RowCount is 2 and the new row is Rows(2).
            Dim RowCount As Integer = dgvBreechList.Rows.Count

            ' Six empty cells, one for each of the five value columns plus the vertical stiffener
            ' column.
            dgvBreechList.Rows.Add(New Object() {"", "", "", "", "", ""})

            dgvBreechList.CurrentCell = dgvBreechList.Rows(RowCount).Cells(0)

            'Add a row of data to collection
            Breech1 = New clsBreech1
            ' Each new breech starts with a default vertical stiffener, an equal angle section,
            ' with zero flat-bar dimensions.
            Breech1.VStiff.Country = "American"
            Breech1.VStiff.Shape = "ANGLE"
            Breech1.VStiff.Config = "Equal Angle w/ Leg Inward"
            Breech1.VStiff.Size = "L2X2X1/4"
            Breech1.VStiff.Material = "A-36"
            Breech1.VStiff.Flat_Depth = 0
            Breech1.VStiff.Flat_Thk = 0
            ' Appended at the end, like the grid row, which keeps row index and collection index
            ' equal.
            breechCol.Add(Breech1)


        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    '******************************************************************************
    ' - Launch Delete Rows
    '******************************************************************************
    Private Sub btnDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteRow.Click

        Try
            'Check if the current cell is not null
            If dgvBreechList.CurrentCell IsNot Nothing Then

                Dim index As Integer
                index = dgvBreechList.CurrentCell.RowIndex

                ' The same index is removed from both the grid and the collection to keep them
                ' aligned.
                dgvBreechList.Rows.RemoveAt(index)
                breechCol.RemoveAt(index)

            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    '******************************************************************************
    ' - Save Grid Values and Close Form
    '******************************************************************************
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try

            ' Pushes the typed cell values into breechCol before the dialog closes, so the caller
            ' gets the edited values.
            Call GridValue()

            'Call the tracking function at the end of loading to determine dirty check
            If Not IsDataChanged Then

                ' A dirty tracker means some control changed since load. The shared flag is only
                ' ever raised here, never cleared.
                If _ControlTracker.IsDirty Then

                    IsDataChanged = True

                End If

            End If

            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    '******************************************************************************
    ' - Launch Vertical Stiffener
    '******************************************************************************
    Private Sub dgvBreechList_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBreechList.CellClick

        Try

            ' Column 5 is the vertical stiffener column. Clicks on the other columns are plain
            ' cell edits.
            If e.ColumnIndex = 5 Then

                'define breech index selected in grid
                BreechSelected = e.RowIndex

                ' Header-row clicks report RowIndex -1 and are ignored.
                If BreechSelected > -1 Then

                    ' This local shadows the form's Breech1 property. The stiffener dialog
                    ' receives the collection's own item for this row.
                    Dim Breech1 As clsBreech1 = breechCol.Item(BreechSelected)

                    'Stores all value into their associated collection
                    Call GridValue()

                    Dim BreechVerStif As New frmBreechVerStiff
                    ' The title is 1-based: clicking row index 1 gives "Breech1 # 2".
                    BreechVerStif.Launch_Form("Breech1 # " & StrInt(e.RowIndex + 1), Breech1, BreechSelected, Elev_Adj, Units_Form, Diameters, Thickness, Codes)

                    'Use to refresh dataGridView for changes in Stiffener or thickness
                    Call Update_Form()

                    'Reset focus back on that row
                    Me.dgvBreechList.CurrentCell = Me.dgvBreechList.Rows(BreechSelected).Cells(0)

                End If

            End If

        Catch ex As Exception

            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try


    End Sub

    '******************************************************************************
    ' - Refresh data grid
    '******************************************************************************
    Private Sub Update_Form()

        Try

            With dgvBreechList

                .Rows.Clear()

                For i = 0 To breechCol.Count - 1
                    .Rows.Add()
                    Dim Breech1 As clsBreech1 = breechCol.Item(i)
                    .Item(0, i).Value = Unit_Elev.SendStrToForm(Breech1.Elev, Units_Form, False, False)
                    .Item(1, i).Value = Unit_Len.SendStrToForm(Breech1.Width, Units_Form, False, False)
                    .Item(2, i).Value = Unit_Len.SendStrToForm(Breech1.Height, Units_Form, False, False)
                    .Item(3, i).Value = Unit_Deg.SendStrToForm(Breech1.Orientation, Units_Form, False, False)
                    .Item(4, i).Value = Unit_Deg.SendStrToForm(Breech1.Tilt, Units_Form, False, False)
                Next

            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Public Free functions"

    ''' <summary>
    ''' Converts each row's five cell texts back through the matching Unit_* helpers with Units_Form
    ''' and writes them onto the breech at the same index. The loop runs over the grid's row count,
    ''' so it relies on breechCol having at least as many items as the grid has rows.
    ''' </summary>
    Public Sub GridValue()
        'Perform to fill collection to latest value in the DataGridView before processing...

        Try

            With dgvBreechList
                Dim N As Integer = dgvBreechList.Rows.Count - 1

                For i = 0 To N

                    breechCol.Item(i).Elev = Unit_Elev.GetValFromForm(CStr(.Rows.Item(i).Cells(0).Value), Units_Form, False)
                    breechCol.Item(i).Width = Unit_Len.GetValFromForm(CStr(.Rows.Item(i).Cells(1).Value), Units_Form, False)
                    breechCol.Item(i).Height = Unit_Len.GetValFromForm(CStr(.Rows.Item(i).Cells(2).Value), Units_Form, False)
                    breechCol.Item(i).Orientation = Unit_Deg.GetValFromForm(CStr(.Rows.Item(i).Cells(3).Value), Units_Form, False)
                    breechCol.Item(i).Tilt = Unit_Deg.GetValFromForm(CStr(.Rows.Item(i).Cells(4).Value), Units_Form, False)

                Next

            End With

        Catch ex As Exception
            Throw ex
        End Try


    End Sub


    ''' <summary>
    ''' Everything the Load handler reads (units, collection) must be set before ShowDialog, which
    ''' blocks until the form closes. Diameters and Thickness default to Nothing when omitted. They
    ''' are handed on to the stiffener dialog as is.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Breech_Col As clsBreech1_Collection, ByVal _ElevMax As Double, ByVal _ElevMin As Double, ByVal _ElevAdj As Double, ByVal _Units As String, ByRef _Stiffer_Col As Stiffening_Rings.clsStiffener_Collection, Optional ByVal _Diameters As Riser_Diameters.clsDiameter_Collection = Nothing, Optional ByVal _Thickness As Riser_Thickness.clsThickness_Collection = Nothing)

        Units_Form = _Units

        breechCol = _Breech_Col      'make use of collection to fill form
        Diameters = _Diameters      'make inner diameters available inside frorm
        Thickness = _Thickness      'make thickness available inside form
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        StiffeningRings = _Stiffer_Col

        Me.ShowDialog()

        'Update class with form values
        _Breech_Col = breechCol

        Dim firstBreech As clsBreech1 = breechCol.Item(0)

    End Sub

    ''' <summary>
    ''' Commits each edit as soon as the cell turns dirty, so cell values already hold the typed
    ''' text when GridValue reads them.
    ''' </summary>
    Private Sub dgvBreechList_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvBreechList.CurrentCellDirtyStateChanged
        Try
            'Update status for each cell change in DataGridView1
            If Me.dgvBreechList.IsCurrentCellDirty = True Then
                ' A commit error is shown in the custom message box and does not end the edit
                ' session.
                Me.dgvBreechList.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

#End Region

    Private Sub btnInsertRow_Click(sender As Object, e As EventArgs) Handles btnInsertRow.Click
        Try

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Opens the stiffening ring editor for the riser's ring collection, using the same unit system
    ''' as this form.
    ''' </summary>
    Private Sub btnStiffener_Click(sender As Object, e As EventArgs) Handles btnStiffener.Click
        Try

            Dim stiffen As New frmStiffMenu
            stiffen.Launch_Form(Units_Form, StiffeningRings)

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub
End Class
