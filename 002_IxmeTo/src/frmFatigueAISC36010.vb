' Edits a list of stack elevations, each with a fatigue category, in a grid and writes the list
' back into the caller's collection. LaunchForm stores the collection, the elevation limits, the
' adjustment and the unit system, then shows the form modally. Load reads the category table from
' an XML file beside the program, binds it to the Category combo column, and fills one row per
' stored entry, or one default row at Elev_Max. While the user edits, CellValueChanged looks up Cf
' and Fth for the chosen category and unlocks or locks the dimension cells. OK checks order and
' range, rebuilds the collection from the grid and closes, while IsLoading holds back the lookups
' during Load.
Option Explicit On
Imports MecaLibrary
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Imports System.IO
Imports System.Object

''' <summary>
''' Grid rows show elevations with Elev_Adj added, but the collection stores them without it. Load
''' adds the adjustment when it writes a row and OK subtracts it when it reads one back. For
''' example, a stored 30 with Elev_Adj 2 shows as 32, and OK turns 32 back into 30.
''' </summary>
Public Class frmFatigueAISC36010
    'Form to input Fatigue_AISC36010 category data for the stack
    '--------------------------------------------------------------------------------
    'Declarations
    'Help file
    Dim AISC36010HelpFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AISC_360_10_Table_A_3_1.pdf")
    ''' <summary>
    ''' The XML file is read on every Load, so edits to it take effect the next time the form opens.
    ''' </summary>
    Dim FatigueAISC36010CategoriesFilePath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FatigueAISC36010Categories.xml")
    ''' <summary>
    ''' The DataSet holds the whole parsed XML, and the table below is a copy of its category table
    ''' that later lookups query by Category.
    ''' </summary>
    Dim dsFatigueAISC36010CategoriesXML As DataSet
    Dim dtFatigueAISC36010Categories As DataTable
    'Methods and properties
    Public Elev_Min As Double = 0.0
    ''' <summary>
    ''' Elev_Max and Elev_Min are the allowed range for unadjusted elevations. OK may overwrite
    ''' Elev_Max with a grid value that ElevMatch treats as equal to it.
    ''' </summary>
    Public Elev_Max As Double = 0.0
    ''' <summary>
    ''' The offset added to stored elevations for display and subtracted when grid values are read
    ''' back.
    ''' </summary>
    Public Elev_Adj As Double = 0.0
    ''' <summary>
    ''' LaunchForm replaces this default instance with the caller's object, so Clear and Add in OK
    ''' change the collection the caller holds.
    ''' </summary>
    Dim Form_FatigueAISC36010_Col As New Fatigue_AISC360.clsFatigue_AISC36010_Collection

    ''' <summary>
    ''' The unit-system string passed to every Unit_* helper to format cells, parse cells and label
    ''' the column headers.
    ''' </summary>
    Dim Units_Form As String
    ''' <summary>
    ''' While True, CellValueChanged does nothing, so filling rows in Load does not start category
    ''' lookups. Load switches it off briefly when it wants that handler to run.
    ''' </summary>
    Dim IsLoading As Boolean = False 'allows any code to be executed inside LOAD

    '25.28.09.17
    Dim IsOkClick As Boolean = False 'Flag used in dgvFatigueAISC36010CategoriesList_CellValueChanged

    '17.12.01.02
    Dim _ControlTracker As FormControlTracker

    ''' <summary>
    ''' Every value must be stored before ShowDialog, because Load reads the fields as soon as the
    ''' dialog opens. ShowDialog blocks until the form closes, so the caller sees the collection
    ''' already updated by OK.
    ''' </summary>
    Public Sub LaunchForm(ByRef _FatigueAISC36010_Col As Fatigue_AISC360.clsFatigue_AISC36010_Collection, ByVal _ElevMax As Double, ByVal _ElevMin As Double, ByVal _ElevAdj As Double, ByVal _Units As String)
        Units_Form = _Units
        Form_FatigueAISC36010_Col = _FatigueAISC36010_Col
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Any failure reading or parsing the file, or a missing table name, is passed to the caller.
    ''' When that caller is Load, the error is shown in its message box.
    ''' </summary>
    Public Sub ReadDataOfFatigueAISC36010CategoryXML()
        Try
            dsFatigueAISC36010CategoriesXML = New DataSet()
            dsFatigueAISC36010CategoriesXML.ReadXml(FatigueAISC36010CategoriesFilePath)
            ' Copy gives a table that is detached from the DataSet, and that table is the one
            ' every category lookup queries.
            dtFatigueAISC36010Categories = dsFatigueAISC36010CategoriesXML.Tables("FatigueAISC36010Category").Copy()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub
    ''' <summary>
    ''' The combo column gets its own copy of the lookup table, so the list of choices and the
    ''' lookups do not share rows. Category serves as both the stored value and the displayed text.
    ''' </summary>
    Public Sub BindFatigueAISC36010Category()
        Try
            With CType(dgvFatigueAISC36010CategoriesList.Columns("Category"), DataGridViewComboBoxColumn)
                ' Clearing the data source first makes the column drop any earlier list before the
                ' new copy is bound.
                .DataSource = Nothing
                .DataSource = dtFatigueAISC36010Categories.Copy()
                .ValueMember = "Category"
                .DisplayMember = "Category"
            End With
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills Cf, and Fth when present, from the first table row whose Category equals the object's
    ''' category. The category string is left as it came in. When Nothing is passed, a new object is
    ''' created and assigned back through ByRef.
    ''' </summary>
    Public Sub GetFatigueAISC36010CategoryDetails(ByRef FatigueAISC36010 As Fatigue_AISC360.clsFatigue_AISC36010)
        Try
            Dim OriginalCategory As String
            If FatigueAISC36010 IsNot Nothing Then
                OriginalCategory = FatigueAISC36010.Category
            Else
                FatigueAISC36010 = New Fatigue_AISC360.clsFatigue_AISC36010
                OriginalCategory = "C"    'setup a default Fatigue Category
            End If

            'Filter for change for ' caracter
            If FatigueAISC36010.Category.Contains("'") Then
                FatigueAISC36010.Category = FatigueAISC36010.Category.Replace("'", "''")
            End If


            Dim filtr As String = "Category='" & FatigueAISC36010.Category & "'"
            Dim foundRows() As DataRow
            foundRows = dtFatigueAISC36010Categories.Select(filtr)
            If foundRows.Length() > 0 Then
                If foundRows(0)("Cf") IsNot Nothing AndAlso foundRows(0)("Fth") IsNot Nothing Then
                    FatigueAISC36010.Cf = Convert.ToDouble(foundRows(0)("Cf").ToString())
                    ' An empty Fth cell leaves the object's Fth unchanged instead of failing the
                    ' conversion.
                    If foundRows(0)("Fth").ToString() <> "" Then
                        FatigueAISC36010.Fth = Convert.ToDouble(foundRows(0)("Fth").ToString())
                    End If

                End If
            End If

            ' Restores the undoubled text, so the doubling done for the filter never reaches the
            ' stored category.
            FatigueAISC36010.Category = OriginalCategory
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub


    ''' <summary>
    ''' Only categories C' and C'' use the 2a, w and tp dimensions. For those the three cells are
    ''' editable and white. For every other category they are read-only and blacked out. Cf and Fsr
    ''' are always grey, and Fth is blacked out only for the C' variants.
    ''' </summary>
    Private Sub Update_Cell_Format(ByVal RowIndex As Integer)
        ' Put this code in the routine to change the color of the relevant cells and to "prevent" those cells from being changed.
        Try
            With dgvFatigueAISC36010CategoriesList
                ' Calling ToString on a Nothing value throws, and the exception is passed to the
                ' caller.
                Dim Value As String = .Item("Category", RowIndex).Value.ToString

                If Value = "C'" Or Value = "C''" Then
                    .Item("a2", RowIndex).ReadOnly = False    'allows cell to be changed
                    .Item("w", RowIndex).ReadOnly = False   'allows cell to be changed
                    .Item("tp", RowIndex).ReadOnly = False    'allows cell to be changed

                    .Item("a2", RowIndex).Style.BackColor = Color.White ' allows for a visual color change
                    .Item("w", RowIndex).Style.BackColor = Color.White ' allows for a visual color change
                    .Item("tp", RowIndex).Style.BackColor = Color.White ' allows for a visual color change

                    .Item("Cf", RowIndex).Style.BackColor = Color.LightGray
                    .Item("Fth", RowIndex).Style.BackColor = Color.Black
                    .Item("Fsr", RowIndex).Style.BackColor = Color.LightGray
                Else
                    .Item("a2", RowIndex).ReadOnly = True    'prevents cell from being changed
                    .Item("w", RowIndex).ReadOnly = True    'prevents cell from being changed
                    .Item("tp", RowIndex).ReadOnly = True    'prevents cell from being changed


                    .Item("a2", RowIndex).Style.BackColor = Color.Black ' allows for a visual color change
                    .Item("w", RowIndex).Style.BackColor = Color.Black ' allows for a visual color change
                    .Item("tp", RowIndex).Style.BackColor = Color.Black ' allows for a visual color change

                    .Item("Cf", RowIndex).Style.BackColor = Color.LightGray
                    .Item("Fth", RowIndex).Style.BackColor = Color.LightGray
                    .Item("Fsr", RowIndex).Style.BackColor = Color.LightGray
                End If
            End With
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub
    ''' <summary>
    ''' The column headers get unit labels first. The category table is then read and bound before
    ''' any row is added, so combo cells already have their list when values are written into them.
    ''' </summary>
    Private Sub frmFatigueAISC36010_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            IsLoading = True

            'Set Column Header Names with Units
            With dgvFatigueAISC36010CategoriesList
                .Columns("Elev").HeaderText = "Elevation " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Category").HeaderText = "Category"
                .Columns("Cf").HeaderText = "Cf"
                .Columns("Fth").HeaderText = "Fth " & Unit_Stress_Big.UnitParenthesisStr(Units_Form)
                .Columns("a2").HeaderText = "2a " & Unit_Len.UnitParenthesisStr(Units_Form)
                .Columns("w").HeaderText = "w " & Unit_Len.UnitParenthesisStr(Units_Form)
                .Columns("tp").HeaderText = "tp " & Unit_Len.UnitParenthesisStr(Units_Form)
                .Columns("Fsr").HeaderText = "Fsr " & Unit_Stress_Big.UnitParenthesisStr(Units_Form)
            End With

            ReadDataOfFatigueAISC36010CategoryXML()
            BindFatigueAISC36010Category()


            'Load Form
            dgvFatigueAISC36010CategoriesList.Columns("Category").DefaultCellStyle.NullValue = "C"
            'Fill row with data from clsFatigue_AISC36010_Collection or blank
            If Form_FatigueAISC36010_Col IsNot Nothing Then
                dgvFatigueAISC36010CategoriesList.Rows.Clear()
                With dgvFatigueAISC36010CategoriesList
                    Dim i As Integer = 0
                    If Form_FatigueAISC36010_Col IsNot Nothing AndAlso Form_FatigueAISC36010_Col.Count > 0 Then
                        ' Entries above Elev_Max are removed by walking backwards, so RemoveAt
                        ' never shifts an index the loop has yet to visit. This removal changes
                        ' the caller's collection even if the user later cancels.
                        For i = Form_FatigueAISC36010_Col.Count - 1 To 0 Step -1
                            If Form_FatigueAISC36010_Col(i).Elev > Elev_Max Then Form_FatigueAISC36010_Col.RemoveAt(i)
                        Next
                        If Form_FatigueAISC36010_Col.Count > 0 Then
                            If Form_FatigueAISC36010_Col(0).Elev < Elev_Max Then
                            End If
                            For i = 0 To Form_FatigueAISC36010_Col.Count - 1
                                'Populate class FatigueAISC36010 with details from Collections lists
                                '19.03.07
                                GetFatigueAISC36010CategoryDetails(Form_FatigueAISC36010_Col(i))

                                'Add data from collections to columns
                                .Rows.Add()
                                ' Each row is written at index i, right after Rows.Add. This works
                                ' because Clear emptied the grid, so the new row index equals i.
                                .Item("Elev", i).Value = Unit_Elev.SendStrToForm(Form_FatigueAISC36010_Col(i).Elev + Elev_Adj, Units_Form, False, False)
                                .Item("Category", i).Value = Unit_String.SendStrToForm(Form_FatigueAISC36010_Col(i).Category, Units_Form, False, False)
                                .Item("Cf", i).Value = Unit_Sci2.SendStrToForm(Form_FatigueAISC36010_Col(i).Cf, Units_Form, False, False)
                                .Item("Fth", i).Value = Unit_Stress_Big.SendStrToForm(Form_FatigueAISC36010_Col(i).Fth, Units_Form, False, False)
                                .Item("a2", i).Value = Unit_Len.SendStrToForm(Form_FatigueAISC36010_Col(i).a2, Units_Form, False, False)
                                .Item("w", i).Value = Unit_Len.SendStrToForm(Form_FatigueAISC36010_Col(i).w, Units_Form, False, False)
                                .Item("tp", i).Value = Unit_Len.SendStrToForm(Form_FatigueAISC36010_Col(i).tp, Units_Form, False, False)

                                'set greyed to read only records.
                                Update_Cell_Format(i)
                            Next

                        End If
                    Else
                        ' An empty collection gets a single row at the top elevation.
                        .Rows.Add()
                        .Item("Elev", 0).Value = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, False, False)
                        ' Row 0 is the top of the stack, so its elevation cell is locked.
                        .Rows(0).Cells(0).ReadOnly = True

                        ' Lowering IsLoading here lets the Category assignment raise
                        ' CellValueChanged, which fills Cf and Fth for this default row.
                        IsLoading = False
                        If dgvFatigueAISC36010CategoriesList.Item("Category", 0).Value Is Nothing Then
                            dgvFatigueAISC36010CategoriesList.Item("Category", 0).Value = Unit_String.SendStrToForm("C", Units_Form, False, False)
                        End If
                        IsLoading = True

                    End If
                    If dgvFatigueAISC36010CategoriesList.Rows.Count > 0 Then dgvFatigueAISC36010CategoriesList.Rows(0).Cells(0).ReadOnly = True


                End With
                If dgvFatigueAISC36010CategoriesList.Rows.Count > 0 Then dgvFatigueAISC36010CategoriesList.Rows(0).Cells(0).ReadOnly = True
            Else
                'CreateRow
                dgvFatigueAISC36010CategoriesList.Rows.Add()
                ' With no collection at all, Load builds the same single default row as for an
                ' empty collection.
                dgvFatigueAISC36010CategoriesList.Item("Elev", 0).Value = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, False, False)
                dgvFatigueAISC36010CategoriesList.Rows(0).Cells(0).ReadOnly = True

                IsLoading = False
                If dgvFatigueAISC36010CategoriesList.Item("Category", 0).Value Is Nothing Then
                    dgvFatigueAISC36010CategoriesList.Item("Category", 0).Value = Unit_String.SendStrToForm("C", Units_Form, False, False)
                End If
                IsLoading = True
            End If
            ' From here on, user edits trigger category lookups.
            IsLoading = False

            'lock the 0th cell after the form is loaded
            If dgvFatigueAISC36010CategoriesList.Rows.Count > 0 Then
                dgvFatigueAISC36010CategoriesList.Rows(0).Cells(0).ReadOnly = True
                dgvFatigueAISC36010CategoriesList.Rows(0).Cells(0).Style.BackColor = Color.LightGray
            End If

            '17.12.01.02
            If Not IsDataChanged Then
                ' The tracker is created only when no earlier unsaved change is flagged. It
                ' records the current control state as clean, so OK can later tell whether
                ' anything was edited.
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a row at the end. i is set to the row count before the insert, which is the new
    ''' row's index. Setting the default category with IsLoading off raises CellValueChanged, which
    ''' fills Cf and Fth.
    ''' </summary>
    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click
        Try
            Dim i As Integer = 0
            'Adds a line at the end
            If dgvFatigueAISC36010CategoriesList.Rows.Count > 0 Then
                i = dgvFatigueAISC36010CategoriesList.Rows.Count
                dgvFatigueAISC36010CategoriesList.Rows.Insert(dgvFatigueAISC36010CategoriesList.Rows.Count)
            Else
                dgvFatigueAISC36010CategoriesList.Rows.Insert(0)
                i = 0
            End If

            If dgvFatigueAISC36010CategoriesList.Item("Category", i).Value Is Nothing Then
                dgvFatigueAISC36010CategoriesList.Item("Category", i).Value = Unit_String.SendStrToForm("C", Units_Form, False, False)
            End If

            ' Moves focus to the first cell of the last row, the elevation, and opens it for
            ' typing.
            dgvFatigueAISC36010CategoriesList.CurrentCell = dgvFatigueAISC36010CategoriesList.Rows(dgvFatigueAISC36010CategoriesList.Rows.Count - 1).Cells(0)
            dgvFatigueAISC36010CategoriesList.BeginEdit(True)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a new row above the current one, so the rows below shift down by one.
    ''' </summary>
    Private Sub btnInsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsertRow.Click
        Try
            Dim i As Integer = 0
            i = dgvFatigueAISC36010CategoriesList.CurrentCell.RowIndex
            dgvFatigueAISC36010CategoriesList.Rows.Insert(i)
            If dgvFatigueAISC36010CategoriesList.Item("Category", i).Value Is Nothing Then
                dgvFatigueAISC36010CategoriesList.Item("Category", i).Value = Unit_String.SendStrToForm("C", Units_Form, False, False)
            End If

            dgvFatigueAISC36010CategoriesList.BeginEdit(True)
        Catch ex As Exception
            ' This message is shown for any exception in this handler, including the one raised
            ' when no cell is selected and CurrentCell is Nothing.
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row that holds the current cell and reopens editing if any rows remain.
    ''' </summary>
    Private Sub btnDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteRow.Click
        Try
            If dgvFatigueAISC36010CategoriesList.CurrentCell IsNot Nothing Then
                dgvFatigueAISC36010CategoriesList.Rows.RemoveAt(dgvFatigueAISC36010CategoriesList.CurrentCell.RowIndex)
                If dgvFatigueAISC36010CategoriesList.Rows.Count > 0 Then dgvFatigueAISC36010CategoriesList.BeginEdit(True)
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    'Routine executed as soon as the value of a cell is changed (lost focus) 
    Private Sub dgvFatigueAISC36010CategoriesList_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvFatigueAISC36010CategoriesList.CurrentCellDirtyStateChanged
        'Force value change or comittage from grid
        Try
            ' A combo selection only counts as a value change once it is committed. Committing
            ' here on every dirty change raises CellValueChanged as soon as a category is picked,
            ' without the user having to leave the cell.
            If Me.dgvFatigueAISC36010CategoriesList.IsCurrentCellDirty Then
                Me.dgvFatigueAISC36010CategoriesList.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for each committed cell change after loading. For a combo cell it reformats the row, or
    ''' puts C back when the value was cleared. Putting C back raises this same handler again for
    ''' that cell. It then looks up the row's category and writes Cf and Fth into the grid.
    ''' </summary>
    Private Sub dgvFatigueAISC36010CategoriesList_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFatigueAISC36010CategoriesList.CellValueChanged
        Try
            'Update selected AISC360-10 Category information
            If Not IsLoading And Not IsOkClick Then
                If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
                    '25.28.09.17
                    If TypeOf dgvFatigueAISC36010CategoriesList(e.ColumnIndex, e.RowIndex) Is DataGridViewComboBoxCell Then
                        If dgvFatigueAISC36010CategoriesList(e.ColumnIndex, e.RowIndex).Value IsNot Nothing Then
                            Update_Cell_Format(e.RowIndex)
                        Else
                            dgvFatigueAISC36010CategoriesList.Item("Category", e.RowIndex).Value = Unit_String.SendStrToForm("C", Units_Form, False, False)
                        End If
                    End If

                    ' A temporary object used only to carry the category into the lookup and bring
                    ' back Cf and Fth. The collection is not touched until OK.
                    Dim FatigueAISC36010 As New Fatigue_AISC360.clsFatigue_AISC36010
                    With dgvFatigueAISC36010CategoriesList
                        If .Item("Category", e.RowIndex).Value Is Nothing Then
                            .Item("Category", e.RowIndex).Value = Unit_String.SendStrToForm("C", Units_Form, False, False)
                        End If
                        ' CStr passes the category as it is shown, with any quote characters, and
                        ' the lookup escapes them.
                        FatigueAISC36010.Category = CStr(.Item("Category", e.RowIndex).Value)

                        GetFatigueAISC36010CategoryDetails(FatigueAISC36010)
                        .Item("Cf", e.RowIndex).Value = Unit_Sci2.SendStrToForm(FatigueAISC36010.Cf, Units_Form, False, False)
                        .Item("Fth", e.RowIndex).Value = Unit_Len.SendStrToForm(FatigueAISC36010.Fth, Units_Form, False, False)
                        If .Item("a2", e.RowIndex).Value IsNot Nothing Then FatigueAISC36010.a2 = Unit_Len.GetValFromForm(.Item("a2", e.RowIndex).Value, Units_Form, False)
                        If .Item("w", e.RowIndex).Value IsNot Nothing Then FatigueAISC36010.w = Unit_Len.GetValFromForm(.Item("w", e.RowIndex).Value, Units_Form, False)
                        If .Item("tp", e.RowIndex).Value IsNot Nothing Then FatigueAISC36010.tp = Unit_Len.GetValFromForm(.Item("tp", e.RowIndex).Value, Units_Form, False)

                    End With
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the shell to open the bundled PDF with whatever program is associated with that file
    ''' type. A missing file ends up in the error message box.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            System.Diagnostics.Process.Start(AISC36010HelpFile)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Returns False as soon as an element is smaller than the one after it, so equal neighbours
    ''' pass and only non-increasing order is accepted. n is the last index compared. For example,
    ''' 50, 30, 30, 10 with n = 3 gives True, while 10, 20 with n = 1 gives False. An n below 1
    ''' means zero or one element, which counts as sorted.
    ''' </summary>
    Public Function SortedList(ByVal arr As ArrayList, ByVal n As Integer) As Boolean
        'Function to check if an array in sorted  
        'or not. 
        '> Returns "true" if array is sorted, else returns "false". 
        Dim i As Integer
        If (n < 1) Then Return True
        For i = 1 To n
            If arr(i - 1) < arr(i) Then Return False
        Next i

        '> Else array is sorted, return "true". 
        Return True
    End Function


    ''' <summary>
    ''' ao holds the unadjusted elevation of the row being processed in OK and is shared by its
    ''' loops.
    ''' </summary>
    Private ao As Double
    ''' <summary>
    ''' ap holds the Val parse of the current row's Cf cell, which is passed to the collection's
    ''' Add.
    ''' </summary>
    Private ap As Double
    ''' <summary>
    ''' Checks the order before clearing the collection, so a failed order check leaves the caller's
    ''' entries as they were. The remaining checks run row by row while the collection is being
    ''' rebuilt.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            'Check that the elevations are sorted from highest to lowest
            Dim arr As New ArrayList
            With dgvFatigueAISC36010CategoriesList
                For i As Integer = 0 To .RowCount - 1
                    ' The values are read with the adjustment still included. The order check
                    ' gives the same result either way, because subtracting a constant does not
                    ' change the order.
                    arr.Add(Unit_Elev.GetValFromForm(.Item("Elev", i).Value, Units_Form, False))
                Next
            End With

            Dim bln_result As Boolean = Nothing

            ' Count - 1 is the last index, so every adjacent pair is compared.
            bln_result = SortedList(arr, arr.Count - 1)
            If Not bln_result Then
                MessageBox.Show("Error, the elevations must be entered in descending order (From top to bottom), and it appears that they are not entered this way.", "Fatigue", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Form_FatigueAISC36010_Col.Clear()
            'Elevations List to check for Elev_Max
            Dim Elevs As New ArrayList
            With dgvFatigueAISC36010CategoriesList
                For i As Integer = 0 To .RowCount - 1
                    ' Unadjusted elevations are collected first so the top-of-stack check below
                    ' can look at every row before any entry is added.
                    ao = Unit_Elev.GetValFromForm(.Item("Elev", i).Value, Units_Form, False) - Elev_Adj
                    Elevs.Add(ao)
                Next
            End With

            Dim p As Integer = 0
            '
            'Changes elevations aligning scheme to elevations and match top of the stack elev_max.
            For p = 0 To Elevs.Count - 1
                ' The comparison is done at single precision through ElevMatch. When it accepts a
                ' grid value, Elev_Max takes that exact Double, so the exact Contains test below
                ' and the range checks in the loop compare equal values.
                If ElevMatch(CSng(Elev_Max), CSng(Elevs(p))) Then
                    Elev_Max = Elevs(p)
                End If
            Next
            'This checks if the maximum number is present in the grid, else adds an entry to the collection.

            Dim FatigueAISC36010 As Fatigue_AISC360.clsFatigue_AISC36010
            If Elevs.Count >= 1 Then
                ' When no row sits at the top elevation, a category-C entry at Elev_Max is
                ' inserted first so the collection always starts from the top of the stack.
                If Not Elevs.Contains(Elev_Max) Then
                    MessageBox.Show("Max elevation entry is missing. Software will add the entry with Max Elevation.", ValretroProjectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    'Add Fatigue_AISC36010 Elevation point
                    FatigueAISC36010 = New Fatigue_AISC360.clsFatigue_AISC36010
                    FatigueAISC36010.Elev = Elev_Max
                    FatigueAISC36010.Category = "C"
                    GetFatigueAISC36010CategoryDetails(FatigueAISC36010)
                    Form_FatigueAISC36010_Col.InsertAt(0, FatigueAISC36010)
                End If
            End If

            'Read each DataGridView record
            With dgvFatigueAISC36010CategoriesList
                For i As Integer = 0 To .RowCount - 1

                    '(step 1):  read input from DataGridView
                    ao = Unit_Elev.GetValFromForm(.Item("Elev", i).Value, Units_Form, False) - Elev_Adj
                    Dim strElev As String = .Item("Elev", i).Value
                    ' Snapping values to the limits when ElevMatch accepts them keeps tiny
                    ' unit-conversion differences from failing the range checks below.
                    If ElevMatch(CSng(ao), CSng(Elev_Max)) Then
                        ao = Elev_Max
                    End If
                    If ElevMatch(CSng(ao), CSng(Elev_Min)) Then
                        ao = Elev_Min
                    End If


                    ' Out-of-range values stop processing with a message. The limit in the message
                    ' has Elev_Adj added back so it matches what the grid shows.
                    If ao > Elev_Max Then
                        Dim stest As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & strElev & " " & Unit_Elev.UnitStr(Units_Form) & " > " & stest & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub

                    ElseIf ao < Elev_Min Then
                        Dim stest As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)
                        MsgBox("Error, Elevation " & strElev & " " & Unit_Elev.UnitStr(Units_Form) & " < " & stest & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub

                    End If


                    If .Item("Category", i).Value Is Nothing Then
                        .Item("Category", i).Value = Unit_String.SendStrToForm("C", Units_Form, False, False)
                    End If

                    ' C' and C'' need nonzero 2a, w and tp, the same cells that Update_Cell_Format
                    ' unlocks for these categories.
                    If (.Item("Category", i).Value = "C'" Or .Item("Category", i).Value = "C''") Then
                        Dim a2 As Double = Unit_Len.GetValFromForm(.Item("a2", i).Value, Units_Form, False)
                        Dim w As Double = Unit_Len.GetValFromForm(.Item("w", i).Value, Units_Form, False)
                        Dim tp As Double = Unit_Len.GetValFromForm(.Item("tp", i).Value, Units_Form, False)

                        If a2 = 0 Or w = 0 Or tp = 0 Then
                            MessageBox.Show("Error, there must be values entered for 2a, w and tp.  Please correct.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If

                    ' Val reads the leading numeric part of the text and gives 0 when there is
                    ' none.
                    ap = Val(.Item("Cf", i).Value)

                    '(step 2):  Add value to Collection
                    Form_FatigueAISC36010_Col.Add(ao, _
                                            Unit_String.StripQuotes(.Item("Category", i).Value), _
                                            ap, _
                                           Unit_Len.GetValFromForm(.Item("Cf", i).Value, Units_Form, False), _
                                           Unit_Len.GetValFromForm(.Item("Fth", i).Value, Units_Form, False), _
                                           Unit_Len.GetValFromForm(.Item("a2", i).Value, Units_Form, False), _
                                           Unit_Len.GetValFromForm(.Item("w", i).Value, Units_Form, False), _
                                           Unit_Len.GetValFromForm(.Item("tp", i).Value, Units_Form, False))
                Next
                ' The form closes only after every row has been added.
                Me.Close()

                '17.12.01.02
                If Not IsDataChanged AndAlso _ControlTracker.IsDirty Then IsDataChanged = True
            End With
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Closing without OK leaves the collection as Load left it, with any entries above Elev_Max
    ''' already removed.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
