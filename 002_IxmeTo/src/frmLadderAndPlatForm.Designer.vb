<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLadderAndPlatForm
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ComponentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLadderAndPlatForm))
        Me.btnAutoGenerate = New System.Windows.Forms.Button()
        Me.gpPlatform = New System.Windows.Forms.GroupBox()
        Me.pnlStackOD = New System.Windows.Forms.Panel()
        Me.lblStackOD = New System.Windows.Forms.Label()
        Me.txtStackOD = New System.Windows.Forms.TextBox()
        Me.btnPnlCancel = New System.Windows.Forms.Button()
        Me.btnPnlOk = New System.Windows.Forms.Button()
        Me.btnAddPlatformRow = New System.Windows.Forms.Button()
        Me.btnDeletePlatformRow = New System.Windows.Forms.Button()
        Me.btnInsertPlatformRow = New System.Windows.Forms.Button()
        Me.dgvPlatformList = New System.Windows.Forms.DataGridView()
        Me.Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Start_Ang = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.End_Ang = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlatWidth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Weight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlatOverride_Wt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlatOverride_WindArea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PlatOverride = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnCalculateWeight = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.gpLadder = New System.Windows.Forms.GroupBox()
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.btnDeleteRow = New System.Windows.Forms.Button()
        Me.btnInsertRow = New System.Windows.Forms.Button()
        Me.dgvLadderList = New System.Windows.Forms.DataGridView()
        Me.Bot = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Orientation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Type = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Override_Wt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Override_WindArea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Override = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.gpPlatform.SuspendLayout()
        Me.pnlStackOD.SuspendLayout()
        CType(Me.dgvPlatformList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpLadder.SuspendLayout()
        CType(Me.dgvLadderList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnAutoGenerate
        '
        Me.btnAutoGenerate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAutoGenerate.BackColor = System.Drawing.SystemColors.Control
        Me.btnAutoGenerate.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAutoGenerate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoGenerate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAutoGenerate.Location = New System.Drawing.Point(403, 447)
        Me.btnAutoGenerate.Name = "btnAutoGenerate"
        Me.btnAutoGenerate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAutoGenerate.Size = New System.Drawing.Size(144, 34)
        Me.btnAutoGenerate.TabIndex = 69
        Me.btnAutoGenerate.Text = "&Auto Generate"
        Me.btnAutoGenerate.UseVisualStyleBackColor = False
        '
        'gpPlatform
        '
        Me.gpPlatform.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpPlatform.Controls.Add(Me.pnlStackOD)
        Me.gpPlatform.Controls.Add(Me.btnAddPlatformRow)
        Me.gpPlatform.Controls.Add(Me.btnDeletePlatformRow)
        Me.gpPlatform.Controls.Add(Me.btnInsertPlatformRow)
        Me.gpPlatform.Controls.Add(Me.dgvPlatformList)
        Me.gpPlatform.Controls.Add(Me.btnCalculateWeight)
        Me.gpPlatform.Location = New System.Drawing.Point(5, 194)
        Me.gpPlatform.Name = "gpPlatform"
        Me.gpPlatform.Size = New System.Drawing.Size(754, 209)
        Me.gpPlatform.TabIndex = 67
        Me.gpPlatform.TabStop = False
        Me.gpPlatform.Text = "Platforms"
        '
        'pnlStackOD
        '
        Me.pnlStackOD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlStackOD.BackColor = System.Drawing.Color.LightGray
        Me.pnlStackOD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlStackOD.Controls.Add(Me.lblStackOD)
        Me.pnlStackOD.Controls.Add(Me.txtStackOD)
        Me.pnlStackOD.Controls.Add(Me.btnPnlCancel)
        Me.pnlStackOD.Controls.Add(Me.btnPnlOk)
        Me.pnlStackOD.Location = New System.Drawing.Point(302, 66)
        Me.pnlStackOD.Name = "pnlStackOD"
        Me.pnlStackOD.Size = New System.Drawing.Size(172, 84)
        Me.pnlStackOD.TabIndex = 66
        Me.pnlStackOD.Visible = False
        '
        'lblStackOD
        '
        Me.lblStackOD.AutoSize = True
        Me.lblStackOD.Location = New System.Drawing.Point(8, 17)
        Me.lblStackOD.Name = "lblStackOD"
        Me.lblStackOD.Size = New System.Drawing.Size(51, 13)
        Me.lblStackOD.TabIndex = 27
        Me.lblStackOD.Text = "StackOD"
        '
        'txtStackOD
        '
        Me.txtStackOD.Location = New System.Drawing.Point(85, 14)
        Me.txtStackOD.Name = "txtStackOD"
        Me.txtStackOD.Size = New System.Drawing.Size(75, 20)
        Me.txtStackOD.TabIndex = 26
        '
        'btnPnlCancel
        '
        Me.btnPnlCancel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnPnlCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPnlCancel.Location = New System.Drawing.Point(114, 49)
        Me.btnPnlCancel.Name = "btnPnlCancel"
        Me.btnPnlCancel.Size = New System.Drawing.Size(48, 23)
        Me.btnPnlCancel.TabIndex = 25
        Me.btnPnlCancel.Text = "&Cancel"
        Me.btnPnlCancel.UseVisualStyleBackColor = False
        '
        'btnPnlOk
        '
        Me.btnPnlOk.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnPnlOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPnlOk.Location = New System.Drawing.Point(54, 49)
        Me.btnPnlOk.Name = "btnPnlOk"
        Me.btnPnlOk.Size = New System.Drawing.Size(48, 23)
        Me.btnPnlOk.TabIndex = 24
        Me.btnPnlOk.Text = "&Ok"
        Me.btnPnlOk.UseVisualStyleBackColor = False
        '
        'btnAddPlatformRow
        '
        Me.btnAddPlatformRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddPlatformRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddPlatformRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddPlatformRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddPlatformRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddPlatformRow.Location = New System.Drawing.Point(15, 178)
        Me.btnAddPlatformRow.Name = "btnAddPlatformRow"
        Me.btnAddPlatformRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddPlatformRow.Size = New System.Drawing.Size(82, 25)
        Me.btnAddPlatformRow.TabIndex = 64
        Me.btnAddPlatformRow.Text = "Add Row"
        Me.btnAddPlatformRow.UseVisualStyleBackColor = False
        '
        'btnDeletePlatformRow
        '
        Me.btnDeletePlatformRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeletePlatformRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeletePlatformRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeletePlatformRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeletePlatformRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeletePlatformRow.Location = New System.Drawing.Point(219, 178)
        Me.btnDeletePlatformRow.Name = "btnDeletePlatformRow"
        Me.btnDeletePlatformRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeletePlatformRow.Size = New System.Drawing.Size(82, 25)
        Me.btnDeletePlatformRow.TabIndex = 63
        Me.btnDeletePlatformRow.Text = "Delete Row"
        Me.btnDeletePlatformRow.UseVisualStyleBackColor = False
        '
        'btnInsertPlatformRow
        '
        Me.btnInsertPlatformRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnInsertPlatformRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsertPlatformRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnInsertPlatformRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsertPlatformRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnInsertPlatformRow.Location = New System.Drawing.Point(115, 178)
        Me.btnInsertPlatformRow.Name = "btnInsertPlatformRow"
        Me.btnInsertPlatformRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInsertPlatformRow.Size = New System.Drawing.Size(82, 25)
        Me.btnInsertPlatformRow.TabIndex = 62
        Me.btnInsertPlatformRow.Text = "Insert Row"
        Me.btnInsertPlatformRow.UseVisualStyleBackColor = False
        '
        'dgvPlatformList
        '
        Me.dgvPlatformList.AllowUserToAddRows = False
        Me.dgvPlatformList.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvPlatformList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPlatformList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPlatformList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPlatformList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvPlatformList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPlatformList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Elev, Me.Start_Ang, Me.End_Ang, Me.PlatWidth, Me.Weight, Me.PlatOverride_Wt, Me.PlatOverride_WindArea, Me.PlatOverride})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPlatformList.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvPlatformList.Location = New System.Drawing.Point(9, 17)
        Me.dgvPlatformList.Name = "dgvPlatformList"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPlatformList.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvPlatformList.RowHeadersWidth = 25
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvPlatformList.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvPlatformList.Size = New System.Drawing.Size(737, 156)
        Me.dgvPlatformList.TabIndex = 61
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
        'Start_Ang
        '
        Me.Start_Ang.DataPropertyName = "Start_Ang"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Start_Ang.DefaultCellStyle = DataGridViewCellStyle7
        Me.Start_Ang.HeaderText = "Start Ang"
        Me.Start_Ang.Name = "Start_Ang"
        '
        'End_Ang
        '
        Me.End_Ang.DataPropertyName = "End_Ang"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.End_Ang.DefaultCellStyle = DataGridViewCellStyle8
        Me.End_Ang.HeaderText = "End Ang"
        Me.End_Ang.Name = "End_Ang"
        '
        'PlatWidth
        '
        Me.PlatWidth.DataPropertyName = "Width"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PlatWidth.DefaultCellStyle = DataGridViewCellStyle9
        Me.PlatWidth.HeaderText = "Width"
        Me.PlatWidth.Name = "PlatWidth"
        '
        'Weight
        '
        Me.Weight.DataPropertyName = "Weight"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Weight.DefaultCellStyle = DataGridViewCellStyle10
        Me.Weight.HeaderText = "Weight"
        Me.Weight.MinimumWidth = 85
        Me.Weight.Name = "Weight"
        Me.Weight.ReadOnly = True
        Me.Weight.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'PlatOverride_Wt
        '
        Me.PlatOverride_Wt.DataPropertyName = "Override_Wt"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlatOverride_Wt.DefaultCellStyle = DataGridViewCellStyle11
        Me.PlatOverride_Wt.HeaderText = "Override Wt"
        Me.PlatOverride_Wt.Name = "PlatOverride_Wt"
        Me.PlatOverride_Wt.Visible = False
        '
        'PlatOverride_WindArea
        '
        Me.PlatOverride_WindArea.DataPropertyName = "Override_WindArea"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlatOverride_WindArea.DefaultCellStyle = DataGridViewCellStyle12
        Me.PlatOverride_WindArea.HeaderText = "WindArea"
        Me.PlatOverride_WindArea.Name = "PlatOverride_WindArea"
        '
        'PlatOverride
        '
        Me.PlatOverride.DataPropertyName = "Override"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.NullValue = False
        Me.PlatOverride.DefaultCellStyle = DataGridViewCellStyle13
        Me.PlatOverride.HeaderText = "Override"
        Me.PlatOverride.Name = "PlatOverride"
        Me.PlatOverride.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'btnCalculateWeight
        '
        Me.btnCalculateWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCalculateWeight.BackColor = System.Drawing.SystemColors.Control
        Me.btnCalculateWeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCalculateWeight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalculateWeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCalculateWeight.Location = New System.Drawing.Point(328, 74)
        Me.btnCalculateWeight.Name = "btnCalculateWeight"
        Me.btnCalculateWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCalculateWeight.Size = New System.Drawing.Size(115, 25)
        Me.btnCalculateWeight.TabIndex = 65
        Me.btnCalculateWeight.Text = "Calculate Weight"
        Me.btnCalculateWeight.UseVisualStyleBackColor = False
        Me.btnCalculateWeight.Visible = False
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(10, 429)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(735, 15)
        Me.lblElAdj.TabIndex = 66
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
        Me.btnCancel.Location = New System.Drawing.Point(660, 448)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(98, 34)
        Me.btnCancel.TabIndex = 65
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
        Me.btnOk.Location = New System.Drawing.Point(553, 448)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(101, 34)
        Me.btnOk.TabIndex = 64
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'gpLadder
        '
        Me.gpLadder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpLadder.Controls.Add(Me.btnAddRow)
        Me.gpLadder.Controls.Add(Me.btnDeleteRow)
        Me.gpLadder.Controls.Add(Me.btnInsertRow)
        Me.gpLadder.Controls.Add(Me.dgvLadderList)
        Me.gpLadder.Location = New System.Drawing.Point(4, 2)
        Me.gpLadder.Name = "gpLadder"
        Me.gpLadder.Size = New System.Drawing.Size(754, 186)
        Me.gpLadder.TabIndex = 68
        Me.gpLadder.TabStop = False
        Me.gpLadder.Text = "Ladders"
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddRow.Location = New System.Drawing.Point(13, 154)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddRow.Size = New System.Drawing.Size(82, 25)
        Me.btnAddRow.TabIndex = 64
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
        Me.btnDeleteRow.Location = New System.Drawing.Point(219, 154)
        Me.btnDeleteRow.Name = "btnDeleteRow"
        Me.btnDeleteRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteRow.Size = New System.Drawing.Size(82, 25)
        Me.btnDeleteRow.TabIndex = 63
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
        Me.btnInsertRow.Location = New System.Drawing.Point(115, 154)
        Me.btnInsertRow.Name = "btnInsertRow"
        Me.btnInsertRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInsertRow.Size = New System.Drawing.Size(82, 25)
        Me.btnInsertRow.TabIndex = 62
        Me.btnInsertRow.Text = "Insert Row"
        Me.btnInsertRow.UseVisualStyleBackColor = False
        '
        'dgvLadderList
        '
        Me.dgvLadderList.AllowUserToAddRows = False
        Me.dgvLadderList.AllowUserToDeleteRows = False
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvLadderList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle14
        Me.dgvLadderList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLadderList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvLadderList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvLadderList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLadderList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Bot, Me.TopElv, Me.Orientation, Me.Type, Me.Override_Wt, Me.Override_WindArea, Me.Override})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLadderList.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgvLadderList.Location = New System.Drawing.Point(9, 17)
        Me.dgvLadderList.Name = "dgvLadderList"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvLadderList.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.dgvLadderList.RowHeadersWidth = 25
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvLadderList.RowsDefaultCellStyle = DataGridViewCellStyle18
        Me.dgvLadderList.Size = New System.Drawing.Size(737, 132)
        Me.dgvLadderList.TabIndex = 61
        '
        'Bot
        '
        Me.Bot.DataPropertyName = "Bot"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot.DefaultCellStyle = DataGridViewCellStyle19
        Me.Bot.HeaderText = "Bot"
        Me.Bot.Name = "Bot"
        '
        'TopElv
        '
        Me.TopElv.DataPropertyName = "Top"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TopElv.DefaultCellStyle = DataGridViewCellStyle20
        Me.TopElv.HeaderText = "Top"
        Me.TopElv.Name = "TopElv"
        '
        'Orientation
        '
        Me.Orientation.DataPropertyName = "Orientation"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Orientation.DefaultCellStyle = DataGridViewCellStyle21
        Me.Orientation.HeaderText = "Orientation"
        Me.Orientation.Name = "Orientation"
        '
        'Type
        '
        Me.Type.DataPropertyName = "Type"
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Type.DefaultCellStyle = DataGridViewCellStyle22
        Me.Type.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.Type.HeaderText = "Type"
        Me.Type.MinimumWidth = 210
        Me.Type.Name = "Type"
        Me.Type.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Type.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Override_Wt
        '
        Me.Override_Wt.DataPropertyName = "Override_Wt"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Override_Wt.DefaultCellStyle = DataGridViewCellStyle23
        Me.Override_Wt.HeaderText = "Weight"
        Me.Override_Wt.Name = "Override_Wt"
        Me.Override_Wt.ReadOnly = True
        '
        'Override_WindArea
        '
        Me.Override_WindArea.DataPropertyName = "Override_WindArea"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Override_WindArea.DefaultCellStyle = DataGridViewCellStyle24
        Me.Override_WindArea.HeaderText = "Wind Area"
        Me.Override_WindArea.Name = "Override_WindArea"
        Me.Override_WindArea.ReadOnly = True
        '
        'Override
        '
        Me.Override.DataPropertyName = "Override"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.NullValue = False
        Me.Override.DefaultCellStyle = DataGridViewCellStyle25
        Me.Override.HeaderText = "Override"
        Me.Override.Name = "Override"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(11, 410)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(531, 14)
        Me.Label10.TabIndex = 70
        Me.Label10.Text = "Note: Platform weight and wind area are automatically calculated based upon the S" &
    "tack OD at that elevation."
        '
        'frmLadderAndPlatForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(762, 497)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.btnAutoGenerate)
        Me.Controls.Add(Me.gpPlatform)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gpLadder)
        Me.Icon = CType(ComponentResourceManager.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(778, 536)
        Me.Name = "frmLadderAndPlatForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ladder And PlatForm"
        Me.gpPlatform.ResumeLayout(False)
        Me.pnlStackOD.ResumeLayout(False)
        Me.pnlStackOD.PerformLayout()
        CType(Me.dgvPlatformList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpLadder.ResumeLayout(False)
        CType(Me.dgvLadderList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnAutoGenerate As System.Windows.Forms.Button
    Friend WithEvents gpPlatform As System.Windows.Forms.GroupBox
    Friend WithEvents pnlStackOD As System.Windows.Forms.Panel
    Friend WithEvents lblStackOD As System.Windows.Forms.Label
    Friend WithEvents txtStackOD As System.Windows.Forms.TextBox
    Friend WithEvents btnPnlCancel As System.Windows.Forms.Button
    Friend WithEvents btnPnlOk As System.Windows.Forms.Button
    Public WithEvents btnCalculateWeight As System.Windows.Forms.Button
    Public WithEvents btnAddPlatformRow As System.Windows.Forms.Button
    Public WithEvents btnDeletePlatformRow As System.Windows.Forms.Button
    Public WithEvents btnInsertPlatformRow As System.Windows.Forms.Button
    Friend WithEvents dgvPlatformList As System.Windows.Forms.DataGridView
    Friend WithEvents lblElAdj As System.Windows.Forms.Label
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents gpLadder As System.Windows.Forms.GroupBox
    Public WithEvents btnAddRow As System.Windows.Forms.Button
    Public WithEvents btnDeleteRow As System.Windows.Forms.Button
    Public WithEvents btnInsertRow As System.Windows.Forms.Button
    Friend WithEvents dgvLadderList As System.Windows.Forms.DataGridView
    Public WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Elev As DataGridViewTextBoxColumn
    Friend WithEvents Start_Ang As DataGridViewTextBoxColumn
    Friend WithEvents End_Ang As DataGridViewTextBoxColumn
    Friend WithEvents PlatWidth As DataGridViewTextBoxColumn
    Friend WithEvents Weight As DataGridViewTextBoxColumn
    Friend WithEvents PlatOverride_Wt As DataGridViewTextBoxColumn
    Friend WithEvents PlatOverride_WindArea As DataGridViewTextBoxColumn
    Friend WithEvents PlatOverride As DataGridViewCheckBoxColumn
    Friend WithEvents Bot As DataGridViewTextBoxColumn
    Friend WithEvents TopElv As DataGridViewTextBoxColumn
    Friend WithEvents Orientation As DataGridViewTextBoxColumn
    Friend WithEvents Type As DataGridViewComboBoxColumn
    Friend WithEvents Override_Wt As DataGridViewTextBoxColumn
    Friend WithEvents Override_WindArea As DataGridViewTextBoxColumn
    Friend WithEvents Override As DataGridViewCheckBoxColumn
End Class
