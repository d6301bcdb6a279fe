''' <summary>
''' Records a baseline value for each supported WinForms control on a form and later reports which
''' controls differ from it. FormControlTracker builds a ControlTrackerCollection by walking the
''' form's control tree depth-first, creating one ControlTracker per supported control. It stores
''' that collection in the module-level _ControlsTracked field, so the most recently constructed
''' FormControlTracker decides what every IsDirty and GetListOfDirtyControls call inspects.
''' Text-like controls compare a string captured by MarkAsClean with a freshly read string. Grids
''' compare a DataTable copy taken at construction with a new copy built from the current rows.
''' </summary>
Public Module Tracker_Module

    ''' <summary>
    ''' Shared by the whole module; each FormControlTracker constructor replaces it.
    ''' </summary>
    Public _ControlsTracked As ControlTrackerCollection
    Public IsDataChanged As Boolean = False

    Public Class ControlTracker
        ''' <summary>
        ''' _cleanValue stays Nothing until EstablishValueAsClean runs.
        ''' </summary>
        Private _control As Control, _cleanValue As String
        Private _dg As DataGridView
        ''' <summary>
        ''' Snapshot of grid contents taken when the tracker is built; set only for DataGridView
        ''' controls.
        ''' </summary>
        Private _dt As DataTable

        Public ReadOnly Property Control() As Control
            Get
                Return _control
            End Get
        End Property
        Public ReadOnly Property CleanValue() As String
            Get
                Return _cleanValue
            End Get
        End Property
        Public ReadOnly Property Dvg() As DataGridView
            Get
                Return _dg
            End Get
        End Property
        Public ReadOnly Property DTable() As DataTable
            Get
                Return _dt
            End Get
        End Property
        ''' <summary>
        ''' Throws NotSupportedException for any type IsControlTypeSupported rejects. For a grid, it
        ''' copies every row's cell values into a DataTable whose columns are named by header text,
        ''' so two columns with the same header make Columns.Add throw DuplicateNameException.
        ''' </summary>
        Public Sub New(ByVal ctl As Control)
            If IsControlTypeSupported(ctl) Then
                If TypeOf ctl Is DataGridView Then
                    _dg = TryCast(ctl, DataGridView)
                    Dim dt1 As New DataTable

                    For Each dt1Col As DataGridViewColumn In _dg.Columns
                        dt1.Columns.Add(dt1Col.HeaderText)
                    Next
                    For Each dr As DataGridViewRow In _dg.Rows
                        Dim drNewRow As DataRow = dt1.NewRow()
                        For Each cell As DataGridViewCell In dr.Cells
                            ' Indexes line up because the table's columns were added in the grid's
                            ' column order.
                            drNewRow(cell.ColumnIndex) = cell.Value
                        Next
                        dt1.Rows.Add(drNewRow)
                    Next
                    _dt = dt1
                End If


                _control = ctl
            Else
                Throw New NotSupportedException(String.Format("The control type for '{0}' is not supported by the ControlDirtyTracker class.", ctl.Name))
            End If
        End Sub
        ''' <summary>
        ''' Repeats the constructor's work on an existing instance, replacing the tracked control
        ''' and any grid snapshot.
        ''' </summary>
        Public Sub ControlDirtyTracker(ByVal ctl As Control)
            If IsControlTypeSupported(ctl) Then
                If TypeOf ctl Is DataGridView Then
                    _dg = TryCast(ctl, DataGridView)
                    Dim dt1 As New DataTable

                    For Each dt1Col As DataGridViewColumn In _dg.Columns
                        dt1.Columns.Add(dt1Col.HeaderText)
                    Next
                    For Each dr As DataGridViewRow In _dg.Rows
                        Dim drNewRow As DataRow = dt1.NewRow()
                        For Each cell As DataGridViewCell In dr.Cells
                            drNewRow(cell.ColumnIndex) = cell.Value
                        Next
                        dt1.Rows.Add(drNewRow)
                    Next
                    _dt = dt1
                End If


                _control = ctl
            Else
                Throw New NotSupportedException(String.Format("The control type for '{0}' is not supported by the ControlDirtyTracker class.", ctl.Name))
            End If
        End Sub


        ''' <summary>
        ''' TabControl and Label pass this check, but GetControlCurrentValue has no branch for them,
        ''' so their value is always "".
        ''' </summary>
        Public Shared Function IsControlTypeSupported(ByVal ctl As Control) As Boolean
            If TypeOf ctl Is TextBox Then
                Return True
            ElseIf TypeOf ctl Is CheckBox Then
                Return True
            ElseIf TypeOf ctl Is ComboBox Then
                Return True
            ElseIf TypeOf ctl Is ListBox Then
                Return True
            ElseIf TypeOf ctl Is DataGridView Then
                Return True
            ElseIf TypeOf ctl Is TabControl Then
                Return True
            ElseIf TypeOf ctl Is Label Then
                Return True
            ElseIf TypeOf ctl Is RadioButton Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Sub EstablishValueAsClean()
            ' Only the string baseline is refreshed; a grid's baseline stays the DataTable
            ' captured at construction.
            _cleanValue = GetControlCurrentValue()
        End Sub
        Private Function GetControlCurrentValue() As String
            If TypeOf _control Is TextBox Then
                Return TryCast(_control, TextBox).Text
            ElseIf TypeOf _control Is CheckBox Then
                Return TryCast(_control, CheckBox).Checked.ToString()
            ElseIf TypeOf _control Is ComboBox Then
                Return TryCast(_control, ComboBox).Text
            ElseIf TypeOf _control Is ListBox Then
                Dim sb As New Text.StringBuilder
                Dim lb As ListBox = TryCast(_control, ListBox)
                ' Encodes the selection as indexes, each followed by a semicolon; for example,
                ' items 0 and 2 selected gives "0;2;".
                For i As Integer = 0 To lb.SelectedIndices.Count - 1
                    sb.AppendFormat("{0};", lb.SelectedIndices(i))
                Next
                Return sb.ToString()
            ElseIf TypeOf _control Is DataGridView Then
                Dim dg As DataGridView = TryCast(_control, DataGridView)
                Return dg.ToString
            ElseIf TypeOf _control Is RadioButton Then
                Return CStr((TryCast(_control, RadioButton)).Checked)
            End If
            ' Reached by TabControl, Label and any other control without a branch above.
            Return ""
        End Function
        ''' <summary>
        ''' For a grid, it rebuilds a table from the current cells the same way the constructor does
        ''' and compares it with DTable. For other controls, it compares the stored string with a
        ''' fresh read.
        ''' </summary>
        Public Function DetermineIfDirty() As Boolean
            If TypeOf _control Is DataGridView Then
                Dim dt1 As New DataTable
                Dim dt2 As New DataTable
                dt1 = DTable

                For Each dt2Col As DataGridViewColumn In _dg.Columns
                    dt2.Columns.Add(dt2Col.HeaderText)
                Next
                For Each dr As DataGridViewRow In _dg.Rows
                    Dim drNewRow As DataRow = dt2.NewRow()
                    For Each cell As DataGridViewCell In dr.Cells
                        drNewRow(cell.ColumnIndex) = cell.Value
                    Next
                    dt2.Rows.Add(drNewRow)
                Next

                ' A change in row or column count counts as dirty before any cell is examined; for
                ' example, adding one row to a 3-row grid compares 3 with 4.
                If dt1.Rows.Count <> dt2.Rows.Count OrElse dt1.Columns.Count <> dt2.Columns.Count Then
                    Return True
                Else
                    For iRow As Integer = 0 To dt1.Rows.Count - 1
                        For iColumn As Integer = 0 To dt2.Columns.Count - 1
                            ' Values are compared through ToString, so cells holding 5 and "5"
                            ' count as equal.
                            If dt1.Rows(iRow).Item(iColumn).ToString() <> dt2.Rows(iRow).Item(iColumn).ToString() Then
                                Return True
                            End If
                        Next
                    Next
                    Return False
                End If
            Else
                ' For example, a CheckBox made clean while unchecked stores "False"; once it is
                ' checked, the fresh read gives "True" and the result is True.
                Return String.Compare(_cleanValue, GetControlCurrentValue()) <> 0
            End If

        End Function
    End Class

    Public Class ControlTrackerCollection
        Inherits List(Of ControlTracker)
        Public Sub New()
            ' Do nothing
        End Sub
        Public Sub fr(ByVal frm As Form)
            ' Add all the controls on the entire form, including those on tabs.
            AddControlsFromForm(frm)
        End Sub
        Public Sub AddControlsFromForm(ByVal frm As Form)
            AddControlsFromCollection(frm.Controls)
        End Sub
        Public Sub AddControlsFromCollection(ByVal coll As Control.ControlCollection)
            ' Containers are walked even when they are tracked themselves, so a TabControl and the
            ' controls on its pages are all added. Unsupported containers are not added, but their
            ' children still are.
            For Each ctl As Control In coll
                If ControlTracker.IsControlTypeSupported(ctl) Then
                    Add(New ControlTracker(ctl))
                End If
                If ctl.HasChildren Then
                    AddControlsFromCollection(ctl.Controls)
                End If
            Next
        End Sub

        ''' <summary>
        ''' The result keeps the order in which the depth-first walk found the controls.
        ''' </summary>
        Public Function GetListOfDirtyControls() As List(Of Control)
            Dim li As New List(Of Control)
            For Each ct As ControlTracker In Me
                If ct.DetermineIfDirty Then
                    li.Add(ct.Control)
                End If
            Next
            Return li
        End Function

        Public Sub MarkAllControlsAsClean()
            For Each ct As ControlTracker In Me
                ct.EstablishValueAsClean()
            Next
        End Sub
    End Class

    Public Class FormControlTracker
        Public _frmTracked As Form

        ''' <summary>
        ''' Reads the module-level collection, not one tied to _frmTracked.
        ''' </summary>
        Public ReadOnly Property IsDirty() As Boolean
            Get
                Dim lstControls As List(Of Control) = _ControlsTracked.GetListOfDirtyControls()
                Return lstControls.Count > 0
            End Get
        End Property

        Public Sub New(ByVal frm As Form)
            _frmTracked = frm
            ' Replaces the shared collection, so any earlier FormControlTracker now reports on
            ' this form's controls.
            _ControlsTracked = New ControlTrackerCollection
            _ControlsTracked.fr(frm)
        End Sub
        Public Function GetListOfDirtyControls() As List(Of Control)
            Return _ControlsTracked.GetListOfDirtyControls()
        End Function
        ''' <summary>
        ''' Sets the string baselines for non-grid controls; until this runs, their _cleanValue is
        ''' Nothing.
        ''' </summary>
        Public Sub MarkAsClean()
            _ControlsTracked.MarkAllControlsAsClean()
        End Sub
    End Class
End Module
