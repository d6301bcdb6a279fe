<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFatigueAISC36010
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFatigueAISC36010))
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.dgvFatigueAISC36010CategoriesList = New System.Windows.Forms.DataGridView()
        Me.Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Category = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Cf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.a2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.w = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fsr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDeleteRow = New System.Windows.Forms.Button()
        Me.btnInsertRow = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.lblNote1 = New System.Windows.Forms.Label()
        Me.lblNote2 = New System.Windows.Forms.Label()
        Me.lblNote3 = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.dgvFatigueAISC36010CategoriesList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnAddRow
        '
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddRow.Location = New System.Drawing.Point(6, 205)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddRow.Size = New System.Drawing.Size(82, 25)
        Me.btnAddRow.TabIndex = 0
        Me.btnAddRow.Text = "Add Row"
        Me.btnAddRow.UseVisualStyleBackColor = False
        '
        'dgvFatigueAISC36010CategoriesList
        '
        Me.dgvFatigueAISC36010CategoriesList.AllowUserToAddRows = False
        Me.dgvFatigueAISC36010CategoriesList.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvFatigueAISC36010CategoriesList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvFatigueAISC36010CategoriesList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or  _
                    System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left)  _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFatigueAISC36010CategoriesList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFatigueAISC36010CategoriesList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvFatigueAISC36010CategoriesList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFatigueAISC36010CategoriesList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Elev, Me.Category, Me.Cf, Me.Fth, Me.a2, Me.w, Me.tp, Me.Fsr})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvFatigueAISC36010CategoriesList.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvFatigueAISC36010CategoriesList.Location = New System.Drawing.Point(7, 4)
        Me.dgvFatigueAISC36010CategoriesList.Name = "dgvFatigueAISC36010CategoriesList"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFatigueAISC36010CategoriesList.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvFatigueAISC36010CategoriesList.RowHeadersWidth = 20
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvFatigueAISC36010CategoriesList.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvFatigueAISC36010CategoriesList.Size = New System.Drawing.Size(598, 193)
        Me.dgvFatigueAISC36010CategoriesList.TabIndex = 5
        '
        'Elev
        '
        Me.Elev.DataPropertyName = "Elev"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Elev.DefaultCellStyle = DataGridViewCellStyle6
        Me.Elev.HeaderText = "Elev"
        Me.Elev.Name = "Elev"
        '
        'Category
        '
        Me.Category.DataPropertyName = "Category"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Category.DefaultCellStyle = DataGridViewCellStyle7
        Me.Category.HeaderText = "Category"
        Me.Category.Name = "Category"
        Me.Category.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Category.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Cf
        '
        Me.Cf.DataPropertyName = "Cf"
        Me.Cf.HeaderText = "Cf"
        Me.Cf.Name = "Cf"
        Me.Cf.ReadOnly = True
        '
        'Fth
        '
        Me.Fth.DataPropertyName = "Fth"
        Me.Fth.HeaderText = "Fth"
        Me.Fth.Name = "Fth"
        Me.Fth.ReadOnly = True
        '
        'a2
        '
        Me.a2.HeaderText = "2a"
        Me.a2.Name = "a2"
        '
        'w
        '
        Me.w.HeaderText = "w"
        Me.w.Name = "w"
        '
        'tp
        '
        Me.tp.HeaderText = "tp"
        Me.tp.Name = "tp"
        '
        'Fsr
        '
        Me.Fsr.HeaderText = "Fsr"
        Me.Fsr.Name = "Fsr"
        Me.Fsr.Visible = False
        '
        'btnDeleteRow
        '
        Me.btnDeleteRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteRow.Location = New System.Drawing.Point(191, 205)
        Me.btnDeleteRow.Name = "btnDeleteRow"
        Me.btnDeleteRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteRow.Size = New System.Drawing.Size(82, 25)
        Me.btnDeleteRow.TabIndex = 2
        Me.btnDeleteRow.Text = "Delete Row"
        Me.btnDeleteRow.UseVisualStyleBackColor = False
        '
        'btnInsertRow
        '
        Me.btnInsertRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsertRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnInsertRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsertRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnInsertRow.Location = New System.Drawing.Point(98, 205)
        Me.btnInsertRow.Name = "btnInsertRow"
        Me.btnInsertRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInsertRow.Size = New System.Drawing.Size(82, 25)
        Me.btnInsertRow.TabIndex = 1
        Me.btnInsertRow.Text = "Insert Row"
        Me.btnInsertRow.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(521, 451)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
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
        Me.btnOk.Location = New System.Drawing.Point(425, 451)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 34)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnHelp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHelp.Location = New System.Drawing.Point(329, 451)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnHelp.Size = New System.Drawing.Size(80, 34)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'lblNote1
        '
        Me.lblNote1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNote1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote1.Location = New System.Drawing.Point(12, 258)
        Me.lblNote1.Name = "lblNote1"
        Me.lblNote1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote1.Size = New System.Drawing.Size(269, 34)
        Me.lblNote1.TabIndex = 14
        Me.lblNote1.Text = "1) 2a  = Length of the nonwelded roof face in the direction of the thickness of th" & _
            "e tension-loaded plate."
        '
        'lblNote2
        '
        Me.lblNote2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNote2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote2.Location = New System.Drawing.Point(12, 292)
        Me.lblNote2.Name = "lblNote2"
        Me.lblNote2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote2.Size = New System.Drawing.Size(261, 48)
        Me.lblNote2.TabIndex = 15
        Me.lblNote2.Text = "2) w = The leg size of the reinforcing or contouring fillet, if any, in the direc" & _
            "tion of the thickness of the tension-loaded plate. "
        '
        'lblNote3
        '
        Me.lblNote3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNote3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote3.Location = New System.Drawing.Point(12, 340)
        Me.lblNote3.Name = "lblNote3"
        Me.lblNote3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote3.Size = New System.Drawing.Size(261, 17)
        Me.lblNote3.TabIndex = 16
        Me.lblNote3.Text = "3) tp = Thickness of the tension loaded plate."
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Location = New System.Drawing.Point(12, 241)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote.Size = New System.Drawing.Size(42, 14)
        Me.lblNote.TabIndex = 13
        Me.lblNote.Text = "Notes:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.AISC_360_10_Fatigue_Diagram
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(279, 205)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(324, 240)
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'frmFatigueAISC36010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(613, 526)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblNote1)
        Me.Controls.Add(Me.lblNote2)
        Me.Controls.Add(Me.lblNote3)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.dgvFatigueAISC36010CategoriesList)
        Me.Controls.Add(Me.btnDeleteRow)
        Me.Controls.Add(Me.btnInsertRow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFatigueAISC36010"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fatigue AISC36010 Categories for Stack"
        CType(Me.dgvFatigueAISC36010CategoriesList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents btnAddRow As System.Windows.Forms.Button
    Friend WithEvents dgvFatigueAISC36010CategoriesList As System.Windows.Forms.DataGridView
    Public WithEvents btnDeleteRow As System.Windows.Forms.Button
    Public WithEvents btnInsertRow As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblNote1 As System.Windows.Forms.Label
    Friend WithEvents lblNote2 As System.Windows.Forms.Label
    Friend WithEvents lblNote3 As System.Windows.Forms.Label
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Elev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Category As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Cf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents a2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents w As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fsr As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
