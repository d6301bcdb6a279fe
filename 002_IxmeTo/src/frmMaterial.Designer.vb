<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterial
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaterial))
        Me.grpUnits = New System.Windows.Forms.GroupBox()
        Me.rdMETRIC = New System.Windows.Forms.RadioButton()
        Me.rdENGLISH = New System.Windows.Forms.RadioButton()
        Me.chkModifyMaterialProperties = New System.Windows.Forms.CheckBox()
        Me.btSaveDataMecaDatabase = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dgvMaterialProperties = New System.Windows.Forms.DataGridView()
        Me.MaterialDataId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Temperature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModulusOfElasticity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.YieldStress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Alpha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tensile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Allow = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MaterialSpecification_Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblMaterialForm = New System.Windows.Forms.Label()
        Me.cbMaterialForm = New System.Windows.Forms.ComboBox()
        Me.lblMaterialSpecification = New System.Windows.Forms.Label()
        Me.cbMaterialSpecification = New System.Windows.Forms.ComboBox()
        Me.btnSaveToCustom = New System.Windows.Forms.Button()
        Me.cbDatabaseType = New System.Windows.Forms.ComboBox()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.ofdCustomfile = New System.Windows.Forms.OpenFileDialog()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.pnlModifyMaterialProperties = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMillTolerance = New System.Windows.Forms.TextBox()
        Me.lblMillTolerance = New System.Windows.Forms.Label()
        Me.txtMaterialDensity = New System.Windows.Forms.TextBox()
        Me.lblMaterialDensity = New System.Windows.Forms.Label()
        Me.txtHighTemp = New System.Windows.Forms.TextBox()
        Me.lblMaxTemp = New System.Windows.Forms.Label()
        Me.txtSourceOfData = New System.Windows.Forms.TextBox()
        Me.lblSourceData = New System.Windows.Forms.Label()
        Me.grbColdTemp = New System.Windows.Forms.GroupBox()
        Me.dgvColdTempLimit = New System.Windows.Forms.DataGridView()
        Me.Thickness = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColdTemperature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cold_MaterialSpecification_Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlCurve = New System.Windows.Forms.Panel()
        Me.rbCurve = New System.Windows.Forms.RadioButton()
        Me.rbColdTemp = New System.Windows.Forms.RadioButton()
        Me.cbCurves = New System.Windows.Forms.ComboBox()
        Me.btnDeleteMaterialData = New System.Windows.Forms.Button()
        Me.grpUnits.SuspendLayout()
        CType(Me.dgvMaterialProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlModifyMaterialProperties.SuspendLayout()
        Me.grbColdTemp.SuspendLayout()
        CType(Me.dgvColdTempLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCurve.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpUnits
        '
        Me.grpUnits.Controls.Add(Me.rdMETRIC)
        Me.grpUnits.Controls.Add(Me.rdENGLISH)
        Me.grpUnits.Location = New System.Drawing.Point(12, 12)
        Me.grpUnits.Name = "grpUnits"
        Me.grpUnits.Size = New System.Drawing.Size(217, 38)
        Me.grpUnits.TabIndex = 1
        Me.grpUnits.TabStop = False
        Me.grpUnits.Text = "Units"
        '
        'rdMETRIC
        '
        Me.rdMETRIC.AutoSize = True
        Me.rdMETRIC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdMETRIC.Location = New System.Drawing.Point(122, 14)
        Me.rdMETRIC.Name = "rdMETRIC"
        Me.rdMETRIC.Size = New System.Drawing.Size(65, 17)
        Me.rdMETRIC.TabIndex = 1
        Me.rdMETRIC.Text = "METRIC"
        Me.rdMETRIC.UseVisualStyleBackColor = True
        '
        'rdENGLISH
        '
        Me.rdENGLISH.AutoSize = True
        Me.rdENGLISH.Checked = True
        Me.rdENGLISH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdENGLISH.Location = New System.Drawing.Point(39, 14)
        Me.rdENGLISH.Name = "rdENGLISH"
        Me.rdENGLISH.Size = New System.Drawing.Size(71, 17)
        Me.rdENGLISH.TabIndex = 0
        Me.rdENGLISH.TabStop = True
        Me.rdENGLISH.Text = "ENGLISH"
        Me.rdENGLISH.UseVisualStyleBackColor = True
        '
        'chkModifyMaterialProperties
        '
        Me.chkModifyMaterialProperties.AutoSize = True
        Me.chkModifyMaterialProperties.Location = New System.Drawing.Point(244, 27)
        Me.chkModifyMaterialProperties.Name = "chkModifyMaterialProperties"
        Me.chkModifyMaterialProperties.Size = New System.Drawing.Size(147, 17)
        Me.chkModifyMaterialProperties.TabIndex = 83
        Me.chkModifyMaterialProperties.Text = "Modify Material Properties"
        Me.chkModifyMaterialProperties.UseVisualStyleBackColor = True
        '
        'btSaveDataMecaDatabase
        '
        Me.btSaveDataMecaDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btSaveDataMecaDatabase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSaveDataMecaDatabase.Location = New System.Drawing.Point(21, 735)
        Me.btSaveDataMecaDatabase.Name = "btSaveDataMecaDatabase"
        Me.btSaveDataMecaDatabase.Size = New System.Drawing.Size(141, 23)
        Me.btSaveDataMecaDatabase.TabIndex = 3
        Me.btSaveDataMecaDatabase.Text = "Save to Meca Database"
        Me.btSaveDataMecaDatabase.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(561, 735)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 22)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'dgvMaterialProperties
        '
        Me.dgvMaterialProperties.AllowUserToDeleteRows = False
        Me.dgvMaterialProperties.AllowUserToResizeColumns = False
        Me.dgvMaterialProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvMaterialProperties.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMaterialProperties.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvMaterialProperties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMaterialProperties.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MaterialDataId, Me.Temperature, Me.ModulusOfElasticity, Me.YieldStress, Me.Alpha, Me.Tensile, Me.Allow, Me.MaterialSpecification_Id})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMaterialProperties.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvMaterialProperties.Location = New System.Drawing.Point(17, 131)
        Me.dgvMaterialProperties.Name = "dgvMaterialProperties"
        Me.dgvMaterialProperties.ReadOnly = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMaterialProperties.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMaterialProperties.RowHeadersWidth = 25
        Me.dgvMaterialProperties.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMaterialProperties.Size = New System.Drawing.Size(598, 205)
        Me.dgvMaterialProperties.TabIndex = 2
        '
        'MaterialDataId
        '
        Me.MaterialDataId.DataPropertyName = "MaterialDataId"
        Me.MaterialDataId.HeaderText = "MaterialDataId"
        Me.MaterialDataId.Name = "MaterialDataId"
        Me.MaterialDataId.ReadOnly = True
        Me.MaterialDataId.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MaterialDataId.Visible = False
        Me.MaterialDataId.Width = 20
        '
        'Temperature
        '
        Me.Temperature.DataPropertyName = "Temperature"
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.Temperature.DefaultCellStyle = DataGridViewCellStyle2
        Me.Temperature.HeaderText = "Temperature"
        Me.Temperature.Name = "Temperature"
        Me.Temperature.ReadOnly = True
        Me.Temperature.Width = 80
        '
        'ModulusOfElasticity
        '
        Me.ModulusOfElasticity.DataPropertyName = "ModulusOfElasticity"
        DataGridViewCellStyle3.Format = "N2"
        Me.ModulusOfElasticity.DefaultCellStyle = DataGridViewCellStyle3
        Me.ModulusOfElasticity.HeaderText = "Modulus Of Elasticity"
        Me.ModulusOfElasticity.Name = "ModulusOfElasticity"
        Me.ModulusOfElasticity.ReadOnly = True
        Me.ModulusOfElasticity.Width = 95
        '
        'YieldStress
        '
        Me.YieldStress.DataPropertyName = "YieldStress"
        DataGridViewCellStyle4.Format = "N2"
        Me.YieldStress.DefaultCellStyle = DataGridViewCellStyle4
        Me.YieldStress.HeaderText = "Yield Stress"
        Me.YieldStress.Name = "YieldStress"
        Me.YieldStress.ReadOnly = True
        Me.YieldStress.Width = 83
        '
        'Alpha
        '
        Me.Alpha.DataPropertyName = "Alpha"
        Me.Alpha.HeaderText = "Alpha"
        Me.Alpha.Name = "Alpha"
        Me.Alpha.ReadOnly = True
        Me.Alpha.Width = 110
        '
        'Tensile
        '
        Me.Tensile.DataPropertyName = "Tensile"
        DataGridViewCellStyle5.Format = "N2"
        Me.Tensile.DefaultCellStyle = DataGridViewCellStyle5
        Me.Tensile.HeaderText = "Tensile"
        Me.Tensile.Name = "Tensile"
        Me.Tensile.ReadOnly = True
        Me.Tensile.Width = 90
        '
        'Allow
        '
        Me.Allow.DataPropertyName = "Allow"
        DataGridViewCellStyle8.Format = "N2"
        Me.Allow.DefaultCellStyle = DataGridViewCellStyle8
        Me.Allow.HeaderText = "Allow"
        Me.Allow.Name = "Allow"
        Me.Allow.ReadOnly = True
        Me.Allow.Width = 91
        '
        'MaterialSpecification_Id
        '
        Me.MaterialSpecification_Id.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.MaterialSpecification_Id.DataPropertyName = "MaterialSpecification_Id"
        Me.MaterialSpecification_Id.HeaderText = "MaterialSpecification_Id"
        Me.MaterialSpecification_Id.Name = "MaterialSpecification_Id"
        Me.MaterialSpecification_Id.ReadOnly = True
        Me.MaterialSpecification_Id.Visible = False
        Me.MaterialSpecification_Id.Width = 50
        '
        'lblMaterialForm
        '
        Me.lblMaterialForm.AutoSize = True
        Me.lblMaterialForm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaterialForm.Location = New System.Drawing.Point(56, 64)
        Me.lblMaterialForm.Name = "lblMaterialForm"
        Me.lblMaterialForm.Size = New System.Drawing.Size(73, 13)
        Me.lblMaterialForm.TabIndex = 99
        Me.lblMaterialForm.Text = "Material Form:"
        '
        'cbMaterialForm
        '
        Me.cbMaterialForm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMaterialForm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbMaterialForm.Location = New System.Drawing.Point(188, 61)
        Me.cbMaterialForm.Name = "cbMaterialForm"
        Me.cbMaterialForm.Size = New System.Drawing.Size(216, 21)
        Me.cbMaterialForm.TabIndex = 0
        '
        'lblMaterialSpecification
        '
        Me.lblMaterialSpecification.AutoSize = True
        Me.lblMaterialSpecification.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaterialSpecification.Location = New System.Drawing.Point(56, 96)
        Me.lblMaterialSpecification.Name = "lblMaterialSpecification"
        Me.lblMaterialSpecification.Size = New System.Drawing.Size(111, 13)
        Me.lblMaterialSpecification.TabIndex = 97
        Me.lblMaterialSpecification.Text = "Material Specification:"
        '
        'cbMaterialSpecification
        '
        Me.cbMaterialSpecification.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbMaterialSpecification.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbMaterialSpecification.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbMaterialSpecification.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbMaterialSpecification.Location = New System.Drawing.Point(188, 93)
        Me.cbMaterialSpecification.Name = "cbMaterialSpecification"
        Me.cbMaterialSpecification.Size = New System.Drawing.Size(216, 21)
        Me.cbMaterialSpecification.TabIndex = 1
        '
        'btnSaveToCustom
        '
        Me.btnSaveToCustom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveToCustom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveToCustom.Location = New System.Drawing.Point(177, 735)
        Me.btnSaveToCustom.Name = "btnSaveToCustom"
        Me.btnSaveToCustom.Size = New System.Drawing.Size(141, 23)
        Me.btnSaveToCustom.TabIndex = 100
        Me.btnSaveToCustom.Text = "Save to Custom Database"
        Me.btnSaveToCustom.UseVisualStyleBackColor = True
        '
        'cbDatabaseType
        '
        Me.cbDatabaseType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbDatabaseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDatabaseType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbDatabaseType.Items.AddRange(New Object() {"All", "Custom", "Meca"})
        Me.cbDatabaseType.Location = New System.Drawing.Point(525, 61)
        Me.cbDatabaseType.Name = "cbDatabaseType"
        Me.cbDatabaseType.Size = New System.Drawing.Size(103, 21)
        Me.cbDatabaseType.TabIndex = 101
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImport.Location = New System.Drawing.Point(408, 735)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(60, 22)
        Me.btnImport.TabIndex = 102
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'ofdCustomfile
        '
        Me.ofdCustomfile.FileName = "OpenFileDialog1"
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(485, 735)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(60, 23)
        Me.btnExport.TabIndex = 103
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(432, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "Database Type:"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Location = New System.Drawing.Point(333, 735)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDelete.TabIndex = 105
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'pnlModifyMaterialProperties
        '
        Me.pnlModifyMaterialProperties.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlModifyMaterialProperties.Controls.Add(Me.Label1)
        Me.pnlModifyMaterialProperties.Controls.Add(Me.txtMillTolerance)
        Me.pnlModifyMaterialProperties.Controls.Add(Me.lblMillTolerance)
        Me.pnlModifyMaterialProperties.Controls.Add(Me.txtMaterialDensity)
        Me.pnlModifyMaterialProperties.Controls.Add(Me.lblMaterialDensity)
        Me.pnlModifyMaterialProperties.Controls.Add(Me.txtHighTemp)
        Me.pnlModifyMaterialProperties.Controls.Add(Me.lblMaxTemp)
        Me.pnlModifyMaterialProperties.Controls.Add(Me.txtSourceOfData)
        Me.pnlModifyMaterialProperties.Controls.Add(Me.lblSourceData)
        Me.pnlModifyMaterialProperties.Enabled = False
        Me.pnlModifyMaterialProperties.Location = New System.Drawing.Point(12, 381)
        Me.pnlModifyMaterialProperties.Name = "pnlModifyMaterialProperties"
        Me.pnlModifyMaterialProperties.Size = New System.Drawing.Size(300, 335)
        Me.pnlModifyMaterialProperties.TabIndex = 106
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(177, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "(Enter 1.0 for 100%)"
        '
        'txtMillTolerance
        '
        Me.txtMillTolerance.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtMillTolerance.Location = New System.Drawing.Point(205, 79)
        Me.txtMillTolerance.Name = "txtMillTolerance"
        Me.txtMillTolerance.Size = New System.Drawing.Size(72, 20)
        Me.txtMillTolerance.TabIndex = 5
        '
        'lblMillTolerance
        '
        Me.lblMillTolerance.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblMillTolerance.AutoSize = True
        Me.lblMillTolerance.Location = New System.Drawing.Point(8, 80)
        Me.lblMillTolerance.Name = "lblMillTolerance"
        Me.lblMillTolerance.Size = New System.Drawing.Size(76, 13)
        Me.lblMillTolerance.TabIndex = 102
        Me.lblMillTolerance.Text = "Mill Tolerance:"
        '
        'txtMaterialDensity
        '
        Me.txtMaterialDensity.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtMaterialDensity.Location = New System.Drawing.Point(205, 45)
        Me.txtMaterialDensity.Name = "txtMaterialDensity"
        Me.txtMaterialDensity.Size = New System.Drawing.Size(72, 20)
        Me.txtMaterialDensity.TabIndex = 4
        '
        'lblMaterialDensity
        '
        Me.lblMaterialDensity.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblMaterialDensity.AutoSize = True
        Me.lblMaterialDensity.Location = New System.Drawing.Point(8, 46)
        Me.lblMaterialDensity.Name = "lblMaterialDensity"
        Me.lblMaterialDensity.Size = New System.Drawing.Size(82, 13)
        Me.lblMaterialDensity.TabIndex = 101
        Me.lblMaterialDensity.Text = "Material Density"
        '
        'txtHighTemp
        '
        Me.txtHighTemp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtHighTemp.Location = New System.Drawing.Point(205, 10)
        Me.txtHighTemp.Name = "txtHighTemp"
        Me.txtHighTemp.Size = New System.Drawing.Size(72, 20)
        Me.txtHighTemp.TabIndex = 3
        '
        'lblMaxTemp
        '
        Me.lblMaxTemp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblMaxTemp.Location = New System.Drawing.Point(8, 10)
        Me.lblMaxTemp.Name = "lblMaxTemp"
        Me.lblMaxTemp.Size = New System.Drawing.Size(180, 13)
        Me.lblMaxTemp.TabIndex = 100
        Me.lblMaxTemp.Text = "Max Temperature Allowed"
        '
        'txtSourceOfData
        '
        Me.txtSourceOfData.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSourceOfData.Location = New System.Drawing.Point(14, 139)
        Me.txtSourceOfData.Multiline = True
        Me.txtSourceOfData.Name = "txtSourceOfData"
        Me.txtSourceOfData.Size = New System.Drawing.Size(263, 185)
        Me.txtSourceOfData.TabIndex = 8
        '
        'lblSourceData
        '
        Me.lblSourceData.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSourceData.AutoSize = True
        Me.lblSourceData.Location = New System.Drawing.Point(8, 116)
        Me.lblSourceData.Name = "lblSourceData"
        Me.lblSourceData.Size = New System.Drawing.Size(38, 13)
        Me.lblSourceData.TabIndex = 98
        Me.lblSourceData.Text = "Notes:"
        '
        'grbColdTemp
        '
        Me.grbColdTemp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grbColdTemp.Controls.Add(Me.dgvColdTempLimit)
        Me.grbColdTemp.Controls.Add(Me.pnlCurve)
        Me.grbColdTemp.Location = New System.Drawing.Point(316, 381)
        Me.grbColdTemp.Name = "grbColdTemp"
        Me.grbColdTemp.Size = New System.Drawing.Size(313, 335)
        Me.grbColdTemp.TabIndex = 105
        Me.grbColdTemp.TabStop = False
        Me.grbColdTemp.Text = "Brittle Fracture Characterstics Of Material (Select One)"
        '
        'dgvColdTempLimit
        '
        Me.dgvColdTempLimit.AllowUserToDeleteRows = False
        Me.dgvColdTempLimit.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvColdTempLimit.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvColdTempLimit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvColdTempLimit.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Thickness, Me.ColdTemperature, Me.cold_MaterialSpecification_Id})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvColdTempLimit.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvColdTempLimit.Location = New System.Drawing.Point(9, 86)
        Me.dgvColdTempLimit.Name = "dgvColdTempLimit"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvColdTempLimit.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvColdTempLimit.RowHeadersWidth = 30
        Me.dgvColdTempLimit.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvColdTempLimit.Size = New System.Drawing.Size(292, 238)
        Me.dgvColdTempLimit.TabIndex = 107
        '
        'Thickness
        '
        Me.Thickness.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Thickness.DataPropertyName = "Thickness"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.Thickness.DefaultCellStyle = DataGridViewCellStyle12
        Me.Thickness.HeaderText = "Thickness"
        Me.Thickness.Name = "Thickness"
        Me.Thickness.Width = 90
        '
        'ColdTemperature
        '
        Me.ColdTemperature.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ColdTemperature.DataPropertyName = "ColdTemperature"
        DataGridViewCellStyle13.Format = "N2"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.ColdTemperature.DefaultCellStyle = DataGridViewCellStyle13
        Me.ColdTemperature.HeaderText = "Min Temperature"
        Me.ColdTemperature.Name = "ColdTemperature"
        Me.ColdTemperature.Width = 116
        '
        'cold_MaterialSpecification_Id
        '
        Me.cold_MaterialSpecification_Id.DataPropertyName = "MaterialSpecification_Id"
        Me.cold_MaterialSpecification_Id.HeaderText = "MaterialSpecification_Id"
        Me.cold_MaterialSpecification_Id.Name = "cold_MaterialSpecification_Id"
        Me.cold_MaterialSpecification_Id.Visible = False
        '
        'pnlCurve
        '
        Me.pnlCurve.Controls.Add(Me.rbCurve)
        Me.pnlCurve.Controls.Add(Me.rbColdTemp)
        Me.pnlCurve.Controls.Add(Me.cbCurves)
        Me.pnlCurve.Enabled = False
        Me.pnlCurve.Location = New System.Drawing.Point(9, 19)
        Me.pnlCurve.Name = "pnlCurve"
        Me.pnlCurve.Size = New System.Drawing.Size(292, 61)
        Me.pnlCurve.TabIndex = 107
        '
        'rbCurve
        '
        Me.rbCurve.AutoSize = True
        Me.rbCurve.Checked = True
        Me.rbCurve.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbCurve.Location = New System.Drawing.Point(4, 8)
        Me.rbCurve.Name = "rbCurve"
        Me.rbCurve.Size = New System.Drawing.Size(213, 17)
        Me.rbCurve.TabIndex = 105
        Me.rbCurve.TabStop = True
        Me.rbCurve.Tag = "C"
        Me.rbCurve.Text = "Select ASME Sec.VII Fig UCS-66 Curve"
        Me.rbCurve.UseVisualStyleBackColor = True
        '
        'rbColdTemp
        '
        Me.rbColdTemp.AutoSize = True
        Me.rbColdTemp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbColdTemp.Location = New System.Drawing.Point(4, 33)
        Me.rbColdTemp.Name = "rbColdTemp"
        Me.rbColdTemp.Size = New System.Drawing.Size(233, 17)
        Me.rbColdTemp.TabIndex = 106
        Me.rbColdTemp.Tag = "M"
        Me.rbColdTemp.Text = "Manually Specify Temperature vs Thickness"
        Me.rbColdTemp.UseVisualStyleBackColor = True
        '
        'cbCurves
        '
        Me.cbCurves.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbCurves.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCurves.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbCurves.Location = New System.Drawing.Point(223, 7)
        Me.cbCurves.Name = "cbCurves"
        Me.cbCurves.Size = New System.Drawing.Size(56, 21)
        Me.cbCurves.TabIndex = 6
        '
        'btnDeleteMaterialData
        '
        Me.btnDeleteMaterialData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteMaterialData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteMaterialData.Location = New System.Drawing.Point(17, 342)
        Me.btnDeleteMaterialData.Name = "btnDeleteMaterialData"
        Me.btnDeleteMaterialData.Size = New System.Drawing.Size(60, 22)
        Me.btnDeleteMaterialData.TabIndex = 107
        Me.btnDeleteMaterialData.Text = "Delete"
        Me.btnDeleteMaterialData.UseVisualStyleBackColor = True
        '
        'frmMaterial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 772)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDeleteMaterialData)
        Me.Controls.Add(Me.grbColdTemp)
        Me.Controls.Add(Me.pnlModifyMaterialProperties)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.cbDatabaseType)
        Me.Controls.Add(Me.btnSaveToCustom)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btSaveDataMecaDatabase)
        Me.Controls.Add(Me.chkModifyMaterialProperties)
        Me.Controls.Add(Me.grpUnits)
        Me.Controls.Add(Me.cbMaterialForm)
        Me.Controls.Add(Me.cbMaterialSpecification)
        Me.Controls.Add(Me.lblMaterialSpecification)
        Me.Controls.Add(Me.lblMaterialForm)
        Me.Controls.Add(Me.dgvMaterialProperties)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(659, 778)
        Me.Name = "frmMaterial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Material Properties"
        Me.grpUnits.ResumeLayout(False)
        Me.grpUnits.PerformLayout()
        CType(Me.dgvMaterialProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlModifyMaterialProperties.ResumeLayout(False)
        Me.pnlModifyMaterialProperties.PerformLayout()
        Me.grbColdTemp.ResumeLayout(False)
        CType(Me.dgvColdTempLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCurve.ResumeLayout(False)
        Me.pnlCurve.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grpUnits As System.Windows.Forms.GroupBox
    Friend WithEvents rdMETRIC As System.Windows.Forms.RadioButton
    Friend WithEvents rdENGLISH As System.Windows.Forms.RadioButton
    Friend WithEvents chkModifyMaterialProperties As System.Windows.Forms.CheckBox
    Friend WithEvents btSaveDataMecaDatabase As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cbMaterialSpecification As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaterialSpecification As System.Windows.Forms.Label
    Friend WithEvents cbMaterialForm As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaterialForm As System.Windows.Forms.Label
    Friend WithEvents dgvMaterialProperties As System.Windows.Forms.DataGridView
    Friend WithEvents btnSaveToCustom As System.Windows.Forms.Button
    Friend WithEvents cbDatabaseType As System.Windows.Forms.ComboBox
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents ofdCustomfile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents pnlModifyMaterialProperties As System.Windows.Forms.Panel
    Friend WithEvents grbColdTemp As System.Windows.Forms.GroupBox
    Friend WithEvents rbColdTemp As System.Windows.Forms.RadioButton
    Friend WithEvents rbCurve As System.Windows.Forms.RadioButton
    Friend WithEvents cbCurves As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMillTolerance As System.Windows.Forms.TextBox
    Friend WithEvents lblMillTolerance As System.Windows.Forms.Label
    Friend WithEvents txtMaterialDensity As System.Windows.Forms.TextBox
    Friend WithEvents lblMaterialDensity As System.Windows.Forms.Label
    Friend WithEvents txtHighTemp As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxTemp As System.Windows.Forms.Label
    Friend WithEvents txtSourceOfData As System.Windows.Forms.TextBox
    Friend WithEvents lblSourceData As System.Windows.Forms.Label
    Friend WithEvents pnlCurve As System.Windows.Forms.Panel
    Friend WithEvents dgvColdTempLimit As System.Windows.Forms.DataGridView
    Friend WithEvents Thickness As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColdTemperature As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cold_MaterialSpecification_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MaterialDataId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Temperature As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModulusOfElasticity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents YieldStress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Alpha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tensile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Allow As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MaterialSpecification_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnDeleteMaterialData As System.Windows.Forms.Button

End Class
