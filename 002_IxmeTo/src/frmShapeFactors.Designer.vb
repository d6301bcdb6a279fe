<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShapeFactors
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShapeFactors))
        Me.lblLPShapeFac = New System.Windows.Forms.Label()
        Me.txtLPShapeFac = New System.Windows.Forms.TextBox()
        Me.chbLPOverride = New System.Windows.Forms.CheckBox()
        Me.lblRShapeFac = New System.Windows.Forms.Label()
        Me.pnlRShapeFac = New System.Windows.Forms.Panel()
        Me.rbManually = New System.Windows.Forms.RadioButton()
        Me.rbAutomatic = New System.Windows.Forms.RadioButton()
        Me.pnlRiserShapeFactor = New System.Windows.Forms.Panel()
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.dgvShapeFactorList = New System.Windows.Forms.DataGridView()
        Me.Riser_Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Riser = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDeleteRow = New System.Windows.Forms.Button()
        Me.btnInsertRow = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlRShapeFac.SuspendLayout()
        Me.pnlRiserShapeFactor.SuspendLayout()
        CType(Me.dgvShapeFactorList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLPShapeFac
        '
        Me.lblLPShapeFac.AutoSize = True
        Me.lblLPShapeFac.Location = New System.Drawing.Point(13, 11)
        Me.lblLPShapeFac.Name = "lblLPShapeFac"
        Me.lblLPShapeFac.Size = New System.Drawing.Size(211, 16)
        Me.lblLPShapeFac.TabIndex = 11
        Me.lblLPShapeFac.Text = "Ladder And Platform Shape Factor:"
        '
        'txtLPShapeFac
        '
        Me.txtLPShapeFac.Location = New System.Drawing.Point(230, 8)
        Me.txtLPShapeFac.Name = "txtLPShapeFac"
        Me.txtLPShapeFac.ReadOnly = True
        Me.txtLPShapeFac.Size = New System.Drawing.Size(63, 22)
        Me.txtLPShapeFac.TabIndex = 0
        Me.txtLPShapeFac.Text = "2.0"
        '
        'chbLPOverride
        '
        Me.chbLPOverride.AutoSize = True
        Me.chbLPOverride.Location = New System.Drawing.Point(308, 10)
        Me.chbLPOverride.Name = "chbLPOverride"
        Me.chbLPOverride.Size = New System.Drawing.Size(74, 20)
        Me.chbLPOverride.TabIndex = 1
        Me.chbLPOverride.Text = "Override"
        Me.chbLPOverride.UseVisualStyleBackColor = True
        '
        'lblRShapeFac
        '
        Me.lblRShapeFac.AutoSize = True
        Me.lblRShapeFac.Location = New System.Drawing.Point(13, 30)
        Me.lblRShapeFac.Name = "lblRShapeFac"
        Me.lblRShapeFac.Size = New System.Drawing.Size(124, 16)
        Me.lblRShapeFac.TabIndex = 10
        Me.lblRShapeFac.Text = "Riser Shape Factor:"
        '
        'pnlRShapeFac
        '
        Me.pnlRShapeFac.Controls.Add(Me.rbManually)
        Me.pnlRShapeFac.Controls.Add(Me.rbAutomatic)
        Me.pnlRShapeFac.Location = New System.Drawing.Point(42, 52)
        Me.pnlRShapeFac.Name = "pnlRShapeFac"
        Me.pnlRShapeFac.Size = New System.Drawing.Size(363, 48)
        Me.pnlRShapeFac.TabIndex = 2
        '
        'rbManually
        '
        Me.rbManually.AutoSize = True
        Me.rbManually.Location = New System.Drawing.Point(4, 25)
        Me.rbManually.Name = "rbManually"
        Me.rbManually.Size = New System.Drawing.Size(186, 20)
        Me.rbManually.TabIndex = 1
        Me.rbManually.Text = "Manually enter shape factor"
        Me.rbManually.UseVisualStyleBackColor = True
        '
        'rbAutomatic
        '
        Me.rbAutomatic.AutoSize = True
        Me.rbAutomatic.Checked = True
        Me.rbAutomatic.Location = New System.Drawing.Point(4, 4)
        Me.rbAutomatic.Name = "rbAutomatic"
        Me.rbAutomatic.Size = New System.Drawing.Size(347, 20)
        Me.rbAutomatic.TabIndex = 0
        Me.rbAutomatic.TabStop = True
        Me.rbAutomatic.Text = "Automatically calculate based upon wind code selected"
        Me.rbAutomatic.UseVisualStyleBackColor = True
        '
        'pnlRiserShapeFactor
        '
        Me.pnlRiserShapeFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlRiserShapeFactor.Controls.Add(Me.btnAddRow)
        Me.pnlRiserShapeFactor.Controls.Add(Me.dgvShapeFactorList)
        Me.pnlRiserShapeFactor.Controls.Add(Me.btnDeleteRow)
        Me.pnlRiserShapeFactor.Controls.Add(Me.btnInsertRow)
        Me.pnlRiserShapeFactor.Enabled = False
        Me.pnlRiserShapeFactor.Location = New System.Drawing.Point(65, 104)
        Me.pnlRiserShapeFactor.Name = "pnlRiserShapeFactor"
        Me.pnlRiserShapeFactor.Size = New System.Drawing.Size(287, 261)
        Me.pnlRiserShapeFactor.TabIndex = 3
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddRow.Location = New System.Drawing.Point(6, 230)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddRow.Size = New System.Drawing.Size(82, 25)
        Me.btnAddRow.TabIndex = 0
        Me.btnAddRow.Text = "Add Row"
        Me.btnAddRow.UseVisualStyleBackColor = False
        '
        'dgvShapeFactorList
        '
        Me.dgvShapeFactorList.AllowUserToAddRows = False
        Me.dgvShapeFactorList.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvShapeFactorList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvShapeFactorList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvShapeFactorList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvShapeFactorList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvShapeFactorList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvShapeFactorList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Riser_Elev, Me.Riser})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvShapeFactorList.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvShapeFactorList.Location = New System.Drawing.Point(22, 5)
        Me.dgvShapeFactorList.Name = "dgvShapeFactorList"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvShapeFactorList.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvShapeFactorList.RowHeadersWidth = 20
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvShapeFactorList.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvShapeFactorList.Size = New System.Drawing.Size(242, 217)
        Me.dgvShapeFactorList.TabIndex = 3
        '
        'Riser_Elev
        '
        Me.Riser_Elev.DataPropertyName = "Riser_Elev"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Riser_Elev.DefaultCellStyle = DataGridViewCellStyle6
        Me.Riser_Elev.HeaderText = "Elev"
        Me.Riser_Elev.Name = "Riser_Elev"
        '
        'Riser
        '
        Me.Riser.DataPropertyName = "Riser"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Riser.DefaultCellStyle = DataGridViewCellStyle7
        Me.Riser.HeaderText = "Riser Shape Factor"
        Me.Riser.Name = "Riser"
        '
        'btnDeleteRow
        '
        Me.btnDeleteRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteRow.Location = New System.Drawing.Point(198, 230)
        Me.btnDeleteRow.Name = "btnDeleteRow"
        Me.btnDeleteRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteRow.Size = New System.Drawing.Size(82, 25)
        Me.btnDeleteRow.TabIndex = 2
        Me.btnDeleteRow.Text = "Delete Row"
        Me.btnDeleteRow.UseVisualStyleBackColor = False
        '
        'btnInsertRow
        '
        Me.btnInsertRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInsertRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsertRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnInsertRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsertRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnInsertRow.Location = New System.Drawing.Point(102, 230)
        Me.btnInsertRow.Name = "btnInsertRow"
        Me.btnInsertRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInsertRow.Size = New System.Drawing.Size(82, 25)
        Me.btnInsertRow.TabIndex = 1
        Me.btnInsertRow.Text = "Insert Row"
        Me.btnInsertRow.UseVisualStyleBackColor = False
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(13, 442)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(432, 16)
        Me.lblElAdj.TabIndex = 9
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
        Me.btnCancel.Location = New System.Drawing.Point(365, 461)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnCancel.TabIndex = 5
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
        Me.btnOk.Location = New System.Drawing.Point(256, 461)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 34)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(13, 401)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(429, 29)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "2) If strakes are entered, then the shape factor entered for strakes overrides th" & _
    "e riser      shape factor for the straked portion of the stack."
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(13, 384)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(274, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "1) Piping shape factors are entered on the piping menu."
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(13, 368)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(40, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Notes:"
        '
        'frmShapeFactors
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(451, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.pnlRiserShapeFactor)
        Me.Controls.Add(Me.pnlRShapeFac)
        Me.Controls.Add(Me.lblRShapeFac)
        Me.Controls.Add(Me.chbLPOverride)
        Me.Controls.Add(Me.txtLPShapeFac)
        Me.Controls.Add(Me.lblLPShapeFac)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(467, 539)
        Me.Name = "frmShapeFactors"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Shape Factors"
        Me.pnlRShapeFac.ResumeLayout(False)
        Me.pnlRShapeFac.PerformLayout()
        Me.pnlRiserShapeFactor.ResumeLayout(False)
        CType(Me.dgvShapeFactorList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLPShapeFac As System.Windows.Forms.Label
    Friend WithEvents txtLPShapeFac As System.Windows.Forms.TextBox
    Friend WithEvents chbLPOverride As System.Windows.Forms.CheckBox
    Friend WithEvents lblRShapeFac As System.Windows.Forms.Label
    Friend WithEvents pnlRShapeFac As System.Windows.Forms.Panel
    Friend WithEvents rbManually As System.Windows.Forms.RadioButton
    Friend WithEvents rbAutomatic As System.Windows.Forms.RadioButton
    Friend WithEvents pnlRiserShapeFactor As System.Windows.Forms.Panel
    Friend WithEvents dgvShapeFactorList As System.Windows.Forms.DataGridView
    Public WithEvents btnAddRow As System.Windows.Forms.Button
    Friend WithEvents lblElAdj As System.Windows.Forms.Label
    Public WithEvents btnDeleteRow As System.Windows.Forms.Button
    Public WithEvents btnInsertRow As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Riser_Elev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Riser As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
