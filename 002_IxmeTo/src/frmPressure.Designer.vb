<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPressure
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
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPressure))
    Me.lblElAdj = New System.Windows.Forms.Label()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnOk = New System.Windows.Forms.Button()
    Me.btnAddRow = New System.Windows.Forms.Button()
    Me.dgvPressureList = New System.Windows.Forms.DataGridView()
    Me.Elevation = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Pressure = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Joint_Efficiency_Circumferential = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Joint_Efficiency_Longitudinal = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.btnDeleteRow = New System.Windows.Forms.Button()
    Me.btnInsertRow = New System.Windows.Forms.Button()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    CType(Me.dgvPressureList, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'lblElAdj
    '
    Me.lblElAdj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!)
    Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
    Me.lblElAdj.Location = New System.Drawing.Point(10, 248)
    Me.lblElAdj.Name = "lblElAdj"
    Me.lblElAdj.Size = New System.Drawing.Size(471, 18)
    Me.lblElAdj.TabIndex = 8
    Me.lblElAdj.Text = "Any Text Here"
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
    Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnCancel.Location = New System.Drawing.Point(438, 270)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnCancel.Size = New System.Drawing.Size(91, 34)
    Me.btnCancel.TabIndex = 4
    Me.btnCancel.Text = "&Cancel"
    Me.btnCancel.UseVisualStyleBackColor = False
    '
    'btnOk
    '
    Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnOk.BackColor = System.Drawing.SystemColors.Control
    Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnOk.Location = New System.Drawing.Point(334, 270)
    Me.btnOk.Name = "btnOk"
    Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnOk.Size = New System.Drawing.Size(91, 34)
    Me.btnOk.TabIndex = 3
    Me.btnOk.Text = "&Ok"
    Me.btnOk.UseVisualStyleBackColor = False
    '
    'btnAddRow
    '
    Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
    Me.btnAddRow.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnAddRow.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnAddRow.Location = New System.Drawing.Point(7, 162)
    Me.btnAddRow.Name = "btnAddRow"
    Me.btnAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnAddRow.Size = New System.Drawing.Size(82, 25)
    Me.btnAddRow.TabIndex = 0
    Me.btnAddRow.Text = "Add Row"
    Me.btnAddRow.UseVisualStyleBackColor = False
    '
    'dgvPressureList
    '
    Me.dgvPressureList.AllowUserToAddRows = False
    Me.dgvPressureList.AllowUserToOrderColumns = True
    DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.dgvPressureList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
    Me.dgvPressureList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.dgvPressureList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
    DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.dgvPressureList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
    Me.dgvPressureList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgvPressureList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Elevation, Me.Pressure, Me.Joint_Efficiency_Circumferential, Me.Joint_Efficiency_Longitudinal})
    DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
    DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.dgvPressureList.DefaultCellStyle = DataGridViewCellStyle3
    Me.dgvPressureList.Location = New System.Drawing.Point(2, 2)
    Me.dgvPressureList.Name = "dgvPressureList"
    DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.dgvPressureList.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
    Me.dgvPressureList.RowHeadersWidth = 30
    DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.dgvPressureList.RowsDefaultCellStyle = DataGridViewCellStyle5
    Me.dgvPressureList.Size = New System.Drawing.Size(537, 154)
    Me.dgvPressureList.TabIndex = 5
    '
    'Elevation
    '
    Me.Elevation.DataPropertyName = "Elevation"
    DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Elevation.DefaultCellStyle = DataGridViewCellStyle6
    Me.Elevation.HeaderText = "Elevation"
    Me.Elevation.Name = "Elevation"
    '
    'Pressure
    '
    Me.Pressure.DataPropertyName = "Pressure"
    DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Pressure.DefaultCellStyle = DataGridViewCellStyle7
    Me.Pressure.HeaderText = "Pressure"
    Me.Pressure.Name = "Pressure"
    '
    'Joint_Efficiency_Circumferential
    '
    Me.Joint_Efficiency_Circumferential.DataPropertyName = "Circ_Joint_Eff"
    Me.Joint_Efficiency_Circumferential.HeaderText = "Circumferential"
    Me.Joint_Efficiency_Circumferential.Name = "Joint_Efficiency_Circumferential"
    '
    'Joint_Efficiency_Longitudinal
    '
    Me.Joint_Efficiency_Longitudinal.DataPropertyName = "Long_Joint_Eff"
    Me.Joint_Efficiency_Longitudinal.HeaderText = "Longitudinal"
    Me.Joint_Efficiency_Longitudinal.Name = "Joint_Efficiency_Longitudinal"
    '
    'btnDeleteRow
    '
    Me.btnDeleteRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnDeleteRow.BackColor = System.Drawing.SystemColors.Control
    Me.btnDeleteRow.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnDeleteRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnDeleteRow.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnDeleteRow.Location = New System.Drawing.Point(188, 162)
    Me.btnDeleteRow.Name = "btnDeleteRow"
    Me.btnDeleteRow.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnDeleteRow.Size = New System.Drawing.Size(82, 25)
    Me.btnDeleteRow.TabIndex = 2
    Me.btnDeleteRow.Text = "Delete Row"
    Me.btnDeleteRow.UseVisualStyleBackColor = False
    '
    'btnInsertRow
    '
    Me.btnInsertRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnInsertRow.BackColor = System.Drawing.SystemColors.Control
    Me.btnInsertRow.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnInsertRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnInsertRow.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnInsertRow.Location = New System.Drawing.Point(97, 162)
    Me.btnInsertRow.Name = "btnInsertRow"
    Me.btnInsertRow.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnInsertRow.Size = New System.Drawing.Size(82, 25)
    Me.btnInsertRow.TabIndex = 1
    Me.btnInsertRow.Text = "Insert Row"
    Me.btnInsertRow.UseVisualStyleBackColor = False
    '
    'Label4
    '
    Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label4.Location = New System.Drawing.Point(45, 212)
    Me.Label4.Name = "Label4"
    Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label4.Size = New System.Drawing.Size(444, 35)
    Me.Label4.TabIndex = 7
    Me.Label4.Text = "2) Joint Efficiencies 0.7 = no radiography, 0.85 = spot radiography, and 1.0 = fu" & _
    "ll radiography (perASME Sec VIII)"
    '
    'Label3
    '
    Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label3.Location = New System.Drawing.Point(10, 195)
    Me.Label3.Name = "Label3"
    Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label3.Size = New System.Drawing.Size(359, 17)
    Me.Label3.TabIndex = 6
    Me.Label3.Text = "Notes: 1) Pressures should be entered from top of stack working down."
    '
    'frmPressure
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.Silver
    Me.ClientSize = New System.Drawing.Size(541, 316)
    Me.ControlBox = False
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.lblElAdj)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOk)
    Me.Controls.Add(Me.btnAddRow)
    Me.Controls.Add(Me.dgvPressureList)
    Me.Controls.Add(Me.btnDeleteRow)
    Me.Controls.Add(Me.btnInsertRow)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(557, 270)
    Me.Name = "frmPressure"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Stack Pressure"
    CType(Me.dgvPressureList, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents lblElAdj As System.Windows.Forms.Label
  Public WithEvents btnCancel As System.Windows.Forms.Button
  Public WithEvents btnOk As System.Windows.Forms.Button
  Public WithEvents btnAddRow As System.Windows.Forms.Button
  Friend WithEvents dgvPressureList As System.Windows.Forms.DataGridView
  Public WithEvents btnDeleteRow As System.Windows.Forms.Button
  Public WithEvents btnInsertRow As System.Windows.Forms.Button
  Public WithEvents Label4 As System.Windows.Forms.Label
  Public WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Elevation As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Pressure As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Joint_Efficiency_Circumferential As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Joint_Efficiency_Longitudinal As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
