<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGuyWire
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.opt4 = New System.Windows.Forms.RadioButton()
        Me.opt3 = New System.Windows.Forms.RadioButton()
        Me.CalcPT = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.dgvGuyWireInfo = New System.Windows.Forms.DataGridView()
        Me.cntxmnuGuyman = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteGuyWireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cntxmnuDeadman = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteDeadmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAddDeadman = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnStandardValues = New System.Windows.Forms.Button()
        Me.chkSym = New System.Windows.Forms.CheckBox()
        Me.btnDeleteDeadman = New System.Windows.Forms.Button()
        Me.dgvDeadMan = New System.Windows.Forms.DataGridView()
        Me.dgvfLabel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvfGuy1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvfGuy2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvfGuy3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvfGuy4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnInsertGuyWires = New System.Windows.Forms.Button()
        Me.btnDeleteGuyWires = New System.Windows.Forms.Button()
        Me.NumSets = New System.Windows.Forms.TextBox()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.lblDemo = New System.Windows.Forms.Label()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.dgvfSetNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvfElev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvfDeadManSetNo = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.dgvfWireDia = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.dgvfWireType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.dgvfModOfElas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvfArea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvfLinWt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvfBrStr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvfPreten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvfEff = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StackTermination = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShackleSize = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.AutoSizeShackle = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.StackConfig = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Adj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EndTermination = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AdjType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AdjSize = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.AutoSizeTurnbuckle = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DeadmanConfig = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.StkEff = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeMEff = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Frame2.SuspendLayout()
        CType(Me.dgvGuyWireInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cntxmnuGuyman.SuspendLayout()
        Me.cntxmnuDeadman.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvDeadMan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.Frame2.BackColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.Frame2.Controls.Add(Me.opt4)
        Me.Frame2.Controls.Add(Me.opt3)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(465, 15)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(291, 44)
        Me.Frame2.TabIndex = 72
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Guy Wires per Set"
        '
        'opt4
        '
        Me.opt4.BackColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.opt4.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt4.Location = New System.Drawing.Point(151, 15)
        Me.opt4.Name = "opt4"
        Me.opt4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt4.Size = New System.Drawing.Size(130, 24)
        Me.opt4.TabIndex = 74
        Me.opt4.TabStop = True
        Me.opt4.Text = "Four (4) per Elevation"
        Me.opt4.UseVisualStyleBackColor = False
        '
        'opt3
        '
        Me.opt3.BackColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.opt3.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt3.Location = New System.Drawing.Point(8, 15)
        Me.opt3.Name = "opt3"
        Me.opt3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt3.Size = New System.Drawing.Size(141, 24)
        Me.opt3.TabIndex = 73
        Me.opt3.TabStop = True
        Me.opt3.Text = "Three (3) per Elevation"
        Me.opt3.UseVisualStyleBackColor = False
        '
        'CalcPT
        '
        Me.CalcPT.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.CalcPT.BackColor = System.Drawing.SystemColors.Control
        Me.CalcPT.Cursor = System.Windows.Forms.Cursors.Default
        Me.CalcPT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CalcPT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CalcPT.Location = New System.Drawing.Point(496, 179)
        Me.CalcPT.Name = "CalcPT"
        Me.CalcPT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CalcPT.Size = New System.Drawing.Size(254, 28)
        Me.CalcPT.TabIndex = 60
        Me.CalcPT.Text = "Calculate Pretension for All Guy Wires"
        Me.CalcPT.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(686, 462)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(84, 34)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(593, 462)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(84, 34)
        Me.btnOk.TabIndex = 19
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'dgvGuyWireInfo
        '
        Me.dgvGuyWireInfo.AllowUserToAddRows = False
        Me.dgvGuyWireInfo.AllowUserToDeleteRows = False
        Me.dgvGuyWireInfo.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.dgvGuyWireInfo.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.dgvGuyWireInfo.ColumnHeadersHeight = 38
        Me.dgvGuyWireInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvGuyWireInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvfSetNo, Me.dgvfElev, Me.dgvfDeadManSetNo, Me.dgvfWireDia, Me.dgvfWireType, Me.dgvfModOfElas, Me.dgvfArea, Me.dgvfLinWt, Me.dgvfBrStr, Me.dgvfPreten, Me.dgvfEff, Me.StackTermination, Me.ShackleSize, Me.AutoSizeShackle, Me.StackConfig, Me.Adj, Me.EndTermination, Me.AdjType, Me.AdjSize, Me.AutoSizeTurnbuckle, Me.DeadmanConfig, Me.StkEff, Me.DeMEff})
        Me.dgvGuyWireInfo.ContextMenuStrip = Me.cntxmnuGuyman
        Me.dgvGuyWireInfo.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvGuyWireInfo.Location = New System.Drawing.Point(8, 20)
        Me.dgvGuyWireInfo.Name = "dgvGuyWireInfo"
        Me.dgvGuyWireInfo.RowHeadersWidth = 25
        Me.dgvGuyWireInfo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvGuyWireInfo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvGuyWireInfo.Size = New System.Drawing.Size(749, 153)
        Me.dgvGuyWireInfo.TabIndex = 101
        '
        'cntxmnuGuyman
        '
        Me.cntxmnuGuyman.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteGuyWireToolStripMenuItem})
        Me.cntxmnuGuyman.Name = "cntxmnuGuyman"
        Me.cntxmnuGuyman.Size = New System.Drawing.Size(159, 26)
        '
        'DeleteGuyWireToolStripMenuItem
        '
        Me.DeleteGuyWireToolStripMenuItem.Name = "DeleteGuyWireToolStripMenuItem"
        Me.DeleteGuyWireToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.DeleteGuyWireToolStripMenuItem.Text = "Delete Guy Wire"
        '
        'cntxmnuDeadman
        '
        Me.cntxmnuDeadman.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteDeadmanToolStripMenuItem})
        Me.cntxmnuDeadman.Name = "cntxmnuDeadman"
        Me.cntxmnuDeadman.Size = New System.Drawing.Size(162, 26)
        '
        'DeleteDeadmanToolStripMenuItem
        '
        Me.DeleteDeadmanToolStripMenuItem.Name = "DeleteDeadmanToolStripMenuItem"
        Me.DeleteDeadmanToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.DeleteDeadmanToolStripMenuItem.Text = "Delete Deadman"
        '
        'btnAddDeadman
        '
        Me.btnAddDeadman.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnAddDeadman.Location = New System.Drawing.Point(474, 92)
        Me.btnAddDeadman.Name = "btnAddDeadman"
        Me.btnAddDeadman.Size = New System.Drawing.Size(197, 26)
        Me.btnAddDeadman.TabIndex = 103
        Me.btnAddDeadman.Text = "Add Deadman"
        Me.btnAddDeadman.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btnStandardValues)
        Me.GroupBox1.Controls.Add(Me.chkSym)
        Me.GroupBox1.Controls.Add(Me.btnDeleteDeadman)
        Me.GroupBox1.Controls.Add(Me.btnAddDeadman)
        Me.GroupBox1.Controls.Add(Me.Frame2)
        Me.GroupBox1.Controls.Add(Me.dgvDeadMan)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(765, 208)
        Me.GroupBox1.TabIndex = 105
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Deadmen"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(471, 122)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(263, 15)
        Me.Label1.TabIndex = 108
        Me.Label1.Text = "Select Deadman before clicking buttons below"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(431, 15)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "One deadman set includes all guy wires connected to a single stack elevation."
        '
        'btnStandardValues
        '
        Me.btnStandardValues.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnStandardValues.Location = New System.Drawing.Point(474, 142)
        Me.btnStandardValues.Name = "btnStandardValues"
        Me.btnStandardValues.Size = New System.Drawing.Size(197, 26)
        Me.btnStandardValues.TabIndex = 106
        Me.btnStandardValues.Text = "Standard Values"
        Me.btnStandardValues.UseVisualStyleBackColor = True
        '
        'chkSym
        '
        Me.chkSym.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.chkSym.BackColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.chkSym.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSym.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSym.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSym.Location = New System.Drawing.Point(475, 62)
        Me.chkSym.Name = "chkSym"
        Me.chkSym.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSym.Size = New System.Drawing.Size(255, 27)
        Me.chkSym.TabIndex = 105
        Me.chkSym.Text = "Check this box if deadmen are not symmetrical"
        Me.chkSym.UseVisualStyleBackColor = False
        '
        'btnDeleteDeadman
        '
        Me.btnDeleteDeadman.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnDeleteDeadman.Location = New System.Drawing.Point(474, 173)
        Me.btnDeleteDeadman.Name = "btnDeleteDeadman"
        Me.btnDeleteDeadman.Size = New System.Drawing.Size(197, 26)
        Me.btnDeleteDeadman.TabIndex = 104
        Me.btnDeleteDeadman.Text = "Delete Deadman"
        Me.btnDeleteDeadman.UseVisualStyleBackColor = True
        '
        'dgvDeadMan
        '
        Me.dgvDeadMan.AllowUserToAddRows = False
        Me.dgvDeadMan.AllowUserToDeleteRows = False
        Me.dgvDeadMan.AllowUserToResizeRows = False
        Me.dgvDeadMan.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.dgvDeadMan.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvDeadMan.ColumnHeadersHeight = 38
        Me.dgvDeadMan.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvDeadMan.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvfLabel, Me.dgvfGuy1, Me.dgvfGuy2, Me.dgvfGuy3, Me.dgvfGuy4})
        Me.dgvDeadMan.ContextMenuStrip = Me.cntxmnuDeadman
        Me.dgvDeadMan.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDeadMan.GridColor = System.Drawing.Color.Gray
        Me.dgvDeadMan.Location = New System.Drawing.Point(9, 34)
        Me.dgvDeadMan.Name = "dgvDeadMan"
        Me.dgvDeadMan.RowHeadersVisible = False
        Me.dgvDeadMan.RowHeadersWidth = 10
        Me.dgvDeadMan.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDeadMan.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDeadMan.Size = New System.Drawing.Size(438, 160)
        Me.dgvDeadMan.TabIndex = 102
        '
        'dgvfLabel
        '
        Me.dgvfLabel.HeaderText = ""
        Me.dgvfLabel.Name = "dgvfLabel"
        Me.dgvfLabel.ReadOnly = True
        '
        'dgvfGuy1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvfGuy1.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvfGuy1.FillWeight = 115.0!
        Me.dgvfGuy1.HeaderText = "Orientation #1"
        Me.dgvfGuy1.Name = "dgvfGuy1"
        Me.dgvfGuy1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgvfGuy2
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvfGuy2.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvfGuy2.FillWeight = 115.0!
        Me.dgvfGuy2.HeaderText = "Orientation #2"
        Me.dgvfGuy2.Name = "dgvfGuy2"
        Me.dgvfGuy2.ReadOnly = True
        Me.dgvfGuy2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgvfGuy3
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvfGuy3.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvfGuy3.FillWeight = 115.0!
        Me.dgvfGuy3.HeaderText = "Orientation #3"
        Me.dgvfGuy3.Name = "dgvfGuy3"
        Me.dgvfGuy3.ReadOnly = True
        Me.dgvfGuy3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgvfGuy4
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvfGuy4.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvfGuy4.FillWeight = 115.0!
        Me.dgvfGuy4.HeaderText = "Orientation #4"
        Me.dgvfGuy4.Name = "dgvfGuy4"
        Me.dgvfGuy4.ReadOnly = True
        Me.dgvfGuy4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox2.Controls.Add(Me.btnInsertGuyWires)
        Me.GroupBox2.Controls.Add(Me.btnDeleteGuyWires)
        Me.GroupBox2.Controls.Add(Me.dgvGuyWireInfo)
        Me.GroupBox2.Controls.Add(Me.CalcPT)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 212)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(765, 215)
        Me.GroupBox2.TabIndex = 106
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Guy Wires (Start at top of Stack and work down)"
        '
        'btnInsertGuyWires
        '
        Me.btnInsertGuyWires.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnInsertGuyWires.Location = New System.Drawing.Point(9, 181)
        Me.btnInsertGuyWires.Name = "btnInsertGuyWires"
        Me.btnInsertGuyWires.Size = New System.Drawing.Size(80, 27)
        Me.btnInsertGuyWires.TabIndex = 104
        Me.btnInsertGuyWires.Text = "Add Row"
        Me.btnInsertGuyWires.UseVisualStyleBackColor = True
        '
        'btnDeleteGuyWires
        '
        Me.btnDeleteGuyWires.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnDeleteGuyWires.Location = New System.Drawing.Point(111, 181)
        Me.btnDeleteGuyWires.Name = "btnDeleteGuyWires"
        Me.btnDeleteGuyWires.Size = New System.Drawing.Size(80, 27)
        Me.btnDeleteGuyWires.TabIndex = 103
        Me.btnDeleteGuyWires.Text = "Delete Row"
        Me.btnDeleteGuyWires.UseVisualStyleBackColor = True
        '
        'NumSets
        '
        Me.NumSets.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.NumSets.Location = New System.Drawing.Point(508, 434)
        Me.NumSets.Multiline = True
        Me.NumSets.Name = "NumSets"
        Me.NumSets.Size = New System.Drawing.Size(55, 23)
        Me.NumSets.TabIndex = 107
        Me.NumSets.Visible = False
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(10, 435)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(486, 25)
        Me.lblElAdj.TabIndex = 108
        Me.lblElAdj.Text = "Label2"
        '
        'lblDemo
        '
        Me.lblDemo.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblDemo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDemo.ForeColor = System.Drawing.Color.Red
        Me.lblDemo.Location = New System.Drawing.Point(12, 466)
        Me.lblDemo.Name = "lblDemo"
        Me.lblDemo.Size = New System.Drawing.Size(482, 29)
        Me.lblDemo.TabIndex = 109
        Me.lblDemo.Text = "Label2"
        '
        'btnSettings
        '
        Me.btnSettings.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnSettings.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettings.Location = New System.Drawing.Point(499, 463)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(84, 34)
        Me.btnSettings.TabIndex = 110
        Me.btnSettings.Text = "Settings"
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'dgvfSetNo
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvfSetNo.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvfSetNo.FillWeight = 25.0!
        Me.dgvfSetNo.Frozen = True
        Me.dgvfSetNo.HeaderText = "Set No"
        Me.dgvfSetNo.Name = "dgvfSetNo"
        Me.dgvfSetNo.ReadOnly = True
        Me.dgvfSetNo.Width = 50
        '
        'dgvfElev
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvfElev.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgvfElev.FillWeight = 80.0!
        Me.dgvfElev.Frozen = True
        Me.dgvfElev.HeaderText = "Elev (ft)"
        Me.dgvfElev.Name = "dgvfElev"
        Me.dgvfElev.Width = 68
        '
        'dgvfDeadManSetNo
        '
        Me.dgvfDeadManSetNo.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.dgvfDeadManSetNo.FillWeight = 30.0!
        Me.dgvfDeadManSetNo.Frozen = True
        Me.dgvfDeadManSetNo.HeaderText = "Deadman Set No."
        Me.dgvfDeadManSetNo.Name = "dgvfDeadManSetNo"
        Me.dgvfDeadManSetNo.Resizable = System.Windows.Forms.DataGridViewTriState.True
        Me.dgvfDeadManSetNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dgvfDeadManSetNo.Width = 98
        '
        'dgvfWireDia
        '
        Me.dgvfWireDia.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.dgvfWireDia.FillWeight = 60.0!
        Me.dgvfWireDia.Frozen = True
        Me.dgvfWireDia.HeaderText = "Wire Dia (in)"
        Me.dgvfWireDia.Name = "dgvfWireDia"
        Me.dgvfWireDia.Width = 54
        '
        'dgvfWireType
        '
        Me.dgvfWireType.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.dgvfWireType.FillWeight = 110.0!
        Me.dgvfWireType.Frozen = True
        Me.dgvfWireType.HeaderText = "Wire Type"
        Me.dgvfWireType.Name = "dgvfWireType"
        Me.dgvfWireType.Width = 60
        '
        'dgvfModOfElas
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvfModOfElas.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvfModOfElas.FillWeight = 80.0!
        Me.dgvfModOfElas.HeaderText = "Mod of Elas"
        Me.dgvfModOfElas.Name = "dgvfModOfElas"
        Me.dgvfModOfElas.Width = 68
        '
        'dgvfArea
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvfArea.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvfArea.FillWeight = 80.0!
        Me.dgvfArea.HeaderText = "Area"
        Me.dgvfArea.Name = "dgvfArea"
        Me.dgvfArea.Width = 58
        '
        'dgvfLinWt
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvfLinWt.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgvfLinWt.FillWeight = 80.0!
        Me.dgvfLinWt.HeaderText = "LinWt"
        Me.dgvfLinWt.Name = "dgvfLinWt"
        Me.dgvfLinWt.Width = 63
        '
        'dgvfBrStr
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvfBrStr.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvfBrStr.FillWeight = 80.0!
        Me.dgvfBrStr.HeaderText = "BrStr"
        Me.dgvfBrStr.Name = "dgvfBrStr"
        Me.dgvfBrStr.Width = 60
        '
        'dgvfPreten
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvfPreten.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgvfPreten.FillWeight = 80.0!
        Me.dgvfPreten.HeaderText = "Pretension"
        Me.dgvfPreten.Name = "dgvfPreten"
        Me.dgvfPreten.Width = 93
        '
        'dgvfEff
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.LightGray
        Me.dgvfEff.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgvfEff.FillWeight = 30.0!
        Me.dgvfEff.HeaderText = "Efficiency"
        Me.dgvfEff.Name = "dgvfEff"
        Me.dgvfEff.ReadOnly = True
        Me.dgvfEff.Width = 84
        '
        'StackTermination
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.StackTermination.DefaultCellStyle = DataGridViewCellStyle13
        Me.StackTermination.HeaderText = "Stack Termination"
        Me.StackTermination.Name = "StackTermination"
        Me.StackTermination.Width = 120
        '
        'ShackleSize
        '
        Me.ShackleSize.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ShackleSize.HeaderText = "ShackleSize"
        Me.ShackleSize.Name = "ShackleSize"
        Me.ShackleSize.ToolTipText = "The shackle list consists of the Model #'s and then the capacity in tons"
        Me.ShackleSize.Width = 79
        '
        'AutoSizeShackle
        '
        Me.AutoSizeShackle.HeaderText = "Auto Size Shackle"
        Me.AutoSizeShackle.Name = "AutoSizeShackle"
        Me.AutoSizeShackle.Text = "Calculate"
        Me.AutoSizeShackle.UseColumnTextForButtonValue = True
        '
        'StackConfig
        '
        Me.StackConfig.HeaderText = "Stack Config"
        Me.StackConfig.Name = "StackConfig"
        Me.StackConfig.Text = "LookUp"
        Me.StackConfig.UseColumnTextForButtonValue = True
        Me.StackConfig.Width = 74
        '
        'Adj
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Adj.DefaultCellStyle = DataGridViewCellStyle14
        Me.Adj.HeaderText = "Adj"
        Me.Adj.Name = "Adj"
        Me.Adj.Width = 50
        '
        'EndTermination
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.EndTermination.DefaultCellStyle = DataGridViewCellStyle15
        Me.EndTermination.HeaderText = "End Termination"
        Me.EndTermination.Name = "EndTermination"
        Me.EndTermination.Width = 111
        '
        'AdjType
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.AdjType.DefaultCellStyle = DataGridViewCellStyle16
        Me.AdjType.HeaderText = "Adj Type"
        Me.AdjType.Name = "AdjType"
        Me.AdjType.Width = 73
        '
        'AdjSize
        '
        Me.AdjSize.HeaderText = "Adj Size"
        Me.AdjSize.Name = "AdjSize"
        Me.AdjSize.Resizable = System.Windows.Forms.DataGridViewTriState.True
        Me.AdjSize.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.AdjSize.Width = 70
        '
        'AutoSizeTurnbuckle
        '
        Me.AutoSizeTurnbuckle.HeaderText = "Auto Size Turnbuckle"
        Me.AutoSizeTurnbuckle.Name = "AutoSizeTurnbuckle"
        Me.AutoSizeTurnbuckle.Resizable = System.Windows.Forms.DataGridViewTriState.True
        Me.AutoSizeTurnbuckle.Text = "Auto Size"
        Me.AutoSizeTurnbuckle.UseColumnTextForButtonValue = True
        Me.AutoSizeTurnbuckle.Width = 117
        '
        'DeadmanConfig
        '
        Me.DeadmanConfig.HeaderText = "DeadmanConfig"
        Me.DeadmanConfig.Name = "DeadmanConfig"
        Me.DeadmanConfig.Text = "LookUp"
        Me.DeadmanConfig.UseColumnTextForButtonValue = True
        '
        'StkEff
        '
        Me.StkEff.HeaderText = "StkEff"
        Me.StkEff.Name = "StkEff"
        Me.StkEff.ReadOnly = True
        Me.StkEff.Width = 64
        '
        'DeMEff
        '
        Me.DeMEff.HeaderText = "DeMEff"
        Me.DeMEff.Name = "DeMEff"
        Me.DeMEff.ReadOnly = True
        Me.DeMEff.Width = 70
        '
        'frmGuyWire
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(779, 505)
        Me.Controls.Add(Me.btnSettings)
        Me.Controls.Add(Me.lblDemo)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.NumSets)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Location = New System.Drawing.Point(1, 81)
        Me.MinimumSize = New System.Drawing.Size(795, 510)
        Me.Name = "frmGuyWire"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Guy Wire Info"
        Me.Frame2.ResumeLayout(False)
        CType(Me.dgvGuyWireInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cntxmnuGuyman.ResumeLayout(False)
        Me.cntxmnuDeadman.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvDeadMan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents opt4 As System.Windows.Forms.RadioButton
    Public WithEvents opt3 As System.Windows.Forms.RadioButton
    Public ToolTip1 As ToolTip
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents CalcPT As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents dgvGuyWireInfo As System.Windows.Forms.DataGridView
    Friend WithEvents btnAddDeadman As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDeleteDeadman As System.Windows.Forms.Button
    Friend WithEvents cntxmnuDeadman As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cntxmnuGuyman As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteDeadmanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteGuyWireToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents chkSym As System.Windows.Forms.CheckBox
    Friend WithEvents btnStandardValues As System.Windows.Forms.Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents NumSets As TextBox
    Friend WithEvents btnInsertGuyWires As Button
    Friend WithEvents btnDeleteGuyWires As Button
    Friend WithEvents lblElAdj As Label
    Friend WithEvents lblDemo As Label
    Friend WithEvents dgvDeadMan As DataGridView
    Friend WithEvents dgvfLabel As DataGridViewTextBoxColumn
    Friend WithEvents dgvfGuy1 As DataGridViewTextBoxColumn
    Friend WithEvents dgvfGuy2 As DataGridViewTextBoxColumn
    Friend WithEvents dgvfGuy3 As DataGridViewTextBoxColumn
    Friend WithEvents dgvfGuy4 As DataGridViewTextBoxColumn
    Friend WithEvents btnSettings As Button
    Friend WithEvents dgvfSetNo As DataGridViewTextBoxColumn
    Friend WithEvents dgvfElev As DataGridViewTextBoxColumn
    Friend WithEvents dgvfDeadManSetNo As DataGridViewComboBoxColumn
    Friend WithEvents dgvfWireDia As DataGridViewComboBoxColumn
    Friend WithEvents dgvfWireType As DataGridViewComboBoxColumn
    Friend WithEvents dgvfModOfElas As DataGridViewTextBoxColumn
    Friend WithEvents dgvfArea As DataGridViewTextBoxColumn
    Friend WithEvents dgvfLinWt As DataGridViewTextBoxColumn
    Friend WithEvents dgvfBrStr As DataGridViewTextBoxColumn
    Friend WithEvents dgvfPreten As DataGridViewTextBoxColumn
    Friend WithEvents dgvfEff As DataGridViewTextBoxColumn
    Friend WithEvents StackTermination As DataGridViewTextBoxColumn
    Friend WithEvents ShackleSize As DataGridViewComboBoxColumn
    Friend WithEvents AutoSizeShackle As DataGridViewButtonColumn
    Friend WithEvents StackConfig As DataGridViewButtonColumn
    Friend WithEvents Adj As DataGridViewTextBoxColumn
    Friend WithEvents EndTermination As DataGridViewTextBoxColumn
    Friend WithEvents AdjType As DataGridViewTextBoxColumn
    Friend WithEvents AdjSize As DataGridViewComboBoxColumn
    Friend WithEvents AutoSizeTurnbuckle As DataGridViewButtonColumn
    Friend WithEvents DeadmanConfig As DataGridViewButtonColumn
    Friend WithEvents StkEff As DataGridViewTextBoxColumn
    Friend WithEvents DeMEff As DataGridViewTextBoxColumn
End Class
