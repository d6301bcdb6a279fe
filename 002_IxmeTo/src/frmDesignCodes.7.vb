' Handles the design-code form's events: choosing a standard in cbComStandards, switching to a
' customized code, saving and loading code files, and per-cell tooltips on six data grids. A
' standard chosen in the combo is applied by storing its Tag in Codes.StandardCodeShortDesc, then
' calling Codes.SetStandardCodeDetails and SetComboAvalability. The customized checkbox follows
' the same path using its own Tag. FlagChanged gates the combo's change handler, so only user
' clicks and the unchecking path re-apply a standard, while programmatic clearing does not.
' Several handlers skip their work while IsLoading is set, and caught errors are mostly reported
' through frmCustomMessage.ShowCustomMessage.
Option Explicit On
Imports System.Math
Imports System.IO
Imports Bluebit.MatrixLibrary
Imports MSUC

Partial Public Class frmDesignCodes
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"

    ''' <summary>
    ''' Display texts of the standards. SetValuestoCombo matches them against the combo row's "Text"
    ''' column, and chkbxCustomized_CheckedChanged passes them to FindIndex to reselect an entry, so
    ''' they must stay identical to the texts in the combo's data source.
    ''' </summary>
    Public Const ASME_STS_1_2016 As String = "ASME STS-1-2016"
    Public Const CICIND_2010 As String = "CICIND 2010"
    Public Const Indian_Standards As String = "Indian Standards"
    Public Const British_Standards_BS_CP3_BS_4076 As String = "British Standards (BS CP3 Ch. V and BS 4076)"

    ''' <summary>
    ''' Pairs a foreground and a background color for one cell.
    ''' </summary>
    Public Structure strucCellColors
        Dim ForeColor As Drawing.Color
        Dim BackColor As Drawing.Color
    End Structure


#End Region

#Region "Events"


    ''' <summary>
    ''' Handling DataError replaces the grid's default error dialog for a failed cell value with
    ''' this message box.
    ''' </summary>
    Private Sub dgStress_DataError(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
Handles dgStress.DataError

        MessageBox.Show("")
    End Sub

    Private Sub tabStandard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabStandard.Click

    End Sub
    ''' <summary>
    ''' Enable and Disable Standard custom code
    ''' </summary>
    Private Sub frmDesignCodes_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try

            ' Only the key code is tested, so C with or without modifiers such as Ctrl opens the
            ' custom-code form. LaunchForm receives the current checkbox state, and afterwards
            ' Label2 and chkbxCustomized are shown or hidden together according to the form's
            ' ChkCustomized result.
            If (e.KeyCode = Keys.C) Then
                Dim frmstr As New frmCustomDesignCode
                frmstr.LaunchForm(chkbxCustomized.Checked)
                If frmstr.ChkCustomized = True Then
                    Label2.Visible = True
                    chkbxCustomized.Visible = True
                Else
                    Label2.Visible = False
                    chkbxCustomized.Visible = False
                End If
            End If

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try
    End Sub

    Private Sub dgVortex_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgVortex.CellContentClick
        Try

            If (IsLoading = False) And (IsOkClick = False) Then
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Fixes the first column of each of the six grids at 85 pixels, but only for grids with more
    ''' than one column and only when the form is not loading. Exceptions are rethrown to the caller
    ''' rather than shown here.
    ''' </summary>
    Public Sub SetColumnsWidth()
        Try
            If (IsLoading = False) Then
                If dgSeismic.Columns.Count > 1 Then
                    Dim colSeismic As DataGridViewColumn = dgSeismic.Columns(0)
                    colSeismic.Width = 85
                End If

                If dgLiveLoad.Columns.Count > 1 Then
                    Dim colLiveLoad As DataGridViewColumn = dgLiveLoad.Columns(0)
                    colLiveLoad.Width = 85
                End If

                If dgFatigue.Columns.Count > 1 Then
                    Dim colFatigue As DataGridViewColumn = dgFatigue.Columns(0)
                    colFatigue.Width = 85
                End If

                If dgVortex.Columns.Count > 1 Then
                    Dim colVortex As DataGridViewColumn = dgVortex.Columns(0)
                    colVortex.Width = 85
                End If

                If dgWind.Columns.Count > 1 Then
                    Dim colWind As DataGridViewColumn = dgWind.Columns(0)
                    colWind.Width = 85
                End If

                If dgStress.Columns.Count > 1 Then
                    Dim colStress As DataGridViewColumn = dgStress.Columns(0)
                    colStress.Width = 85
                End If


            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Writes the current codes to a file the user picks. FileNum and strFileName are Static, so
    ''' they keep their values between clicks.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Static FileNum As Short
        Static strFileName As String

        Try
            If (IsLoading = False) Then
                FileNum = CShort(FreeFile())

                SaveFileDialog1.DefaultExt = "MSCODE"
                ' The name is preset to "*" and the dialog's result is not examined, so a name
                ' still equal to "" or "*" after the dialog is taken to mean nothing was chosen,
                ' and the handler leaves before any file is opened.
                SaveFileDialog1.FileName = "*"
                SaveFileDialog1.Filter = "Codes|*.MSCODE;"
                SaveFileDialog1.FilterIndex = 1
                SaveFileDialog1.ShowDialog()

                strFileName = SaveFileDialog1.FileName

                If (strFileName = "" Or strFileName = "*") = False Then
                Else
                    Exit Sub
                End If

                ' Creating the StreamWriter creates or overwrites the file before anything is
                ' written. Codes.FileIO is then called in "WRITE" mode with the writer and no
                ' reader.
                Dim myFile As New System.IO.StreamWriter(strFileName)

                If (strFileName = "*.MSCODE") = False Then
                    Codes.FileIO(Nothing, myFile, "WRITE", False, 0.0, 0.0)
                End If

                myFile.Close()
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Replaces the current codes with those read from a .MSCODE or .STK file, but only after the
    ''' user confirms with Yes; on No no file dialog is shown.
    ''' </summary>
    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        Static FileNum As Short
        Static strFileName As String

        Try
            If (IsLoading = False) Then
                Dim diaMsg As Long = MessageBox.Show("This will delete current codes values, do you wish to proceed? 'YES' to delete, 'NO' to keep current codes values.", _
                                  "Replace Current Code?", _
                                  MessageBoxButtons.YesNo, _
                                  MessageBoxIcon.Warning)

                ' MessageBox.Show returns a DialogResult, and DialogResult.Yes has the same value
                ' as vbYes, so the comparison holds after widening to Long.
                If diaMsg = vbYes Then

                    FileNum = CShort(FreeFile())

                    OpenFileDialog1.DefaultExt = "MSCODE"
                    ' Preset to "", so an empty name after the dialog ends the handler without
                    ' opening a file.
                    OpenFileDialog1.FileName = ""
                    OpenFileDialog1.Filter = "Codes|*.MSCODE;*.STK;"
                    OpenFileDialog1.FilterIndex = 1
                    OpenFileDialog1.ShowDialog()

                    strFileName = OpenFileDialog1.FileName

                    If (strFileName = "" Or strFileName = "*") = False Then
                    Else
                        Exit Sub
                    End If

                    Dim myFile As New System.IO.StreamReader(strFileName)

                    ' Codes.FileIO is called in "READ" mode with the reader and no writer; the
                    ' trailing False and zeros match the save path.
                    Codes.FileIO(myFile, Nothing, "READ", False, 0.0, 0.0)

                    myFile.Close()

                    ' Re-runs the form's Load handler with Nothing for both arguments, once the
                    ' file has been read and closed.
                    Call frmDesignCodes_Load(Nothing, Nothing)
                End If
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Acts only when FlagChanged is True, which a mouse click on the combo or unchecking
    ''' chkbxCustomized sets. Programmatic index changes made while it is False, such as clearing
    ''' the selection when the checkbox is checked, are ignored. Choosing a standard unchecks
    ''' chkbxCustomized. Each item is a DataRowView whose "Text" column holds the display text and
    ''' whose "Tag" column holds the short description passed on to SetValuestoCombo.
    ''' </summary>
    Private Sub cbComStandards_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbComStandards.SelectedIndexChanged

        If FlagChanged Then
            chkbxCustomized.Checked = False
            ' SelectedIndex is -1 when nothing is selected, for example after the customized
            ' checkbox clears the combo, so there is no row to read.
            If Not cbComStandards.SelectedIndex = -1 Then

                'Retrieve the selected item
                Dim rowView As System.Data.DataRowView = _
                    DirectCast(cbComStandards.SelectedItem, System.Data.DataRowView)

                'Retrieve each column value with 
                '  the DataRowView item.
                Dim drow As System.Data.DataRow = rowView.Row

                SetValuestoCombo(CStr(drow("Text")), CStr(drow("Tag")))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Applies the standard whose display text is Value. When not loading and Tag is not Nothing,
    ''' Tag is stored as Codes.StandardCodeShortDesc, then Codes.SetStandardCodeDetails and
    ''' SetComboAvalability are called. Every listed standard takes these same steps, and a Value
    ''' matching none of the constants changes nothing. For example, Value "CICIND 2010" with some
    ''' Tag stores that Tag, whereas the same Value during loading does nothing.
    ''' </summary>
    Public Sub SetValuestoCombo(Value As String, Tag As String)
        Try
            Select Case Value
                Case ASME_STS_1_2016
                    If Not IsLoading Then
                        If Not (Tag Is Nothing) Then

                            Codes.StandardCodeShortDesc = Tag.ToString
                            Codes.SetStandardCodeDetails()
                            SetComboAvalability()
                        End If
                    End If
                Case CICIND_2010
                    If Not IsLoading Then
                        If Not (Tag Is Nothing) Then

                            Codes.StandardCodeShortDesc = Tag.ToString
                            Codes.SetStandardCodeDetails()
                            SetComboAvalability()
                        End If
                    End If
                Case Indian_Standards
                    If Not IsLoading Then
                        If Not (Tag Is Nothing) Then

                            Codes.StandardCodeShortDesc = Tag.ToString
                            Codes.SetStandardCodeDetails()
                            SetComboAvalability()
                        End If
                    End If
                Case British_Standards_BS_CP3_BS_4076
                    If Not IsLoading Then
                        If Not (Tag Is Nothing) Then

                            Codes.StandardCodeShortDesc = Tag.ToString
                            Codes.SetStandardCodeDetails()
                            SetComboAvalability()
                        End If
                    End If
                Case British_Standards_BS_6399_BS_4076
                    If Not IsLoading Then
                        If Not (Tag Is Nothing) Then

                            Codes.StandardCodeShortDesc = Tag.ToString
                            Codes.SetStandardCodeDetails()
                            SetComboAvalability()
                        End If
                    End If
                Case Canadian_NBCC_2010
                    If Not IsLoading Then
                        If Not (Tag Is Nothing) Then

                            Codes.StandardCodeShortDesc = Tag.ToString
                            Codes.SetStandardCodeDetails()
                            SetComboAvalability()
                        End If
                    End If
                Case Canadian_NBCC_2015
                    If Not IsLoading Then
                        If Not (Tag Is Nothing) Then

                            Codes.StandardCodeShortDesc = Tag.ToString
                            Codes.SetStandardCodeDetails()
                            SetComboAvalability()
                        End If
                    End If
                Case EuroCode_Standards
                    If Not IsLoading Then
                        If Not (Tag Is Nothing) Then

                            Codes.StandardCodeShortDesc = Tag.ToString
                            Codes.SetStandardCodeDetails()
                            SetComboAvalability()
                        End If
                    End If
                Case ISO_13705_Standard_API_560
                    If Not IsLoading Then
                        If Not (Tag Is Nothing) Then

                            Codes.StandardCodeShortDesc = Tag.ToString
                            Codes.SetStandardCodeDetails()
                            SetComboAvalability()
                        End If
                    End If
            End Select



        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the next selection change as user-made, so cbComStandards_SelectedIndexChanged applies
    ''' it.
    ''' </summary>
    Private Sub cbComStandards_MouseClick_1(sender As Object, e As MouseEventArgs) Handles cbComStandards.MouseClick
        FlagChanged = True
    End Sub

    Private Sub chkbxCustomized_CheckedChanged(sender As Object, e As EventArgs) Handles chkbxCustomized.CheckedChanged
        Try
            If (IsLoading = False) AndAlso (chkbxCustomized.Checked = False) Then

            End If
            ' Checked: the standard named by the checkbox's own Tag is applied and the combo is
            ' disabled. FlagChanged is cleared before SelectedIndex is set to -1, so the resulting
            ' change event applies nothing.
            If chkbxCustomized.Checked Then

                If Not (chkbxCustomized.Tag Is Nothing) Then
                    Codes.StandardCodeShortDesc = chkbxCustomized.Tag.ToString
                    Codes.SetStandardCodeDetails()
                    SetComboAvalability()
                End If
                cbComStandards.Enabled = False
                FlagChanged = False
                cbComStandards.SelectedIndex = -1
            Else
                cbComStandards.Enabled = True
                FlagChanged = True
                StandardCode = Codes.Standard
                Select Case StandardCode
                    Case "Code_Std_STS16"
                        cbComStandards.SelectedIndex = FindIndex(ASME_STS_1_2016)
                    Case "Code_Std_CICIND10"
                        cbComStandards.SelectedIndex = FindIndex(CICIND_2010)
                    Case "Code_Std_Indian"
                        cbComStandards.SelectedIndex = FindIndex(Indian_Standards)
                    Case "Code_Std_BSCP3"
                        cbComStandards.SelectedIndex = FindIndex(British_Standards_BS_CP3_BS_4076)
                    Case "Code_Std_BS6399"
                        cbComStandards.SelectedIndex = FindIndex(British_Standards_BS_6399_BS_4076)
                    Case "Code_Std_NBCC10"
                        cbComStandards.SelectedIndex = FindIndex(Canadian_NBCC_2010)
                    Case "Code_Std_NBCC15"
                        cbComStandards.SelectedIndex = FindIndex(Canadian_NBCC_2015)
                    Case "Code_Std_EuroCode"
                        cbComStandards.SelectedIndex = FindIndex(EuroCode_Standards)
                    Case "Code_Std_ISO13705"
                        cbComStandards.SelectedIndex = FindIndex(ISO_13705_Standard_API_560)
                    ' A customized code shows Label2 and selects the combo's first row.
                    Case "Code_Std_Custom"
                        Label2.Visible = True
                        cbComStandards.SelectedIndex = 0

                    ' Any other value resets the wind, stress, vortex, seismic and fatigue combos,
                    ' and the standards combo, to their first entries.
                    Case Else
                        cbWind.SelectedIndex = 0
                        cbStress.SelectedIndex = 0
                        cbVortex.SelectedIndex = 0
                        cbSeismic.SelectedIndex = 0
                        cbFatigue.SelectedIndex = 0
                        cbComStandards.Enabled = True
                        cbComStandards.SelectedIndex = 0
                End Select
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the grid tooltip on each call. The previous ToolTip is disposed and a new one is
    ''' created with a 0.5 s initial delay and a 30 s display time, then given the hovered cell's
    ''' ToolTipText for the whole grid control. e is taken as Object, so RowIndex and ColumnIndex
    ''' are resolved late-bound, which relies on Option Strict being Off.
    ''' </summary>
    Public Sub DgvToolTip(ByVal DG As DataGridView, ByRef e As Object)

        If (IsLoading = False) Then
            Try

                If Dgv_ToolTip Is Nothing Then
                Else
                    Dgv_ToolTip.Dispose()
                End If

                Dgv_ToolTip = New ToolTip
                Dgv_ToolTip.InitialDelay = 500
                Dgv_ToolTip.AutoPopDelay = 30000

                ' Row index -1 is the column header row; the new ToolTip has already been created
                ' but is left with no text.
                If (e.RowIndex) = -1 Then Exit Sub

                If DG.RowCount > 0 Then

                    Dim C = DG.Rows(e.RowIndex).Cells

                    ' A cell with empty ToolTipText leaves the freshly created ToolTip empty, so
                    ' no text from a previously hovered cell is shown.
                    If (C(e.ColumnIndex).ToolTipText = "") Then
                    Else
                        Dgv_ToolTip.SetToolTip(DG, DG.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText.ToString)

                    End If
                End If

            Catch ex As Exception
                ' Errors here are shown as the full exception text rather than through
                ' frmCustomMessage.
                MessageBox.Show(ex.ToString)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Each of the six grids routes CellMouseEnter to DgvToolTip, passing itself as the target
    ''' grid.
    ''' </summary>
    Private Sub dgWind_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgWind.CellMouseEnter
        DgvToolTip(dgWind, e)
    End Sub

    Private Sub dgVortex_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgVortex.CellMouseEnter
        DgvToolTip(dgVortex, e)
    End Sub

    Private Sub dgSeismic_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgSeismic.CellMouseEnter
        DgvToolTip(dgSeismic, e)
    End Sub

    Private Sub dgFatigue_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgFatigue.CellMouseEnter
        DgvToolTip(dgFatigue, e)
    End Sub

    Private Sub dgLiveLoad_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgLiveLoad.CellMouseEnter
        DgvToolTip(dgLiveLoad, e)
    End Sub

    Private Sub dgStress_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgStress.CellMouseEnter
        DgvToolTip(dgStress, e)
    End Sub

End Class
