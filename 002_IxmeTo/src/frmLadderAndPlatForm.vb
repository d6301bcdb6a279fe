Imports System.IO
Imports System.Text.RegularExpressions
Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.Riser_Diameters
Imports MecaLibrary.Riser_Thickness
Public Class frmLadderAndPlatForm
    ''' <summary>
    ''' Resolved against the application's base directory, so the ladder-type XML must sit beside
    ''' the executable; the current working directory does not matter.
    ''' </summary>
    Dim LadderTypeFilePath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LadderType.xml")
    Dim dsLadderTypeXMLData As DataSet
    ''' <summary>
    ''' Detached copy of the LadderTypes table; it is both the data source of the Type combo column
    ''' and the lookup table for GetWeightAndWindArea.
    ''' </summary>
    Dim dtLadderTypeData As DataTable
    Dim LadGenerate As New frmLadGenerate
    ''' <summary>
    ''' Mode switch shared by the stack OD panel and CalculateWeightAndWindArea: -2 means
    ''' auto-generate, -1 means recalculate every platform row, and 0 or more is the index of the
    ''' one platform row being recalculated.
    ''' </summary>
    Dim gridrowindex As Integer = -2
    ''' <summary>
    ''' The Form_ collections are the working copies the grids are filled from and rebuilt into;
    ''' Ladder_Col and Platform_Col hold what LaunchForm hands back, and they change only when btnOk
    ''' gets through every row.
    ''' </summary>
    Dim Form_Ladder_Col As New Ladder.clsLadder_Collection
    Dim Ladder_Col As New Ladder.clsLadder_Collection
    Dim Form_Platform_Col As New Platform_Module.clsPlatform_Collection
    Dim Platform_Col As New Platform_Module.clsPlatform_Collection
    Dim Form_ShapeFactor As New Module_ShapeFactors.clsShapeFactors
    Dim Form_Diameter_Col As New clsDiameter_Collection
    Dim Form_Thickness_Col As New clsThickness_Collection
    Dim Units_Form As String
    ''' <summary>
    ''' Elev_Min and Elev_Max are limits in stored elevations; Elev_Adj is added for display and
    ''' subtracted on input, so a stored 10 with Elev_Adj 2 shows as 12 and reads back as 10.
    ''' </summary>
    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    Public Elev_Adj As Double = 0
    ''' <summary>
    ''' True while Load fills the grids, so the CellValueChanged handlers skip defaulting and
    ''' recalculation for the rows being written.
    ''' </summary>
    Dim IsLoading As Boolean = False
    ''' <summary>
    ''' Stack outside diameter passed to Platform_Wt. It is set from the panel text box or, for a
    ''' single edited row, looked up from Form_Diameter_Col at that row's stored elevation.
    ''' </summary>
    Dim StackOD As Double
    Dim IsAutoGenerate As Boolean = False
    ''' <summary>
    ''' Set only by btnCancel, so the caller can tell a cancelled dialog from an accepted one.
    ''' </summary>
    Public Cancel As Boolean = False

#Region "MecaLibrary Control Tracker Object"
    'MecaLibrary "Control Tracker Object"
    'Purpose: Used to identify the current status of all controls on the form.
    Private _ControlTracker As Tracker_Module.FormControlTracker
#End Region

    ''' <summary>
    ''' Raised only around the LoadGrids call after direct auto-generation. Recalculations triggered
    ''' while those rows are written therefore take the branch of CalculateWeightAndWindArea that
    ''' keeps the platform's stored angles and width.
    ''' </summary>
    Dim IsAuto As Boolean = False

    ''' <summary>
    ''' Returns True when the Stack OD text fails the pattern check, after warning the user and
    ''' selecting the text for correction, so btnPnlOk can stop; False means go on. Empty text does
    ''' not match, so it passes and is later read as 0.
    ''' </summary>
    Private Function txtStackOD_TextValidation() As Boolean
        txtStackOD_TextValidation = False
        Try
            If Regex.IsMatch(txtStackOD.Text.ToString.Trim, "[^\d*\.{0,1}\d+$]") Then
                MessageBox.Show(
                    "Please enter numeric value in 'Stack OD'", "Ladders And Platforms", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtStackOD.Focus()
                Me.txtStackOD.SelectionStart = 0
                Me.txtStackOD.SelectionLength = Me.txtStackOD.TextLength - 1
                txtStackOD_TextValidation = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Clones the ByRef ladder and platform collections into both the working and result copies,
    ''' runs the dialog modally, then clones the result copies back into the caller's variables.
    ''' Ladder_Col and Platform_Col change only in btnOk, so a cancelled or otherwise closed dialog
    ''' returns copies equal to what was passed in. The shape factor, diameter and thickness objects
    ''' are assigned directly rather than cloned.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Lad_Col As Ladder.clsLadder_Collection, ByRef _Platform_Col As Platform_Module.clsPlatform_Collection, ByRef _ShapeFactor As Module_ShapeFactors.clsShapeFactors, ByRef _Diameter_Col As clsDiameter_Collection, ByRef _Thickness_Col As clsThickness_Collection, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String)
        Units_Form = _Units
        Ladder_Col = _Lad_Col.Clone
        Platform_Col = _Platform_Col.Clone
        Form_Ladder_Col = _Lad_Col.Clone
        Form_Platform_Col = _Platform_Col.Clone
        Form_ShapeFactor = _ShapeFactor
        Form_Diameter_Col = _Diameter_Col
        Form_Thickness_Col = _Thickness_Col
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        ' Blocks until the form closes; the copy-back below runs afterwards whichever way the form
        ' was closed.
        Me.ShowDialog()
        _Lad_Col = Ladder_Col.Clone
        _Platform_Col = Platform_Col.Clone
        Form_Platform_Col = _Platform_Col.Clone
    End Sub
    ''' <summary>
    ''' Loads the whole XML file into a fresh DataSet and keeps a copy of its LadderTypes table. A
    ''' missing file or table raises an exception that ends up in the Load handler's message.
    ''' </summary>
    Public Sub ReadDataOfLadDataXML()
        Try
            dsLadderTypeXMLData = New DataSet
            dsLadderTypeXMLData.ReadXml(LadderTypeFilePath)
            dtLadderTypeData = dsLadderTypeXMLData.Tables("LadderTypes").Copy
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Resets the stack OD panel before it is shown, so a diameter typed earlier is not reused by a
    ''' later calculation.
    ''' </summary>
    Private Sub ClearPanel()
        StackOD = 0.0
        txtStackOD.Clear()
    End Sub
    ''' <summary>
    ''' Rebuilds both grids from Form_Ladder_Col and Form_Platform_Col and labels the headers with
    ''' the current unit strings. Rows are added in collection order into cleared grids, so after
    ''' this call grid row i matches collection item i, which CalculateWeightAndWindArea relies on
    ''' when it indexes by row.
    ''' </summary>
    Private Sub LoadGrids()
        Try
            'Ladder Grid
            dgvLadderList.Rows.Clear()

            With dgvLadderList
                .Columns("TopElv").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
                .Columns("Bot").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
                .Columns("Orientation").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
                .Columns("Type").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
                .Columns("TopElv").HeaderText = "Top " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Bot").HeaderText = "Bottom " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Orientation").HeaderText = "Orientation " & Unit_Deg.UnitParenthesisStr(Units_Form)
                .Columns("Type").HeaderText = "Type"
                .Columns("Override_Wt").HeaderText = "Weight " & Unit_WtUni.UnitParenthesisStr(Units_Form)
                .Columns("Override_WindArea").HeaderText = "Wind Area " & Unit_WindArea.UnitParenthesisStr(Units_Form)
            End With

            Dim ColLadderType As DataGridViewComboBoxColumn = dgvLadderList.Columns("Type")
            ' Clearing DataSource before rebinding makes the combo column pick up the freshly read
            ' table.
            ColLadderType.DataSource = Nothing
            ColLadderType.DataSource = dtLadderTypeData
            ColLadderType.ValueMember = "LadderType"
            ColLadderType.DisplayMember = "LadderType"

            dgvLadderList.Rows.Clear()
            ' NullValue only sets what an empty cell displays; the cell's Value stays Nothing
            ' until the CellValueChanged handlers write the real default.
            dgvLadderList.Columns("Orientation").DefaultCellStyle.NullValue = Unit_Deg.SendStrToForm(0, Units_Form, False)
            dgvLadderList.Columns("Type").DefaultCellStyle.NullValue = "Caged w/ Plat every 30' (9 m)"
            dgvLadderList.Columns("Override").DefaultCellStyle.NullValue = False
            Dim WindArea As Double
            Dim Weight As Double


            ' Ladder weight and wind area shown here come from the type table, not from values
            ' stored on the ladder. Weight and WindArea are declared outside the loop, so a type
            ' missing from the table shows the previous row's numbers, or 0 for the first row.
            If Form_Ladder_Col.Count > 0 Then
                For i = 0 To Form_Ladder_Col.Count - 1
                    Dim _ladder As Ladder.clsLadder = Form_Ladder_Col(i)
                    With dgvLadderList
                        .Rows.Add()
                        .Item("TopElv", i).Value = Unit_Elev.SendStrToForm(_ladder.Top + Elev_Adj, Units_Form, False)
                        .Item("Bot", i).Value = Unit_Elev.SendStrToForm(_ladder.Bot + Elev_Adj, Units_Form, False)
                        .Item("Orientation", i).Value = Unit_Deg.SendStrToForm(_ladder.Orientation, Units_Form, False)
                        ' A stored type that IsComboListValidValue does not accept is replaced
                        ' with the default type string before the lookup.
                        If IsComboListValidValue(.Item("Type", i), _ladder.Type, "DataSource") Then
                            .Item("Type", i).Value = _ladder.Type
                        Else
                            .Item("Type", i).Value = "Caged w/ Plat every 30' (9 m)"
                        End If
                        GetWeightAndWindArea(.Item("Type", i).Value, Weight, WindArea)
                        .Item("Override_Wt", i).Value = Unit_WtUni.SendStrToForm(Weight, Units_Form, False)
                        .Item("Override_WindArea", i).Value = Unit_WindArea.SendStrToForm(WindArea, Units_Form, False)
                        .Item("Override", i).Value = _ladder.Override
                        ' Applies the white and editable, or gray and read-only, styling that
                        ' matches the stored override flag.
                        LadderOverrideUpdate(_ladder.Override, i)
                    End With

                Next
            End If

            With dgvPlatformList
                .Columns("Elev").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
                .Columns("Start_Ang").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
                .Columns("End_Ang").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
                .Columns("PlatWidth").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
                .Columns("Weight").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter

                .Columns("Elev").HeaderText = "Elev " & Unit_Elev.UnitParenthesisStr(Units_Form)
                .Columns("Start_Ang").HeaderText = "Start Ang " & Unit_Deg.UnitParenthesisStr(Units_Form)
                .Columns("End_Ang").HeaderText = "End Ang " & Unit_Deg.UnitParenthesisStr(Units_Form)
                .Columns("PlatWidth").HeaderText = "Width " & Unit_Len_Big.UnitParenthesisStr(Units_Form)
                .Columns("Weight").HeaderText = "Weight " & Unit_Wt.UnitParenthesisStr(Units_Form)
                .Columns("PlatOverride_WindArea").HeaderText = "Wind Area " & Unit_WindArea.UnitParenthesisStr(Units_Form)


            End With

            dgvPlatformList.Columns("Start_Ang").DefaultCellStyle.NullValue = Unit_Deg.SendStrToForm(0, Units_Form, False)
            dgvPlatformList.Columns("End_Ang").DefaultCellStyle.NullValue = Unit_Deg.SendStrToForm(360, Units_Form, False)
            dgvPlatformList.Columns("PlatWidth").DefaultCellStyle.NullValue = Unit_Len_Big.SendStrToForm(3.5, Units_Form, False)
            dgvPlatformList.Columns("PlatOverride").DefaultCellStyle.NullValue = False

            dgvPlatformList.Rows.Clear()

            If Form_Platform_Col.Count > 0 Then
                For i = 0 To Form_Platform_Col.Count - 1
                    Dim _platform As Platform_Module.clsPlatform = Form_Platform_Col(i)
                    With dgvPlatformList
                        .Rows.Add()
                        .Item("Elev", i).Value = Unit_Elev.SendStrToForm(_platform.Elev + Elev_Adj, Units_Form, False)
                        .Item("Start_Ang", i).Value = Unit_Deg.SendStrToForm(_platform.Start_Ang, Units_Form, False)
                        .Item("End_Ang", i).Value = Unit_Deg.SendStrToForm(_platform.End_Ang, Units_Form, False)
                        .Item("PlatWidth", i).Value = Unit_Len_Big.SendStrToForm(_platform.Width, Units_Form, False)
                        .Item("Weight", i).Value = Unit_Wt.SendStrToForm(_platform.Weight, Units_Form, False)

                        ' Platform wind area is recomputed on every load from LandP and the
                        ' diameter and thickness collections rather than read from a stored value,
                        ' and the override weight column is set to 0.
                        Dim LandP As Double = Form_ShapeFactor.LandP

                        .Item("PlatOverride_Wt", i).Value = Unit_Wt.SendStrToForm(0, Units_Form, False)
                        .Item("PlatOverride_WindArea", i).Value = Unit_WindArea.SendStrToForm(_platform.Wind_Area(LandP, Form_Diameter_Col, Form_Thickness_Col), Units_Form, False)
                        .Item("PlatOverride", i).Value = _platform.Override
                        PlatformOverrideUpdate(_platform.Override, i)
                    End With
                Next
            End If


            ' The stack OD prompt is labelled with the elevation unit.
            lblStackOD.Text = "Stack OD " & Unit_Elev.UnitParenthesisStr(Units_Form)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes platform weight and wind area according to gridrowindex: -1 loops over every row,
    ''' 0 or more handles one row, and with IsAuto set a single row keeps its stored angles and
    ''' width. Every branch indexes Form_Platform_Col by grid row number, so the collection needs an
    ''' item for each affected row. A StackOD of 0 or less, as from an empty panel, becomes 3 before
    ''' use.
    ''' </summary>
    Private Sub CalculateWeightAndWindArea()
        Try
            'if stack OD not defined
            If StackOD <= 0 Then StackOD = 3

            ' Whole-grid pass started by the Calculate Weight button. Each row's stored elevation
            ' is updated from its cell before the wind area is taken.
            If gridrowindex = -1 Then
                With dgvPlatformList
                    For i = 0 To .RowCount - 1
                        Dim _platform As Platform_Module.clsPlatform = Form_Platform_Col(i)
                        Dim Weight As Double = _platform.Platform_Wt(.Item("Elev", i).Value, .Item("Start_Ang", i).Value, .Item("End_Ang", i).Value, .Item("PlatWidth", i).Value, StackOD)
                        .Item("Weight", i).Value = Unit_WtUni.SendStrToForm(Weight, Units_Form, False)

                        _platform.Elev = Unit_Elev.GetValFromForm(.Item("Elev", i).Value, Units_Form, False) - Elev_Adj
                        Dim LandP As Double = Form_ShapeFactor.LandP
                        .Item("PlatOverride_WindArea", i).Value = Unit_WindArea.SendStrToForm(_platform.Wind_Area(LandP, Form_Diameter_Col, Form_Thickness_Col), Units_Form, False)

                    Next
                End With

            ElseIf IsAuto = False Then
                'This is for an individual row
                Dim _platform As Platform_Module.clsPlatform = Form_Platform_Col(gridrowindex)
                Dim Elev As Double = Unit_Elev.GetValFromForm(dgvPlatformList.Item("Elev", gridrowindex).Value, Units_Form, True)

                ' Empty angle cells are written back as "0" because converting an empty string to
                ' Double on the lines below would throw.
                If dgvPlatformList.Item("Start_Ang", gridrowindex).Value = "" Then
                    dgvPlatformList.Item("Start_Ang", gridrowindex).Value = "0"
                End If

                If dgvPlatformList.Item("End_Ang", gridrowindex).Value = "" Then
                    dgvPlatformList.Item("End_Ang", gridrowindex).Value = "0"
                End If

                ' Angles are converted directly, without the unit routines used for elevation and
                ' width.
                Dim Start_Ang As Double = dgvPlatformList.Item("Start_Ang", gridrowindex).Value
                Dim End_Ang As Double = dgvPlatformList.Item("End_Ang", gridrowindex).Value
                Dim Width As Double = Unit_Len_Big.GetValFromForm(dgvPlatformList.Item("PlatWidth", gridrowindex).Value, Units_Form)
                Dim Weight As Double = _platform.Platform_Wt(Elev, Start_Ang, End_Ang, Width, StackOD)
                dgvPlatformList.Item("Weight", gridrowindex).Value = Unit_Wt.SendStrToForm(Weight, Units_Form, False)


                _platform.Elev = Unit_Elev.GetValFromForm(dgvPlatformList.Item("Elev", gridrowindex).Value, Units_Form, False) - Elev_Adj
                Dim LandP As Double = Form_ShapeFactor.LandP
                ' Writing the edited values onto the platform before calling Wind_Area makes the
                ' area reflect this row's current inputs.
                _platform.Width = Width
                _platform.Start_Ang = Start_Ang
                _platform.End_Ang = End_Ang
                _platform.Elev = Elev

                dgvPlatformList.Item("PlatOverride_WindArea", gridrowindex).Value = Unit_WindArea.SendStrToForm(_platform.Wind_Area(LandP, Form_Diameter_Col, Form_Thickness_Col), Units_Form, False)
            Else
                Dim _platform As Platform_Module.clsPlatform = Form_Platform_Col(gridrowindex)
                Dim Elev As Double = Unit_Elev.GetValFromForm(dgvPlatformList.Item("Elev", gridrowindex).Value, Units_Form, True)
                Dim Weight As Double = _platform.Platform_Wt(Elev, _platform.Start_Ang, _platform.End_Ang, _platform.Width, StackOD)
                Dim LandP As Double = Form_ShapeFactor.LandP
                dgvPlatformList.Item("PlatOverride_WindArea", gridrowindex).Value = Unit_WindArea.SendStrToForm(_platform.Wind_Area(LandP, Form_Diameter_Col, Form_Thickness_Col), Units_Form, False)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the first row whose LadderType equals the given text. Single quotes are doubled
    ''' because the filter wraps the value in quotes, and the default type Caged w/ Plat every 30'
    ''' (9 m) contains one. With no match, Weight and WindArea stay as passed in. Values come back
    ''' as strings and are converted when the caller passes Double variables ByRef.
    ''' </summary>
    Public Sub GetWeightAndWindArea(ByVal LadderType As String, ByRef Weight As Object, ByRef WindArea As Object)
        Dim drs As DataRow()
        Try
            drs = dtLadderTypeData.Select("LadderType= '" & LadderType.Replace("'", "''") & "'")
            If drs.Length > 0 Then
                Weight = drs(0)("Weight").ToString
                WindArea = drs(0)("Wind_Area").ToString
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Override on makes the ladder's weight and wind area cells white and editable; off makes them
    ''' gray and read-only so only table values show.
    ''' </summary>
    Private Sub LadderOverrideUpdate(Override As Boolean, Row As Integer)
        Try
            With dgvLadderList
                If Override Then
                    .Item("Override_Wt", Row).Style.BackColor = Color.White
                    .Item("Override_WindArea", Row).Style.BackColor = Color.White
                    .Item("Override_Wt", Row).ReadOnly = False
                    .Item("Override_WindArea", Row).ReadOnly = False
                Else
                    .Item("Override_Wt", Row).Style.BackColor = Color.LightGray
                    .Item("Override_WindArea", Row).Style.BackColor = Color.LightGray
                    .Item("Override_Wt", Row).ReadOnly = True
                    .Item("Override_WindArea", Row).ReadOnly = True
                End If
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Override on makes the platform's weight and wind area cells white and editable; off makes
    ''' them gray and read-only so only calculated values show.
    ''' </summary>
    Private Sub PlatformOverrideUpdate(Override As Boolean, Row As Integer)
        Try
            With dgvPlatformList
                If Override Then
                    .Item("Weight", Row).Style.BackColor = Color.White
                    .Item("PlatOverride_WindArea", Row).Style.BackColor = Color.White
                    .Item("Weight", Row).ReadOnly = False
                    .Item("PlatOverride_WindArea", Row).ReadOnly = False
                Else
                    .Item("Weight", Row).Style.BackColor = Color.LightGray
                    .Item("PlatOverride_WindArea", Row).Style.BackColor = Color.LightGray
                    .Item("Weight", Row).ReadOnly = True
                    .Item("PlatOverride_WindArea", Row).ReadOnly = True
                End If
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The tracker is built after the grids are filled, so the loaded values count as clean and
    ''' only later edits make it dirty. It is built only while IsDataChanged is False, the same
    ''' condition btnOk checks before reading it.
    ''' </summary>
    Private Sub frmLadderAndPlatForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            IsLoading = True
            ReadDataOfLadDataXML()
            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True)
            LoadGrids()
            IsLoading = False

            'Mark all Current Controls as Clean
            If IsDataChanged = False Then
                _ControlTracker = New Tracker_Module.FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Inserting at Rows.Count appends a row; the new last row becomes current and opens for
    ''' editing. Any exception shows the selection message.
    ''' </summary>
    Private Sub btnAddRow_Click(sender As Object, e As EventArgs) Handles btnAddRow.Click
        Try
            If dgvLadderList.Rows.Count > 0 Then
                dgvLadderList.Rows.Insert(dgvLadderList.Rows.Count)
            Else
                dgvLadderList.Rows.Insert(0)
            End If
            dgvLadderList.CurrentCell = dgvLadderList.Rows(dgvLadderList.Rows.Count - 1).Cells(0)
            dgvLadderList.BeginEdit(True)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts a blank row above the current one; with no current cell the RowIndex access throws
    ''' and the catch shows the selection message.
    ''' </summary>
    Private Sub btnInsertRow_Click(sender As Object, e As EventArgs) Handles btnInsertRow.Click
        Try
            dgvLadderList.Rows.Insert(dgvLadderList.CurrentCell.RowIndex)
            dgvLadderList.BeginEdit(True)
        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the current row, then reopens editing on whichever cell becomes current while rows
    ''' remain.
    ''' </summary>
    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click
        Try
            If Not dgvLadderList.CurrentCell Is Nothing Then
                dgvLadderList.Rows.RemoveAt(dgvLadderList.CurrentCell.RowIndex)
                If dgvLadderList.Rows.Count > 0 Then
                    dgvLadderList.BeginEdit(True)
                End If
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same append-and-edit pattern as the ladder grid, applied to the platform grid.
    ''' </summary>
    Private Sub btnAddPlatformRow_Click(sender As Object, e As EventArgs) Handles btnAddPlatformRow.Click
        Try
            If dgvPlatformList.Rows.Count > 0 Then
                dgvPlatformList.Rows.Insert(dgvPlatformList.Rows.Count)
            Else
                dgvPlatformList.Rows.Insert(0)
            End If
            dgvPlatformList.CurrentCell = dgvPlatformList.Rows(dgvPlatformList.Rows.Count - 1).Cells(0)
            dgvPlatformList.BeginEdit(True)

        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts a blank platform row above the current one; with no current cell the catch shows the
    ''' selection message.
    ''' </summary>
    Private Sub btnInsertPlatformRow_Click(sender As Object, e As EventArgs) Handles btnInsertPlatformRow.Click
        Try
            dgvPlatformList.Rows.Insert(dgvPlatformList.CurrentCell.RowIndex)
            dgvPlatformList.BeginEdit(True)
        Catch ex As Exception
            MessageBox.Show("You must first select a line before Inserting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the current platform row and keeps editing on the new current cell while rows
    ''' remain.
    ''' </summary>
    Private Sub btnDeletePlatformRow_Click(sender As Object, e As EventArgs) Handles btnDeletePlatformRow.Click
        Try
            If Not dgvPlatformList.CurrentCell Is Nothing Then
                dgvPlatformList.Rows.RemoveAt(dgvPlatformList.CurrentCell.RowIndex)
                If dgvPlatformList.Rows.Count > 0 Then
                    dgvPlatformList.BeginEdit(True)
                End If
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the stack OD panel in whole-grid mode, so btnPnlOk recalculates every platform row
    ''' with the entered diameter.
    ''' </summary>
    Private Sub btnCalculateWeight_Click(sender As Object, e As EventArgs) Handles btnCalculateWeight.Click
        ClearPanel()
        gridrowindex = -1
        pnlStackOD.Visible = True
    End Sub
    ''' <summary>
    ''' With no diameters defined, the panel is shown in mode -2 so btnPnlOk collects a stack OD,
    ''' clears both collections and runs the generator. Otherwise the generator runs at once on the
    ''' current collections and the grids are reloaded with IsAuto raised.
    ''' </summary>
    Private Sub btnAutoGenerate_Click(sender As Object, e As EventArgs) Handles btnAutoGenerate.Click
        Try
            ClearPanel()
            gridrowindex = -2
            If Form_Diameter_Col.Count = 0 Then
                pnlStackOD.Visible = True
                txtStackOD.Focus()
            Else
                LadGenerate.LaunchForm(Form_Ladder_Col, Form_Platform_Col, Elev_Max, Elev_Min, Elev_Adj, Form_Diameter_Col, Form_Thickness_Col, Units_Form)
                IsAuto = True
                LoadGrids()
                IsAuto = False
            End If
            IsAutoGenerate = True
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' A failed validation leaves the panel open. Empty text gives StackOD 0, which
    ''' CalculateWeightAndWindArea turns into 3. Mode -2 regenerates ladders and platforms; -1 or a
    ''' row index recalculates. gridrowindex is reset to -2 afterwards, so the next panel use starts
    ''' from the auto-generate mode unless a button sets it again.
    ''' </summary>
    Private Sub btnPnlOk_Click(sender As Object, e As EventArgs) Handles btnPnlOk.Click
        Try
            If txtStackOD_TextValidation() Then Exit Sub
            StackOD = If(String.IsNullOrEmpty(txtStackOD.Text.Trim), 0, Convert.ToDouble(txtStackOD.Text.Trim))
            pnlStackOD.Visible = False
            ' Both collections are cleared before the generator runs, so the previous entries are
            ' dropped instead of being mixed with the generated ones.
            If gridrowindex = -2 Then
                Form_Ladder_Col.Clear()
                Form_Platform_Col.Clear()
                LadGenerate.LaunchForm(Form_Ladder_Col, Form_Platform_Col, Elev_Max, Elev_Min, Elev_Adj, Form_Diameter_Col, Form_Thickness_Col, Units_Form)
                LoadGrids()
            ElseIf gridrowindex >= -1 Then
                CalculateWeightAndWindArea()
            End If
            gridrowindex = -2
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Closes the panel without calculating; gridrowindex keeps its value until the next button
    ''' sets it.
    ''' </summary>
    Private Sub btnPnlCancel_Click(sender As Object, e As EventArgs) Handles btnPnlCancel.Click
        ClearPanel()
        pnlStackOD.Visible = False
    End Sub


    ''' <summary>
    ''' Committing on every dirty change makes combo and checkbox edits raise CellValueChanged at
    ''' once instead of when the cell loses focus.
    ''' </summary>
    Private Sub dgvLadderList_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvLadderList.CurrentCellDirtyStateChanged
        Try
            If Me.dgvLadderList.IsCurrentCellDirty Then
                Me.dgvLadderList.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Fills missing Orientation, Type and Override values with the same defaults the grid
    ''' displays. It then reacts to column 3, read as Type, by reloading weight and wind area from
    ''' the table, and to column 6, read as Override, by changing editability. Turning override off
    ''' reloads the table values and discards any typed weight or wind area.
    ''' </summary>
    Private Sub dgvLadderList_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLadderList.CellValueChanged
        Dim LadderType As String
        Dim WindArea As Double
        Dim Weight As Double
        Dim Override As Boolean
        Try
            If IsLoading = True Then
                Exit Sub
            End If
            If e.RowIndex >= 0 Then
                If dgvLadderList.Item("Orientation", e.RowIndex).Value Is Nothing Then
                    dgvLadderList.Item("Orientation", e.RowIndex).Value = Unit_Deg.SendStrToForm(0, Units_Form, False)
                End If
                If dgvLadderList.Item("Type", e.RowIndex).Value Is Nothing Then
                    dgvLadderList.Item("Type", e.RowIndex).Value = "Caged w/ Plat every 30' (9 m)"
                End If
                If dgvLadderList.Item("Override", e.RowIndex).Value Is Nothing Then
                    dgvLadderList.Item("Override", e.RowIndex).Value = False
                End If
                If e.ColumnIndex = 3 Then
                    If dgvLadderList.Item("Type", e.RowIndex).Value Is Nothing = False Then
                        LadderType = dgvLadderList.Item("Type", e.RowIndex).Value.ToString.Trim
                        GetWeightAndWindArea(LadderType, Weight, WindArea)
                        dgvLadderList.Item("Override_Wt", e.RowIndex).Value = Unit_WtUni.SendStrToForm(Weight, Units_Form, False)
                        dgvLadderList.Item("Override_WindArea", e.RowIndex).Value = Unit_WindArea.SendStrToForm(WindArea, Units_Form, False)
                    End If
                ElseIf e.ColumnIndex = 6 Then
                    If dgvLadderList.Item("Override", e.RowIndex).Value Is Nothing = False Then
                        Override = dgvLadderList.Item("Override", e.RowIndex).Value
                        LadderOverrideUpdate(Override, e.RowIndex)
                        If Override = False Then
                            If dgvLadderList.Item("Type", e.RowIndex).Value Is Nothing = False Then
                                LadderType = dgvLadderList.Item("Type", e.RowIndex).Value.ToString.Trim
                                GetWeightAndWindArea(LadderType, Weight, WindArea)
                                dgvLadderList.Item("Override_Wt", e.RowIndex).Value = Unit_WtUni.SendStrToForm(Weight, Units_Form, False)
                                dgvLadderList.Item("Override_WindArea", e.RowIndex).Value = Unit_WindArea.SendStrToForm(WindArea, Units_Form, False)
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvPlatformList_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvPlatformList.CurrentCellDirtyStateChanged
        Try
            'If the current cell is a checkbox, it must be change here to assess the value of a Chkbox
            If Me.dgvPlatformList.IsCurrentCellDirty Then
                Me.dgvPlatformList.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Column numbers follow the designer order: 4 is Weight, 5 is the hidden PlatOverride_Wt, 6 is
    ''' PlatOverride_WindArea and 7 is PlatOverride. The calculated columns 4 to 6 start no recalculation.
    ''' </summary>
    Private Sub dgvPlatformList_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPlatformList.CellValueChanged
        Try
            If IsLoading = True Then
                Exit Sub
            End If
            If e.RowIndex >= 0 Then
                ' Defaults match the 0 and 360 degree angles and the 3.5 width that LoadGrids
                ' shows for empty cells, so the stored values agree with what the user saw.
                If dgvPlatformList.Item("Start_Ang", e.RowIndex).Value Is Nothing Then
                    dgvPlatformList.Item("Start_Ang", e.RowIndex).Value = Unit_Deg.SendStrToForm(0, Units_Form, False)
                End If
                If dgvPlatformList.Item("End_Ang", e.RowIndex).Value Is Nothing Then
                    dgvPlatformList.Item("End_Ang", e.RowIndex).Value = Unit_Deg.SendStrToForm(360, Units_Form, False)
                End If
                If dgvPlatformList.Item("PlatWidth", e.RowIndex).Value Is Nothing Then
                    dgvPlatformList.Item("PlatWidth", e.RowIndex).Value = Unit_Len_Big.SendStrToForm(3.5, Units_Form, False)
                End If
                If dgvPlatformList.Item("PlatOverride", e.RowIndex).Value Is Nothing Then
                    dgvPlatformList.Item("PlatOverride", e.RowIndex).Value = False
                End If
                ' Turning override off recalculates the row once all four inputs are present. It
                ' uses the diameter Form_Diameter_Col gives for the row's stored elevation; a
                ' displayed 20 with Elev_Adj 2 looks up 18.
                If e.ColumnIndex = 7 Then
                    If dgvPlatformList.Item("PlatOverride", e.RowIndex).Value Is Nothing = False Then
                        Dim Override As Boolean = dgvPlatformList.Item("PlatOverride", e.RowIndex).Value
                        PlatformOverrideUpdate(Override, e.RowIndex)
                        If Override = False Then
                            If dgvPlatformList.Item("Elev", e.RowIndex).Value Is Nothing = False AndAlso dgvPlatformList.Item("Start_Ang", e.RowIndex).Value Is Nothing = False AndAlso
                               dgvPlatformList.Item("End_Ang", e.RowIndex).Value Is Nothing = False AndAlso dgvPlatformList.Item("PlatWidth", e.RowIndex).Value Is Nothing = False Then


                                ' gridrowindex must name the row before the call, since
                                ' CalculateWeightAndWindArea reads this field and takes no
                                ' parameter.
                                gridrowindex = e.RowIndex
                                StackOD = Form_Diameter_Col.FindDia(Unit_Elev.GetValFromForm(dgvPlatformList.Item("Elev", e.RowIndex).Value, Units_Form, False) - Elev_Adj)
                                CalculateWeightAndWindArea()
                            End If
                        End If
                    End If
                ElseIf e.ColumnIndex <> 4 AndAlso e.ColumnIndex <> 5 AndAlso e.ColumnIndex <> 6 AndAlso e.ColumnIndex <> 7 Then
                    ' Edits to the input columns recalculate the row only while it is not
                    ' overridden. The calculated columns are excluded, so writing results back
                    ' does not start another pass.
                    If dgvPlatformList.Item("Elev", e.RowIndex).Value Is Nothing = False AndAlso dgvPlatformList.Item("Start_Ang", e.RowIndex).Value Is Nothing = False AndAlso
                               dgvPlatformList.Item("End_Ang", e.RowIndex).Value Is Nothing = False AndAlso dgvPlatformList.Item("PlatWidth", e.RowIndex).Value Is Nothing = False Then
                        If dgvPlatformList.Item("PlatOverride", e.RowIndex).Value = False Then

                            gridrowindex = e.RowIndex
                            StackOD = Form_Diameter_Col.FindDia(Unit_Elev.GetValFromForm(dgvPlatformList.Item("Elev", e.RowIndex).Value, Units_Form, False) - Elev_Adj)
                            CalculateWeightAndWindArea()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Checks every row and rebuilds both collections from the grids. An elevation outside Elev_Min
    ''' to Elev_Max, or a ladder whose top is at or below its bottom while the top is above 0, shows
    ''' a message and exits before Me.Close, leaving the form open with nothing saved. Any exception
    ''' is reported and the form still closes.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim i As Integer
        Dim TopElv_Str As String
        Dim BotElv_Str As String
        Dim TopElv_Max_Str As String
        Dim BotElv_Max_Str As String
        Dim TopElv_Min_Str As String
        Dim BotElv_Min_Str As String
        ' Static keeps these between clicks, but each is assigned before use in every row.
        Static TopElv As Double
        Static BotElv As Double
        Static Elev As Double
        Try


            Form_Ladder_Col.Clear()

            With dgvLadderList
                For i = 0 To .RowCount - 1
                    ' Displayed elevations minus Elev_Adj give stored ones, which is the scale
                    ' Elev_Min and Elev_Max use.
                    TopElv = Unit_Elev.GetValFromForm(.Item("TopElv", i).Value, Units_Form, False) - Elev_Adj
                    BotElv = Unit_Elev.GetValFromForm(.Item("Bot", i).Value, Units_Form, False) - Elev_Adj
                    TopElv_Str = .Item("TopElv", i).Value & " " & Unit_Elev.UnitStr(Units_Form)
                    BotElv_Str = .Item("Bot", i).Value & " " & Unit_Elev.UnitStr(Units_Form)

                    ' A value ElevMatch treats as equal to a limit is set to that limit exactly,
                    ' so it passes the strict range tests below.
                    If ElevMatch(TopElv, Elev_Max) Then TopElv = Elev_Max
                    If ElevMatch(TopElv, Elev_Min) Then TopElv = Elev_Min

                    If TopElv > Elev_Max Then
                        TopElv_Max_Str = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True)
                        MsgBox("Error, Elevation " & TopElv_Str & " > " & TopElv_Max_Str & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    If TopElv < Elev_Min Then
                        TopElv_Min_Str = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True)
                        MsgBox("Error, Elevation " & TopElv_Str & " < " & TopElv_Min_Str & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    If ElevMatch(BotElv, Elev_Max) Then BotElv = Elev_Max
                    If ElevMatch(BotElv, Elev_Min) Then BotElv = Elev_Min

                    If BotElv > Elev_Max Then
                        BotElv_Max_Str = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True)
                        MsgBox("Error, Elevation " & BotElv_Str & " > " & BotElv_Max_Str & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    If BotElv < Elev_Min Then
                        BotElv_Min_Str = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True)
                        MsgBox("Error, Elevation " & BotElv_Str & " < " & BotElv_Min_Str & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    ' Example: a top of 5 with a bottom of 5 is rejected, while a top of 0 skips
                    ' this test.
                    If TopElv <= BotElv And TopElv > 0.0 Then
                        MsgBox("Error, the bottom elevation of an attachment is equal to or above the top elevation")
                        Exit Sub
                    End If

                    ' StripQuotes is applied to the type text before storing. The weight and wind
                    ' area cells are saved whether or not override is on.
                    Form_Ladder_Col.Add(TopElv, BotElv, Unit_Deg.GetValFromForm(.Item("Orientation", i).Value, Units_Form, False), Unit_String.StripQuotes((.Item("Type", i).Value)),
                               Unit_WtUni.GetValFromForm(.Item("Override_Wt", i).Value, Units_Form, False), Unit_WindArea.GetValFromForm(.Item("Override_WindArea", i).Value, Units_Form, False),
                               .Item("Override", i).Value)
                Next
            End With

            Form_Platform_Col.Clear()

            With dgvPlatformList
                For i = 0 To .RowCount - 1
                    Elev = Unit_Elev.GetValFromForm(.Item("Elev", i).Value, Units_Form, False) - Elev_Adj
                    ' The raw cell text is kept for the messages, with the unit appended
                    ' separately.
                    Dim Elev_Str As String = .Item("Elev", i).Value

                    If ElevMatch(Elev, Elev_Max) Then Elev = Elev_Max
                    If ElevMatch(Elev, Elev_Min) Then Elev = Elev_Min

                    If Elev > Elev_Max Then
                        Dim Elev_Max_Str As String = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True)
                        MsgBox("Error, Elevation " & Elev_Str & " " & Unit_Elev.UnitStr(Units_Form) & " > " & Elev_Max_Str & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    If Elev < Elev_Min Then
                        Dim Elev_Min_Str As String = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True)
                        MsgBox("Error, Elevation " & Elev_Str & " " & Unit_Elev.UnitStr(Units_Form) & " < " & Elev_Min_Str & ", which is not allowed.  Please revise Elevation.")
                        Exit Sub
                    End If

                    ' Platform weight and wind area are stored from the visible cells, which hold
                    ' either calculated or overridden values.
                    Form_Platform_Col.Add(Elev, Unit_Deg.GetValFromForm(.Item("Start_Ang", i).Value, Units_Form, False), Unit_Deg.GetValFromForm(.Item("End_Ang", i).Value, Units_Form, False),
                               Unit_Wt.GetValFromForm(.Item("Weight", i).Value, Units_Form, False), Unit_Len_Big.GetValFromForm(.Item("PlatWidth", i).Value, Units_Form, False),
                               Unit_WindArea.GetValFromForm(.Item("PlatOverride_WindArea", i).Value, Units_Form, False), .Item("PlatOverride", i).Value)
                Next
            End With

            ' Reached only when every row passed, so LaunchForm returns the rebuilt collections.
            Ladder_Col = Form_Ladder_Col.Clone
            Platform_Col = Form_Platform_Col.Clone

            ' AndAlso reads the tracker only while IsDataChanged is False, the same condition
            ' under which Load created it.
            If IsDataChanged = False AndAlso _ControlTracker.IsDirty Then IsDataChanged = True
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leaves Ladder_Col and Platform_Col untouched, so LaunchForm hands back copies of the
    ''' original collections; Cancel tells the caller nothing was accepted.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        dgvLadderList.Rows.Clear()
        dgvPlatformList.Rows.Clear()
        Cancel = True
        Me.Close()
    End Sub
End Class
