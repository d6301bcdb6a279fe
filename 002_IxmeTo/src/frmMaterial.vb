' Lets a user browse, edit, save, delete, import and export material specifications kept in XML,
' with material properties over temperature and minimum cold temperatures by thickness. At load,
' SyncMaterials makes sure a per-user copy of Material.xml and MasterConfig.xml exists under the
' application-data folder and, when the shipped Material.xml has a different timestamp, rebuilds
' the user copy from it while keeping custom records. ReadMaterialPropertiesXMLData then loads the
' user copies into dsXML and dsMasterConfig, and dt_Bind_CbMaterialSpecifiction feeds the
' specification combo. Choosing a specification filters the MaterialData and ColdTemp tables by
' MaterialSpecification_Id to fill the grids. Stored values are always in ENGLISH units;
' ConvertValuesAsPerUnit converts the display from Unit_Last to Unit, and SaveToDatabase converts
' back before writing.
Imports System.Text.RegularExpressions
Imports System.IO
Imports MecaLibrary
Imports System.Reflection
Imports System.Xml

Public Class frmMaterial
#Region "Global Variable Declaration"
    ''' <summary>
    ''' Folder picked in btnExport_Click; the export file is written into it as
    ''' CustomMaterialDetails.xml.
    ''' </summary>
    Dim export_File_Path As String
    ''' <summary>
    ''' Result of the last export, as returned by GetCustomMaterialProperties.
    ''' </summary>
    Dim Status As Boolean
    ''' <summary>
    ''' Unit system the displayed values are currently in before a conversion; an empty string makes
    ''' ConvertValuesAsPerUnit do nothing, which is how the load step avoids converting values that
    ''' are already in ENGLISH.
    ''' </summary>
    Dim Unit_Last As String = ""
    ''' <summary>
    ''' Unit system the user wants to see; every value read from or written to dsXML is in ENGLISH,
    ''' so this only drives display and the conversion back on save.
    ''' </summary>
    Dim Unit As String = "ENGLISH"
    ''' <summary>
    ''' Held False while cbMaterialSpecification is being rebound, so the SelectedValueChanged and
    ''' TextChanged events raised by changing its DataSource do not load details or regenerate the
    ''' curve table for a half-bound list.
    ''' </summary>
    Dim FlagCbMaterialSpecifiction As Boolean
    ''' <summary>
    ''' Whole contents of the user's Material.xml: tables MaterialSpecification, MaterialData and
    ''' ColdTemp, linked by MaterialSpecification_Id; replaced by each call to
    ''' ReadMaterialPropertiesXMLData.
    ''' </summary>
    Dim dsXML As New DataSet
    ''' <summary>
    ''' Holds the cold-temperature table generated from a curve; recreated on every call to
    ''' dgvColdTempLimit_Populate_UCS66.
    ''' </summary>
    Dim dsColdTemp As DataSet
    Dim dtColdTemp As DataTable
    ''' <summary>
    ''' Separate copy of the MaterialSpecification table used as the combo's data source, so the
    ''' combo's filter and sort never change the default view of dsXML; SaveToDatabase and
    ''' DeleteRecord keep it in step with dsXML by hand.
    ''' </summary>
    Dim dt_Bind_CbMaterialSpecifiction As DataTable
    ''' <summary>
    ''' Built by GetCustomMaterialProperties with the same schema as dsXML but holding only custom
    ''' specifications and their child rows.
    ''' </summary>
    Dim dsCustom As New DataSet
    ''' <summary>
    ''' Lookup lists for product forms, database types and curves, read from the user's
    ''' MasterConfig.xml; SaveToDatabase may add a product form and writes it back.
    ''' </summary>
    Dim dsMasterConfig As New DataSet
    Dim ObjFrmImport As New frmImport
    ''' <summary>
    ''' Values passed to the constructor; only the id is used, to preselect a specification once the
    ''' combos are bound in the Load handler.
    ''' </summary>
    Dim MaterialSpecificationId As String
    Dim MaterialSpecificationName As String
    ''' <summary>
    ''' Id of the specification being saved; either the next free id for a new entry or the id of
    ''' the selected one.
    ''' </summary>
    Dim New_MaterialSpecification_ID As Integer
    Dim CustomeFilePath As String
    ''' <summary>
    ''' Shipped copies beside the executable; the user copies under the application-data folder have
    ''' the same file names.
    ''' </summary>
    Dim MecaMaterialFilePath As String = Path.Combine(ExecutableFolderPath, "Material.xml")
    Dim MasterConfigFilePath As String = Path.Combine(ExecutableFolderPath, "MasterConfig.xml")
    ''' <summary>
    ''' Text of the product form last committed in cbMaterialForm.
    ''' </summary>
    Dim MaterialFormName As String = "All"
    ''' <summary>
    ''' "Meca" or "Custom" once a specification is selected, taken from its MecaDatabase flag;
    ''' btnDelete_Click uses it to decide whether a password is needed, and the starting value "All"
    ''' makes a delete do nothing.
    ''' </summary>
    Dim DatabaseTypeName As String = "All"
#End Region

#Region "frmMaterial Method"
    ''' <summary>
    ''' Opens the form with a specification to preselect; the id is applied in frmMaterial_Load
    ''' after BindAllComboBox, because setting SelectedValue before the combo is bound would select
    ''' nothing.
    ''' </summary>
    Public Sub New(ByVal MaterialSpecificationName As String, ByVal MaterialSpecificationId As String)
        InitializeComponent()
        Me.MaterialSpecificationId = MaterialSpecificationId
        Me.MaterialSpecificationName = MaterialSpecificationName
    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Empties the detail fields and the property grid while keeping the combo selections. Setting
    ''' cbCurves to index 0 needs the curve combo to be bound with at least one item, otherwise it
    ''' throws.
    ''' </summary>
    Private Sub ClearMaterialDetails()
        Try
            dgvMaterialProperties.DataSource = Nothing
            dgvMaterialProperties.Refresh()
            txtHighTemp.Text = ""
            txtMaterialDensity.Text = ""
            txtMillTolerance.Text = ""
            txtSourceOfData.Text = ""
            cbCurves.SelectedIndex = 0
        Catch ex As Exception
            ' Rethrows so the calling event handler's catch shows the error through
            ' frmCustomMessage; every private helper here follows this pattern.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Returns the whole form to its starting state. Clearing the specification selection raises
    ''' SelectedValueChanged, which resets the row filters, and checking rdENGLISH raises its
    ''' CheckedChanged handler, which converts the now empty fields back to ENGLISH when METRIC was
    ''' shown.
    ''' </summary>
    Private Sub ClearForm()
        Try
            cbMaterialForm.SelectedIndex = 0
            cbMaterialSpecification.SelectedIndex = -1
            cbMaterialSpecification.Text = "Select Material Specification"
            dgvMaterialProperties.DataSource = Nothing
            dgvMaterialProperties.Refresh()
            ' Rows.Clear after removing the DataSource drops any rows the grid still holds
            ' unbound.
            dgvMaterialProperties.Rows.Clear()
            txtHighTemp.Text = ""
            txtMaterialDensity.Text = ""
            txtMillTolerance.Text = ""
            txtSourceOfData.Text = ""
            cbCurves.SelectedIndex = 0
            chkModifyMaterialProperties.Checked = False
            rdENGLISH.Checked = True
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Data must be read before any combo is bound, since each binder uses dsXML, dsMasterConfig or
    ''' dt_Bind_CbMaterialSpecifiction. BindcbMaterialSpecification runs before BindcbDatabaseType,
    ''' so on first load the database-type combo has no selection and the specification list is
    ''' filtered only by product form.
    ''' </summary>
    Private Sub BindAllComboBox()
        Try
            ReadMaterialPropertiesXMLData()
            BindCbProductForm()
            BindcbMaterialSpecification()
            BindcbDatabaseType()
            BindCbCurves()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Loads the user copies of Material.xml and MasterConfig.xml. Each shipped file in the
    ''' executable folder is read first and then replaced by the user copy, so the shipped
    ''' Material.xml must exist for anything to load, and the shipped MasterConfig.xml is read
    ''' without an existence check. A missing file shows a message and asks the form to close, but
    ''' this method then returns normally to its caller.
    ''' </summary>
    Private Sub ReadMaterialPropertiesXMLData()
        Try
            If File.Exists(MecaMaterialFilePath) Then
                dsXML = New DataSet
                dsXML.ReadXml(MecaMaterialFilePath)

                If File.Exists(MaterialFilePath) Then
                    dsXML = New DataSet
                    dsXML.ReadXml(MaterialFilePath)
                    ' Copy, not a reference, so that filters and sorts on the combo source leave
                    ' dsXML untouched.
                    dt_Bind_CbMaterialSpecifiction = dsXML.Tables("MaterialSpecification").Copy()
                Else
                    MessageBox.Show(MaterialFilePath + " File Does Not Exist", "File Not Found")
                    Me.Close()
                End If

                dsMasterConfig = New DataSet
                dsMasterConfig.ReadXml(MasterConfigFilePath)
                If File.Exists(MatlConfigFilePath) Then
                    dsMasterConfig = New DataSet
                    dsMasterConfig.ReadXml(MatlConfigFilePath)
                Else
                    MessageBox.Show(MatlConfigFilePath + " File Does Not Exist", "File Not Found")
                    Me.Close()
                End If
            Else
                MessageBox.Show(MecaMaterialFilePath + " File Does Not Exist", "File Not Found")
                Me.Close()

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The combo shows the Value column of the ProductForm table; the text "All" is treated
    ''' elsewhere as no product-form filter.
    ''' </summary>
    Private Sub BindCbProductForm()
        Try
            cbMaterialForm.DataSource = dsMasterConfig.Tables("ProductForm")
            cbMaterialForm.DisplayMember = "Value"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Index 1 of this list stands for shipped (MecaDatabase True) entries and index 2 for custom
    ''' ones in BindcbMaterialSpecification; any other index applies no database filter, and
    ''' cbDatabaseType_DrawItem colours index 2 to match custom entries.
    ''' </summary>
    Private Sub BindcbDatabaseType()
        Try
            cbDatabaseType.DataSource = dsMasterConfig.Tables("Database")
            cbDatabaseType.DisplayMember = "Type"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the specification list from the current product-form and database-type choices.
    ''' With form "Plate" and database index 2 the filter becomes "ProductForm = 'Plate' AND
    ''' MecaDatabase = False"; with "All" and index 0 no filter is set and every specification is
    ''' listed.
    ''' </summary>
    Private Sub BindcbMaterialSpecification()
        Try
            ' Clearing first means the no-filter case, where none of the branches below runs,
            ' really shows all rows.
            dt_Bind_CbMaterialSpecifiction.DefaultView.RowFilter = Nothing
            Dim strFilter As String = "All"
            If Not cbMaterialForm.SelectedItem Is Nothing AndAlso Not cbMaterialForm.SelectedIndex < 0 Then
                strFilter = cbMaterialForm.Text
            End If
            ' Concatenating this Boolean into the filter string yields "True" or "False". A
            ' database index other than 1 or 2 leaves it True.
            Dim Strusertype As Boolean = True
            If Not cbDatabaseType.SelectedItem Is Nothing AndAlso Not cbDatabaseType.SelectedIndex < 0 Then
                If (cbDatabaseType.SelectedIndex = 1) Then
                    Strusertype = True
                ElseIf (cbDatabaseType.SelectedIndex = 2) Then
                    Strusertype = False
                End If
            End If
            If strFilter <> "All" AndAlso cbDatabaseType.SelectedIndex > 0 Then
                ' Single quotes in the form name are doubled so the filter expression stays valid,
                ' e.g. O'Neil becomes 'O''Neil'.
                dt_Bind_CbMaterialSpecifiction.DefaultView.RowFilter = "ProductForm = '" + strFilter.Replace("'", "''") + "' AND MecaDatabase = " & Strusertype
            ElseIf strFilter = "All" AndAlso cbDatabaseType.SelectedIndex > 0 Then
                dt_Bind_CbMaterialSpecifiction.DefaultView.RowFilter = "MecaDatabase = " & Strusertype
            ElseIf strFilter <> "All" AndAlso cbDatabaseType.SelectedIndex <= 0 Then
                dt_Bind_CbMaterialSpecifiction.DefaultView.RowFilter = "ProductForm = '" + strFilter.Replace("'", "''") + "'"
            End If

            ' Detaching the source and dropping the flag before rebinding keeps the
            ' selection-change events from loading details while the list is being replaced.
            cbMaterialSpecification.DataSource = Nothing
            FlagCbMaterialSpecifiction = False
            dt_Bind_CbMaterialSpecifiction.DefaultView.Sort = "MaterialValue ASC"
            cbMaterialSpecification.DataSource = dt_Bind_CbMaterialSpecifiction.DefaultView
            cbMaterialSpecification.DisplayMember = "MaterialValue"
            cbMaterialSpecification.ValueMember = "MaterialSpecification_Id"
            ' No item is preselected; the placeholder text is what SaveToDatabase and
            ' cbCurves_SelectedIndexChanged test for to mean nothing chosen.
            cbMaterialSpecification.SelectedIndex = -1
            cbMaterialSpecification.Text = "Select Material Specification"
            FlagCbMaterialSpecifiction = True

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Fills the property grid from the MaterialData view, which the caller has already filtered to
    ''' one specification. The rows are copied into an empty clone whose columns are all Double, so
    ''' the grid sorts and edits numerically; every value in every column, id columns included, must
    ''' convert to Double or the add throws.
    ''' </summary>
    Private Sub Bind_dgvMaterialData()
        Try
            Dim dt_MaterialData, dtClone As DataTable
            dt_MaterialData = dsXML.Tables("MaterialData").DefaultView.ToTable
            dtClone = dt_MaterialData.Clone
            For Each col As DataColumn In dtClone.Columns
                ' Column types can only be changed here because the clone has no rows yet.
                col.DataType = GetType(System.Double)
            Next
            For Each row As DataRow In dt_MaterialData.Rows
                dtClone.Rows.Add(row.ItemArray)
            Next
            dgvMaterialProperties.DataSource = dtClone
            dgvMaterialProperties.AutoGenerateColumns = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Binds the stored cold-temperature rows of the filtered view as they were read, without
    ''' changing column types.
    ''' </summary>
    Private Sub Bind_dgvColdTempLimit()
        Try
            dgvColdTempLimit.DataSource = dsXML.Tables("ColdTemp").DefaultView.ToTable()
            dgvColdTempLimit.AutoGenerateColumns = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Lists the curves from MasterConfig; Fig_UCS66 recognises the names A, B, C, D and SS, and
    ''' any other name gives zero.
    ''' </summary>
    Private Sub BindCbCurves()
        Try
            cbCurves.DataSource = dsMasterConfig.Tables("Curve").DefaultView()
            cbCurves.DisplayMember = "Value"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Loads everything shown for the selected specification: child rows for both grids, the detail
    ''' text boxes, the curve and the cold-temperature mode. It does nothing while
    ''' FlagCbMaterialSpecifiction is False, and with no valid selection it clears all three view
    ''' filters and the details.
    ''' </summary>
    Private Sub FilterMaterialDataByMaterialSpecifiction()
        Try
            If FlagCbMaterialSpecifiction Then
                If Not cbMaterialSpecification.SelectedItem Is Nothing AndAlso Not cbMaterialSpecification.SelectedIndex < 0 Then
                    ClearMaterialDetails()
                    ' Column 1 of the specification row is read as the MecaDatabase flag, so this
                    ' depends on the column order in the XML; "True" in any case gives "Meca",
                    ' anything else gives "Custom".
                    DatabaseTypeName = If(cbMaterialSpecification.SelectedItem.Row(1).ToString().ToLower().Equals("True".ToLower()) = True, "Meca", "Custom")
                    dsXML.Tables("MaterialData").DefaultView.RowFilter = Nothing
                    dsXML.Tables("ColdTemp").DefaultView.RowFilter = Nothing
                    ' SelectedValue is the numeric MaterialSpecification_Id, so the filter is
                    ' written without quotes, e.g. "MaterialSpecification_Id = 7".
                    dsXML.Tables("MaterialData").DefaultView.RowFilter = "MaterialSpecification_Id = " & cbMaterialSpecification.SelectedValue
                    dsXML.Tables("ColdTemp").DefaultView.RowFilter = "MaterialSpecification_Id = " & cbMaterialSpecification.SelectedValue
                    Bind_dgvMaterialData()
                    Bind_dgvColdTempLimit()

                    dsXML.Tables("MaterialSpecification").DefaultView.RowFilter = Nothing
                    dsXML.Tables("MaterialSpecification").DefaultView.RowFilter = "MaterialSpecification_Id = " & cbMaterialSpecification.SelectedValue
                    ' Reads from the first row of the filtered specification view, which assumes
                    ' the selected id matches at least one row in dsXML. Values are shown as
                    ' stored, in ENGLISH; the caller converts them when METRIC is selected.
                    txtHighTemp.Text = dsXML.Tables("MaterialSpecification").DefaultView.Item(0)("HighestTemperature")
                    txtMaterialDensity.Text = dsXML.Tables("MaterialSpecification").DefaultView.Item(0)("Density")
                    txtMillTolerance.Text = dsXML.Tables("MaterialSpecification").DefaultView.Item(0)("MillTolerance")
                    txtSourceOfData.Text = dsXML.Tables("MaterialSpecification").DefaultView.Item(0)("Notes").ToString
                    ' Setting the curve text can raise cbCurves_SelectedIndexChanged, which only
                    ' regenerates the table if curve mode was already on from the previous
                    ' specification.
                    cbCurves.Text = dsXML.Tables("MaterialSpecification").DefaultView.Item(0)("Curve")

                    ' A stored value of "c", trimmed and in any case, selects curve mode; any
                    ' other value, blank included, selects the editable cold-temperature table.
                    If dsXML.Tables("MaterialSpecification").DefaultView.Item(0)("UserSelection").ToString.Trim.ToLower = "c" Then
                        rbCurve.Checked = True
                    Else
                        rbColdTemp.Checked = True
                    End If

                    If rbCurve.Checked = True Then
                        ' In curve mode the stored ColdTemp rows just bound are replaced by values
                        ' computed from the curve.
                        dgvColdTempLimit_Populate_UCS66(cbCurves.Text, Unit)
                    End If
                    ' The filter is cleared again so later lookups by id, e.g. in SaveToDatabase,
                    ' see every specification.
                    dsXML.Tables("MaterialSpecification").DefaultView.RowFilter = Nothing
                    If Not cbMaterialSpecification.SelectedValue.ToString.Equals(String.Empty) Then
                        Dim temp As String = cbMaterialSpecification.SelectedValue.ToString
                        cbMaterialSpecification.SelectedValue = temp
                    End If
                Else
                    dsXML.Tables("MaterialData").DefaultView.RowFilter = Nothing
                    dsXML.Tables("ColdTemp").DefaultView.RowFilter = Nothing
                    dsXML.Tables("MaterialSpecification").DefaultView.RowFilter = Nothing

                    ClearMaterialDetails()
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Writes every custom specification (MecaDatabase False) with its MaterialData and ColdTemp
    ''' rows to CustomMaterialDetails.xml in the given folder. It reloads both files from disk
    ''' first, so unsaved in-memory edits are not exported, and it returns False on any exception
    ''' without showing a message.
    ''' </summary>
    Function GetCustomMaterialProperties(ByVal path As String) As Boolean
        Try
            ReadMaterialPropertiesXMLData()
            dsXML.Tables("MaterialSpecification").DefaultView.RowFilter = "MecaDatabase = False"
            ' Clone copies the schema only, giving empty tables with matching columns to merge
            ' into.
            dsCustom = dsXML.Clone()
            dsCustom.Tables("MaterialSpecification").Merge(dsXML.Tables("MaterialSpecification").DefaultView.ToTable)
            ' The new table's view carries no filter, so this walks every custom specification
            ' just merged.
            For i As Integer = 0 To dsCustom.Tables("MaterialSpecification").DefaultView.Count - 1
                dsXML.Tables("MaterialData").DefaultView.RowFilter = "MaterialSpecification_Id = " & dsCustom.Tables("MaterialSpecification").DefaultView.Item(i)("MaterialSpecification_Id")
                ' For each specification the source view is refiltered to its id and those child
                ' rows are merged in; the filters are all cleared after the loop so the form's
                ' views are left unfiltered.
                dsCustom.Tables("MaterialData").Merge(dsXML.Tables("MaterialData").DefaultView.ToTable, True)
                dsXML.Tables("ColdTemp").DefaultView.RowFilter = "MaterialSpecification_Id = " & dsCustom.Tables("MaterialSpecification").DefaultView.Item(i)("MaterialSpecification_Id")
                dsCustom.Tables("ColdTemp").Merge(dsXML.Tables("ColdTemp").DefaultView.ToTable, True)
                dsCustom.AcceptChanges()
            Next
            dsXML.Tables("MaterialSpecification").DefaultView.RowFilter = Nothing
            dsXML.Tables("MaterialData").DefaultView.RowFilter = Nothing
            dsXML.Tables("ColdTemp").DefaultView.RowFilter = Nothing
            dsCustom.WriteXml(path + "\CustomMaterialDetails.xml")
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Converts every shown value from Unit_Last to Unit and relabels the headers and labels. Each
    ''' value is parsed in Unit_Last by GetValFromForm and rewritten in Unit by SendStrToForm, so it
    ''' must be called exactly once per real change of units; calling it when the values are not
    ''' already in Unit_Last converts them twice.
    ''' </summary>
    Private Sub ConvertValuesAsPerUnit()
        Try
            ' At load Unit_Last is empty, which skips everything because the freshly loaded values
            ' are already in ENGLISH.
            If Not Unit_Last.Equals(String.Empty) AndAlso Not Unit.Equals(String.Empty) Then
                If (dgvMaterialProperties.Columns.Count > 0) Then
                    With dgvMaterialProperties
                        .Columns("Temperature").HeaderText = "Temperature " + Unit_Temperature.UnitParenthesisStr(Unit)
                        .Columns("ModulusOfElasticity").HeaderText = "Modulus of Elasticity " + Unit_Stress_Big.UnitParenthesisStr(Unit)
                        .Columns("YieldStress").HeaderText = "Yield Stress " + Unit_Stress_Big.UnitParenthesisStr(Unit)
                        .Columns("Alpha").HeaderText = "Coeff of Thermal Exp " + Unit_Exp.UnitStr(Unit)
                        .Columns("Tensile").HeaderText = "Ult Tensile Stress " + Unit_Stress_Big.UnitParenthesisStr(Unit)
                        .Columns("Allow").HeaderText = "Allow Tensile Stress " + Unit_Stress_Big.UnitParenthesisStr(Unit)
                    End With
                End If

                If (dgvColdTempLimit.Columns.Count > 0) Then
                    With dgvColdTempLimit
                        .Columns("Thickness").HeaderText = "Thickness " + Unit_Len.UnitParenthesisStr(Unit)
                        .Columns("ColdTemperature").HeaderText = "Min Temperature " + Unit_Temperature.UnitParenthesisStr(Unit)
                    End With
                End If

                ' Metric thicknesses are shown to two decimals and English ones to four.
                If dgvColdTempLimit.Columns.Count > 0 Then
                    If (rdMETRIC.Checked) Then
                        With dgvColdTempLimit
                            .Columns("Thickness").DefaultCellStyle.Format = "N2"
                        End With
                    ElseIf (rdENGLISH.Checked) Then
                        With dgvColdTempLimit
                            .Columns("Thickness").DefaultCellStyle.Format = "N4"
                        End With
                    End If
                End If

                ' The label text is rebuilt in full, whereas the Load handler appends the unit to
                ' the designer text.
                lblMaxTemp.Text = "Max Temperature Allowed " + " " + Unit_Temperature.UnitParenthesisStr(Unit) + ": "
                lblMaterialDensity.Text = "Material Density " + " " + Unit_Density.UnitParenthesisStr(Unit) + ": "
                Dim ConvertedValue As Double
                ' The value is parsed even when the box is empty, but it is only written back when
                ' there is text, so an empty field stays empty.
                If Not txtMaterialDensity.Text Is Nothing Then
                    ConvertedValue = Unit_Density.GetValFromForm(txtMaterialDensity.Text, Unit_Last)
                    If Not txtMaterialDensity.Text.Equals(String.Empty) Then
                        txtMaterialDensity.Text = Unit_Density.SendStrToForm(ConvertedValue, Unit)
                    End If
                End If

                If Not txtHighTemp.Text Is Nothing And txtHighTemp.Text <> "" Then
                    ConvertedValue = Unit_Temperature.GetValFromForm(txtHighTemp.Text, Unit_Last)
                    If Not txtHighTemp.Text.Equals(String.Empty) Then
                        txtHighTemp.Text = Unit_Temperature.SendStrToForm(ConvertedValue, Unit)
                    End If
                End If

                ' Each unit-bearing column is converted cell by cell; cells whose value is
                ' Nothing, such as the grid's blank new row, are skipped.
                For Each row As DataGridViewRow In dgvMaterialProperties.Rows
                    If Not row.Cells("Temperature").Value Is Nothing Then
                        ConvertedValue = Unit_Temperature.GetValFromForm(row.Cells("Temperature").Value, Unit_Last)
                        If Not row.Cells("Temperature").Value.Equals(String.Empty) Then
                            row.Cells("Temperature").Value = Unit_Temperature.SendStrToForm(ConvertedValue, Unit)
                        End If
                    End If

                    If Not row.Cells("ModulusOfElasticity").Value Is Nothing Then
                        ConvertedValue = Unit_Stress_Big.GetValFromForm(row.Cells("ModulusOfElasticity").Value, Unit_Last)
                        If Not row.Cells("ModulusOfElasticity").Value.Equals(String.Empty) Then
                            row.Cells("ModulusOfElasticity").Value = Unit_Stress_Big.SendStrToForm(ConvertedValue, Unit)
                        End If
                    End If

                    If Not row.Cells("YieldStress").Value Is Nothing Then
                        ConvertedValue = Unit_Stress_Big.GetValFromForm(row.Cells("YieldStress").Value, Unit_Last)
                        If Not row.Cells("YieldStress").Value.Equals(String.Empty) Then
                            row.Cells("YieldStress").Value = Unit_Stress_Big.SendStrToForm(ConvertedValue, Unit)
                        End If
                    End If

                    If Not row.Cells("Alpha").Value Is Nothing Then
                        ConvertedValue = Unit_Exp.GetValFromForm(row.Cells("Alpha").Value, Unit_Last)
                        If Not row.Cells("Alpha").Value.Equals(String.Empty) Then
                            row.Cells("Alpha").Value = Unit_Exp.SendStrToForm(ConvertedValue, Unit)
                        End If
                    End If

                    If Not row.Cells("Tensile").Value Is Nothing Then
                        ConvertedValue = Unit_Stress_Big.GetValFromForm(row.Cells("Tensile").Value, Unit_Last)
                        If Not row.Cells("Tensile").Value.Equals(String.Empty) Then
                            row.Cells("Tensile").Value = Unit_Stress_Big.SendStrToForm(ConvertedValue, Unit)
                        End If
                    End If

                    If Not row.Cells("Allow").Value Is Nothing Then
                        ConvertedValue = Unit_Stress_Big.GetValFromForm(row.Cells("Allow").Value, Unit_Last)
                        If Not row.Cells("Allow").Value.Equals(String.Empty) Then
                            row.Cells("Allow").Value = Unit_Stress_Big.SendStrToForm(ConvertedValue, Unit)
                        End If
                    End If
                Next
                ' Thickness uses the length unit and the minimum temperature uses the temperature
                ' unit.
                For Each row As DataGridViewRow In dgvColdTempLimit.Rows
                    If Not row.Cells("Thickness").Value Is Nothing Then
                        ConvertedValue = Unit_Len.GetValFromForm(row.Cells("Thickness").Value, Unit_Last)
                        If Not row.Cells("Thickness").Value.Equals(String.Empty) Then
                            row.Cells("Thickness").Value = Unit_Len.SendStrToForm(ConvertedValue, Unit)
                        End If
                    End If

                    If Not row.Cells("ColdTemperature").Value Is Nothing Then
                        ConvertedValue = Unit_Temperature.GetValFromForm(row.Cells("ColdTemperature").Value, Unit_Last)
                        If Not row.Cells("ColdTemperature").Value.Equals(String.Empty) Then
                            row.Cells("ColdTemperature").Value = Unit_Temperature.SendStrToForm(ConvertedValue, Unit)
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Saves the specification shown on screen as a shipped (True) or custom (False) entry. A new
    ''' name creates a new specification; a selected one is updated. Density, highest temperature
    ''' and all grid values are converted from the displayed unit to ENGLISH before storing, then
    ''' both XML files are written and the form is cleared.
    ''' </summary>
    Private Sub SaveToDatabase(ByVal IsMecaDatabase As Boolean)
        Try
            ' A blank name or the placeholder text stops the save with a prompt.
            If Not cbMaterialSpecification.Text = Nothing AndAlso (Not (cbMaterialSpecification.Text.ToString().ToLower = "select material specification")) Then
                If (dsXML.Tables("MaterialData").Columns.Contains("MaterialDataId")) Then
                    ' The MaterialDataId column is dropped so new MaterialData rows need no value
                    ' for it, and the written file no longer carries it.
                    dsXML.Tables("MaterialData").Columns.Remove("MaterialDataId")
                End If
                ' Looks for a specification with the typed name. A typed name that matches an
                ' existing entry while no list item is selected is rejected as a duplicate; an
                ' empty result or a selected item lets the save continue.
                dsXML.Tables("MaterialSpecification").DefaultView.RowFilter = " MaterialValue = '" + cbMaterialSpecification.Text.Replace("'", "''") + "'"
                If ((dsXML.Tables("MaterialSpecification").DefaultView.Count = 0) OrElse (cbMaterialSpecification.SelectedIndex > -1)) Then
                    ' Each validator returns True when the text is invalid, so nesting these Not
                    ' checks means all three fields passed.
                    If Not txtHighTemp_TextValidation() Then
                        If Not txtMaterialDensity_TextValidation() Then
                            If Not txtMillTolerance_textValidation() Then
                                Dim ProductForm As String = ""
                                ProductForm = cbMaterialForm.Text.Trim
                                ' A product form typed into the combo rather than picked from it
                                ' is added to the ProductForm table and saved with MasterConfig
                                ' below.
                                If cbMaterialForm.SelectedIndex = -1 Then
                                    Dim rowNew As DataRow = dsMasterConfig.Tables("ProductForm").NewRow()
                                    rowNew("Value") = cbMaterialForm.Text.Trim
                                    ProductForm = cbMaterialForm.Text.Trim
                                    dsMasterConfig.Tables("ProductForm").Rows.Add(rowNew)
                                    dsMasterConfig.AcceptChanges()
                                End If
                                Dim row As DataRow = Nothing
                                Dim row_Meca_Material As DataRow = Nothing
                                If (cbMaterialSpecification.SelectedIndex = -1 AndAlso Not cbMaterialSpecification.Text = Nothing) Then
                                    ' The next id is one more than the highest in the combo's
                                    ' table, e.g. a highest id of 42 gives 43.
                                    New_MaterialSpecification_ID = 1 + dt_Bind_CbMaterialSpecifiction.Compute("Max(MaterialSpecification_Id)", "")
                                    row = dsXML.Tables("MaterialSpecification").NewRow()
                                    row_Meca_Material = dt_Bind_CbMaterialSpecifiction.NewRow()
                                Else
                                    New_MaterialSpecification_ID = cbMaterialSpecification.SelectedValue
                                    ' For an existing specification both variables refer to the
                                    ' same dsXML row, so the second set of assignments below
                                    ' writes to that row again and dt_Bind_CbMaterialSpecifiction
                                    ' is not written here.
                                    Dim arrDr() As DataRow = dsXML.Tables("MaterialSpecification").Select("MaterialSpecification_Id =" & New_MaterialSpecification_ID)
                                    If (arrDr IsNot Nothing) AndAlso (arrDr.Length > 0) Then
                                        row = arrDr(0)
                                        row_Meca_Material = arrDr(0)
                                    End If
                                End If
                                ' A product form of "All" is not stored on the row.
                                If Not (ProductForm.ToString.Trim.ToLower = "all") Then
                                    row("ProductForm") = ProductForm
                                    row_Meca_Material("ProductForm") = ProductForm
                                End If
                                row("MaterialValue") = cbMaterialSpecification.Text.Trim
                                row("MaterialSpecification_Id") = New_MaterialSpecification_ID
                                row("MecaDatabase") = IsMecaDatabase
                                row("Curve") = cbCurves.Text
                                ' The text is parsed in the displayed unit and re-expressed in
                                ' ENGLISH, e.g. a density typed while METRIC is shown is stored in
                                ' its ENGLISH equivalent.
                                row("Density") = Unit_Density.SendStrToForm(Unit_Density.GetValFromForm(txtMaterialDensity.Text, Unit), "ENGLISH")
                                row("HighestTemperature") = Unit_Temperature.SendStrToForm(Unit_Temperature.GetValFromForm(txtHighTemp.Text, Unit), "ENGLISH")
                                row("MillTolerance") = txtMillTolerance.Text
                                row("Notes") = txtSourceOfData.Text.Trim
                                If rbCurve.Checked = True Then
                                    row("UserSelection") = rbCurve.Tag
                                Else
                                    row("UserSelection") = rbColdTemp.Tag
                                End If

                                ' Only a new specification is added to the table here; an existing
                                ' row was already edited in place.
                                If (cbMaterialSpecification.SelectedIndex = -1 AndAlso Not cbMaterialSpecification.Text = Nothing) Then
                                    dsXML.Tables("MaterialSpecification").Rows.Add(row)
                                    dsXML.Tables("MaterialSpecification").AcceptChanges()
                                End If
                                row_Meca_Material("MaterialValue") = cbMaterialSpecification.Text.Trim
                                row_Meca_Material("MaterialSpecification_Id") = New_MaterialSpecification_ID
                                row_Meca_Material("MecaDatabase") = IsMecaDatabase
                                row_Meca_Material("Curve") = cbCurves.Text
                                row_Meca_Material("Density") = Unit_Density.SendStrToForm(Unit_Density.GetValFromForm(txtMaterialDensity.Text, Unit), "ENGLISH")
                                row_Meca_Material("HighestTemperature") = Unit_Temperature.SendStrToForm(Unit_Temperature.GetValFromForm(txtHighTemp.Text, Unit), "ENGLISH")
                                row_Meca_Material("MillTolerance") = txtMillTolerance.Text
                                row_Meca_Material("Notes") = txtSourceOfData.Text.Trim
                                If rbCurve.Checked = True Then
                                    row_Meca_Material("UserSelection") = rbCurve.Tag
                                Else
                                    row_Meca_Material("UserSelection") = rbColdTemp.Tag
                                End If

                                ' A new specification is also added to the combo's table so it
                                ' shows up in the list without reloading.
                                If (cbMaterialSpecification.SelectedIndex = -1 AndAlso Not cbMaterialSpecification.Text = Nothing) Then
                                    dt_Bind_CbMaterialSpecifiction.Rows.Add(row_Meca_Material)
                                    dt_Bind_CbMaterialSpecifiction.AcceptChanges()
                                End If
                                ' When both combos hold a list selection, the stored row found by
                                ' id gets the curve, density, temperature, tolerance, notes and
                                ' mode again.
                                If (Not cbMaterialForm.SelectedIndex = -1 AndAlso Not cbMaterialSpecification.SelectedIndex = -1) Then
                                    Dim arrDr() As DataRow = dsXML.Tables("MaterialSpecification").Select("MaterialSpecification_Id =" & New_MaterialSpecification_ID)
                                    If arrDr.Length > 0 Then
                                        arrDr(0)("Curve") = cbCurves.Text
                                        arrDr(0)("Density") = Unit_Density.SendStrToForm(Unit_Density.GetValFromForm(txtMaterialDensity.Text, Unit), "ENGLISH")
                                        arrDr(0)("HighestTemperature") = Unit_Temperature.SendStrToForm(Unit_Temperature.GetValFromForm(txtHighTemp.Text, Unit), "ENGLISH")
                                        arrDr(0)("MillTolerance") = txtMillTolerance.Text
                                        arrDr(0)("Notes") = txtSourceOfData.Text.Trim
                                        If rbCurve.Checked = True Then
                                            arrDr(0)("UserSelection") = rbCurve.Tag
                                        Else
                                            arrDr(0)("UserSelection") = rbColdTemp.Tag
                                        End If
                                    End If
                                End If

                                ' Child rows are replaced only when the first grid row has a
                                ' temperature; otherwise the stored MaterialData and ColdTemp rows
                                ' for this id are kept as they are.
                                If Not Convert.ToString(dgvMaterialProperties.Rows(0).Cells("Temperature").Value).Trim = String.Empty Then
                                    ' Removing from the end keeps the remaining indexes valid
                                    ' while rows are deleted.
                                    For i As Integer = dsXML.Tables("MaterialData").Rows.Count - 1 To 0 Step -1
                                        If Val(dsXML.Tables("MaterialData").Rows(i)("MaterialSpecification_Id").ToString) = New_MaterialSpecification_ID Then
                                            dsXML.Tables("MaterialData").Rows.RemoveAt(i)
                                        End If
                                    Next
                                    For Each dgRow As DataGridViewRow In dgvMaterialProperties.Rows
                                        ' Rows whose Temperature is Nothing, such as the blank new
                                        ' row, are not saved.
                                        If Not dgRow.Cells("Temperature").Value Is Nothing Then
                                            Dim dataRow As DataRow = dsXML.Tables("MaterialData").NewRow()
                                            dataRow("Temperature") = Unit_Temperature.SendStrToForm(Unit_Temperature.GetValFromForm(dgRow.Cells("Temperature").Value, Unit), "ENGLISH", False)
                                            dataRow("ModulusOfElasticity") = Unit_Stress_Big.SendStrToForm(Unit_Stress_Big.GetValFromForm(dgRow.Cells("ModulusOfElasticity").Value, Unit), "ENGLISH", False)
                                            dataRow("YieldStress") = Unit_Stress_Big.SendStrToForm(Unit_Stress_Big.GetValFromForm(dgRow.Cells("YieldStress").Value, Unit), "ENGLISH", False)
                                            dataRow("Alpha") = Unit_Exp.SendStrToForm(Unit_Exp.GetValFromForm(dgRow.Cells("Alpha").Value, Unit), "ENGLISH", False)
                                            dataRow("Tensile") = Unit_Stress_Big.SendStrToForm(Unit_Stress_Big.GetValFromForm(dgRow.Cells("Tensile").Value, Unit), "ENGLISH", False)
                                            dataRow("Allow") = Unit_Stress_Big.SendStrToForm(Unit_Stress_Big.GetValFromForm(dgRow.Cells("Allow").Value, Unit), "ENGLISH", False)
                                            dataRow("MaterialSpecification_Id") = New_MaterialSpecification_ID
                                            dsXML.Tables("MaterialData").Rows.Add(dataRow)
                                            dsXML.Tables("MaterialData").AcceptChanges()
                                        End If
                                    Next
                                End If

                                ' The cold-temperature rows are replaced under the same test on
                                ' the first property row, and only when dsXML has a ColdTemp
                                ' table.
                                If Not Convert.ToString(dgvMaterialProperties.Rows(0).Cells("Temperature").Value).Trim = String.Empty Then
                                    If (dsXML.Tables.Contains("ColdTemp")) Then
                                        For i As Integer = dsXML.Tables("ColdTemp").Rows.Count - 1 To 0 Step -1
                                            If Val(dsXML.Tables("ColdTemp").Rows(i)("MaterialSpecification_Id").ToString) = New_MaterialSpecification_ID Then
                                                dsXML.Tables("ColdTemp").Rows.RemoveAt(i)
                                            End If
                                        Next
                                        For Each dgRow As DataGridViewRow In dgvColdTempLimit.Rows
                                            If Not dgRow.Cells("Thickness").Value Is Nothing Then
                                                Dim coldRow As DataRow = dsXML.Tables("ColdTemp").NewRow()
                                                coldRow("Thickness") = Unit_Len.SendStrToForm(Unit_Len.GetValFromForm(dgRow.Cells("Thickness").Value, Unit), "ENGLISH", False)
                                                coldRow("ColdTemperature") = Unit_Temperature.SendStrToForm(Unit_Temperature.GetValFromForm(dgRow.Cells("ColdTemperature").Value, Unit), "ENGLISH", False)
                                                coldRow("MaterialSpecification_Id") = New_MaterialSpecification_ID
                                                dsXML.Tables("ColdTemp").Rows.Add(coldRow)
                                                dsXML.Tables("ColdTemp").AcceptChanges()
                                            End If
                                        Next
                                    End If
                                End If

                                ' Both user files are written; the shipped files in the executable
                                ' folder are never written.
                                dsXML.WriteXml(MaterialFilePath)
                                dsMasterConfig.WriteXml(MatlConfigFilePath)
                                MessageBox.Show("Data Saved Successfully.", "Material Properties", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ClearForm()

                                ' ClearForm leaves the cold-temperature grid alone, so it is
                                ' emptied separately.
                                dgvColdTempLimit.DataSource = Nothing
                                dgvColdTempLimit.Refresh()
                                dgvColdTempLimit.Rows.Clear()
                                cbMaterialForm.Focus()
                            End If
                        End If
                    End If
                Else
                    MessageBox.Show("Material Specification Already Exists.", "Material Properties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Else
                MessageBox.Show("Please enter or select Material Specification.", "Material Properties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cbMaterialSpecification.Focus()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected specification and all of its MaterialData and ColdTemp rows from dsXML,
    ''' plus its row in the combo table. Rows are marked deleted while walking backwards and only
    ''' removed by AcceptChanges afterwards; only Material.xml is rewritten.
    ''' </summary>
    Private Sub DeleteRecord()
        Try
            If Not cbMaterialSpecification.SelectedItem Is Nothing AndAlso Not cbMaterialSpecification.SelectedIndex < 0 Then
                ' The id is read before anything changes, since rebinding the combo below clears
                ' the selection.
                Dim MaterialSpecification_Id As Integer = cbMaterialSpecification.SelectedValue

                For i As Integer = dsXML.Tables("MaterialData").Rows.Count - 1 To 0 Step (-1)
                    Dim Dr As DataRow = dsXML.Tables("MaterialData").Rows(i)
                    If Dr("MaterialSpecification_Id") = MaterialSpecification_Id Then
                        Dr.Delete()
                    End If
                Next

                For i As Integer = dsXML.Tables("ColdTemp").Rows.Count - 1 To 0 Step (-1)
                    Dim Dr As DataRow = dsXML.Tables("ColdTemp").Rows(i)
                    If Dr("MaterialSpecification_Id") = MaterialSpecification_Id Then
                        Dr.Delete()
                    End If
                Next

                For i As Integer = dsXML.Tables("MaterialSpecification").Rows.Count - 1 To 0 Step (-1)
                    Dim Dr As DataRow = dsXML.Tables("MaterialSpecification").Rows(i)
                    If Dr("MaterialSpecification_Id") = MaterialSpecification_Id Then
                        Dr.Delete()
                    End If
                Next

                For i As Integer = dt_Bind_CbMaterialSpecifiction.Rows.Count - 1 To 0 Step (-1)
                    Dim row_Meca_Material As DataRow = dt_Bind_CbMaterialSpecifiction.Rows(i)
                    If row_Meca_Material("MaterialSpecification_Id") = MaterialSpecification_Id Then
                        row_Meca_Material.Delete()
                    End If
                Next

                dsXML.AcceptChanges()
                dt_Bind_CbMaterialSpecifiction.AcceptChanges()
                ' Rebinding refreshes the list from the changed combo table before the file is
                ' written.
                BindcbMaterialSpecification()
                dsXML.WriteXml(MaterialFilePath)
                MessageBox.Show("Data Deleted Successfully.", "Material Properties", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ClearForm()

                dgvColdTempLimit.DataSource = Nothing
                dgvColdTempLimit.Refresh()
                dgvColdTempLimit.Rows.Clear()
                cbMaterialForm.Focus()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Builds a cold-temperature table from a curve for a fixed set of thicknesses and binds it to
    ''' dgvColdTempLimit in place of the stored rows. ENGLISH gives 25 rows from 0.125 to 5.0; any
    ''' other unit gives 29 metric rows: 2 to 30 in steps of 2, 35 to 70 in steps of 5, and 80 to
    ''' 130 in steps of 10. Every generated row carries id 0; SaveToDatabase sets the real id when
    ''' storing.
    ''' </summary>
    Public Sub dgvColdTempLimit_Populate_UCS66(ByVal Curve As Object, ByVal Unit As Object)
        Try
            dsColdTemp = New DataSet()
            dtColdTemp = New DataTable()

            dtColdTemp.Columns.Add("MaterialSpecification_Id", GetType(Integer))
            dtColdTemp.Columns.Add("Thickness", GetType(Double))
            dtColdTemp.Columns.Add("ColdTemperature", GetType(Double))

            Dim arrThickness_ENGLISH As New ArrayList()
            Dim arrThickness_METRIC As New ArrayList()
            Dim i As Integer
            If (Unit = "ENGLISH") Then
                dtColdTemp.Rows.Add(0, 0.125, 0)
                dtColdTemp.Rows.Add(0, 0.25, 0)
                dtColdTemp.Rows.Add(0, 0.375, 0)
                dtColdTemp.Rows.Add(0, 0.5, 0)
                dtColdTemp.Rows.Add(0, 0.625, 0)
                dtColdTemp.Rows.Add(0, 0.75, 0)
                dtColdTemp.Rows.Add(0, 0.875, 0)
                dtColdTemp.Rows.Add(0, 1.0, 0)
                dtColdTemp.Rows.Add(0, 1.125, 0)
                dtColdTemp.Rows.Add(0, 1.25, 0)
                dtColdTemp.Rows.Add(0, 1.375, 0)
                dtColdTemp.Rows.Add(0, 1.5, 0)
                dtColdTemp.Rows.Add(0, 1.625, 0)
                dtColdTemp.Rows.Add(0, 1.75, 0)
                dtColdTemp.Rows.Add(0, 2.0, 0)
                dtColdTemp.Rows.Add(0, 2.25, 0)
                dtColdTemp.Rows.Add(0, 2.375, 0)
                dtColdTemp.Rows.Add(0, 2.5, 0)
                dtColdTemp.Rows.Add(0, 2.75, 0)
                dtColdTemp.Rows.Add(0, 2.75, 0)
                dtColdTemp.Rows.Add(0, 3.0, 0)
                dtColdTemp.Rows.Add(0, 3.5, 0)
                dtColdTemp.Rows.Add(0, 4.0, 0)
                dtColdTemp.Rows.Add(0, 4.5, 0)
                dtColdTemp.Rows.Add(0, 5.0, 0)
            Else
                For i = 2 To 30 Step 2
                    dtColdTemp.Rows.Add(0, i, 0)
                Next

                For i = 35 To 70 Step 5

                    dtColdTemp.Rows.Add(0, i, 0)

                Next

                For i = 80 To 130 Step 10
                    dtColdTemp.Rows.Add(0, i, 0)
                Next

            End If


            ' English thicknesses go straight into Fig_UCS66. Metric ones are first scaled by the
            ' constant into the inch-based thickness that Fig_UCS66's thresholds are written in,
            ' and its Fahrenheit result is converted with TemperatureConvert_FtoC. For example, 2
            ' becomes about 0.079, below 0.394, so curve B gives -20 before the conversion.
            For r As Integer = 0 To dtColdTemp.Rows.Count - 1
                Dim ColdTemp As Double
                If (Unit = "ENGLISH") Then
                    ColdTemp = Fig_UCS66(Curve, dtColdTemp(r)("Thickness"))
                    dtColdTemp(r)("ColdTemperature") = ColdTemp
                Else
                    ColdTemp = Fig_UCS66(Curve, dtColdTemp(r)("Thickness") * 0.03937007874015748)
                    dtColdTemp(r)("ColdTemperature") = TemperatureConvert_FtoC(ColdTemp)
                End If
            Next

            dtColdTemp.TableName = "ColdTemp"
            ' A fresh DataSet is created on every call, so the grid never keeps rows from an
            ' earlier curve.
            dsColdTemp.Merge(dtColdTemp)
            dgvColdTempLimit.DataSource = dsColdTemp.Tables(0)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

#Region "Validation"
    ''' <summary>
    ''' Returns True, after showing a message and focusing the box, when the text is invalid. The
    ''' pattern is a single negated character class, so the text fails when it holds any character
    ''' other than digits and the symbols listed inside the brackets: "12.5" and an empty box pass,
    ''' while "-40" fails on the minus sign.
    ''' </summary>
    Private Function txtHighTemp_TextValidation() As Boolean
        Try
            If Regex.IsMatch(txtHighTemp.Text.ToString().Trim(), "[^\d*\.{0,1}\d+$]") Then
                MessageBox.Show("Please enter numeric value in 'Highest Temperature Allowed'", "Material Properties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtHighTemp.Focus()
                txtHighTemp.SelectionStart = 0
                txtHighTemp.SelectionLength = txtHighTemp.TextLength - 1
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same check and return convention as txtHighTemp_TextValidation, applied to the density box.
    ''' </summary>
    Private Function txtMaterialDensity_TextValidation() As Boolean
        Try
            If Regex.IsMatch(txtMaterialDensity.Text.ToString().Trim(), "[^\d*\.{0,1}\d+$]") Then
                MessageBox.Show("Please enter numeric value in'Material Density'", "Material Properties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtMaterialDensity.Focus()
                txtMaterialDensity.SelectionStart = 0
                txtMaterialDensity.SelectionLength = txtMaterialDensity.TextLength - 1
                Return True
            Else
                Return False

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same check and return convention as txtHighTemp_TextValidation, applied to the mill
    ''' tolerance box.
    ''' </summary>
    Private Function txtMillTolerance_textValidation() As Boolean
        Try

            If Regex.IsMatch(txtMillTolerance.Text.ToString().Trim(), "[^\d*\.{0,1}\d+$]") Then
                MessageBox.Show("Please enter only numeric value in 'Mill Tolerance'", "Material Properties", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtMillTolerance.Focus()
                txtMillTolerance.SelectionStart = 0
                txtMillTolerance.SelectionLength = txtMillTolerance.TextLength - 1
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns a minimum temperature in Fahrenheit for a thickness in inches on the named curve.
    ''' Each curve has a fixed value below its lower thickness limit, another above 6, and a fitted
    ''' formula between them, limits included. Curve names are compared case-sensitively; "SS" is
    ''' constant and an unknown name gives 0.
    ''' </summary>
    Function Fig_UCS66(ByVal Curve As String, ByVal Thk As Double) As Double
        Dim TempCold As Double = 0.0
        Try
            'curve values were obtained using plotdigitizer (https://plotdigitizer.com/)
            'curve values fitted using excel

            If (Curve = "A") Then
                If (Thk < 0.394) Then
                    TempCold = 18 '<0.394" = 18F
                ElseIf (Thk > 6) Then
                    TempCold = 120 ' >6" = 120
                Else
                    ' Rational fit; at thickness 1 this gives 180.379 / 2.61823, about 68.9.
                    TempCold = (-76.911 + 284.85 * Thk - 27.56 * Thk ^ 2.0) / (1 + 1.7971 * Thk - 0.17887 * Thk ^ 2.0)
                End If
            ElseIf (Curve = "B") Then
                If (Thk < 0.394) Then
                    TempCold = -20 '<0.394" = -20F
                ElseIf (Thk > 6) Then
                    TempCold = 104 ' >6" = 104
                Else
                    ' Fit in half-integer powers of thickness.
                    TempCold = -135.79 + 171.56 * Thk ^ 0.5 + 103.63 * Thk - 172.0 * Thk ^ 1.5 + 73.737 * Thk ^ 2.0 - 10.535 * Thk ^ 2.5
                End If
            ElseIf (Curve = "C") Then
                If (Thk < 0.394) Then
                    TempCold = -55 '<0.394" = -55F
                ElseIf (Thk > 6) Then
                    TempCold = 65 ' >6" = 65
                Else
                    ' Fit in inverse powers of thickness; the lower limit keeps the thickness well
                    ' away from zero.
                    TempCold = 101.29 - 255.5 / Thk + 287.86 / (Thk ^ 2.0) - 196.42 / (Thk ^ 3.0) + 69.457 / (Thk ^ 4.0) - 9.8082 / (Thk ^ 5.0)
                End If
            ElseIf (Curve = "D") Then
                ' Curve D switches to its formula at 0.5 rather than 0.394.
                If (Thk < 0.5) Then
                    TempCold = -55 '<0.5" = -55F
                ElseIf (Thk > 6) Then
                    TempCold = 39 ' >6" = 39
                Else
                    ' Polynomial fit; at thickness 1 the terms sum to about -30.1.
                    TempCold = -92.965 + 94.065 * Thk - 39.812 * Thk ^ 2.0 + 9.6838 * Thk ^ 3.0 - 1.1698 * Thk ^ 4.0 + 0.054687 * Thk ^ 5.0
                End If
            ElseIf (Curve = "SS") Then
                TempCold = -328  ' all thk = -328
            Else
                TempCold = 0.0
            End If

            Return TempCold
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "frmMaterial Event"
    ''' <summary>
    ''' Synchronises the user files, binds every combo from them, starts in ENGLISH with Unit_Last
    ''' empty so no conversion happens, labels the headers and preselects the specification given to
    ''' the constructor. Any error is shown instead of being thrown, so the form still opens.
    ''' </summary>
    Private Sub frmMaterial_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            SyncMaterials()
            BindAllComboBox()
            Unit_Last = ""
            Unit = "ENGLISH"

            With dgvMaterialProperties
                .Columns("Temperature").HeaderText = "Temperature " + Unit_Temperature.UnitParenthesisStr("ENGLISH")
                .Columns("ModulusOfElasticity").HeaderText = "Modulus of Elasticity " + Unit_Stress_Big.UnitParenthesisStr("ENGLISH")
                .Columns("YieldStress").HeaderText = "Yield Stress " + Unit_Stress_Big.UnitParenthesisStr("ENGLISH")
                .Columns("Alpha").HeaderText = "Coeff of Thermal Exp " + Unit_Exp.UnitStr("ENGLISH")
                .Columns("Tensile").HeaderText = "Ult Tensile Stress " + Unit_Stress_Big.UnitParenthesisStr("ENGLISH")
                .Columns("Allow").HeaderText = "Allow Tensile Stress " + Unit_Stress_Big.UnitParenthesisStr("ENGLISH")
            End With
            ' The cold-temperature grid may have no columns yet, so its headers and format are set
            ' only when it has some.
            If (dgvColdTempLimit.Columns.Count > 0) Then
                With dgvColdTempLimit
                    .Columns("Thickness").HeaderText = "Thickness " + Unit_Len.UnitParenthesisStr(Unit)
                    .Columns("ColdTemperature").HeaderText = "Min Temperature " + Unit_Temperature.UnitParenthesisStr(Unit)
                End With
            End If
            If dgvColdTempLimit.Columns.Count > 0 Then
                If (rdMETRIC.Checked) Then
                    With dgvColdTempLimit
                        .Columns("Thickness").DefaultCellStyle.Format = "N2"
                    End With
                ElseIf (rdENGLISH.Checked) Then
                    With dgvColdTempLimit
                        .Columns("Thickness").DefaultCellStyle.Format = "N4"
                    End With
                End If
            End If

            ' The unit is appended to the designer text here; later unit changes rebuild these
            ' labels completely.
            lblMaxTemp.Text = lblMaxTemp.Text + "  " + Unit_Temperature.UnitParenthesisStr(Unit)
            lblMaterialDensity.Text = lblMaterialDensity.Text + "  " + Unit_Density.UnitParenthesisStr(Unit)

            ' Setting SelectedValue raises SelectedValueChanged, which loads the details of the
            ' preselected specification.
            If Not MaterialSpecificationId Is Nothing Then
                If Not MaterialSpecificationId.Equals(String.Empty) Then
                    cbMaterialSpecification.SelectedValue = MaterialSpecificationId
                End If
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    ''' <summary>
    ''' Runs when rdENGLISH becomes checked or unchecked, so one switch between the two buttons
    ''' gives exactly one conversion. Unit_Last is set to the opposite system because the values
    ''' shown came from it.
    ''' </summary>
    Private Sub rdENGLISH_CheckedChanged(sender As Object, e As EventArgs) Handles rdENGLISH.CheckedChanged
        Try
            If (rdENGLISH.Checked) Then
                Unit = "ENGLISH"
                Unit_Last = "METRIC"
                ConvertValuesAsPerUnit()

            ElseIf (rdMETRIC.Checked) Then
                Unit = "METRIC"
                Unit_Last = "ENGLISH"
                ConvertValuesAsPerUnit()
            End If


        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub
    ''' <summary>
    ''' While modifying, a product-form change is ignored so that choosing a form for the entry
    ''' being edited does not rebind or clear the specification.
    ''' </summary>
    Private Sub cbMaterialForm_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbMaterialForm.SelectionChangeCommitted
        Try
            If chkModifyMaterialProperties.CheckState = CheckState.Checked Then
                Exit Sub
            Else
                If Not cbMaterialForm.SelectedItem Is Nothing AndAlso Not cbMaterialForm.SelectedIndex < 0 Then
                    cbMaterialSpecification.SelectedIndex = -1
                    ClearMaterialDetails()
                    MaterialFormName = cbMaterialForm.Text
                    BindcbMaterialSpecification()
                Else
                    BindcbMaterialSpecification()
                End If
                cbMaterialSpecification.Focus()

            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Saving as a shipped entry needs the password from the confirmation dialog to equal the fixed
    ''' string; a Nothing password leaves silently and a wrong one shows a message.
    ''' </summary>
    Private Sub btSaveDataMecaDatabase_Click(sender As Object, e As EventArgs) Handles btSaveDataMecaDatabase.Click
        Try
            Dim ObjfrmpassWord As frmPasswordConfirmation = New frmPasswordConfirmation()
            ObjfrmpassWord.ShowDialog()
            Dim strpassword As String = ObjfrmpassWord.Password
            If Not strpassword Is Nothing Then
                If strpassword.Equals("YOUR_ADMIN_PASSWORD") Then
                    SaveToDatabase(True)
                Else
                    MessageBox.Show("Please enter correct password and then try to save the record", "Wrong Password")
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' After an edit, a non-empty value that is not numeric is reported, blanked and put back into
    ''' edit mode; empty and DBNull values are accepted.
    ''' </summary>
    Private Sub dgvMaterialProperties_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaterialProperties.CellEndEdit
        Try
            If Not (dgvMaterialProperties.CurrentCell.Value Is DBNull.Value) Then
                If (Not IsNothing(dgvMaterialProperties.CurrentCell.Value)) AndAlso (Not dgvMaterialProperties.CurrentCell.Value.ToString().Trim() = "") Then
                    If (Not IsNumeric(dgvMaterialProperties.CurrentCell.Value)) Then
                        MessageBox.Show("Please enter numeric value.", "Invalid Value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        dgvMaterialProperties.CurrentCell.Value = ""
                        dgvMaterialProperties.CurrentCell.Selected = True
                        dgvMaterialProperties.BeginEdit(True) ' Move in edit mode.
                    End If
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Same numeric check as the property grid's handler, applied to the cold-temperature grid.
    ''' </summary>
    Private Sub dgvColdTempLimit_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try
            If Not (dgvColdTempLimit.CurrentCell.Value Is DBNull.Value) Then
                If (Not IsNothing(dgvColdTempLimit.CurrentCell.Value)) AndAlso (Not dgvColdTempLimit.CurrentCell.Value.ToString().Trim() = "") Then
                    If (Not IsNumeric(dgvColdTempLimit.CurrentCell.Value)) Then
                        MessageBox.Show("Please enter numeric value.", "Invalid Value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        dgvColdTempLimit.CurrentCell.Value = ""
                        dgvColdTempLimit.CurrentCell.Selected = True
                        dgvColdTempLimit.BeginEdit(True) ' Move in edit mode.
                    End If
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Checking the box unlocks the grid, the edit panels and the shipped-save button. Unchecking
    ''' locks them again and reloads everything from disk, which discards any unsaved edits.
    ''' </summary>
    Private Sub chkModifyMaterialProperties_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkModifyMaterialProperties.CheckedChanged
        Try
            If (chkModifyMaterialProperties.CheckState = CheckState.Checked) Then

                dgvMaterialProperties.ReadOnly = False
                pnlModifyMaterialProperties.Enabled = True
                pnlCurve.Enabled = True
                btSaveDataMecaDatabase.Enabled = True
            Else
                dgvMaterialProperties.ReadOnly = True
                pnlModifyMaterialProperties.Enabled = False
                pnlCurve.Enabled = False
                btSaveDataMecaDatabase.Enabled = False
                ClearForm()
                ClearMaterialDetails()
                BindAllComboBox()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub
    ''' <summary>
    ''' Releases the datasets when the form closes; errors are shown instead of stopping the close.
    ''' </summary>
    Private Sub frmMaterial_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            dsMasterConfig.Dispose()
            dsXML.Dispose()
            dt_Bind_CbMaterialSpecifiction.Dispose()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the details of the new selection. When METRIC is shown, the just-loaded ENGLISH values
    ''' are converted once, since Unit_Last is "ENGLISH" while METRIC is selected.
    ''' </summary>
    Private Sub cbMaterialSpecification_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbMaterialSpecification.SelectedValueChanged
        Try
            FilterMaterialDataByMaterialSpecifiction()
            If FlagCbMaterialSpecifiction Then
                dgvMaterialProperties.Focus()
            End If
            If Not (cbMaterialSpecification.SelectedItem Is Nothing) AndAlso Not (cbMaterialSpecification.SelectedIndex < 0) Then
                Dim Spec_id As String = cbMaterialSpecification.SelectedValue.ToString
            End If
            If rdMETRIC.Checked = True Then
                ConvertValuesAsPerUnit()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' While modifying, typing a new specification name must not reload details; otherwise a text
    ''' change reloads them like a selection change.
    ''' </summary>
    Private Sub cbMaterialSpecification_TextChanged(sender As Object, e As EventArgs) Handles cbMaterialSpecification.TextChanged
        Try
            If chkModifyMaterialProperties.CheckState = CheckState.Checked Then
                Exit Sub
            Else
                FilterMaterialDataByMaterialSpecifiction()
                If Not (cbMaterialSpecification.SelectedItem Is Nothing) AndAlso Not (cbMaterialSpecification.SelectedIndex < 0) Then
                    Dim Spec_id As String = cbMaterialSpecification.SelectedValue.ToString
                End If
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' In curve mode the cold-temperature table is computed, so it is read-only and the curve combo
    ''' is enabled; otherwise the table is editable and the curve combo is disabled.
    ''' </summary>
    Private Sub rbCurve_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCurve.CheckedChanged
        Try
            If rbCurve.Checked = True Then
                cbCurves.Enabled = True
                dgvColdTempLimit.ReadOnly = True
            Else
                cbCurves.Enabled = False
                dgvColdTempLimit.ReadOnly = False
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Owner-draws each list entry with the combo's DisplayMember, taking the row from the same
    ''' view the combo is bound to so e.Index matches the list order; custom entries (MecaDatabase
    ''' False) are drawn in BlueViolet and shipped ones in black.
    ''' </summary>
    Private Sub cbMaterialSpecification_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cbMaterialSpecification.DrawItem
        Try
            Dim objBrush As Brush = New SolidBrush(DirectCast(sender, ComboBox).ForeColor)
            objBrush = Brushes.Black
            If (dt_Bind_CbMaterialSpecifiction.DefaultView(e.Index).Item("MecaDatabase").ToString.ToLower().Equals("False".ToLower()) = True) Then
                objBrush = Brushes.BlueViolet
            End If
            e.Graphics.DrawString(dt_Bind_CbMaterialSpecifiction.DefaultView.Item(e.Index)(cbMaterialSpecification.DisplayMember).ToString, DirectCast(sender, ComboBox).Font, objBrush, e.Bounds.X, e.Bounds.Y)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Draws the database-type entries, colouring index 2, the custom type, in BlueViolet.
    ''' </summary>
    Private Sub cbDatabaseType_DrawItem(sender As Object, e As DrawItemEventArgs) Handles cbDatabaseType.DrawItem
        Try
            Dim objBrush As Brush = New SolidBrush(DirectCast(sender, ComboBox).ForeColor)
            If (e.Index = -1) Then
                objBrush = Brushes.Black
            ElseIf (e.Index = 2) Then
                objBrush = Brushes.BlueViolet
            Else
                objBrush = Brushes.Black
            End If
            e.Graphics.DrawString(dsMasterConfig.Tables("Database").Rows(e.Index)(cbDatabaseType.DisplayMember), DirectCast(sender, ComboBox).Font, objBrush, e.Bounds.X, e.Bounds.Y)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the chosen XML file to frmImport.LaunchForm, then rereads the files and rebinds every
    ''' combo.
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Try
            ofdCustomfile.Filter = "XML Files (*.xml)|*.xml"
            ofdCustomfile.FilterIndex = 2
            ofdCustomfile.RestoreDirectory = True
            If ofdCustomfile.ShowDialog() = DialogResult.OK Then
                CustomeFilePath = ofdCustomfile.FileName
                ObjFrmImport = New frmImport
                ObjFrmImport.LaunchForm(CustomeFilePath)
                BindAllComboBox()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Saves as a custom entry; unlike the shipped save, no password is asked for.
    ''' </summary>
    Private Sub btnSaveToCustom_Click(sender As Object, e As EventArgs) Handles btnSaveToCustom.Click
        Try
            SaveToDatabase(False)

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Exports custom specifications to the chosen folder; a failed export returns False and shows
    ''' nothing.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Try
            If (FolderBrowserDialog1.ShowDialog() = DialogResult.OK) Then
                export_File_Path = FolderBrowserDialog1.SelectedPath
                Status = GetCustomMaterialProperties(export_File_Path)
                If (Status) Then
                    MessageBox.Show("File export successfully." + vbNewLine + export_File_Path + "\CustomMaterialDetails.xml", ValretroProjectName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' While modifying, the specification list is left alone; otherwise it is rebuilt for the new
    ''' database type and the details are cleared. DatabaseTypeName is set again from the
    ''' specification once one is selected.
    ''' </summary>
    Private Sub cbDatabaseType_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbDatabaseType.SelectionChangeCommitted
        Try
            If Not chkModifyMaterialProperties.CheckState = CheckState.Checked Then
                If Not cbDatabaseType.SelectedItem Is Nothing AndAlso Not cbDatabaseType.SelectedIndex < 0 Then
                    DatabaseTypeName = cbDatabaseType.SelectedValue.ToString
                    cbMaterialSpecification.SelectedIndex = -1
                    ClearMaterialDetails()
                    BindcbMaterialSpecification()
                Else
                    BindcbMaterialSpecification()

                End If
            End If
            cbMaterialSpecification.Focus()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, a shipped ("Meca") specification needs the password before deletion and
    ''' a custom one is deleted directly; with DatabaseTypeName still "All", nothing is deleted.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            Dim ObjfrmpassWord As frmPasswordConfirmation = New frmPasswordConfirmation()
            Dim answer As DialogResult = MessageBox.Show("Are you sure to delete record", "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If answer = DialogResult.Yes Then
                If Not DatabaseTypeName.ToLower.ToString.Equals("All".ToLower) Then
                    If DatabaseTypeName.ToLower.ToString.Equals("Meca".ToLower) Then
                        ObjfrmpassWord.ShowDialog()
                        Dim strpassword As String = ObjfrmpassWord.Password
                        If Not strpassword Is Nothing Then
                            If strpassword.Equals("YOUR_ADMIN_PASSWORD") Then
                                DeleteRecord()
                            Else
                                MessageBox.Show("Please enter correct password and then try to delete the record", "Wrong Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If
                    Else
                        If DatabaseTypeName.ToLower.ToString.Equals("Custom".ToLower) Then
                            DeleteRecord()
                        End If
                    End If
                End If
            ElseIf DialogResult = DialogResult.No Then
                Return
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the cold-temperature table for the new curve only when loading is not suppressed,
    ''' a real specification is chosen and curve mode is on.
    ''' </summary>
    Private Sub cbCurves_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCurves.SelectedIndexChanged
        Try
            If FlagCbMaterialSpecifiction Then
                If Not cbMaterialSpecification.Text = Nothing AndAlso (Not (cbMaterialSpecification.Text.ToString().ToLower() = "select material specification")) Then
                    If rbCurve.Checked Then
                        dgvColdTempLimit_Populate_UCS66(cbCurves.Text, Unit)
                    End If
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvMaterialProperties_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaterialProperties.CellContentClick

    End Sub

    ''' <summary>
    ''' Removes the current grid row and then the MaterialData row at the index of the cell that is
    ''' current after that removal; the change stays in memory until a save writes the file.
    ''' </summary>
    Private Sub btnDeleteMaterialData_Click(sender As Object, e As EventArgs) Handles btnDeleteMaterialData.Click
        Try
            If Not dgvMaterialProperties.CurrentCell Is Nothing Then
                dgvMaterialProperties.Rows.RemoveAt(dgvMaterialProperties.CurrentCell.RowIndex)
                dsXML.Tables("MaterialData").Rows.RemoveAt(dgvMaterialProperties.CurrentCell.RowIndex)
                dsXML.AcceptChanges()
                If (dgvMaterialProperties.Rows.Count > 0) Then
                    dgvMaterialProperties.BeginEdit(True) ' Move in edit mode.
                End If
            Else
                MessageBox.Show("You must first select a line before Deleting a line", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
#End Region

#Region "Shared Variable "
    ''' <summary>
    ''' Subfolder name under the application-data folder; it is set to "MecaMaterial" the first time
    ''' DirectoryPath is read.
    ''' </summary>
    Shared AppDataFolderName As String
    ''' <summary>
    ''' Per-user folder that holds the editable Material.xml, MasterConfig.xml and the sync
    ''' timestamp file.
    ''' </summary>
    Public Shared ReadOnly Property DirectoryPath() As String
        Get
            If String.IsNullOrEmpty(AppDataFolderName) OrElse AppDataFolderName Is Nothing Then
                AppDataFolderName = "MecaMaterial"
            End If
            Dim datapath As String = Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), AppDataFolderName)
            Return datapath
        End Get
    End Property

    ''' <summary>
    ''' Folder of the running assembly, taken from its CodeBase URI; unescaping turns encoded
    ''' characters such as %20 back into spaces before the directory part is taken.
    ''' </summary>
    Public Shared ReadOnly Property AssemblyDirectory() As String
        Get
            Dim codeBase As String = Assembly.GetExecutingAssembly().CodeBase
            Dim uriBuilder As New UriBuilder(codeBase)
            Dim filePath As String = Uri.UnescapeDataString(uriBuilder.Path)
            Return Path.GetDirectoryName(filePath)
        End Get
    End Property

    Public Shared ReadOnly Property ExecutableFolderPath() As String
        Get
            Return AssemblyDirectory
        End Get
    End Property

    ''' <summary>
    ''' The user's editable Material.xml; the shipped copy with the same name lives in
    ''' ExecutableFolderPath.
    ''' </summary>
    Public Shared ReadOnly Property MaterialFilePath() As String
        Get
            Return Path.Combine(DirectoryPath, "Material.xml")
        End Get
    End Property

    Public Shared ReadOnly Property MatlConfigFilePath() As String
        Get
            Return Path.Combine(DirectoryPath, "MasterConfig.xml")
        End Get
    End Property
#End Region

#Region "Syncing Method "
    ''' <summary>
    ''' Makes sure the user folder holds the material files. If the folder or its Material.xml is
    ''' missing, the shipped files are copied and the timestamp file is created; otherwise Sync
    ''' merges in a changed shipped file. MasterConfig.xml is only copied together with a missing
    ''' Material.xml.
    ''' </summary>
    Public Sub SyncMaterials()
        If Not Directory.Exists(DirectoryPath) Then
            Directory.CreateDirectory(DirectoryPath)
            If Not File.Exists(Path.Combine(DirectoryPath, "Material.xml")) Then
                File.Copy(Path.Combine(ExecutableFolderPath, "Material.xml"), Path.Combine(DirectoryPath, "Material.xml"))
                If Not File.Exists(Path.Combine(DirectoryPath, "MasterConfig.xml")) Then
                    File.Copy(Path.Combine(ExecutableFolderPath, "MasterConfig.xml"), Path.Combine(DirectoryPath, "MasterConfig.xml"))
                End If
                CreateLastSync()
            End If
        Else
            If Not File.Exists(Path.Combine(DirectoryPath, "Material.xml")) Then
                File.Copy(Path.Combine(ExecutableFolderPath, "Material.xml"), Path.Combine(DirectoryPath, "Material.xml"))
                If Not File.Exists(Path.Combine(DirectoryPath, "MasterConfig.xml")) Then
                    File.Copy(Path.Combine(ExecutableFolderPath, "MasterConfig.xml"), Path.Combine(DirectoryPath, "MasterConfig.xml"))
                End If
                CreateLastSync()
            Else
                If File.Exists(Path.Combine(DirectoryPath, "Material.xml")) Then
                    Sync()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Creates or overwrites MasterFileModifiedDate.xml with one root element whose text is the
    ''' shipped Material.xml's last write time, formatted with the invariant culture as
    ''' month/day/year and a 12-hour time to the second, so Sync can parse it back on any culture.
    ''' </summary>
    Public Sub CreateLastSync()
        Try
            If Not File.Exists(Path.Combine(DirectoryPath, "MasterFileModifiedDate.xml")) Then
                Dim sw As FileStream = File.Create(Path.Combine(DirectoryPath, "MasterFileModifiedDate.xml"))
                sw.Close()
            End If
            Dim xmlDoc As New XmlDocument()
            Dim xmlRootNode As XmlNode
            Dim xmlWriterSettings As New XmlWriterSettings()
            With xmlWriterSettings
                .Indent = True
                .IndentChars = ControlChars.Tab
                .NewLineOnAttributes = True
            End With
            ' An empty root element is written first so the file can be loaded as an XmlDocument
            ' just below.
            Dim xmlWriter As XmlWriter = XmlWriter.Create(Path.Combine(DirectoryPath, "MasterFileModifiedDate.xml"), xmlWriterSettings)
            xmlWriter.WriteStartElement("MasterFileModifiedDate")
            xmlWriter.WriteEndElement()
            xmlWriter.Close()

            xmlDoc.Load(Path.Combine(DirectoryPath, "MasterFileModifiedDate.xml"))
            xmlRootNode = xmlDoc.DocumentElement()
            If File.Exists(Path.Combine(DirectoryPath, "MasterFileModifiedDate.xml")) Then
                xmlRootNode.InnerText = File.GetLastWriteTime(Path.Combine(ExecutableFolderPath, "Material.xml")).ToString("MM/dd/yyyy h:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
            Else
                xmlRootNode.InnerText = DateTime.Now.ToString("MM/dd/yyyy h:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
            End If
            xmlDoc.Save(Path.Combine(DirectoryPath, "MasterFileModifiedDate.xml"))
        Catch
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' If the shipped Material.xml's write time differs from the stored stamp, in either direction,
    ''' the user's Material.xml is rebuilt from the shipped one: every shipped row is taken as is,
    ''' and each user custom specification (MecaDatabase False) is appended with its child rows
    ''' under a new id. An equal stamp, compared to the second, leaves the user file untouched.
    ''' </summary>
    Public Sub Sync()
        Try
            Dim ActionCount As Double = 0
            Dim boolRecordAdded As Boolean = False

            Dim xmlSyncDoc As New XmlDocument()
            xmlSyncDoc.Load(Path.Combine(DirectoryPath, "MasterFileModifiedDate.xml"))

            Dim xmlRootNode As XmlNode = xmlSyncDoc.DocumentElement()
            Dim xmlSelectorNode As XmlNode = xmlSyncDoc.SelectSingleNode("//MasterFileModifiedDate")

            Dim lastSyncDate As String = xmlSelectorNode.InnerText
            Dim lastUpdateDate As String = File.GetLastWriteTime(Path.Combine(ExecutableFolderPath, "Material.xml")).ToString("MM/dd/yyyy h:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
            'Check for last date
            Select Case DateTime.Compare(Convert.ToDateTime(lastUpdateDate, System.Globalization.CultureInfo.InvariantCulture), Convert.ToDateTime(lastSyncDate, System.Globalization.CultureInfo.InvariantCulture))
                Case 0
                    Return
                Case Else
                    ' The loop body runs once and ends with Exit While.
                    While True
                        Dim dsAppdataDir As New DataSet()
                        Dim dsMasterDir As New DataSet()
                        Dim dsMasterConfig As New DataSet()
                        dsMasterDir.ReadXml(Path.Combine(ExecutableFolderPath, "Material.xml"))
                        dsAppdataDir.ReadXml(Path.Combine(DirectoryPath, "Material.xml"))
                        ' This local dsMasterConfig hides the form's field and refers to the same
                        ' dataset as dsMasterDir, so custom rows are appended straight into the
                        ' shipped data and the form's configuration is untouched.
                        dsMasterConfig = dsMasterDir
                        Dim newMaterial_Value As DataTable = dsMasterDir.Tables("MaterialSpecification").Clone()

                        ' Only the user's custom specifications survive; shipped entries in the
                        ' user copy are replaced by those in the new shipped file.
                        Dim MecaRowArr() As DataRow = dsAppdataDir.Tables("MaterialSpecification").Select("MecaDatabase = 'False'")

                        For Each row As DataRow In MecaRowArr
                            newMaterial_Value.ImportRow(row)
                        Next

                        Dim newMaterialData As DataTable = dsMasterDir.Tables("MaterialData").Clone()
                        For Each row As DataRow In MecaRowArr
                            ' Column 8 of the specification row is used as its id, so this depends
                            ' on the column order in the XML.
                            Dim MaterialData_Arr() As DataRow = dsAppdataDir.Tables("MaterialData").Select("MaterialSpecification_Id = '" + row(8).ToString + "'")
                            For Each row_MaterialData As DataRow In MaterialData_Arr
                                newMaterialData.ImportRow(row_MaterialData)
                            Next
                        Next

                        Dim newColdTempData As DataTable = dsMasterDir.Tables("ColdTemp").Clone()

                        For Each row As DataRow In MecaRowArr
                            Dim ColdTemp_Arr() As DataRow = dsAppdataDir.Tables("ColdTemp").Select("MaterialSpecification_Id = '" + row(8).ToString + "'")
                            For Each row_ColdTemp As DataRow In ColdTemp_Arr
                                newColdTempData.ImportRow(row_ColdTemp)
                            Next
                        Next
                        For Each row As Object In newMaterial_Value.Rows
                            ' Ids are reassigned so custom entries cannot clash with shipped ones:
                            ' if the shipped set's highest id is 120, the first custom entry
                            ' becomes 121 and the next 122.
                            Dim id As Integer = 1 + dsMasterConfig.Tables("MaterialSpecification").Compute("Max(MaterialSpecification_Id)", "")
                            Dim dr As DataRow = dsMasterConfig.Tables("MaterialSpecification").NewRow()

                            dr("MaterialSpecification_Id") = id
                            dr("ProductForm") = row("ProductForm")
                            dr("MaterialValue") = row("MaterialValue")
                            dr("MecaDatabase") = row("MecaDatabase")
                            dr("Curve") = row("Curve")
                            dr("Density") = row("Density")
                            dr("HighestTemperature") = row("HighestTemperature")
                            dr("MillTolerance") = row("MillTolerance")
                            dr("Notes") = row("Notes")
                            dr("UserSelection") = row("UserSelection")
                            dsMasterConfig.Tables("MaterialSpecification").Rows.Add(dr)
                            dsMasterConfig.Tables("MaterialSpecification").AcceptChanges()

                            ' Child rows are matched on the old id and re-stored under the new
                            ' one, with every value parsed to Double.
                            For index = 0 To newMaterialData.Rows.Count - 1
                                If row(8) = newMaterialData.Rows(index)("MaterialSpecification_Id").ToString Then
                                    ' The child table is added from the shipped schema when the
                                    ' shipped file has none.
                                    If dsMasterConfig.Tables("MaterialData") Is Nothing Then
                                        dsMasterConfig.Tables.Add(dsMasterDir.Tables("MaterialData").Clone())
                                    End If
                                    Dim dr_Material_Data As DataRow = dsMasterConfig.Tables("MaterialData").NewRow()
                                    dr_Material_Data("MaterialSpecification_Id") = id
                                    dr_Material_Data("Temperature") = Convert.ToDouble(newMaterialData.Rows(index)("Temperature").ToString)
                                    dr_Material_Data("ModulusOfElasticity") = Convert.ToDouble(newMaterialData.Rows(index)("ModulusOfElasticity").ToString)
                                    dr_Material_Data("YieldStress") = Convert.ToDouble(newMaterialData.Rows(index)("YieldStress").ToString)
                                    dr_Material_Data("Alpha") = Convert.ToDouble(newMaterialData.Rows(index)("Alpha").ToString)
                                    dr_Material_Data("Tensile") = Convert.ToDouble(newMaterialData.Rows(index)("Tensile").ToString)
                                    dr_Material_Data("Allow") = Convert.ToDouble(newMaterialData.Rows(index)("Allow").ToString)
                                    dsMasterConfig.Tables("MaterialData").Rows.Add(dr_Material_Data)
                                    dsMasterConfig.Tables("MaterialData").AcceptChanges()
                                End If
                            Next

                            For index = 0 To newColdTempData.Rows.Count - 1
                                If row(8) = newColdTempData.Rows(index)("MaterialSpecification_Id").ToString Then
                                    If dsMasterConfig.Tables("ColdTemp") Is Nothing Then
                                        dsMasterConfig.Tables.Add(dsMasterDir.Tables("ColdTemp").Clone())
                                    End If
                                    Dim dr_ColdTemp As DataRow = dsMasterConfig.Tables("ColdTemp").NewRow()
                                    dr_ColdTemp("MaterialSpecification_Id") = id
                                    ' Empty thickness or temperature text is stored as 0 rather
                                    ' than failing the conversion.
                                    dr_ColdTemp("Thickness") = If(newColdTempData.Rows(index)("Thickness").ToString.Equals(String.Empty) = True, 0, Convert.ToDouble(newColdTempData.Rows(index)("Thickness").ToString))
                                    dr_ColdTemp("ColdTemperature") = If(newColdTempData.Rows(index)("ColdTemperature").ToString.Equals(String.Empty) = True, 0, Convert.ToDouble(newColdTempData.Rows(index)("ColdTemperature").ToString))
                                    dsMasterConfig.Tables("ColdTemp").Rows.Add(dr_ColdTemp)
                                    dsMasterConfig.Tables("ColdTemp").AcceptChanges()
                                End If
                            Next

                        Next

                        dsAppdataDir.Clear()
                        dsAppdataDir = dsMasterConfig.Copy()
                        ' UpdateLastSync runs only when boolRecordAdded is True.
                        If boolRecordAdded = True Then
                            UpdateLastSync()
                        End If
                        ' The rebuilt data replaces the user's Material.xml; MasterConfig.xml is
                        ' not touched by the sync.
                        dsAppdataDir.WriteXml(Path.Combine(DirectoryPath, "Material.xml"))
                        Exit While
                    End While

            End Select


        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Stamps the timestamp file with the current time, in the same invariant format that Sync
    ''' parses.
    ''' </summary>
    Public Sub UpdateLastSync()
        Try
            Dim xmlSyncDoc As New XmlDocument()
            xmlSyncDoc.Load(Path.Combine(DirectoryPath, "MasterFileModifiedDate.xml"))

            Dim xmlRootNode As XmlNode = xmlSyncDoc.DocumentElement()

            xmlRootNode.InnerText = DateTime.Now.ToString("MM/dd/yyyy h:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
            xmlSyncDoc.Save(Path.Combine(DirectoryPath, "MasterFileModifiedDate.xml"))
        Catch
            Throw
        End Try
    End Sub

#End Region
End Class
