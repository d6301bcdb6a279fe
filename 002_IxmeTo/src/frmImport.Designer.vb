<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.dgvMaterial = New System.Windows.Forms.DataGridView()
        Me.SelectMaterial = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MaterialSpecification_Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MaterialValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductForm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Curve = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Density = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MillTolerance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HighestTemperature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Notes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAddData = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.dgvMaterialDetails = New System.Windows.Forms.DataGridView()
        Me.MS_Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Temperature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModuleOfElasticity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.YieldStress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Alpha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tensile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Allow = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Thickness = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColdTemperature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMaterialDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvMaterial
        '
        Me.dgvMaterial.AllowUserToAddRows = False
        Me.dgvMaterial.AllowUserToDeleteRows = False
        Me.dgvMaterial.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMaterial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMaterial.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SelectMaterial, Me.MaterialSpecification_Id, Me.MaterialValue, Me.ProductForm, Me.Curve, Me.Density, Me.MillTolerance, Me.HighestTemperature, Me.Notes})
        Me.dgvMaterial.Location = New System.Drawing.Point(11, 12)
        Me.dgvMaterial.Name = "dgvMaterial"
        Me.dgvMaterial.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvMaterial.Size = New System.Drawing.Size(770, 179)
        Me.dgvMaterial.TabIndex = 0
        '
        'SelectMaterial
        '
        Me.SelectMaterial.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader
        Me.SelectMaterial.DataPropertyName = "SelectMaterial"
        Me.SelectMaterial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SelectMaterial.HeaderText = "Select"
        Me.SelectMaterial.MinimumWidth = 7
        Me.SelectMaterial.Name = "SelectMaterial"
        Me.SelectMaterial.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SelectMaterial.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SelectMaterial.Width = 7
        '
        'MaterialSpecification_Id
        '
        Me.MaterialSpecification_Id.DataPropertyName = "MaterialSpecification_Id"
        Me.MaterialSpecification_Id.HeaderText = "MaterialSpecification_Id"
        Me.MaterialSpecification_Id.Name = "MaterialSpecification_Id"
        Me.MaterialSpecification_Id.Visible = False
        '
        'MaterialValue
        '
        Me.MaterialValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.MaterialValue.DataPropertyName = "MaterialValue"
        Me.MaterialValue.HeaderText = "Material Specification"
        Me.MaterialValue.Name = "MaterialValue"
        Me.MaterialValue.Width = 122
        '
        'ProductForm
        '
        Me.ProductForm.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ProductForm.DataPropertyName = "ProductForm"
        Me.ProductForm.HeaderText = "Product Form"
        Me.ProductForm.Name = "ProductForm"
        Me.ProductForm.Width = 87
        '
        'Curve
        '
        Me.Curve.DataPropertyName = "Curve"
        Me.Curve.HeaderText = "Curve"
        Me.Curve.Name = "Curve"
        '
        'Density
        '
        Me.Density.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Density.DataPropertyName = "Density"
        Me.Density.HeaderText = "Material Density"
        Me.Density.Name = "Density"
        Me.Density.Width = 98
        '
        'MillTolerance
        '
        Me.MillTolerance.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.MillTolerance.DataPropertyName = "MillTolerance"
        Me.MillTolerance.HeaderText = "Mill Tolerance"
        Me.MillTolerance.Name = "MillTolerance"
        Me.MillTolerance.Width = 90
        '
        'HighestTemperature
        '
        Me.HighestTemperature.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.HighestTemperature.DataPropertyName = "HighestTemperature"
        Me.HighestTemperature.HeaderText = "Highest Temperature"
        Me.HighestTemperature.Name = "HighestTemperature"
        Me.HighestTemperature.Width = 120
        '
        'Notes
        '
        Me.Notes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Notes.DataPropertyName = "Notes"
        Me.Notes.HeaderText = "Notes"
        Me.Notes.Name = "Notes"
        Me.Notes.Width = 60
        '
        'btnAddData
        '
        Me.btnAddData.Location = New System.Drawing.Point(273, 381)
        Me.btnAddData.Name = "btnAddData"
        Me.btnAddData.Size = New System.Drawing.Size(137, 26)
        Me.btnAddData.TabIndex = 2
        Me.btnAddData.Text = "Add To Valretro Database"
        Me.btnAddData.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(434, 381)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 26)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'dgvMaterialDetails
        '
        Me.dgvMaterialDetails.AllowUserToAddRows = False
        Me.dgvMaterialDetails.AllowUserToDeleteRows = False
        Me.dgvMaterialDetails.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMaterialDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMaterialDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MS_Id, Me.Temperature, Me.ModuleOfElasticity, Me.YieldStress, Me.Alpha, Me.Tensile, Me.Allow, Me.Thickness, Me.ColdTemperature})
        Me.dgvMaterialDetails.Location = New System.Drawing.Point(12, 199)
        Me.dgvMaterialDetails.Name = "dgvMaterialDetails"
        Me.dgvMaterialDetails.ReadOnly = True
        Me.dgvMaterialDetails.Size = New System.Drawing.Size(769, 172)
        Me.dgvMaterialDetails.TabIndex = 4
        '
        'MS_Id
        '
        Me.MS_Id.DataPropertyName = "MaterialSpecification_Id"
        Me.MS_Id.HeaderText = "MaterialSpecificationId"
        Me.MS_Id.Name = "MS_Id"
        Me.MS_Id.ReadOnly = True
        Me.MS_Id.Visible = False
        '
        'Temperature
        '
        Me.Temperature.DataPropertyName = "Temperature"
        Me.Temperature.HeaderText = "Temperature (Deg F)"
        Me.Temperature.Name = "Temperature"
        Me.Temperature.ReadOnly = True
        '
        'ModuleOfElasticity
        '
        Me.ModuleOfElasticity.DataPropertyName = "ModulusOfElasticity"
        Me.ModuleOfElasticity.HeaderText = "Modulus of Elasticity (ksi)"
        Me.ModuleOfElasticity.Name = "ModuleOfElasticity"
        Me.ModuleOfElasticity.ReadOnly = True
        '
        'YieldStress
        '
        Me.YieldStress.DataPropertyName = "YieldStress"
        Me.YieldStress.HeaderText = "Yield Stress (ksi)"
        Me.YieldStress.Name = "YieldStress"
        Me.YieldStress.ReadOnly = True
        '
        'Alpha
        '
        Me.Alpha.DataPropertyName = "Alpha"
        Me.Alpha.HeaderText = "Coeff of Thermal Exp (*10^-6 in/in/F)"
        Me.Alpha.Name = "Alpha"
        Me.Alpha.ReadOnly = True
        '
        'Tensile
        '
        Me.Tensile.DataPropertyName = "Tensile"
        Me.Tensile.HeaderText = "Ult Tensile Stress (ksi)"
        Me.Tensile.Name = "Tensile"
        Me.Tensile.ReadOnly = True
        '
        'Allow
        '
        Me.Allow.DataPropertyName = "Allow"
        Me.Allow.HeaderText = "Allow Tensile Stress (ksi)"
        Me.Allow.Name = "Allow"
        Me.Allow.ReadOnly = True
        '
        'Thickness
        '
        Me.Thickness.DataPropertyName = "Thickness"
        Me.Thickness.HeaderText = "Thickness (in)"
        Me.Thickness.Name = "Thickness"
        Me.Thickness.ReadOnly = True
        '
        'ColdTemperature
        '
        Me.ColdTemperature.DataPropertyName = "temperature"
        Me.ColdTemperature.HeaderText = "Cold Temperature (Deg F)"
        Me.ColdTemperature.Name = "ColdTemperature"
        Me.ColdTemperature.ReadOnly = True
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(793, 418)
        Me.ControlBox = False
        Me.Controls.Add(Me.dgvMaterialDetails)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAddData)
        Me.Controls.Add(Me.dgvMaterial)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Custom Data"
        CType(Me.dgvMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMaterialDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvMaterial As DataGridView
    Friend WithEvents btnAddData As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents dgvMaterialDetails As DataGridView
    Friend WithEvents MS_Id As DataGridViewTextBoxColumn
    Friend WithEvents Temperature As DataGridViewTextBoxColumn
    Friend WithEvents ModuleOfElasticity As DataGridViewTextBoxColumn
    Friend WithEvents YieldStress As DataGridViewTextBoxColumn
    Friend WithEvents Alpha As DataGridViewTextBoxColumn
    Friend WithEvents Tensile As DataGridViewTextBoxColumn
    Friend WithEvents Allow As DataGridViewTextBoxColumn
    Friend WithEvents Thickness As DataGridViewTextBoxColumn
    Friend WithEvents ColdTemperature As DataGridViewTextBoxColumn
    Friend WithEvents SelectMaterial As DataGridViewCheckBoxColumn
    Friend WithEvents MaterialSpecification_Id As DataGridViewTextBoxColumn
    Friend WithEvents MaterialValue As DataGridViewTextBoxColumn
    Friend WithEvents ProductForm As DataGridViewTextBoxColumn
    Friend WithEvents Curve As DataGridViewTextBoxColumn
    Friend WithEvents Density As DataGridViewTextBoxColumn
    Friend WithEvents MillTolerance As DataGridViewTextBoxColumn
    Friend WithEvents HighestTemperature As DataGridViewTextBoxColumn
    Friend WithEvents Notes As DataGridViewTextBoxColumn
End Class
