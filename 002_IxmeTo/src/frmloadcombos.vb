' Shows a set of load combinations in an editable grid and returns the edited set to the caller.
' LaunchForm takes clones of the caller's combinations, builds the list of primary load IDs and
' opens the form modally. The Load handler builds one column per ID, and LoadControls fills the
' rows. While the form is open, edits stay in Form_LoadCombos; on OK, GetValsFromGrid reads the
' grid back into it and it is cloned into LoadCombos. LaunchForm then hands LoadCombos back
' through its ByRef argument. Automatic mode replaces the rows with combinations generated by
' Codes from the guyed, hot, damping and pressure settings.
Imports MecaLibrary
Imports MecaLibrary.Meca_Loading

''' <summary>
''' Form to input Load Combinations
''' </summary>
Public Class frmLoadCombos
    ''' <summary>
    ''' True while the grid and radio buttons are being filled, so handlers that react to those
    ''' controls do nothing during setup.
    ''' </summary>
    Dim IsLoading As Boolean = False
    Dim IsOkClick As Boolean = False
    ''' <summary>
    ''' Working copy that the grid edits. It is kept apart from _LoadCombos, so Cancel can return
    ''' the untouched copy that LaunchForm stored.
    ''' </summary>
    Private _Form_LoadCombos As New clsLoadCombo_Collection 'Collection of load combos being processed on the form
    ''' <summary>
    ''' What the caller receives. LaunchForm sets it to a clone of the input, and only OK overwrites
    ''' it, so closing by Cancel or the window box returns the original values.
    ''' </summary>
    Private _LoadCombos As New clsLoadCombo_Collection 'Collection of load combos returned from the form
    Dim _LoadPrimary As New clsLoadPrimary_Collection
    ''' <summary>
    ''' Load IDs that each get a grid column after the four fixed columns. LoadControls and
    ''' GetValsFromGrid index cells by these same IDs.
    ''' </summary>
    Dim _PrimaryList As New ArrayList
    ''' <summary>
    ''' Set only by the Cancel button; callers can read it after LaunchForm returns.
    ''' </summary>
    Public Cancel As Boolean = False
    ''' <summary>
    ''' Created in the Load handler only when IsDataChanged is false. btnOk_Click reads it under the
    ''' same guard.
    ''' </summary>
    Private _ControlTracker As FormControlTracker

    Public Property Form_LoadCombos() As clsLoadCombo_Collection
        Get
            Return _Form_LoadCombos
        End Get
        Set(ByVal Value As clsLoadCombo_Collection)
            _Form_LoadCombos = Value
        End Set
    End Property
    Public Property LoadCombos() As clsLoadCombo_Collection
        Get
            Return _LoadCombos
        End Get
        Set(ByVal Value As clsLoadCombo_Collection)
            _LoadCombos = Value
        End Set
    End Property

    Public Property LoadPrimary() As clsLoadPrimary_Collection
        Get
            Return _LoadPrimary
        End Get
        Set(ByVal Value As clsLoadPrimary_Collection)
            _LoadPrimary = Value
        End Set
    End Property

    Public Property PrimaryList() As ArrayList
        Get
            Return _PrimaryList
        End Get
        Set(ByVal Value As ArrayList)
            _PrimaryList = Value
        End Set
    End Property

    ''' <summary>
    ''' These settings are filled only by the longer LaunchForm overload and are passed unchanged to
    ''' Codes.StdLoadCombinations when Automatic mode is chosen.
    ''' </summary>
    Private _IsGuyed As Boolean
    Private _IsHot As Boolean
    Private _Damp As clsDamp_Criteria
    Private _IsPressure As Boolean
    Private _Codes As New clsCodes

    Public Property IsPressure() As Boolean
        Get
            Return _IsPressure
        End Get
        Set(ByVal Value As Boolean)
            _IsPressure = Value
        End Set
    End Property

    Public Property IsGuyed() As Boolean
        Get
            Return _IsGuyed
        End Get
        Set(ByVal Value As Boolean)
            _IsGuyed = Value
        End Set
    End Property

    Public Property IsHot() As Boolean
        Get
            Return _IsHot
        End Get
        Set(ByVal Value As Boolean)
            _IsHot = Value
        End Set
    End Property

    Public Property Damp() As clsDamp_Criteria
        Get
            Return _Damp
        End Get
        Set(ByVal Value As clsDamp_Criteria)
            _Damp = Value
        End Set
    End Property

    Public Property Codes() As clsCodes
        Get
            Return _Codes
        End Get
        Set(ByVal Value As clsCodes)
            _Codes = Value
        End Set
    End Property

    'Event handler for opening Form
    Private Sub frmLoadCombos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting IsLoading first matters: LoadControls sets rdAutomatic and rdManual, and without
        ' the flag rdAutomatic_CheckedChanged would run and could replace the combinations with
        ' generated ones.
        IsLoading = True

        Try

            ' The handler is also called again from btnLoad_Click, so existing rows are cleared
            ' before the columns are rebuilt.
            If Me.dgCombos.Rows.Count > 0 Then
                dgCombos.Rows.Clear()
            End If

            'Create the Columns for the Data Grid
            With dgCombos
                .Columns.Clear()
                ' Rows are added only through the Add and Insert buttons, so the grid shows no
                ' blank new-row line that GetValsFromGrid would read as a combination.
                .AllowUserToAddRows = False

                Dim iX As Integer = 0

                ' Fixed column layout: 0 Stress, 1 Deflection, 2 Description, 3 SF, all frozen so
                ' they stay visible when scrolling sideways. Load-factor columns start at index 4.
                Dim dgChkColumnA = New DataGridViewCheckBoxColumn
                .Columns.Add(dgChkColumnA)
                dgChkColumnA.HeaderText = "Stress"
                dgChkColumnA.Name = "Stress"
                .Columns(iX).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(iX).Frozen = True

                Dim dgChkColumnB = New DataGridViewCheckBoxColumn
                .Columns.Add(dgChkColumnB)
                dgChkColumnB.HeaderText = "Deflection"
                dgChkColumnB.Name = "Deflection"
                .Columns(iX + 1).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(iX + 1).Frozen = True

                iX = 2

                .Columns.Add("Description", "Description")
                .Columns(iX).HeaderCell.Style.WrapMode = DataGridViewTriState.True
                .Columns(iX).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(iX).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(iX).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(iX).Width = 500
                .Columns(iX).Frozen = True

                iX = iX + 1
                .Columns.Add("SF", "Stress Factor")
                .Columns(iX).HeaderCell.Style.WrapMode = DataGridViewTriState.True
                .Columns(iX).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(iX).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(iX).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(iX).Frozen = True

                ' Adds one column per primary load ID, named and titled with the trimmed ID. For
                ' example, PrimaryList {"Dead", "Wind"} gives columns 4 "Dead" and 5 "Wind".
                For ctr = 0 To PrimaryList.Count - 1
                    Dim StrTmp As String = CType(PrimaryList.Item(ctr), String)
                    iX = iX + 1
                    .Columns.Add(StrTmp.Trim, StrTmp.Trim)
                    .Columns(iX).HeaderCell.Style.WrapMode = DataGridViewTriState.True
                    .Columns(iX).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Columns(iX).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Columns(iX).SortMode = DataGridViewColumnSortMode.NotSortable
                Next

            End With

            ' Rows can only be filled after every ID column exists, because LoadControls addresses
            ' cells by column name.
            LoadControls() 'Load the controls based on the current load combo form

            IsLoading = False

            dgCombos.ScrollBars = ScrollBars.Both

            ' The tracker takes its clean snapshot after the grid is filled, so loading values
            ' does not count as a user change.
            If Not IsDataChanged Then
                _ControlTracker = New FormControlTracker(Me) 'Track changes to the form if not in a project
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub
    'Event to handle pressing OK on the form, closes the form, ends the event
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            ' Copies manual grid edits into Form_LoadCombos before it is cloned as the result. In
            ' Automatic mode only the ASD and Automatic flags are updated.
            GetValsFromGrid()
            LoadCombos = Form_LoadCombos.Clone
            ' AndAlso ensures _ControlTracker is read only under the condition the Load handler
            ' used to create it.
            If Not IsDataChanged AndAlso _ControlTracker.IsDirty Then
                IsDataChanged = True 'Set data change status to true if the user makes changes and isn't in a project
            End If
            Me.Close()
            GC.Collect(2) 'added 8.0
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    'Event to handle pressing Cancel on the form, closes the form, sets the load combos as the values passed into the form
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' LoadCombos is not touched here, so LaunchForm returns the clone of the input it stored
        ' before the form was shown.
        Cancel = True
        Me.Close()
        GC.Collect(2) 'added 8.0
        GC.WaitForPendingFinalizers()
    End Sub
    'Event to handle pressing Save on the form, prompts for a save location and saves in ASCII text
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Save is ignored while the form is still being filled.
            If IsLoading = True Then Exit Sub

            Static FileNbr As Int16
            Static Filename As String
            Dim OutFile As System.IO.StreamWriter

            FileNbr = FreeFile()

            SaveFileDialog1.DefaultExt = "MS_COMB"
            ' Starting with "*" lets the code tell a cancelled dialog apart, since the name then
            ' stays "*" or empty.
            SaveFileDialog1.FileName = "*"
            SaveFileDialog1.Filter = "Load Combinations|*.MS_COMB"
            SaveFileDialog1.FilterIndex = 1

            SaveFileDialog1.ShowDialog()

            Filename = SaveFileDialog1.FileName
            If Filename = "" Or Filename = "*" Then 'User did not enter a filename or clicked cancel
                Exit Sub
            End If

            OutFile = New System.IO.StreamWriter(Filename)

            If Filename <> "*.MS_COMB" Then
                ' The grid is read first so that unsaved manual edits are included. FileIO gets no
                ' reader and a writer, in "WRITE" mode.
                GetValsFromGrid()
                Form_LoadCombos.FileIO(Nothing, OutFile, "WRITE")
            End If
            OutFile.Close()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    'Event to handle pressing Load on the form, prompts for a file to load
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        Try

            If IsLoading = True Then Exit Sub

            ' The user must confirm, because reading a file replaces every combination in
            ' Form_LoadCombos.
            Dim response = CType(MsgBox("This will delete current load caes, do you wish to proceed? 'YES' to delete, 'NO' to keep current combinations.", vbYesNo, "Replace Current Combinations with those from a file?"), Long)
            If response <> vbYes Then Exit Sub

            Static FileNbr As Int16
            Static Filename As String
            Dim InFile As System.IO.StreamReader

            FileNbr = FreeFile()

            OpenFileDialog1.DefaultExt = "MS_COMB"
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "Load Combinations|*.MS_COMB"
            OpenFileDialog1.FilterIndex = 1

            OpenFileDialog1.ShowDialog()

            Filename = OpenFileDialog1.FileName
            If Filename = "" Or Filename = "*" Then Exit Sub

            InFile = New System.IO.StreamReader(Filename)

            ' FileIO is called with a reader and no writer in "READ" mode, and it fills
            ' Form_LoadCombos from the file.
            Form_LoadCombos.FileIO(InFile, Nothing, "READ")

            InFile.Close()
            ' The grid is cleared and the Load handler is run again, so the columns and rows are
            ' rebuilt from the combinations just read.
            dgCombos.Columns.Clear()
            dgCombos.Rows.Clear()

            frmLoadCombos_Load(Nothing, Nothing)

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub
    'Event handler to handle mode selection
    Private Sub rdAutomatic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdAutomatic.CheckedChanged
        Try
            ' The event fires when rdAutomatic becomes checked and also when it becomes unchecked.
            ' The IsLoading guard skips it while LoadControls sets the buttons.
            If Not IsLoading Then
                If rdAutomatic.Checked = True Then 'Automatic Selected
                    dgCombos.ReadOnly = True
                    dgCombos.RowsDefaultCellStyle.BackColor = Color.LightGray
                    btnAddRow.Enabled = False
                    btnInsertRow.Enabled = False
                    btnDeleteRow.Enabled = False
                    Form_LoadCombos.Automatic = True

                    ' The generated combinations replace the working copy completely, and
                    ' LoadControls then redraws the grid. Any manual rows are lost from the form.
                    Form_LoadCombos = Codes.StdLoadCombinations(IsGuyed, IsHot, Damp, IsPressure, LoadPrimary)
                    LoadControls()

                    GroupBox1.Enabled = False
                    btnDesc.Enabled = True
                    lblWarning.Text = "The data can not be modified since the Automatic option is selected"
                Else 'Manual Selected
                    dgCombos.ReadOnly = False
                    dgCombos.RowsDefaultCellStyle.BackColor = Color.White
                    btnAddRow.Enabled = True
                    btnInsertRow.Enabled = True
                    btnDeleteRow.Enabled = True

                    GroupBox1.Enabled = True
                    btnDesc.Enabled = True

                    lblWarning.Text = "The user has complete control over the values entered."
                    Form_LoadCombos.Automatic = False

                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    'Event to handle pressing Add Row on the form, adds a new row to the end of the grid
    Private Sub btnAddRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddRow.Click
        Try
            If IsLoading Then Exit Sub

            ' Inserting at index Count appends the row. An empty grid takes the row at index 0.
            If dgCombos.Rows.Count > 0 Then 'Append a row to the end of the dgrid
                dgCombos.Rows.Insert(dgCombos.Rows.Count)
            Else
                dgCombos.Rows.Insert(0)
            End If

            '  Set the current cell and go into edit mode
            dgCombos.CurrentCell = dgCombos.Rows(dgCombos.Rows.Count - 1).Cells(0)
            dgCombos.BeginEdit(True)

        Catch ex As Exception
            ' Any failure here is reported as this message.
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
    'Event for inserting a row in the grid
    Private Sub btnInsertRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsertRow.Click
        Try
            If IsLoading Then Exit Sub

            ' Inserts a row before the row currently selected.
            dgCombos.Rows.Insert(dgCombos.CurrentCell.RowIndex)
            '  Set the current cell and go into edit mode
            dgCombos.BeginEdit(True)

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    'Event for deleting a row in the grid
    Private Sub btnDeleteRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteRow.Click

        Try
            If IsLoading Then Exit Sub
            'Only allow a row to be deleted if one is selected
            If dgCombos.CurrentCell IsNot Nothing Then
                dgCombos.Rows.RemoveAt(dgCombos.CurrentCell.RowIndex)
                ' BeginEdit is called only when rows remain, so deleting the last row leaves the
                ' grid without an active cell.
                If dgCombos.Rows.Count > 0 Then
                    dgCombos.BeginEdit(True)
                End If
            Else
                System.Windows.Forms.MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub
    'Event handler for displaying the load combination description (automatic mode only, manual mode it is user specified)
    Private Sub btnDesc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDesc.Click
        Try
            ' PopupForm is typed Object, so LaunchForm on frmInfo is resolved at run time.
            Dim PopupForm As Object
            If rdAutomatic.Checked Then
                ' In Automatic mode the generated set may carry Description lines. Those are
                ' joined into one text by MecaFunctions.Arraylist_to_String.
                If Form_LoadCombos.Description IsNot Nothing Then
                    PopupForm = New frmInfo
                    PopupForm.LaunchForm(MecaFunctions.Arraylist_to_String(Form_LoadCombos.Description))
                Else
                    PopupForm = New frmInfo
                    PopupForm.LaunchForm("There is no description for this set of load combinations.")
                End If
            Else
                PopupForm = New frmInfo
                PopupForm.LaunchForm("The load combinations have been manually specified by the user.")
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    'Method that launches this form, passing a clsLoadCombo_Collection (_Form_LoadCombos) and a clsLoadPrimary_Collection (_LoadPrimary) object to the form by reference
    Public Sub LaunchForm(ByRef _Form_LoadCombos As clsLoadCombo_Collection, ByRef _LoadPrimary As clsLoadPrimary_Collection)
        ' In these parameters, _Form_LoadCombos and _LoadPrimary are the ByRef arguments, which
        ' hide the fields of the same name. Both copies are clones, so edits on the form do not
        ' reach the caller's object until the end.
        Form_LoadCombos = _Form_LoadCombos.Clone 'Sets the objects values on the form
        LoadCombos = _Form_LoadCombos.Clone 'Sets the default return value of the load combos on the form as the current load combos on the form
        LoadPrimary = _LoadPrimary
        ' PrimaryList starts from the IDs in the primary loads. Arraylist_Add_Unique_AL is then
        ' called with PrimaryList and the IDs used in the combinations, and PrimaryList decides
        ' which factor columns exist.
        PrimaryList = LoadPrimary.Unique_Primary_Loads 'Create a list of the unique Load IDs from the primary loads
        Dim AL As ArrayList = Form_LoadCombos.Unique_Primary_Loads
        Arraylist_Add_Unique_AL(PrimaryList, AL)
        ' ShowDialog blocks until the form closes. After that, LoadCombos holds either the OK
        ' result or the original clone.
        ShowDialog()
        ' Writes the result back through the ByRef argument, replacing the caller's reference with
        ' a new clone.
        _Form_LoadCombos = LoadCombos.Clone

    End Sub

    ''' <summary>
    ''' Same flow as the overload above, but it also stores the settings Automatic mode needs.
    ''' Without them, Codes stays the default clsCodes created with the field.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Form_LoadCombos As clsLoadCombo_Collection, ByRef _LoadPrimary As clsLoadPrimary_Collection, ByVal _IsGuyed As Boolean, _
                           _IsHot As Boolean, _Damp_Criteria As clsDamp_Criteria, _IsPressure As Boolean, _
                           _Code As clsCodes)
        Form_LoadCombos = _Form_LoadCombos.Clone 'Sets the objects values on the form
        LoadCombos = _Form_LoadCombos.Clone 'Sets the default return value of the load combos on the form as the current load combos on the form
        LoadPrimary = _LoadPrimary
        PrimaryList = LoadPrimary.Unique_Primary_Loads 'Create a list of the unique Load IDs from the primary loads
        Dim AL As ArrayList = Form_LoadCombos.Unique_Primary_Loads
        Arraylist_Add_Unique_AL(PrimaryList, AL)
        IsGuyed = _IsGuyed
        IsHot = _IsHot
        Damp = _Damp_Criteria
        IsPressure = _IsPressure
        Codes = _Code
        ShowDialog()
        _Form_LoadCombos = LoadCombos.Clone

    End Sub

    'Procedure for loading controls
    Private Sub LoadControls()
        Try
            With dgCombos
                .Rows.Clear()
                ' Automatic sets are shown read-only and grey, with the row buttons and GroupBox1
                ' disabled. In Manual, only rdManual is checked, and the other controls keep their
                ' current state.
                If Form_LoadCombos.Automatic Then
                    dgCombos.ReadOnly = True
                    dgCombos.RowsDefaultCellStyle.BackColor = Color.LightGray

                    rdAutomatic.Checked = Form_LoadCombos.Automatic
                    btnAddRow.Enabled = False
                    btnInsertRow.Enabled = False
                    btnDeleteRow.Enabled = False
                    GroupBox1.Enabled = False
                Else
                    rdManual.Checked = True
                End If

                If Form_LoadCombos.ASD Then
                    rdASD.Checked = Form_LoadCombos.ASD
                Else
                    rdLRFD.Checked = True
                End If


                ' One grid row per combination, in collection order. The row index is taken from
                ' the count after each Add, so row N matches the Nth combination.
                For Each Load As clsLoadCombo In Form_LoadCombos
                    .Rows.Add()
                    Dim Row As Integer = dgCombos.Rows.Count - 1
                    .Item("Stress", Row).Value = Load.Stress
                    .Item("Deflection", Row).Value = Load.Defl
                    .Item("Description", Row).Value = Load.Desc_Long
                    .Item("SF", Row).Value = Load.SF


                    For ctr = 0 To PrimaryList.Count - 1
                        Dim PID As String = CType(PrimaryList.Item(ctr), String)

                        ' A factor of 0 leaves the cell blank, so only the loads that act in a
                        ' combination show a value. Format "0.0###" keeps one to four decimals,
                        ' for example 1 gives "1.0", 1.25 gives "1.25" and 0.33333 gives "0.3333".
                        Dim X As Single = Load.Load_Factors.Get_Factor(PID)

                        If X = 0 Then
                            'do nothing
                        Else
                            .Item(PID, Row).Value = Format(X, "0.0###")
                        End If
                    Next
                Next
            End With
        Catch ex As Exception
            ' Errors go back to the caller, whose handler shows the message.
            Throw ex
        End Try
    End Sub
    'Function for verifying if a column exists in the DataGrid
    Private Function Column_Exists(ByVal ColName As String) As Boolean
        Try
            For ctr As Integer = 0 To dgCombos.ColumnCount - 1
                Dim col As DataGridViewColumn = dgCombos.Columns(ctr)

                If col.Name = ColName Then
                    Return True
                End If
            Next ctr

            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    'Procedure for getting the values from the form and setting them in the collection objects
    Private Sub GetValsFromGrid()
        Try
            Dim LoadCombo As New clsLoadCombo
            Dim LoadFactors As New clsLoadFac_Collection

            ' Nothing is read while the form is loading. Only Manual mode rebuilds the collection
            ' from the rows. Automatic mode keeps the generated combinations and updates only the
            ' ASD and Automatic flags.
            If Not IsLoading Then 'Get the values from the form
                'Load up the load combos 
                If rdManual.Checked Then

                    Form_LoadCombos.ASD = rdASD.Checked
                    Form_LoadCombos.Automatic = rdAutomatic.Checked
                    ' The collection is emptied and refilled from the grid, so rows added,
                    ' inserted or deleted on the form are reflected in order.
                    Form_LoadCombos.Clear()

                    With dgCombos

                        For rw = 0 To .Rows.Count - 1
                            LoadCombo = New clsLoadCombo

                            ' The thermal check runs only when both a "ThermalHot" and a
                            ' "ThermalCold" load column exist.
                            Dim HasHot As Boolean = Column_Exists("ThermalHot")
                            Dim HasCold As Boolean = Column_Exists("ThermalCold")

                            If HasHot = True And HasCold = True Then

                                ' Each row must have exactly one of the two thermal factors
                                ' nonzero. For example, Hot 1.0 with Cold blank passes, while both
                                ' blank or both 1.0 show the message. The method then returns at
                                ' that row, and the rows after it are not read.
                                If .Item("ThermalHot", rw).Value = 0 AndAlso .Item("ThermalCold", rw).Value = 0 Then
                                    MessageBox.Show("We can't have a zero value for both columns (Thermal Hot and Thermal Cold)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit Sub
                                End If

                                If .Item("ThermalHot", rw).Value <> 0 AndAlso .Item("ThermalCold", rw).Value <> 0 Then
                                    MessageBox.Show("We can't have a nonzero value for both columns (Thermal Hot and Thermal Cold)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit Sub
                                End If
                            End If

                            LoadCombo.Stress = .Item("Stress", rw).Value
                            LoadCombo.Defl = .Item("Deflection", rw).Value
                            LoadCombo.Desc_Long = .Item("Description", rw).Value
                            LoadCombo.SF = .Item("SF", rw).Value
                            LoadFactors = New clsLoadFac_Collection
                            ' Every ID in PrimaryList gets a factor, including zeros. A cell that
                            ' was never filled holds Nothing, which CType turns into 0, matching
                            ' the blank cells that LoadControls leaves for zero factors.
                            For ctr = 0 To PrimaryList.Count - 1
                                Dim PID As String = CType(PrimaryList.Item(ctr), String)
                                LoadFactors.Add(PID, CType(.Item(PID, rw).Value, Single))
                            Next

                            LoadCombo.Load_Factors = LoadFactors

                            Form_LoadCombos.Add(LoadCombo)
                        Next

                    End With
                Else
                    Form_LoadCombos.ASD = rdASD.Checked
                    Form_LoadCombos.Automatic = True
                End If

                If LoadFactors IsNot Nothing Then LoadFactors = Nothing
                If LoadCombo IsNot Nothing Then LoadCombo = Nothing
            End If

        Catch ex As Exception
            ' Errors go back to the button handler that called this method, and it shows the
            ' message.
            Throw ex
        End Try

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
