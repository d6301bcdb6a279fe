' Lets the user pick materials from a custom material XML file and merge them into the master
' material XML in the application data folder. LaunchForm loads the file into a DataSet, binds its
' non-database MaterialSpecification rows to the material grid, prepares an empty details table
' and then shows the form modally, so ReadDataOfCustomMaterialXML must run before the grids are
' used. Ticking a material's checkbox commits at once and refills the details grid with that
' material's MaterialData rows. The last ticked or clicked ID is kept in a shared field that the
' details handlers also read. The add button copies each ticked material, with its MaterialData
' and ColdTemp rows, into the master DataSet under fresh IDs, skips names already present,
' rewrites the master file and closes the form when the last processed material was imported.
Imports System.ComponentModel
Public Class frmImport
    ''' <summary>
    ''' btnAddData_Click overwrites this with MasterFilePath before it reads or writes anything, so
    ''' the shown code never opens the file beside the application.
    ''' </summary>
    Dim MaterialFilePath As String = IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "Material.xml")
    ''' <summary>
    ''' Holds the imported file; its tables MaterialSpecification, MaterialData and ColdTemp are
    ''' read by name throughout, so the XML must produce all three.
    ''' </summary>
    Dim dsCustomXMLdata As New DataSet
    ''' <summary>
    ''' Reloaded from the master file on each add click, extended with the imported rows, then
    ''' written back whole.
    ''' </summary>
    Dim dsDataBaseXML As New DataSet
    ''' <summary>
    ''' Its columns are created once by GenerateMaterialDetailsTbl; its rows are copies of
    ''' MaterialData, and the details grid shows only those passing its DefaultView filter.
    ''' </summary>
    Dim dtMaterialDetails As New DataTable
    Dim dtMaterial As New DataTable
    Dim dtColdTemp As New DataTable
    ''' <summary>
    ''' ID of the material last clicked or toggled; the details handler filters ColdTemp by it and
    ''' unticking removes detail rows by it.
    ''' </summary>
    Dim MaterialSpecificationId As Double = 0
    ''' <summary>
    ''' Created on Load only while IsDataChanged is False, and read by the add handler only in that
    ''' same case.
    ''' </summary>
    Dim _ControlTracker As FormControlTracker
    Private Shared AppDataFolderName As String
    ''' <summary>
    ''' Comma-separated list of ticked IDs, rebuilt on each checkbox change, e.g. "3,5".
    ''' </summary>
    Dim M_ID As String

    ''' <summary>
    ''' Loading comes before ShowDialog so both grids are bound before the form appears; ShowDialog
    ''' blocks until the form closes.
    ''' </summary>
    Public Sub LaunchForm(ByVal Path As String)
        ReadDataOfCustomMaterialXML(Path)
        Me.ShowDialog()
    End Sub

    Public Sub ReadDataOfCustomMaterialXML(ByVal PATH As String)
        Try
            ' A fresh DataSet on each call drops any earlier file's tables, since ReadXml into an
            ' existing set would add to them.
            dsCustomXMLdata = New DataSet
            dsCustomXMLdata.ReadXml(PATH)
            dsCustomXMLdata.Tables("MaterialSpecification").DefaultView.RowFilter = Nothing
            ' The concatenation yields "ValretroDatabase =False", so only materials not flagged as
            ' database materials are listed.
            dsCustomXMLdata.Tables("MaterialSpecification").DefaultView.RowFilter = "ValretroDatabase =" & False
            ' Order matters: the material grid is bound first, then the details table gets its
            ' columns, and only then is the details grid bound to that table's view.
            Bind_dgvMaterial()
            GenerateMaterialDetailsTbl()
            Bind_dgvMaterialProperties()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Bind_dgvMaterial()
        Try
            dgvMaterial.AutoGenerateColumns = False
            ' With AutoGenerateColumns off only the designer's columns appear; binding the
            ' DataTable goes through its DefaultView, so the filter set before this call decides
            ' which rows show.
            dtMaterial = dsCustomXMLdata.Tables("MaterialSpecification")
            dgvMaterial.DataSource = dtMaterial
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Bind_dgvMaterialProperties()
        Try
            dgvMaterialDetails.AutoGenerateColumns = False
            ' Binding the view rather than the table lets handlers narrow the grid by changing
            ' DefaultView.RowFilter and calling this again.
            dgvMaterialDetails.DataSource = dtMaterialDetails.DefaultView
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub GenerateMaterialDetailsTbl()
        Try
            ' The table is a field that outlives repeated loads, and adding an existing column
            ' name again would throw a DuplicateNameException.
            If dtMaterialDetails.Columns.Count = 0 Then
                dtMaterialDetails.Columns.Add("MaterialSpecification_Id", Type.GetType("System.Double"))
                dtMaterialDetails.Columns.Add("Temperature", Type.GetType("System.Double"))
                dtMaterialDetails.Columns.Add("ModulusOfElasticity", Type.GetType("System.Double"))
                dtMaterialDetails.Columns.Add("YieldStress", Type.GetType("System.Double"))
                dtMaterialDetails.Columns.Add("Alpha", Type.GetType("System.Double"))
                dtMaterialDetails.Columns.Add("Tensile", Type.GetType("System.Double"))
                dtMaterialDetails.Columns.Add("Allow", Type.GetType("System.Double"))
                dtMaterialDetails.Columns.Add("thickness", Type.GetType("System.Double"))
                dtMaterialDetails.Columns.Add("coldtemperature", Type.GetType("System.Double"))
                dtMaterialDetails.AcceptChanges()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub dgvMaterial_SelectionChanged(sender As Object, e As EventArgs)
        Dim row As DataGridViewRow
        If dgvMaterial.SelectedCells.Count > 0 Then
            Dim Index As Integer = dgvMaterial.SelectedCells(0).RowIndex
            row = dgvMaterial.Rows(Index)
            Dim Material_Specification_ID As String = Convert.ToString(row.Cells("MaterialSpecification_Id").Value)
        End If
    End Sub

    ''' <summary>
    ''' Copies every MaterialData row into the details table with thickness and cold temperature set
    ''' to 0, then ticks each material-grid row sharing the clicked row's ID and narrows the details
    ''' view to that ID. Values must be numeric text; a blank one raises a FormatException, which is
    ''' shown through frmCustomMessage.
    ''' </summary>
    Private Sub dgvMaterial_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
        Dim row As DataGridViewRow
        Dim Rowindex As Integer = e.RowIndex
        Dim Colindex As Integer = e.ColumnIndex
        row = dgvMaterial.Rows(e.RowIndex)
        Try
            For K = 0 To dsCustomXMLdata.Tables("MaterialData").Rows.Count - 1
                Dim newrow As DataRow = dtMaterialDetails.NewRow
                newrow("MaterialSpecification_Id") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("MaterialSpecification_Id").ToString)
                newrow("Temperature") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("Temperature").ToString)
                newrow("ModulusOfElasticity") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("ModulusOfElasticity").ToString)
                newrow("YieldStress") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("YieldStress").ToString)
                newrow("Alpha") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("Alpha").ToString)
                newrow("Tensile") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("Tensile").ToString)
                newrow("Allow") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("Allow").ToString)
                newrow("thickness") = Convert.ToDouble(0)
                newrow("coldtemperature") = Convert.ToDouble(0)
                dtMaterialDetails.Rows.Add(newrow)
            Next
            For Each Row1 As DataGridViewRow In dgvMaterial.Rows
                ' Cell values are compared with loose typing, so equal IDs match; for ID 4 the
                ' view filter becomes "MaterialSpecification_Id = 4".
                If Row1.Cells("MaterialSpecification_Id").Value = row.Cells("MaterialSpecification_Id").Value Then
                    MaterialSpecificationId = Row1.Cells("MaterialSpecification_Id").Value
                    Row1.Cells("SelectMaterial").Value = True
                    dtMaterialDetails.DefaultView.RowFilter = "MaterialSpecification_Id = " & MaterialSpecificationId
                    Bind_dgvMaterialProperties()
                End If
            Next
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' CommitEdit pushes a checkbox's new value into the cell at once, so CellValueChanged fires on
    ''' the click itself instead of waiting until focus leaves the cell.
    ''' </summary>
    Private Sub dgvMaterial_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvMaterial.CurrentCellDirtyStateChanged
        ' This fixes the one-click issue
        Try
            If dgvMaterial.IsCurrentCellDirty Then
                dgvMaterial.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Reacts only to the SelectMaterial checkbox column: ticking rebuilds the details table from
    ''' all MaterialData rows and filters it to every ticked ID; unticking removes that material's
    ''' rows from the details grid.
    ''' </summary>
    Private Sub dgvMaterial_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMaterial.CellValueChanged
        Try
            ' Reset on each change so the list holds only the rows ticked now.
            M_ID = ""
            If dgvMaterial.Columns(e.ColumnIndex).Name = "SelectMaterial" Then
                ' Stored before the ticked test so the unticked branch can remove rows by it.
                MaterialSpecificationId = dgvMaterial.Rows(e.RowIndex).Cells("MaterialSpecification_Id").Value
                If dgvMaterial.Rows(e.RowIndex).Cells("SelectMaterial").Value = True Then
                    ' The details table is rebuilt from scratch on every tick, so rows from
                    ' earlier loads do not pile up.
                    dtMaterialDetails.Rows.Clear()
                    For Each r In dgvMaterial.Rows
                        If r.Cells("SelectMaterial").Value = True Then
                            M_ID = M_ID + r.Cells("MaterialSpecification_Id").Value.ToString() + ","
                        End If
                    Next
                    ' Drops the trailing comma, e.g. "3,5," becomes "3,5". The changed row is
                    ' ticked in this branch, so at least one ID is present and the string is not
                    ' empty here.
                    M_ID = M_ID.Substring(0, M_ID.Length - 1)

                    Dim Rowindex As Integer = e.RowIndex
                    Dim Colindex As Integer = e.ColumnIndex
                    Dim row = dgvMaterial.Rows(e.RowIndex)

                    For K = 0 To dsCustomXMLdata.Tables("MaterialData").Rows.Count - 1
                        Dim newrow As DataRow = dtMaterialDetails.NewRow
                        newrow("MaterialSpecification_Id") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("MaterialSpecification_Id").ToString)
                        newrow("Temperature") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("Temperature").ToString)
                        newrow("ModulusOfElasticity") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("ModulusOfElasticity").ToString)
                        newrow("YieldStress") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("YieldStress").ToString)
                        newrow("Alpha") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("Alpha").ToString)
                        newrow("Tensile") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("Tensile").ToString)
                        newrow("Allow") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").Rows(K).Item("Allow").ToString)
                        newrow("thickness") = Convert.ToDouble(0)
                        newrow("coldtemperature") = Convert.ToDouble(0)
                        dtMaterialDetails.Rows.Add(newrow)
                    Next
                    ' Example: with 3 and 5 ticked the filter is "MaterialSpecification_Id
                    ' IN(3,5)", showing the rows of both materials.
                    dtMaterialDetails.DefaultView.RowFilter = "MaterialSpecification_Id IN(" & M_ID & ")"
                    Bind_dgvMaterialProperties()
                Else
                    ' Walks backwards because removing a row shifts later indices; a forward loop
                    ' would skip the row after each one removed. Rows are matched on the grid's
                    ' MS_Id column against the unticked ID.
                    For i As Integer = dgvMaterialDetails.Rows.Count - 1 To 0 Step -1
                        Dim r As DataGridViewRow = dgvMaterialDetails.Rows(i)
                        If r.Cells("MS_Id").Value = MaterialSpecificationId Then
                            dgvMaterialDetails.Rows.Remove(r)
                        End If
                    Next
                End If

            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvMaterialDetails_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) _
                    Handles dgvMaterialDetails.CurrentCellDirtyStateChanged
        ' This fixes the one-click issue
        Try
            If dgvMaterialDetails.IsCurrentCellDirty Then
                dgvMaterialDetails.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvMaterialDetails_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) _
                    Handles dgvMaterialDetails.CellValueChanged
        Try
            ' RowIndex -1 is the header row, which has no data row behind it.
            If Not e.RowIndex = -1 Then
                Dim Rowindex As Integer = e.RowIndex
                Dim Colindex As Integer = e.ColumnIndex
                Dim row = dgvMaterialDetails.Rows(e.RowIndex)
                ' Only edits in the Thickness column lead to an update. Blank ColdTemp fields
                ' count as 0, and the resulting pair is written into every row of the details
                ' table, not only the edited one, before the grid is rebound.
                dtColdTemp = dsCustomXMLdata.Tables("ColdTemp")
                dtColdTemp.DefaultView.RowFilter = "MaterialSpecification_Id = " & MaterialSpecificationId
                Dim coldtemp As DataRow = dtColdTemp.Rows(0)
                Dim thicknessValue As Double
                If dgvMaterialDetails.Columns(e.ColumnIndex).Name = "Thickness" Then
                    If coldtemp.Item("Thickness").ToString.Equals(String.Empty) Then
                        thicknessValue = 0
                    Else
                        thicknessValue = Convert.ToDouble(coldtemp.Item("Thickness").ToString)
                    End If
                    Dim temp As Double
                    If coldtemp.Item("Temperature").ToString.Equals(String.Empty) Then
                        temp = 0
                    Else
                        temp = Convert.ToDouble(coldtemp.Item("Temperature").ToString)
                    End If
                    For Each row1 As DataRow In dtMaterialDetails.Rows
                        row1("Thickness") = thicknessValue
                        row1("ColdTemperature") = temp
                    Next
                    Bind_dgvMaterialProperties()
                End If

            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Merges every ticked material into the master file under a new ID, copying its MaterialData
    ''' and ColdTemp children, and reports the outcome per material in one message box.
    ''' </summary>
    Private Sub btnAddData_Click(sender As Object, e As EventArgs) Handles btnAddData.Click
        Try
            Dim ImportFlag As Boolean = False
            Dim NewMaterialSpecificationId As Integer
            Dim Message As String
            Dim Count1 As Integer
            Dim Count As Integer
            ' A missing master file aborts before anything is read or written.
            If IO.File.Exists(MasterFilePath) Then
                MaterialFilePath = MasterFilePath
            Else
                MessageBox.Show("File Not found " & MasterFilePath, ValretroProjectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            dsDataBaseXML = New DataSet
            dsDataBaseXML.ReadXml(MaterialFilePath)
            Message = ""
            For Each row As DataGridViewRow In dgvMaterial.Rows
                Dim Value As Boolean = Convert.ToBoolean(row.Cells("SelectMaterial").Value)
                If Value Then
                    ' The new ID is the largest existing ID plus one, e.g. IDs up to 7 give 8. It
                    ' is recomputed for each ticked row after the previous one was added, so a
                    ' second import in the same click gets 9.
                    NewMaterialSpecificationId = 1 + dsDataBaseXML.Tables("MaterialSpecification").Compute("Max(MaterialSpecification_Id)", "")
                    ' Duplicate check by name: quotes are doubled so a name like A'B becomes
                    ' 'A''B' inside the filter expression. A non-empty view means the name already
                    ' exists and the material is skipped.
                    dsDataBaseXML.Tables("MaterialSpecification").DefaultView.RowFilter = " MaterialValue = '" & Convert.ToString(row.Cells("MaterialValue").Value).Replace("'", "''") & "'"
                    If dsDataBaseXML.Tables("MaterialSpecification").DefaultView.Count = 0 Then
                        Dim newrow As DataRow = dsDataBaseXML.Tables("MaterialSpecification").NewRow
                        newrow("MaterialSpecification_Id") = NewMaterialSpecificationId
                        newrow("ProductForm") = row.Cells("ProductForm").Value
                        newrow("MaterialValue") = row.Cells("MaterialValue").Value
                        ' Imported materials are flagged as non-database, which matches the filter
                        ' applied when a custom file is read.
                        newrow("ValretroDatabase") = False
                        newrow("Curve") = row.Cells("Curve").Value
                        newrow("Density") = row.Cells("Density").Value
                        newrow("HighestTemperature") = row.Cells("HighestTemperature").Value
                        newrow("MillTolerance") = row.Cells("MillTolerance").Value
                        newrow("Notes") = row.Cells("Notes").Value
                        newrow("UserSelection") = row.Cells("Curve").Value
                        dsDataBaseXML.Tables("MaterialSpecification").Rows.Add(newrow)
                        dsDataBaseXML.Tables("MaterialSpecification").AcceptChanges()

                        ' Child rows are found by the material's ID in the custom file but written
                        ' under the new ID, which ties them to the new parent row in the master
                        ' file.
                        dsCustomXMLdata.Tables("MaterialData").DefaultView.RowFilter = "MaterialSpecification_Id = " & Convert.ToDouble(row.Cells("MaterialSpecification_Id").Value)

                        For Count = 0 To dsCustomXMLdata.Tables("MaterialData").DefaultView.Count - 1
                            Dim newrow1 As DataRow = dsDataBaseXML.Tables("MaterialData").NewRow
                            newrow1("MaterialSpecification_Id") = NewMaterialSpecificationId
                            newrow1("Temperature") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").DefaultView(Count).Item("Temperature").ToString)
                            newrow1("ModulusOfElasticity") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").DefaultView(Count).Item("ModulusOfElasticity").ToString)
                            newrow1("YieldStress") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").DefaultView(Count).Item("YieldStress").ToString)
                            newrow1("Alpha") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").DefaultView(Count).Item("Alpha").ToString)
                            newrow1("Tensile") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").DefaultView(Count).Item("Tensile").ToString)
                            newrow1("Allow") = Convert.ToDouble(dsCustomXMLdata.Tables("MaterialData").DefaultView(Count).Item("Allow").ToString)
                            dsDataBaseXML.Tables("MaterialData").Rows.Add(newrow1)
                            dsDataBaseXML.Tables("MaterialData").AcceptChanges()
                        Next

                        dsCustomXMLdata.Tables("ColdTemp").DefaultView.RowFilter = "MaterialSpecification_Id = " & Convert.ToDouble(row.Cells("MaterialSpecification_Id").Value)

                        For Count1 = 0 To dsCustomXMLdata.Tables("ColdTemp").DefaultView.Count - 1
                            Dim newrow3 As DataRow = dsDataBaseXML.Tables("ColdTemp").NewRow
                            newrow3("MaterialSpecification_Id") = NewMaterialSpecificationId
                            ' A blank thickness or cold temperature is stored as 0.
                            newrow3("Thickness") = If(dsCustomXMLdata.Tables("ColdTemp").DefaultView(Count1).Item("Thickness").ToString.Equals(String.Empty), 0, Convert.ToDouble(dsCustomXMLdata.Tables("ColdTemp").DefaultView(Count1).Item("Thickness").ToString))
                            newrow3("ColdTemperature") = If(dsCustomXMLdata.Tables("ColdTemp").DefaultView(Count1).Item("ColdTemperature").ToString.Equals(String.Empty), 0, Convert.ToDouble(dsCustomXMLdata.Tables("ColdTemp").DefaultView(Count1).Item("ColdTemperature").ToString))
                            dsDataBaseXML.Tables("ColdTemp").Rows.Add(newrow3)
                            dsDataBaseXML.Tables("ColdTemp").AcceptChanges()
                        Next

                        ' One message line is added per ticked material, and each later addition
                        ' also puts a line break before the text gathered so far. ImportFlag is
                        ' overwritten for every ticked material, so it ends up reflecting only the
                        ' last one processed.
                        If Message.Equals(String.Empty) Then
                            Message = "Material Specification '" & row.Cells("MaterialValue").Value & "' imported successfully"
                            ImportFlag = True
                        Else
                            Message = vbNewLine + Message + vbNewLine + "Material Specification '" & row.Cells("MaterialValue").Value & "' imported successfully"
                            ImportFlag = True
                        End If

                    Else
                        If Message.Equals(String.Empty) Then
                            Message = "Material Specification '" & row.Cells("MaterialValue").Value & "' already Exist. Please change the Material name in order to import the Material."
                            ImportFlag = False
                        Else
                            Message = vbNewLine + Message + vbNewLine + "Material Specification '" & row.Cells("MaterialValue").Value & "' already Exist. Please change the Material name in order to import the Material."
                            ImportFlag = False
                        End If

                    End If
                End If
            Next
            ' Clears the name filter left by the loop; WriteXml writes every table row regardless
            ' of any view filter.
            dsDataBaseXML.Tables("MaterialSpecification").DefaultView.RowFilter = Nothing
            ' The file is rewritten even when every ticked material was skipped as a duplicate.
            dsDataBaseXML.WriteXml(MaterialFilePath)
            If Not Message.Equals(String.Empty) Then
                MessageBox.Show(Message, "Material Specification Import", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' This only ever raises IsDataChanged, never clears it, and it reads the tracker only
            ' in the case where Load created it.
            If IsDataChanged = False Then
                If _ControlTracker.IsDirty = True Then
                    IsDataChanged = True
                End If
            End If
            If ImportFlag = True Then
                ' Close alone does not dispose a form shown with ShowDialog, hence the explicit
                ' Dispose. When the last material was skipped the form stays open so the user can
                ' rename it.
                Me.Close()
                Me.Dispose()
            Else
                Exit Sub
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Discards the selection without touching either file; Dispose is needed for the same
    ''' modal-form reason as after an import.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The tracker records the controls as clean right after loading, so its later IsDirty
            ' reflects only the user's edits. If IsDataChanged is already True, no tracker is
            ' created.
            If False = IsDataChanged Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The folder name lives in a shared field, so once the default is assigned every later call
    ''' and every instance uses it.
    ''' </summary>
    Public Shared ReadOnly Property DirectoryPath As String
        Get
            ' Without a configured name the folder defaults to ValretroMaterial inside the user's
            ' application data folder.
            If String.IsNullOrEmpty(AppDataFolderName) OrElse AppDataFolderName Is Nothing Then
                AppDataFolderName = "ValretroMaterial"
            End If
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), AppDataFolderName)
        End Get
    End Property

    Public Shared ReadOnly Property AssemblyDirectory As String
        Get
            ' CodeBase is a file URI. UriBuilder exposes its path still percent-escaped,
            ' UnescapeDataString restores characters such as spaces, and GetDirectoryName drops
            ' the assembly's file name.
            Dim codeBase As String = Reflection.Assembly.GetExecutingAssembly().CodeBase
            Dim uriInfo As UriBuilder = New UriBuilder(codeBase)
            Dim localPath As String = Uri.UnescapeDataString(uriInfo.Path)
            Return IO.Path.GetDirectoryName(localPath)
        End Get
    End Property

    Public Shared ReadOnly Property ExecutableFolderPath As String
        Get
            ' Same value as AssemblyDirectory, under a second name.
            Return AssemblyDirectory
        End Get
    End Property

    Public Shared ReadOnly Property MasterFilePath As String
        Get
            ' Recomputed on every access, giving Material.xml inside DirectoryPath;
            ' btnAddData_Click checks that this file exists before using it.
            Return IO.Path.Combine(DirectoryPath, "Material.xml")
        End Get
    End Property
End Class
