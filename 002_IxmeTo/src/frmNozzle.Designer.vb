<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNozzle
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNozzle))
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnDeleteRow = New System.Windows.Forms.Button()
        Me.btnInsertRow = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dgvNozzleList = New System.Windows.Forms.DataGridView()
        Me.Desc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Thk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Repad_Width = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Repad_Thk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tilt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Orientation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Projection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StandardPipe = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ExtLoads = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.pnlActualDiameterLoader = New System.Windows.Forms.Panel()
        Me.gpActualDiameterLoader = New System.Windows.Forms.GroupBox()
        Me.btnPnlCancel = New System.Windows.Forms.Button()
        Me.lblSchedule = New System.Windows.Forms.Label()
        Me.cmbSchedule = New System.Windows.Forms.ComboBox()
        Me.btnPnlOk = New System.Windows.Forms.Button()
        Me.lblThickness = New System.Windows.Forms.Label()
        Me.lblOD = New System.Windows.Forms.Label()
        Me.lblThicknessValue = New System.Windows.Forms.Label()
        Me.lblODValue = New System.Windows.Forms.Label()
        Me.lblNominalDiameter = New System.Windows.Forms.Label()
        Me.cmbNominalDiameter = New System.Windows.Forms.ComboBox()
        CType(Me.dgvNozzleList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlActualDiameterLoader.SuspendLayout()
        Me.gpActualDiameterLoader.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddRow.Location = New System.Drawing.Point(12, 232)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddRow.Size = New System.Drawing.Size(82, 25)
        Me.btnAddRow.TabIndex = 2
        Me.btnAddRow.Text = "Add Row"
        Me.btnAddRow.UseVisualStyleBackColor = False
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(16, 329)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(553, 17)
        Me.lblElAdj.TabIndex = 10
        Me.lblElAdj.Text = "Any Text Here"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(17, 298)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(461, 17)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "3) Orientation is only used for graphical purposes, worst case is assumed for cal" &
    "culations."
        '
        'btnDeleteRow
        '
        Me.btnDeleteRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteRow.Location = New System.Drawing.Point(218, 232)
        Me.btnDeleteRow.Name = "btnDeleteRow"
        Me.btnDeleteRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteRow.Size = New System.Drawing.Size(82, 25)
        Me.btnDeleteRow.TabIndex = 4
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
        Me.btnInsertRow.Location = New System.Drawing.Point(112, 232)
        Me.btnInsertRow.Name = "btnInsertRow"
        Me.btnInsertRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInsertRow.Size = New System.Drawing.Size(82, 25)
        Me.btnInsertRow.TabIndex = 3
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
        Me.btnCancel.Location = New System.Drawing.Point(715, 319)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnCancel.TabIndex = 6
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
        Me.btnOk.Location = New System.Drawing.Point(606, 319)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 34)
        Me.btnOk.TabIndex = 5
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
        Me.Label4.Location = New System.Drawing.Point(17, 281)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(461, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "2) Tilt is relative to horizontal, 0 degree is a horizontal nozzle."
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(17, 264)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(461, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "1) If no repad then enter zero for Repad Width and Repad Thickness."
        '
        'dgvNozzleList
        '
        Me.dgvNozzleList.AllowDrop = True
        Me.dgvNozzleList.AllowUserToAddRows = False
        Me.dgvNozzleList.AllowUserToDeleteRows = False
        Me.dgvNozzleList.AllowUserToOrderColumns = True
        Me.dgvNozzleList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvNozzleList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNozzleList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvNozzleList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvNozzleList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Desc, Me.Elev, Me.OD, Me.Thk, Me.Repad_Width, Me.Repad_Thk, Me.Tilt, Me.Orientation, Me.Projection, Me.StandardPipe, Me.ExtLoads})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvNozzleList.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvNozzleList.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvNozzleList.Location = New System.Drawing.Point(8, 8)
        Me.dgvNozzleList.Name = "dgvNozzleList"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNozzleList.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvNozzleList.RowHeadersWidth = 20
        Me.dgvNozzleList.Size = New System.Drawing.Size(805, 218)
        Me.dgvNozzleList.TabIndex = 0
        '
        'Desc
        '
        Me.Desc.DataPropertyName = "Desc"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Desc.DefaultCellStyle = DataGridViewCellStyle4
        Me.Desc.HeaderText = "Description"
        Me.Desc.Name = "Desc"
        '
        'Elev
        '
        Me.Elev.DataPropertyName = "Elev"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Elev.DefaultCellStyle = DataGridViewCellStyle5
        Me.Elev.HeaderText = "Elev"
        Me.Elev.Name = "Elev"
        '
        'OD
        '
        Me.OD.DataPropertyName = "OD"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.OD.DefaultCellStyle = DataGridViewCellStyle6
        Me.OD.HeaderText = "OD"
        Me.OD.Name = "OD"
        '
        'Thk
        '
        Me.Thk.DataPropertyName = "Thk"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Thk.DefaultCellStyle = DataGridViewCellStyle7
        Me.Thk.HeaderText = "Thickness"
        Me.Thk.Name = "Thk"
        '
        'Repad_Width
        '
        Me.Repad_Width.DataPropertyName = "Repad_Width"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Repad_Width.DefaultCellStyle = DataGridViewCellStyle8
        Me.Repad_Width.HeaderText = "Repad Width"
        Me.Repad_Width.Name = "Repad_Width"
        '
        'Repad_Thk
        '
        Me.Repad_Thk.DataPropertyName = "Repad_Thk"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Repad_Thk.DefaultCellStyle = DataGridViewCellStyle9
        Me.Repad_Thk.HeaderText = "Repad Thickness"
        Me.Repad_Thk.Name = "Repad_Thk"
        '
        'Tilt
        '
        Me.Tilt.DataPropertyName = "Tilt"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Tilt.DefaultCellStyle = DataGridViewCellStyle10
        Me.Tilt.HeaderText = "Tilt"
        Me.Tilt.Name = "Tilt"
        '
        'Orientation
        '
        Me.Orientation.DataPropertyName = "Orientation"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Orientation.DefaultCellStyle = DataGridViewCellStyle11
        Me.Orientation.HeaderText = "Orientation"
        Me.Orientation.Name = "Orientation"
        '
        'Projection
        '
        Me.Projection.DataPropertyName = "Projection"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Projection.DefaultCellStyle = DataGridViewCellStyle12
        Me.Projection.HeaderText = "Projection"
        Me.Projection.Name = "Projection"
        '
        'StandardPipe
        '
        Me.StandardPipe.HeaderText = "Std. Pipe"
        Me.StandardPipe.Name = "StandardPipe"
        Me.StandardPipe.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.StandardPipe.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.StandardPipe.Text = ""
        Me.StandardPipe.UseColumnTextForButtonValue = True
        '
        'ExtLoads
        '
        Me.ExtLoads.HeaderText = "Ext Loads"
        Me.ExtLoads.Name = "ExtLoads"
        Me.ExtLoads.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ExtLoads.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ExtLoads.Text = ""
        Me.ExtLoads.UseColumnTextForButtonValue = True
        '
        'pnlActualDiameterLoader
        '
        Me.pnlActualDiameterLoader.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlActualDiameterLoader.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlActualDiameterLoader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlActualDiameterLoader.Controls.Add(Me.gpActualDiameterLoader)
        Me.pnlActualDiameterLoader.Location = New System.Drawing.Point(311, 54)
        Me.pnlActualDiameterLoader.MinimumSize = New System.Drawing.Size(265, 179)
        Me.pnlActualDiameterLoader.Name = "pnlActualDiameterLoader"
        Me.pnlActualDiameterLoader.Size = New System.Drawing.Size(265, 179)
        Me.pnlActualDiameterLoader.TabIndex = 1
        Me.pnlActualDiameterLoader.Visible = False
        '
        'gpActualDiameterLoader
        '
        Me.gpActualDiameterLoader.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gpActualDiameterLoader.Controls.Add(Me.btnPnlCancel)
        Me.gpActualDiameterLoader.Controls.Add(Me.lblSchedule)
        Me.gpActualDiameterLoader.Controls.Add(Me.cmbSchedule)
        Me.gpActualDiameterLoader.Controls.Add(Me.btnPnlOk)
        Me.gpActualDiameterLoader.Controls.Add(Me.lblThickness)
        Me.gpActualDiameterLoader.Controls.Add(Me.lblOD)
        Me.gpActualDiameterLoader.Controls.Add(Me.lblThicknessValue)
        Me.gpActualDiameterLoader.Controls.Add(Me.lblODValue)
        Me.gpActualDiameterLoader.Controls.Add(Me.lblNominalDiameter)
        Me.gpActualDiameterLoader.Controls.Add(Me.cmbNominalDiameter)
        Me.gpActualDiameterLoader.Location = New System.Drawing.Point(6, 3)
        Me.gpActualDiameterLoader.MinimumSize = New System.Drawing.Size(250, 171)
        Me.gpActualDiameterLoader.Name = "gpActualDiameterLoader"
        Me.gpActualDiameterLoader.Size = New System.Drawing.Size(250, 171)
        Me.gpActualDiameterLoader.TabIndex = 0
        Me.gpActualDiameterLoader.TabStop = False
        Me.gpActualDiameterLoader.Text = "Retrive Thickness && OD"
        '
        'btnPnlCancel
        '
        Me.btnPnlCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnPnlCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPnlCancel.Location = New System.Drawing.Point(160, 137)
        Me.btnPnlCancel.Name = "btnPnlCancel"
        Me.btnPnlCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnPnlCancel.TabIndex = 5
        Me.btnPnlCancel.Text = "Cancel"
        Me.btnPnlCancel.UseVisualStyleBackColor = False
        '
        'lblSchedule
        '
        Me.lblSchedule.AutoSize = True
        Me.lblSchedule.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSchedule.Location = New System.Drawing.Point(12, 55)
        Me.lblSchedule.Name = "lblSchedule"
        Me.lblSchedule.Size = New System.Drawing.Size(58, 14)
        Me.lblSchedule.TabIndex = 7
        Me.lblSchedule.Text = "Schedule"
        '
        'cmbSchedule
        '
        Me.cmbSchedule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSchedule.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSchedule.FormattingEnabled = True
        Me.cmbSchedule.Location = New System.Drawing.Point(154, 54)
        Me.cmbSchedule.Name = "cmbSchedule"
        Me.cmbSchedule.Size = New System.Drawing.Size(85, 21)
        Me.cmbSchedule.TabIndex = 1
        '
        'btnPnlOk
        '
        Me.btnPnlOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnPnlOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPnlOk.Location = New System.Drawing.Point(68, 137)
        Me.btnPnlOk.Name = "btnPnlOk"
        Me.btnPnlOk.Size = New System.Drawing.Size(75, 23)
        Me.btnPnlOk.TabIndex = 4
        Me.btnPnlOk.Text = "Ok"
        Me.btnPnlOk.UseVisualStyleBackColor = False
        '
        'lblThickness
        '
        Me.lblThickness.AutoSize = True
        Me.lblThickness.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblThickness.Location = New System.Drawing.Point(15, 110)
        Me.lblThickness.Name = "lblThickness"
        Me.lblThickness.Size = New System.Drawing.Size(65, 14)
        Me.lblThickness.TabIndex = 9
        Me.lblThickness.Text = "Thickness"
        '
        'lblOD
        '
        Me.lblOD.AutoSize = True
        Me.lblOD.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOD.Location = New System.Drawing.Point(15, 84)
        Me.lblOD.Name = "lblOD"
        Me.lblOD.Size = New System.Drawing.Size(22, 14)
        Me.lblOD.TabIndex = 8
        Me.lblOD.Text = "OD"
        '
        'lblThicknessValue
        '
        Me.lblThicknessValue.AutoSize = True
        Me.lblThicknessValue.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblThicknessValue.Location = New System.Drawing.Point(155, 110)
        Me.lblThicknessValue.Name = "lblThicknessValue"
        Me.lblThicknessValue.Size = New System.Drawing.Size(43, 14)
        Me.lblThicknessValue.TabIndex = 3
        Me.lblThicknessValue.Text = "Label4"
        '
        'lblODValue
        '
        Me.lblODValue.AutoSize = True
        Me.lblODValue.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblODValue.Location = New System.Drawing.Point(155, 84)
        Me.lblODValue.Name = "lblODValue"
        Me.lblODValue.Size = New System.Drawing.Size(43, 14)
        Me.lblODValue.TabIndex = 2
        Me.lblODValue.Text = "Label3"
        '
        'lblNominalDiameter
        '
        Me.lblNominalDiameter.AutoSize = True
        Me.lblNominalDiameter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNominalDiameter.Location = New System.Drawing.Point(11, 24)
        Me.lblNominalDiameter.Name = "lblNominalDiameter"
        Me.lblNominalDiameter.Size = New System.Drawing.Size(104, 14)
        Me.lblNominalDiameter.TabIndex = 6
        Me.lblNominalDiameter.Text = "Nominal Diameter"
        '
        'cmbNominalDiameter
        '
        Me.cmbNominalDiameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNominalDiameter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbNominalDiameter.FormattingEnabled = True
        Me.cmbNominalDiameter.Location = New System.Drawing.Point(154, 21)
        Me.cmbNominalDiameter.Name = "cmbNominalDiameter"
        Me.cmbNominalDiameter.Size = New System.Drawing.Size(85, 21)
        Me.cmbNominalDiameter.TabIndex = 0
        '
        'frmNozzle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(821, 370)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlActualDiameterLoader)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnDeleteRow)
        Me.Controls.Add(Me.btnInsertRow)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dgvNozzleList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(837, 279)
        Me.Name = "frmNozzle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nozzle"
        CType(Me.dgvNozzleList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlActualDiameterLoader.ResumeLayout(False)
        Me.gpActualDiameterLoader.ResumeLayout(False)
        Me.gpActualDiameterLoader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents btnAddRow As System.Windows.Forms.Button
    Friend WithEvents lblElAdj As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents btnDeleteRow As System.Windows.Forms.Button
    Public WithEvents btnInsertRow As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dgvNozzleList As System.Windows.Forms.DataGridView
    Friend WithEvents pnlActualDiameterLoader As System.Windows.Forms.Panel
    Friend WithEvents Desc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Elev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Thk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Repad_Width As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Repad_Thk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tilt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Orientation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Projection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StandardPipe As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ExtLoads As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents gpActualDiameterLoader As System.Windows.Forms.GroupBox
    Friend WithEvents btnPnlCancel As System.Windows.Forms.Button
    Friend WithEvents lblSchedule As System.Windows.Forms.Label
    Friend WithEvents cmbSchedule As System.Windows.Forms.ComboBox
    Friend WithEvents btnPnlOk As System.Windows.Forms.Button
    Friend WithEvents lblThickness As System.Windows.Forms.Label
    Friend WithEvents lblOD As System.Windows.Forms.Label
    Friend WithEvents lblThicknessValue As System.Windows.Forms.Label
    Friend WithEvents lblODValue As System.Windows.Forms.Label
    Friend WithEvents lblNominalDiameter As System.Windows.Forms.Label
    Friend WithEvents cmbNominalDiameter As System.Windows.Forms.ComboBox
End Class
