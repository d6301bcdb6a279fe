<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGuyHardware
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblThimble As System.Windows.Forms.Label
    Public WithEvents lblSpelterNote As System.Windows.Forms.Label
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dgvStackConn = New System.Windows.Forms.DataGridView()
        Me.dgvDeadManConn = New System.Windows.Forms.DataGridView()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblThimble = New System.Windows.Forms.Label()
        Me.lblSpelterNote = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.btnAutoSizeTurnbuckle = New System.Windows.Forms.Button()
        Me.btnAutoSizeShackle = New System.Windows.Forms.Button()
        Me.dgvDAdjst = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvDEndTerm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvDAdjType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvDAdjSize = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.dgvDHelp = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.dgvGuySetNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvGuyElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvGuyWireDia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvGuyWireType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvGuyTermination = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShackleSize = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.btnHelp = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.dgvStackConn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDeadManConn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvStackConn
        '
        Me.dgvStackConn.AllowUserToAddRows = False
        Me.dgvStackConn.AllowUserToDeleteRows = False
        Me.dgvStackConn.AllowUserToResizeColumns = False
        Me.dgvStackConn.AllowUserToResizeRows = False
        Me.dgvStackConn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvStackConn.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvStackConn.ColumnHeadersHeight = 40
        Me.dgvStackConn.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvGuySetNo, Me.dgvGuyElv, Me.dgvGuyWireDia, Me.dgvGuyWireType, Me.dgvGuyTermination, Me.ShackleSize, Me.btnHelp})
        Me.dgvStackConn.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvStackConn.Location = New System.Drawing.Point(6, 27)
        Me.dgvStackConn.Name = "dgvStackConn"
        Me.dgvStackConn.RowHeadersVisible = False
        Me.dgvStackConn.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvStackConn.Size = New System.Drawing.Size(511, 212)
        Me.dgvStackConn.TabIndex = 115
        Me.ToolTip1.SetToolTip(Me.dgvStackConn, "Start by clicking the Configure Button.")
        '
        'dgvDeadManConn
        '
        Me.dgvDeadManConn.AllowUserToAddRows = False
        Me.dgvDeadManConn.AllowUserToDeleteRows = False
        Me.dgvDeadManConn.AllowUserToResizeColumns = False
        Me.dgvDeadManConn.AllowUserToResizeRows = False
        Me.dgvDeadManConn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDeadManConn.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvDeadManConn.ColumnHeadersHeight = 40
        Me.dgvDeadManConn.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvDAdjst, Me.dgvDEndTerm, Me.dgvDAdjType, Me.dgvDAdjSize, Me.dgvDHelp})
        Me.dgvDeadManConn.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDeadManConn.Location = New System.Drawing.Point(523, 28)
        Me.dgvDeadManConn.Name = "dgvDeadManConn"
        Me.dgvDeadManConn.RowHeadersVisible = False
        Me.dgvDeadManConn.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDeadManConn.Size = New System.Drawing.Size(409, 212)
        Me.dgvDeadManConn.TabIndex = 117
        Me.ToolTip1.SetToolTip(Me.dgvDeadManConn, "Start by clicking the Configure Button.")
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(686, 325)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(75, 34)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Text = "&Ok"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(781, 325)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(87, 34)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblThimble
        '
        Me.lblThimble.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblThimble.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblThimble.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThimble.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThimble.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblThimble.Location = New System.Drawing.Point(10, 298)
        Me.lblThimble.Name = "lblThimble"
        Me.lblThimble.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThimble.Size = New System.Drawing.Size(802, 18)
        Me.lblThimble.TabIndex = 3
        Me.lblThimble.Text = "Note:  Crosby does not offer a Thimble for Wire Rope Sizes Greater then 2.25 in. " &
    "(57.15 mm), therefore the GUY TERMINATION must be ""Spelter"" ."
        '
        'lblSpelterNote
        '
        Me.lblSpelterNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSpelterNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSpelterNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpelterNote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpelterNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSpelterNote.Location = New System.Drawing.Point(11, 279)
        Me.lblSpelterNote.Name = "lblSpelterNote"
        Me.lblSpelterNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpelterNote.Size = New System.Drawing.Size(715, 19)
        Me.lblSpelterNote.TabIndex = 2
        Me.lblSpelterNote.Text = "Note:  When the WIRE TYPE is STRAND then the GUY TERMINATION must be ""Spelter""."
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(133, 18)
        Me.Label9.TabIndex = 116
        Me.Label9.Text = "Stack Connection"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(520, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 18)
        Me.Label1.TabIndex = 118
        Me.Label1.Text = "Deadman Connection"
        '
        'btnSettings
        '
        Me.btnSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSettings.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettings.Location = New System.Drawing.Point(585, 325)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(75, 34)
        Me.btnSettings.TabIndex = 119
        Me.btnSettings.Text = "Settings"
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'btnAutoSizeTurnbuckle
        '
        Me.btnAutoSizeTurnbuckle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAutoSizeTurnbuckle.BackColor = System.Drawing.SystemColors.Control
        Me.btnAutoSizeTurnbuckle.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAutoSizeTurnbuckle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoSizeTurnbuckle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAutoSizeTurnbuckle.Location = New System.Drawing.Point(771, 247)
        Me.btnAutoSizeTurnbuckle.Name = "btnAutoSizeTurnbuckle"
        Me.btnAutoSizeTurnbuckle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAutoSizeTurnbuckle.Size = New System.Drawing.Size(158, 25)
        Me.btnAutoSizeTurnbuckle.TabIndex = 121
        Me.btnAutoSizeTurnbuckle.Text = "Auto Size Turnbuckle"
        Me.btnAutoSizeTurnbuckle.UseVisualStyleBackColor = False
        '
        'btnAutoSizeShackle
        '
        Me.btnAutoSizeShackle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAutoSizeShackle.BackColor = System.Drawing.SystemColors.Control
        Me.btnAutoSizeShackle.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAutoSizeShackle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoSizeShackle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAutoSizeShackle.Location = New System.Drawing.Point(359, 247)
        Me.btnAutoSizeShackle.Name = "btnAutoSizeShackle"
        Me.btnAutoSizeShackle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAutoSizeShackle.Size = New System.Drawing.Size(158, 25)
        Me.btnAutoSizeShackle.TabIndex = 120
        Me.btnAutoSizeShackle.Text = "Auto Size Shackle"
        Me.btnAutoSizeShackle.UseVisualStyleBackColor = False
        '
        'dgvDAdjst
        '
        Me.dgvDAdjst.HeaderText = "Adjustment"
        Me.dgvDAdjst.Name = "dgvDAdjst"
        Me.dgvDAdjst.ReadOnly = True
        Me.dgvDAdjst.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDAdjst.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgvDEndTerm
        '
        Me.dgvDEndTerm.HeaderText = "End Termination"
        Me.dgvDEndTerm.Name = "dgvDEndTerm"
        Me.dgvDEndTerm.ReadOnly = True
        Me.dgvDEndTerm.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDEndTerm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgvDAdjType
        '
        Me.dgvDAdjType.HeaderText = "Adj. Type"
        Me.dgvDAdjType.Name = "dgvDAdjType"
        Me.dgvDAdjType.ReadOnly = True
        Me.dgvDAdjType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDAdjType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgvDAdjSize
        '
        Me.dgvDAdjSize.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.dgvDAdjSize.HeaderText = "Adj. Size"
        Me.dgvDAdjSize.Name = "dgvDAdjSize"
        Me.dgvDAdjSize.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDAdjSize.Width = 50
        '
        'dgvDHelp
        '
        Me.dgvDHelp.HeaderText = "Configuration"
        Me.dgvDHelp.Name = "dgvDHelp"
        Me.dgvDHelp.Text = "Configure"
        Me.dgvDHelp.UseColumnTextForButtonValue = True
        '
        'dgvGuySetNo
        '
        Me.dgvGuySetNo.HeaderText = "Guy Set No."
        Me.dgvGuySetNo.Name = "dgvGuySetNo"
        '
        'dgvGuyElv
        '
        Me.dgvGuyElv.HeaderText = "Elevation (ft)"
        Me.dgvGuyElv.Name = "dgvGuyElv"
        '
        'dgvGuyWireDia
        '
        Me.dgvGuyWireDia.HeaderText = "Wire Data"
        Me.dgvGuyWireDia.Name = "dgvGuyWireDia"
        Me.dgvGuyWireDia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgvGuyWireType
        '
        Me.dgvGuyWireType.HeaderText = "Wire Type"
        Me.dgvGuyWireType.Name = "dgvGuyWireType"
        '
        'dgvGuyTermination
        '
        Me.dgvGuyTermination.HeaderText = "Guy Termination"
        Me.dgvGuyTermination.Name = "dgvGuyTermination"
        Me.dgvGuyTermination.ReadOnly = True
        Me.dgvGuyTermination.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGuyTermination.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ShackleSize
        '
        Me.ShackleSize.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ShackleSize.DataPropertyName = "ShackleSize"
        Me.ShackleSize.HeaderText = "Shackle Size"
        Me.ShackleSize.Name = "ShackleSize"
        Me.ShackleSize.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ShackleSize.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ShackleSize.ToolTipText = "The shackle list consists of the Model #'s and then the capacity in tons"
        Me.ShackleSize.Width = 87
        '
        'btnHelp
        '
        Me.btnHelp.HeaderText = "Stack Configuration"
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Text = "Configure"
        Me.btnHelp.UseColumnTextForButtonValue = True
        '
        'frmGuyHardware
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(937, 363)
        Me.Controls.Add(Me.btnAutoSizeTurnbuckle)
        Me.Controls.Add(Me.btnAutoSizeShackle)
        Me.Controls.Add(Me.btnSettings)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvDeadManConn)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.dgvStackConn)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblThimble)
        Me.Controls.Add(Me.lblSpelterNote)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MaximumSize = New System.Drawing.Size(953, 402)
        Me.MinimumSize = New System.Drawing.Size(800, 300)
        Me.Name = "frmGuyHardware"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Guy Wire Hardware"
        CType(Me.dgvStackConn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDeadManConn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Friend WithEvents dgvStackConn As System.Windows.Forms.DataGridView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dgvDeadManConn As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents btnSettings As Button
    Public WithEvents btnAutoSizeTurnbuckle As Button
    Public WithEvents btnAutoSizeShackle As Button
    Friend WithEvents dgvDAdjst As DataGridViewTextBoxColumn
    Friend WithEvents dgvDEndTerm As DataGridViewTextBoxColumn
    Friend WithEvents dgvDAdjType As DataGridViewTextBoxColumn
    Friend WithEvents dgvDAdjSize As DataGridViewComboBoxColumn
    Friend WithEvents dgvDHelp As DataGridViewButtonColumn
    Friend WithEvents dgvGuySetNo As DataGridViewTextBoxColumn
    Friend WithEvents dgvGuyElv As DataGridViewTextBoxColumn
    Friend WithEvents dgvGuyWireDia As DataGridViewTextBoxColumn
    Friend WithEvents dgvGuyWireType As DataGridViewTextBoxColumn
    Friend WithEvents dgvGuyTermination As DataGridViewTextBoxColumn
    Friend WithEvents ShackleSize As DataGridViewComboBoxColumn
    Friend WithEvents btnHelp As DataGridViewButtonColumn
End Class
