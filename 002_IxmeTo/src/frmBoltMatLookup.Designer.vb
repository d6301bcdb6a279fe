<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBoltMatLookup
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents cmbBoltMatl As System.Windows.Forms.ComboBox
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtElasticity As System.Windows.Forms.TextBox
    Public WithEvents txtStress As System.Windows.Forms.TextBox
    Public WithEvents lblUnitElasticity As System.Windows.Forms.Label
    Public WithEvents lblStress As System.Windows.Forms.Label
    Public WithEvents lblElasticity As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.cmbBoltMatl = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtElasticity = New System.Windows.Forms.TextBox()
        Me.txtStress = New System.Windows.Forms.TextBox()
        Me.lblUnitElasticity = New System.Windows.Forms.Label()
        Me.lblStress = New System.Windows.Forms.Label()
        Me.lblElasticity = New System.Windows.Forms.Label()
        Me.btnMaterialDatabase = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(266, 108)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(180, 108)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 30)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'cmbBoltMatl
        '
        Me.cmbBoltMatl.BackColor = System.Drawing.Color.White
        Me.cmbBoltMatl.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBoltMatl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoltMatl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBoltMatl.ForeColor = System.Drawing.Color.Black
        Me.cmbBoltMatl.Location = New System.Drawing.Point(141, 11)
        Me.cmbBoltMatl.Name = "cmbBoltMatl"
        Me.cmbBoltMatl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBoltMatl.Size = New System.Drawing.Size(205, 23)
        Me.cmbBoltMatl.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(12, 43)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(112, 15)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "Fu: Ultimate Stress"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(12, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(85, 15)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Bolt && Material"
        '
        'txtElasticity
        '
        Me.txtElasticity.AcceptsReturn = True
        Me.txtElasticity.BackColor = System.Drawing.Color.White
        Me.txtElasticity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtElasticity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtElasticity.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElasticity.ForeColor = System.Drawing.Color.Black
        Me.txtElasticity.Location = New System.Drawing.Point(266, 66)
        Me.txtElasticity.MaxLength = 0
        Me.txtElasticity.Name = "txtElasticity"
        Me.txtElasticity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtElasticity.Size = New System.Drawing.Size(80, 21)
        Me.txtElasticity.TabIndex = 22
        Me.txtElasticity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStress
        '
        Me.txtStress.AcceptsReturn = True
        Me.txtStress.BackColor = System.Drawing.Color.White
        Me.txtStress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStress.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStress.ForeColor = System.Drawing.Color.Black
        Me.txtStress.Location = New System.Drawing.Point(266, 40)
        Me.txtStress.MaxLength = 0
        Me.txtStress.Name = "txtStress"
        Me.txtStress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStress.Size = New System.Drawing.Size(80, 21)
        Me.txtStress.TabIndex = 21
        Me.txtStress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUnitElasticity
        '
        Me.lblUnitElasticity.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitElasticity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitElasticity.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitElasticity.ForeColor = System.Drawing.Color.Black
        Me.lblUnitElasticity.Location = New System.Drawing.Point(196, 71)
        Me.lblUnitElasticity.Name = "lblUnitElasticity"
        Me.lblUnitElasticity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitElasticity.Size = New System.Drawing.Size(48, 16)
        Me.lblUnitElasticity.TabIndex = 25
        Me.lblUnitElasticity.Text = "Unit"
        Me.lblUnitElasticity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStress
        '
        Me.lblStress.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStress.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStress.ForeColor = System.Drawing.Color.Black
        Me.lblStress.Location = New System.Drawing.Point(196, 43)
        Me.lblStress.Name = "lblStress"
        Me.lblStress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStress.Size = New System.Drawing.Size(48, 18)
        Me.lblStress.TabIndex = 24
        Me.lblStress.Text = "Unit"
        Me.lblStress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblElasticity
        '
        Me.lblElasticity.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblElasticity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblElasticity.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElasticity.ForeColor = System.Drawing.Color.Black
        Me.lblElasticity.Location = New System.Drawing.Point(12, 71)
        Me.lblElasticity.Name = "lblElasticity"
        Me.lblElasticity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblElasticity.Size = New System.Drawing.Size(194, 18)
        Me.lblElasticity.TabIndex = 23
        Me.lblElasticity.Text = "Eb: Modulus of Elasticity for Bolt"
        '
        'btnMaterialDatabase
        '
        Me.btnMaterialDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.btnMaterialDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMaterialDatabase.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaterialDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMaterialDatabase.Location = New System.Drawing.Point(15, 108)
        Me.btnMaterialDatabase.Name = "btnMaterialDatabase"
        Me.btnMaterialDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMaterialDatabase.Size = New System.Drawing.Size(125, 30)
        Me.btnMaterialDatabase.TabIndex = 30
        Me.btnMaterialDatabase.Text = "Material Database"
        Me.btnMaterialDatabase.UseVisualStyleBackColor = False
        '
        'frmBoltMatLookup
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(358, 150)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnMaterialDatabase)
        Me.Controls.Add(Me.txtElasticity)
        Me.Controls.Add(Me.txtStress)
        Me.Controls.Add(Me.lblUnitElasticity)
        Me.Controls.Add(Me.lblStress)
        Me.Controls.Add(Me.lblElasticity)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.cmbBoltMatl)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label9)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBoltMatLookup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Material Lookup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents btnMaterialDatabase As System.Windows.Forms.Button
End Class
