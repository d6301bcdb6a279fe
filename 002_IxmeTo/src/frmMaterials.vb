' Lets the user edit a list of shell material zones in a grid that shows values in the caller's
' units, while the rows themselves stay in stored units. LaunchForm copies each material of the
' caller's collection into Rows_Matl, so until OK every edit touches only those copies, and
' FillGrid rebuilds the grid from Rows_Matl after each change. Only the Elevation column accepts
' typing, so each button first pulls the typed elevations back with ReadElevations; otherwise the
' FillGrid that follows would wipe them out. OK empties the caller's collection and refills it
' with the rows, sorted by descending elevation.
Imports MecaLibrary.MecaUnits

''' <summary>
''' The shell materials of the stack by elevation (Riser_Material.clsRisMatl_Collection): one row a
''' material zone, from its elevation down to the next row's. Lookup fills the selected row's
''' properties from the material database (frmMatLookup). OK writes the rows back into the
''' collection in stored units; Cancel leaves the collection as it was and sets Cancel.
''' </summary>
Public Class frmMaterials
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Elev_Adj is added to stored elevations for display and subtracted when they are read back,
    ''' so the user sees the stack bottom at Elev_Adj; with Elev_Adj 100, a stored 10 shows as 110.
    ''' </summary>
    Public Elev_Min As Double = 0.0
    Public Elev_Max As Double = 0.0
    Public Elev_Adj As Double = 0.0
    ''' <summary>
    ''' Starts True and is set False only by OK, so closing the form any other way, such as from the
    ''' title bar, reads as cancelled.
    ''' </summary>
    Public Cancel As Boolean = True

    Private Form_RisMatls As Riser_Material.clsRisMatl_Collection
    Private ReadOnly Rows_Matl As New List(Of Riser_Material.clsRisMatl)
    Private Units_Form As String

    Friend WithEvents dgvMaterials As New DataGridView
    Friend WithEvents btnLookup As New Button
    Friend WithEvents btnAddRow As New Button
    Friend WithEvents btnDeleteRow As New Button
    Friend WithEvents btnOk As New Button
    Friend WithEvents btnCancel As New Button
    Friend WithEvents lblElAdj As New Label

    Public Sub New()
        Me.Text = "Shell Materials"
        Me.ClientSize = New Size(760, 380)
        Me.StartPosition = FormStartPosition.CenterParent
        dgvMaterials.Location = New Point(10, 10)
        dgvMaterials.Size = New Size(740, 280)
        dgvMaterials.AllowUserToAddRows = False
        dgvMaterials.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvMaterials.MultiSelect = False
        For Each Col As String In New String() {"Elevation", "Specification", "Hot_Temp", "Cold_Temp", "Hot_Fy", "Hot_E", "Hot_Allow", "Density"}
            dgvMaterials.Columns.Add(Col, Col)
        Next
        ' Every column from index 1 on is read only; column 0, Elevation, is the only one that
        ' takes typing, which is why ReadElevations reads just that column.
        For i As Integer = 1 To dgvMaterials.Columns.Count - 1
            dgvMaterials.Columns(i).ReadOnly = True
        Next
        lblElAdj.Location = New Point(10, 295)
        lblElAdj.AutoSize = True
        Dim x As Integer = 10
        For Each b As Button In New Button() {btnLookup, btnAddRow, btnDeleteRow, btnOk, btnCancel}
            b.Location = New Point(x, 340)
            b.Size = New Size(100, 28)
            x += 110
        Next
        btnLookup.Text = "&Lookup"
        btnAddRow.Text = "&Add Row"
        btnDeleteRow.Text = "&Delete Row"
        btnOk.Text = "&Ok"
        btnCancel.Text = "&Cancel"
        Me.Controls.AddRange(New Control() {dgvMaterials, lblElAdj, btnLookup, btnAddRow, btnDeleteRow, btnOk, btnCancel})
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
    End Sub

    Public Sub LaunchForm(ByRef _RisMatls As Riser_Material.clsRisMatl_Collection,
                          ByVal _ElevMax As Double,
                          ByVal _ElevMin As Double,
                          ByVal _ElevAdj As Double,
                          ByVal _Units As String)
        Form_RisMatls = _RisMatls
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Units_Form = _Units
        ' Cleared first so that a second LaunchForm on the same form does not keep the rows of the
        ' first.
        Rows_Matl.Clear()
        For Each Matl As Riser_Material.clsRisMatl In Form_RisMatls
            ' Copies rather than the caller's objects go in, so Lookup, Add Row and typed
            ' elevations change nothing the caller holds until OK.
            Rows_Matl.Add(CopyOf(Matl))
        Next
        With dgvMaterials
            .Columns("Elevation").HeaderText = "Elevation " & Unit_Elev.UnitParenthesisStr(Units_Form)
            .Columns("Hot_Temp").HeaderText = "Hot Temp. " & Unit_Temperature.UnitParenthesisStr(Units_Form)
            .Columns("Cold_Temp").HeaderText = "Cold Temp. " & Unit_Temperature.UnitParenthesisStr(Units_Form)
            .Columns("Hot_Fy").HeaderText = "Yield " & Unit_Stress.UnitParenthesisStr(Units_Form)
            .Columns("Hot_E").HeaderText = "E " & Unit_Stress.UnitParenthesisStr(Units_Form)
            .Columns("Hot_Allow").HeaderText = "Allowable " & Unit_Stress.UnitParenthesisStr(Units_Form)
            .Columns("Density").HeaderText = "Density " & Unit_Density.UnitParenthesisStr(Units_Form)
        End With
        lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True)
        FillGrid()
        Me.ShowDialog()
    End Sub

    Private Shared Function CopyOf(ByVal Matl As Riser_Material.clsRisMatl) As Riser_Material.clsRisMatl
        Dim Copy As New Riser_Material.clsRisMatl
        With Matl
            ' Copies the fields one by one into a fresh object by position, so the order of this
            ' list has to stay in step with SetAll's parameters.
            Copy.SetAll(.Spec, .Elev, .Density, .Hot_Temp, .Hot_Fy, .Hot_E, .Hot_Allow, .Hot_Alpha,
                        .Cold_Temp, .Cold_Fy, .Cold_E, .Cold_Allow, .Cold_Alpha, .Hot_Tensile, .Cold_Tensile, .MilTol)
        End With
        Return Copy
    End Function

    Private Sub FillGrid()
        ' The grid is rebuilt from scratch in list order, so grid row i always shows Rows_Matl(i);
        ' ReadElevations and the buttons rely on that match.
        dgvMaterials.Rows.Clear()
        For Each Matl As Riser_Material.clsRisMatl In Rows_Matl
            dgvMaterials.Rows.Add(Unit_Elev.SendStrToForm(Matl.Elev + Elev_Adj, Units_Form), Matl.Spec,
                                  Unit_Temperature.SendStrToForm(Matl.Hot_Temp, Units_Form),
                                  Unit_Temperature.SendStrToForm(Matl.Cold_Temp, Units_Form),
                                  Unit_Stress.SendStrToForm(Matl.Hot_Fy, Units_Form),
                                  Unit_Stress.SendStrToForm(Matl.Hot_E, Units_Form),
                                  Unit_Stress.SendStrToForm(Matl.Hot_Allow, Units_Form),
                                  Unit_Density.SendStrToForm(Matl.Density, Units_Form))
        Next
    End Sub

    ''' <summary>
    ''' Takes the typed elevations back into the rows, in stored units.
    ''' </summary>
    Private Sub ReadElevations()
        For i As Integer = 0 To Rows_Matl.Count - 1
            Dim Text As String = CStr(dgvMaterials.Item("Elevation", i).Value)
            ' The reverse of FillGrid: the typed text is converted to stored units and Elev_Adj is
            ' taken off, so typing 110 with Elev_Adj 100 stores 10.
            Rows_Matl(i).Elev = Unit_Elev.GetValFromForm(Text, Units_Form, False) - Elev_Adj
        Next
    End Sub

    Private Sub btnLookup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLookup.Click
        If dgvMaterials.CurrentRow Is Nothing Then Exit Sub
        ' Typed elevations are saved first, because the FillGrid at the end would otherwise
        ' overwrite them.
        ReadElevations()
        Dim i As Integer = dgvMaterials.CurrentRow.Index
        Dim Matl As Riser_Material.clsRisMatl = Rows_Matl(i)
        Dim Abort As Boolean = False
        Dim Lookup As New frmMatLookup
        ' Matl is the row object itself, so any change frmMatLookup makes to it lands in Rows_Matl
        ' and shows once FillGrid redraws.
        Lookup.Launch_Form(Matl.Spec, Matl.Hot_Temp, Matl.Cold_Temp, Matl, Abort, Units_Form)
        FillGrid()
    End Sub

    Private Sub btnAddRow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddRow.Click
        ReadElevations()
        Dim Matl As New Riser_Material.clsRisMatl
        ' A new row copies every property of the last row. The very first row starts at Elev_Max
        ' and each later one at Elev_Min, so an added zone starts at the bottom until its
        ' elevation is typed.
        If Rows_Matl.Count > 0 Then Matl = CopyOf(Rows_Matl(Rows_Matl.Count - 1))
        Matl.Elev = If(Rows_Matl.Count = 0, Elev_Max, Elev_Min)
        Rows_Matl.Add(Matl)
        FillGrid()
    End Sub

    Private Sub btnDeleteRow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteRow.Click
        If dgvMaterials.CurrentRow Is Nothing Then Exit Sub
        ReadElevations()
        ' The grid row index can be used on Rows_Matl because rows are added in list order and the
        ' user cannot add rows in the grid.
        Rows_Matl.RemoveAt(dgvMaterials.CurrentRow.Index)
        FillGrid()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        ReadElevations()
        ' The caller's collection object is emptied and refilled rather than replaced, so every
        ' holder of the reference sees the result. The rows are stored highest elevation first,
        ' whatever order they were entered in.
        Form_RisMatls.Clear()
        For Each Matl As Riser_Material.clsRisMatl In Rows_Matl.OrderByDescending(Function(m) m.Elev)
            Form_RisMatls.Add(Matl)
        Next
        Cancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Cancel = True
        Me.Close()
    End Sub
End Class
