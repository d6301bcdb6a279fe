<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupport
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupport))
        Me.dgvSupportList = New System.Windows.Forms.DataGridView()
        Me.Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Desc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fx = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Fy = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Fz = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Mx = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.My = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Mz = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Std = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlChooseSupport = New System.Windows.Forms.Panel()
        Me.gbChooseSupport = New System.Windows.Forms.GroupBox()
        Me.btnGPCancel = New System.Windows.Forms.Button()
        Me.btnGPOk = New System.Windows.Forms.Button()
        Me.rbLateralGuide = New System.Windows.Forms.RadioButton()
        Me.rbPinned = New System.Windows.Forms.RadioButton()
        Me.rbFixed = New System.Windows.Forms.RadioButton()
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.btnDeleteRow = New System.Windows.Forms.Button()
        Me.btnInsertRow = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        CType(Me.dgvSupportList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChooseSupport.SuspendLayout()
        Me.gbChooseSupport.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvSupportList
        '
        Me.dgvSupportList.AllowUserToAddRows = False
        Me.dgvSupportList.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvSupportList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSupportList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvSupportList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSupportList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvSupportList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSupportList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Elev, Me.Desc, Me.Fx, Me.Fy, Me.Fz, Me.Mx, Me.My, Me.Mz, Me.Std})
        Me.dgvSupportList.Location = New System.Drawing.Point(6, 5)
        Me.dgvSupportList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgvSupportList.Name = "dgvSupportList"
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSupportList.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvSupportList.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvSupportList.Size = New System.Drawing.Size(594, 211)
        Me.dgvSupportList.TabIndex = 6
        '
        'Elev
        '
        Me.Elev.DataPropertyName = "Elev"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Elev.DefaultCellStyle = DataGridViewCellStyle3
        Me.Elev.HeaderText = "Elev"
        Me.Elev.Name = "Elev"
        '
        'Desc
        '
        Me.Desc.DataPropertyName = "Desc"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Desc.DefaultCellStyle = DataGridViewCellStyle6
        Me.Desc.HeaderText = "Description"
        Me.Desc.Name = "Desc"
        '
        'Fx
        '
        Me.Fx.DataPropertyName = "Fx"
        Me.Fx.HeaderText = "Fx"
        Me.Fx.Name = "Fx"
        Me.Fx.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Fx.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Fy
        '
        Me.Fy.DataPropertyName = "Fy"
        Me.Fy.HeaderText = "Fy"
        Me.Fy.Name = "Fy"
        Me.Fy.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Fy.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Fz
        '
        Me.Fz.DataPropertyName = "Fz"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.NullValue = False
        Me.Fz.DefaultCellStyle = DataGridViewCellStyle7
        Me.Fz.HeaderText = "Fz"
        Me.Fz.Name = "Fz"
        '
        'Mx
        '
        Me.Mx.DataPropertyName = "Mx"
        Me.Mx.HeaderText = "Mx"
        Me.Mx.Name = "Mx"
        Me.Mx.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Mx.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'My
        '
        Me.My.DataPropertyName = "My"
        Me.My.HeaderText = "My"
        Me.My.Name = "My"
        Me.My.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.My.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Mz
        '
        Me.Mz.DataPropertyName = "Mz"
        Me.Mz.HeaderText = "Mz"
        Me.Mz.Name = "Mz"
        Me.Mz.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Mz.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Std
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Std.DefaultCellStyle = DataGridViewCellStyle8
        Me.Std.HeaderText = "Standard"
        Me.Std.Name = "Std"
        Me.Std.Text = "Standard"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(409, 350)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 32)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(520, 350)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 32)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(11, 259)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(590, 33)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Enter all of the boundary conditions (supports) for the stack.  It is required th" & _
    "at the boundary conditions result in a stable system in all degrees of freedom."
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(11, 298)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(588, 18)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "The deadmen anchors for the ends of the guy wires are already assumed by the soft" & _
    "ware."
        '
        'pnlChooseSupport
        '
        Me.pnlChooseSupport.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.pnlChooseSupport.Controls.Add(Me.gbChooseSupport)
        Me.pnlChooseSupport.Location = New System.Drawing.Point(218, 45)
        Me.pnlChooseSupport.Name = "pnlChooseSupport"
        Me.pnlChooseSupport.Size = New System.Drawing.Size(168, 152)
        Me.pnlChooseSupport.TabIndex = 3
        Me.pnlChooseSupport.Visible = False
        '
        'gbChooseSupport
        '
        Me.gbChooseSupport.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.gbChooseSupport.Controls.Add(Me.btnGPCancel)
        Me.gbChooseSupport.Controls.Add(Me.btnGPOk)
        Me.gbChooseSupport.Controls.Add(Me.rbLateralGuide)
        Me.gbChooseSupport.Controls.Add(Me.rbPinned)
        Me.gbChooseSupport.Controls.Add(Me.rbFixed)
        Me.gbChooseSupport.Location = New System.Drawing.Point(5, 3)
        Me.gbChooseSupport.Name = "gbChooseSupport"
        Me.gbChooseSupport.Size = New System.Drawing.Size(156, 144)
        Me.gbChooseSupport.TabIndex = 0
        Me.gbChooseSupport.TabStop = False
        Me.gbChooseSupport.Text = "Choose Support"
        '
        'btnGPCancel
        '
        Me.btnGPCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnGPCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGPCancel.Location = New System.Drawing.Point(85, 110)
        Me.btnGPCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnGPCancel.Name = "btnGPCancel"
        Me.btnGPCancel.Size = New System.Drawing.Size(61, 28)
        Me.btnGPCancel.TabIndex = 1
        Me.btnGPCancel.Text = "Cancel"
        Me.btnGPCancel.UseVisualStyleBackColor = False
        '
        'btnGPOk
        '
        Me.btnGPOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnGPOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGPOk.Location = New System.Drawing.Point(9, 110)
        Me.btnGPOk.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnGPOk.Name = "btnGPOk"
        Me.btnGPOk.Size = New System.Drawing.Size(61, 28)
        Me.btnGPOk.TabIndex = 0
        Me.btnGPOk.Text = "Ok"
        Me.btnGPOk.UseVisualStyleBackColor = False
        '
        'rbLateralGuide
        '
        Me.rbLateralGuide.AutoSize = True
        Me.rbLateralGuide.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbLateralGuide.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbLateralGuide.Location = New System.Drawing.Point(27, 75)
        Me.rbLateralGuide.Name = "rbLateralGuide"
        Me.rbLateralGuide.Size = New System.Drawing.Size(109, 21)
        Me.rbLateralGuide.TabIndex = 4
        Me.rbLateralGuide.Text = "Lateral Guide"
        Me.rbLateralGuide.UseVisualStyleBackColor = True
        '
        'rbPinned
        '
        Me.rbPinned.AutoSize = True
        Me.rbPinned.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbPinned.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbPinned.Location = New System.Drawing.Point(27, 49)
        Me.rbPinned.Name = "rbPinned"
        Me.rbPinned.Size = New System.Drawing.Size(72, 21)
        Me.rbPinned.TabIndex = 3
        Me.rbPinned.Text = "Pinned"
        Me.rbPinned.UseVisualStyleBackColor = True
        '
        'rbFixed
        '
        Me.rbFixed.AutoSize = True
        Me.rbFixed.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbFixed.Checked = True
        Me.rbFixed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbFixed.Location = New System.Drawing.Point(27, 21)
        Me.rbFixed.Name = "rbFixed"
        Me.rbFixed.Size = New System.Drawing.Size(64, 21)
        Me.rbFixed.TabIndex = 2
        Me.rbFixed.TabStop = True
        Me.rbFixed.Text = "Fixed"
        Me.rbFixed.UseVisualStyleBackColor = True
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddRow.Location = New System.Drawing.Point(12, 223)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddRow.Size = New System.Drawing.Size(82, 25)
        Me.btnAddRow.TabIndex = 0
        Me.btnAddRow.Text = "Add Row"
        Me.btnAddRow.UseVisualStyleBackColor = False
        '
        'btnDeleteRow
        '
        Me.btnDeleteRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteRow.Location = New System.Drawing.Point(218, 222)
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
        Me.btnInsertRow.Location = New System.Drawing.Point(114, 222)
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
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(11, 324)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(588, 20)
        Me.lblElAdj.TabIndex = 9
        Me.lblElAdj.Text = "Any Text Here"
        '
        'frmSupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(607, 391)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.btnDeleteRow)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.btnInsertRow)
        Me.Controls.Add(Me.pnlChooseSupport)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.dgvSupportList)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(623, 430)
        Me.Name = "frmSupport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Support"
        CType(Me.dgvSupportList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChooseSupport.ResumeLayout(False)
        Me.gbChooseSupport.ResumeLayout(False)
        Me.gbChooseSupport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvSupportList As System.Windows.Forms.DataGridView
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlChooseSupport As System.Windows.Forms.Panel
    Friend WithEvents gbChooseSupport As System.Windows.Forms.GroupBox
    Friend WithEvents btnGPCancel As System.Windows.Forms.Button
    Friend WithEvents btnGPOk As System.Windows.Forms.Button
    Friend WithEvents rbLateralGuide As System.Windows.Forms.RadioButton
    Friend WithEvents rbPinned As System.Windows.Forms.RadioButton
    Friend WithEvents rbFixed As System.Windows.Forms.RadioButton
    Public WithEvents btnDeleteRow As System.Windows.Forms.Button
    Public WithEvents btnAddRow As System.Windows.Forms.Button
    Public WithEvents btnInsertRow As System.Windows.Forms.Button
    Friend WithEvents Elev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Desc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fx As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Fy As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Fz As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Mx As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents My As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Mz As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Std As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents lblElAdj As System.Windows.Forms.Label
End Class
