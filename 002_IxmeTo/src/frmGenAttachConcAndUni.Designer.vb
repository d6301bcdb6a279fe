<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenAttachConcAndUni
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenAttachConcAndUni))
        Me.btnAutoGenerate = New System.Windows.Forms.Button()
        Me.gpGeneralAttachmentsUniformLoad = New System.Windows.Forms.GroupBox()
        Me.dgvGeneralAttachmentsUniformLoadList = New System.Windows.Forms.DataGridView()
        Me.UniDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bot_Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Top_Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UniArea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WtUni = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UniLoadType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyUniformToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteUniformToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAddUniformLoadRow = New System.Windows.Forms.Button()
        Me.btnDeleteUniformLoadRow = New System.Windows.Forms.Button()
        Me.btnInsertUniformLoadRow = New System.Windows.Forms.Button()
        Me.btnCalculateWeight = New System.Windows.Forms.Button()
        Me.pnlStackOD = New System.Windows.Forms.Panel()
        Me.lblStackOD = New System.Windows.Forms.Label()
        Me.txtStackOD = New System.Windows.Forms.TextBox()
        Me.btnPnlCancel = New System.Windows.Forms.Button()
        Me.btnPnlOk = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.gpGeneralAttachmentsConcentratedLoad = New System.Windows.Forms.GroupBox()
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.btnDeleteRow = New System.Windows.Forms.Button()
        Me.btnInsertRow = New System.Windows.Forms.Button()
        Me.dgvGeneralAttachmentsConcentratedLoadList = New System.Windows.Forms.DataGridView()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Area = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Wt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LoadType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblNote1 = New System.Windows.Forms.Label()
        Me.lblNote2 = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.gpGeneralAttachmentsUniformLoad.SuspendLayout()
        CType(Me.dgvGeneralAttachmentsUniformLoadList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.pnlStackOD.SuspendLayout()
        Me.gpGeneralAttachmentsConcentratedLoad.SuspendLayout()
        CType(Me.dgvGeneralAttachmentsConcentratedLoadList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAutoGenerate
        '
        Me.btnAutoGenerate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAutoGenerate.BackColor = System.Drawing.SystemColors.Control
        Me.btnAutoGenerate.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAutoGenerate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoGenerate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAutoGenerate.Location = New System.Drawing.Point(616, 124)
        Me.btnAutoGenerate.Name = "btnAutoGenerate"
        Me.btnAutoGenerate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAutoGenerate.Size = New System.Drawing.Size(135, 34)
        Me.btnAutoGenerate.TabIndex = 75
        Me.btnAutoGenerate.Text = "&Auto Generate"
        Me.btnAutoGenerate.UseVisualStyleBackColor = False
        '
        'gpGeneralAttachmentsUniformLoad
        '
        Me.gpGeneralAttachmentsUniformLoad.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpGeneralAttachmentsUniformLoad.Controls.Add(Me.dgvGeneralAttachmentsUniformLoadList)
        Me.gpGeneralAttachmentsUniformLoad.Controls.Add(Me.btnAddUniformLoadRow)
        Me.gpGeneralAttachmentsUniformLoad.Controls.Add(Me.btnDeleteUniformLoadRow)
        Me.gpGeneralAttachmentsUniformLoad.Controls.Add(Me.btnInsertUniformLoadRow)
        Me.gpGeneralAttachmentsUniformLoad.Controls.Add(Me.btnAutoGenerate)
        Me.gpGeneralAttachmentsUniformLoad.Controls.Add(Me.btnCalculateWeight)
        Me.gpGeneralAttachmentsUniformLoad.Controls.Add(Me.pnlStackOD)
        Me.gpGeneralAttachmentsUniformLoad.Location = New System.Drawing.Point(9, 219)
        Me.gpGeneralAttachmentsUniformLoad.Name = "gpGeneralAttachmentsUniformLoad"
        Me.gpGeneralAttachmentsUniformLoad.Size = New System.Drawing.Size(815, 216)
        Me.gpGeneralAttachmentsUniformLoad.TabIndex = 73
        Me.gpGeneralAttachmentsUniformLoad.TabStop = False
        Me.gpGeneralAttachmentsUniformLoad.Text = "General Attachments (Uniform Load)"
        '
        'dgvGeneralAttachmentsUniformLoadList
        '
        Me.dgvGeneralAttachmentsUniformLoadList.AllowUserToAddRows = False
        Me.dgvGeneralAttachmentsUniformLoadList.AllowUserToDeleteRows = False
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvGeneralAttachmentsUniformLoadList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle26
        Me.dgvGeneralAttachmentsUniformLoadList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGeneralAttachmentsUniformLoadList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.dgvGeneralAttachmentsUniformLoadList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGeneralAttachmentsUniformLoadList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.UniDescription, Me.Bot_Elev, Me.Top_Elev, Me.UniArea, Me.WtUni, Me.UniLoadType})
        Me.dgvGeneralAttachmentsUniformLoadList.ContextMenuStrip = Me.ContextMenuStrip2
        Me.dgvGeneralAttachmentsUniformLoadList.Location = New System.Drawing.Point(9, 20)
        Me.dgvGeneralAttachmentsUniformLoadList.Name = "dgvGeneralAttachmentsUniformLoadList"
        Me.dgvGeneralAttachmentsUniformLoadList.RowHeadersWidth = 25
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvGeneralAttachmentsUniformLoadList.RowsDefaultCellStyle = DataGridViewCellStyle20
        Me.dgvGeneralAttachmentsUniformLoadList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGeneralAttachmentsUniformLoadList.Size = New System.Drawing.Size(798, 160)
        Me.dgvGeneralAttachmentsUniformLoadList.TabIndex = 67
        '
        'UniDescription
        '
        Me.UniDescription.DataPropertyName = "Desc"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UniDescription.DefaultCellStyle = DataGridViewCellStyle21
        Me.UniDescription.HeaderText = "Description"
        Me.UniDescription.Name = "UniDescription"
        Me.UniDescription.Width = 150
        '
        'Bot_Elev
        '
        Me.Bot_Elev.DataPropertyName = "Bot_Elev"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_Elev.DefaultCellStyle = DataGridViewCellStyle22
        Me.Bot_Elev.HeaderText = "BotEl"
        Me.Bot_Elev.Name = "Bot_Elev"
        Me.Bot_Elev.Width = 105
        '
        'Top_Elev
        '
        Me.Top_Elev.DataPropertyName = "Top_Elev"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Top_Elev.DefaultCellStyle = DataGridViewCellStyle23
        Me.Top_Elev.HeaderText = "TopEl"
        Me.Top_Elev.Name = "Top_Elev"
        Me.Top_Elev.Width = 105
        '
        'UniArea
        '
        Me.UniArea.DataPropertyName = "Area"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UniArea.DefaultCellStyle = DataGridViewCellStyle24
        Me.UniArea.HeaderText = "Area"
        Me.UniArea.Name = "UniArea"
        '
        'WtUni
        '
        Me.WtUni.DataPropertyName = "WtUni"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.NullValue = Nothing
        Me.WtUni.DefaultCellStyle = DataGridViewCellStyle25
        Me.WtUni.HeaderText = "Weight"
        Me.WtUni.Name = "WtUni"
        Me.WtUni.Width = 110
        '
        'UniLoadType
        '
        Me.UniLoadType.DataPropertyName = "LoadType"
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UniLoadType.DefaultCellStyle = DataGridViewCellStyle27
        Me.UniLoadType.HeaderText = "Load Type"
        Me.UniLoadType.MinimumWidth = 200
        Me.UniLoadType.Name = "UniLoadType"
        Me.UniLoadType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.UniLoadType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.UniLoadType.Width = 200
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyUniformToolStripMenuItem1, Me.PasteUniformToolStripMenuItem1})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(103, 48)
        '
        'CopyUniformToolStripMenuItem1
        '
        Me.CopyUniformToolStripMenuItem1.Name = "CopyUniformToolStripMenuItem1"
        Me.CopyUniformToolStripMenuItem1.Size = New System.Drawing.Size(102, 22)
        Me.CopyUniformToolStripMenuItem1.Text = "Copy"
        '
        'PasteUniformToolStripMenuItem1
        '
        Me.PasteUniformToolStripMenuItem1.Name = "PasteUniformToolStripMenuItem1"
        Me.PasteUniformToolStripMenuItem1.Size = New System.Drawing.Size(102, 22)
        Me.PasteUniformToolStripMenuItem1.Text = "Paste"
        '
        'btnAddUniformLoadRow
        '
        Me.btnAddUniformLoadRow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAddUniformLoadRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddUniformLoadRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddUniformLoadRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddUniformLoadRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddUniformLoadRow.Location = New System.Drawing.Point(10, 185)
        Me.btnAddUniformLoadRow.Name = "btnAddUniformLoadRow"
        Me.btnAddUniformLoadRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddUniformLoadRow.Size = New System.Drawing.Size(82, 25)
        Me.btnAddUniformLoadRow.TabIndex = 64
        Me.btnAddUniformLoadRow.Text = "Add Row"
        Me.btnAddUniformLoadRow.UseVisualStyleBackColor = False
        '
        'btnDeleteUniformLoadRow
        '
        Me.btnDeleteUniformLoadRow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnDeleteUniformLoadRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteUniformLoadRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteUniformLoadRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteUniformLoadRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteUniformLoadRow.Location = New System.Drawing.Point(214, 185)
        Me.btnDeleteUniformLoadRow.Name = "btnDeleteUniformLoadRow"
        Me.btnDeleteUniformLoadRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteUniformLoadRow.Size = New System.Drawing.Size(82, 25)
        Me.btnDeleteUniformLoadRow.TabIndex = 63
        Me.btnDeleteUniformLoadRow.Text = "Delete Row"
        Me.btnDeleteUniformLoadRow.UseVisualStyleBackColor = False
        '
        'btnInsertUniformLoadRow
        '
        Me.btnInsertUniformLoadRow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnInsertUniformLoadRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsertUniformLoadRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnInsertUniformLoadRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsertUniformLoadRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnInsertUniformLoadRow.Location = New System.Drawing.Point(110, 185)
        Me.btnInsertUniformLoadRow.Name = "btnInsertUniformLoadRow"
        Me.btnInsertUniformLoadRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInsertUniformLoadRow.Size = New System.Drawing.Size(82, 25)
        Me.btnInsertUniformLoadRow.TabIndex = 62
        Me.btnInsertUniformLoadRow.Text = "Insert Row"
        Me.btnInsertUniformLoadRow.UseVisualStyleBackColor = False
        '
        'btnCalculateWeight
        '
        Me.btnCalculateWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCalculateWeight.BackColor = System.Drawing.SystemColors.Control
        Me.btnCalculateWeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCalculateWeight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalculateWeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCalculateWeight.Location = New System.Drawing.Point(436, 129)
        Me.btnCalculateWeight.Name = "btnCalculateWeight"
        Me.btnCalculateWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCalculateWeight.Size = New System.Drawing.Size(115, 25)
        Me.btnCalculateWeight.TabIndex = 65
        Me.btnCalculateWeight.Text = "Calculate Weight"
        Me.btnCalculateWeight.UseVisualStyleBackColor = False
        '
        'pnlStackOD
        '
        Me.pnlStackOD.BackColor = System.Drawing.Color.LightGray
        Me.pnlStackOD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlStackOD.Controls.Add(Me.lblStackOD)
        Me.pnlStackOD.Controls.Add(Me.txtStackOD)
        Me.pnlStackOD.Controls.Add(Me.btnPnlCancel)
        Me.pnlStackOD.Controls.Add(Me.btnPnlOk)
        Me.pnlStackOD.Location = New System.Drawing.Point(319, 71)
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
        Me.lblStackOD.Size = New System.Drawing.Size(61, 16)
        Me.lblStackOD.TabIndex = 27
        Me.lblStackOD.Text = "StackOD"
        '
        'txtStackOD
        '
        Me.txtStackOD.Location = New System.Drawing.Point(85, 14)
        Me.txtStackOD.Name = "txtStackOD"
        Me.txtStackOD.Size = New System.Drawing.Size(75, 22)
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
        'lblElAdj
        '
        Me.lblElAdj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(15, 494)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(563, 18)
        Me.lblElAdj.TabIndex = 72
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
        Me.btnCancel.Location = New System.Drawing.Point(728, 494)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnCancel.TabIndex = 71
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
        Me.btnOk.Location = New System.Drawing.Point(642, 494)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 34)
        Me.btnOk.TabIndex = 70
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'gpGeneralAttachmentsConcentratedLoad
        '
        Me.gpGeneralAttachmentsConcentratedLoad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpGeneralAttachmentsConcentratedLoad.Controls.Add(Me.btnAddRow)
        Me.gpGeneralAttachmentsConcentratedLoad.Controls.Add(Me.btnDeleteRow)
        Me.gpGeneralAttachmentsConcentratedLoad.Controls.Add(Me.btnInsertRow)
        Me.gpGeneralAttachmentsConcentratedLoad.Controls.Add(Me.dgvGeneralAttachmentsConcentratedLoadList)
        Me.gpGeneralAttachmentsConcentratedLoad.Location = New System.Drawing.Point(9, 3)
        Me.gpGeneralAttachmentsConcentratedLoad.Name = "gpGeneralAttachmentsConcentratedLoad"
        Me.gpGeneralAttachmentsConcentratedLoad.Size = New System.Drawing.Size(814, 213)
        Me.gpGeneralAttachmentsConcentratedLoad.TabIndex = 74
        Me.gpGeneralAttachmentsConcentratedLoad.TabStop = False
        Me.gpGeneralAttachmentsConcentratedLoad.Text = "General Attachments (Concentrated Load)"
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddRow.Location = New System.Drawing.Point(9, 180)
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
        Me.btnDeleteRow.Location = New System.Drawing.Point(215, 180)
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
        Me.btnInsertRow.Location = New System.Drawing.Point(111, 180)
        Me.btnInsertRow.Name = "btnInsertRow"
        Me.btnInsertRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInsertRow.Size = New System.Drawing.Size(82, 25)
        Me.btnInsertRow.TabIndex = 62
        Me.btnInsertRow.Text = "Insert Row"
        Me.btnInsertRow.UseVisualStyleBackColor = False
        '
        'dgvGeneralAttachmentsConcentratedLoadList
        '
        Me.dgvGeneralAttachmentsConcentratedLoadList.AllowUserToAddRows = False
        Me.dgvGeneralAttachmentsConcentratedLoadList.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvGeneralAttachmentsConcentratedLoadList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvGeneralAttachmentsConcentratedLoadList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGeneralAttachmentsConcentratedLoadList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvGeneralAttachmentsConcentratedLoadList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGeneralAttachmentsConcentratedLoadList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Description, Me.Elev, Me.Area, Me.Wt, Me.LoadType})
        Me.dgvGeneralAttachmentsConcentratedLoadList.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvGeneralAttachmentsConcentratedLoadList.Location = New System.Drawing.Point(9, 20)
        Me.dgvGeneralAttachmentsConcentratedLoadList.Name = "dgvGeneralAttachmentsConcentratedLoadList"
        Me.dgvGeneralAttachmentsConcentratedLoadList.RowHeadersWidth = 25
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvGeneralAttachmentsConcentratedLoadList.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvGeneralAttachmentsConcentratedLoadList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGeneralAttachmentsConcentratedLoadList.Size = New System.Drawing.Size(797, 156)
        Me.dgvGeneralAttachmentsConcentratedLoadList.TabIndex = 61
        '
        'Description
        '
        Me.Description.DataPropertyName = "Desc"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Description.DefaultCellStyle = DataGridViewCellStyle6
        Me.Description.HeaderText = "Description"
        Me.Description.Name = "Description"
        Me.Description.Width = 195
        '
        'Elev
        '
        Me.Elev.DataPropertyName = "Elev"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Elev.DefaultCellStyle = DataGridViewCellStyle7
        Me.Elev.HeaderText = "Elev"
        Me.Elev.Name = "Elev"
        Me.Elev.Width = 115
        '
        'Area
        '
        Me.Area.DataPropertyName = "Area"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Area.DefaultCellStyle = DataGridViewCellStyle8
        Me.Area.HeaderText = "Area"
        Me.Area.Name = "Area"
        Me.Area.Width = 115
        '
        'Wt
        '
        Me.Wt.DataPropertyName = "Wt"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.NullValue = Nothing
        Me.Wt.DefaultCellStyle = DataGridViewCellStyle1
        Me.Wt.HeaderText = "Weight"
        Me.Wt.Name = "Wt"
        Me.Wt.Width = 115
        '
        'LoadType
        '
        Me.LoadType.DataPropertyName = "LoadType"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoadType.DefaultCellStyle = DataGridViewCellStyle2
        Me.LoadType.HeaderText = "Load Type"
        Me.LoadType.MinimumWidth = 225
        Me.LoadType.Name = "LoadType"
        Me.LoadType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LoadType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.LoadType.Width = 230
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(103, 48)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'lblNote1
        '
        Me.lblNote1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote1.Location = New System.Drawing.Point(15, 455)
        Me.lblNote1.Name = "lblNote1"
        Me.lblNote1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote1.Size = New System.Drawing.Size(622, 14)
        Me.lblNote1.TabIndex = 123
        Me.lblNote1.Text = "1) Wind area assumes a shape factor of 1, and is applied to all wind load cases (" &
    "regardless of load type entered for weight)"
        '
        'lblNote2
        '
        Me.lblNote2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote2.Location = New System.Drawing.Point(15, 474)
        Me.lblNote2.Name = "lblNote2"
        Me.lblNote2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote2.Size = New System.Drawing.Size(244, 14)
        Me.lblNote2.TabIndex = 124
        Me.lblNote2.Text = "2) Load type applies only to the weight entered."
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Location = New System.Drawing.Point(15, 439)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote.Size = New System.Drawing.Size(42, 14)
        Me.lblNote.TabIndex = 122
        Me.lblNote.Text = "Notes:"
        '
        'frmGenAttachConcAndUni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(835, 535)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNote1)
        Me.Controls.Add(Me.lblNote2)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.gpGeneralAttachmentsUniformLoad)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gpGeneralAttachmentsConcentratedLoad)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(851, 574)
        Me.Name = "frmGenAttachConcAndUni"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "General Attachments (Concentrated And Uniform Load)"
        Me.gpGeneralAttachmentsUniformLoad.ResumeLayout(False)
        CType(Me.dgvGeneralAttachmentsUniformLoadList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.pnlStackOD.ResumeLayout(False)
        Me.pnlStackOD.PerformLayout()
        Me.gpGeneralAttachmentsConcentratedLoad.ResumeLayout(False)
        CType(Me.dgvGeneralAttachmentsConcentratedLoadList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnAutoGenerate As System.Windows.Forms.Button
    Friend WithEvents gpGeneralAttachmentsUniformLoad As GroupBox
    Public WithEvents btnCalculateWeight As Button
    Public WithEvents btnAddUniformLoadRow As Button
    Public WithEvents btnDeleteUniformLoadRow As Button
    Public WithEvents btnInsertUniformLoadRow As Button
    Friend WithEvents lblElAdj As Label
    Public WithEvents btnCancel As Button
    Public WithEvents btnOk As Button
    Friend WithEvents gpGeneralAttachmentsConcentratedLoad As GroupBox
    Public WithEvents btnAddRow As Button
    Public WithEvents btnDeleteRow As Button
    Public WithEvents btnInsertRow As Button
    Friend WithEvents dgvGeneralAttachmentsConcentratedLoadList As DataGridView
    Friend WithEvents pnlStackOD As Panel
    Friend WithEvents lblStackOD As Label
    Friend WithEvents txtStackOD As TextBox
    Friend WithEvents btnPnlCancel As Button
    Friend WithEvents btnPnlOk As Button
    Friend WithEvents dgvGeneralAttachmentsUniformLoadList As DataGridView
    Friend WithEvents lblNote1 As Label
    Friend WithEvents lblNote2 As Label
    Friend WithEvents lblNote As Label
    Friend WithEvents UniDescription As DataGridViewTextBoxColumn
    Friend WithEvents Bot_Elev As DataGridViewTextBoxColumn
    Friend WithEvents Top_Elev As DataGridViewTextBoxColumn
    Friend WithEvents UniArea As DataGridViewTextBoxColumn
    Friend WithEvents WtUni As DataGridViewTextBoxColumn
    Friend WithEvents UniLoadType As DataGridViewComboBoxColumn
    Friend WithEvents Description As DataGridViewTextBoxColumn
    Friend WithEvents Elev As DataGridViewTextBoxColumn
    Friend WithEvents Area As DataGridViewTextBoxColumn
    Friend WithEvents Wt As DataGridViewTextBoxColumn
    Friend WithEvents LoadType As DataGridViewComboBoxColumn
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents CopyUniformToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents PasteUniformToolStripMenuItem1 As ToolStripMenuItem
End Class
