<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExtload
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents cmddelete As System.Windows.Forms.Button
	Public WithEvents cmdinsert As System.Windows.Forms.Button
	Public WithEvents OK As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExtload))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmddelete = New System.Windows.Forms.Button()
        Me.cmdinsert = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ExtLoadGrid = New System.Windows.Forms.DataGridView()
        Me.Desc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LoadType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Shear = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vertical = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Moment = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAPILoads = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.pnlNozzleLoads = New System.Windows.Forms.Panel()
        Me.gbAPI537_660NozzleLoads = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpUnits = New System.Windows.Forms.GroupBox()
        Me.rdMETRIC = New System.Windows.Forms.RadioButton()
        Me.rdENGLISH = New System.Windows.Forms.RadioButton()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lblMoment = New System.Windows.Forms.Label()
        Me.lblVertical = New System.Windows.Forms.Label()
        Me.lblShear = New System.Windows.Forms.Label()
        Me.lblCalculatedMoment = New System.Windows.Forms.Label()
        Me.lblCalculatedVertical = New System.Windows.Forms.Label()
        Me.lblCalculatedShear = New System.Windows.Forms.Label()
        Me.lblAPILoadMultiplier = New System.Windows.Forms.Label()
        Me.lblNominalNozzleDiameter = New System.Windows.Forms.Label()
        Me.txtAPILoadMultiplier = New System.Windows.Forms.TextBox()
        Me.cmbNominalNozzleDiameter = New System.Windows.Forms.ComboBox()
        Me.btnExtCancel = New System.Windows.Forms.Button()
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.ExtLoadGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNozzleLoads.SuspendLayout()
        Me.gbAPI537_660NozzleLoads.SuspendLayout()
        Me.grpUnits.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'cmddelete
        '
        Me.cmddelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmddelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmddelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmddelete.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(207, 211)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmddelete.Size = New System.Drawing.Size(82, 25)
        Me.cmddelete.TabIndex = 4
        Me.cmddelete.Text = "Delete Row"
        Me.cmddelete.UseVisualStyleBackColor = False
        '
        'cmdinsert
        '
        Me.cmdinsert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdinsert.BackColor = System.Drawing.SystemColors.Control
        Me.cmdinsert.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdinsert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdinsert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdinsert.Location = New System.Drawing.Point(109, 211)
        Me.cmdinsert.Name = "cmdinsert"
        Me.cmdinsert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdinsert.Size = New System.Drawing.Size(82, 25)
        Me.cmdinsert.TabIndex = 3
        Me.cmdinsert.Text = "Insert Row"
        Me.cmdinsert.UseVisualStyleBackColor = False
        '
        'OK
        '
        Me.OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.OK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK.Location = New System.Drawing.Point(598, 344)
        Me.OK.Name = "OK"
        Me.OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OK.Size = New System.Drawing.Size(80, 34)
        Me.OK.TabIndex = 5
        Me.OK.Text = "&Ok"
        Me.OK.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 263)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(703, 20)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "2) Positive Shear and Moment are added to Load Case, negative are subtracted from" &
    " load case.  "
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(12, 244)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(703, 17)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "1) Vertical Loads acting upward are positive, forces acting down are negative."
        '
        'ExtLoadGrid
        '
        Me.ExtLoadGrid.AllowDrop = True
        Me.ExtLoadGrid.AllowUserToAddRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExtLoadGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.ExtLoadGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtLoadGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ExtLoadGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ExtLoadGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Desc, Me.Elev, Me.LoadType, Me.Shear, Me.Vertical, Me.Moment, Me.btnAPILoads})
        Me.ExtLoadGrid.Location = New System.Drawing.Point(2, 1)
        Me.ExtLoadGrid.Name = "ExtLoadGrid"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.ExtLoadGrid.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.ExtLoadGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExtLoadGrid.Size = New System.Drawing.Size(770, 202)
        Me.ExtLoadGrid.TabIndex = 0
        '
        'Desc
        '
        Me.Desc.DataPropertyName = "Desc"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Desc.DefaultCellStyle = DataGridViewCellStyle3
        Me.Desc.HeaderText = "Desc"
        Me.Desc.Name = "Desc"
        '
        'Elev
        '
        Me.Elev.DataPropertyName = "Elev"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Elev.DefaultCellStyle = DataGridViewCellStyle4
        Me.Elev.HeaderText = "Elev"
        Me.Elev.Name = "Elev"
        '
        'LoadType
        '
        Me.LoadType.DataPropertyName = "LoadType"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.LoadType.DefaultCellStyle = DataGridViewCellStyle5
        Me.LoadType.HeaderText = "Load Type"
        Me.LoadType.Name = "LoadType"
        Me.LoadType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LoadType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Shear
        '
        Me.Shear.DataPropertyName = "Shear"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Shear.DefaultCellStyle = DataGridViewCellStyle6
        Me.Shear.HeaderText = "Shear"
        Me.Shear.Name = "Shear"
        '
        'Vertical
        '
        Me.Vertical.DataPropertyName = "Vertical"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Vertical.DefaultCellStyle = DataGridViewCellStyle7
        Me.Vertical.HeaderText = "Vertical"
        Me.Vertical.Name = "Vertical"
        '
        'Moment
        '
        Me.Moment.DataPropertyName = "Moment"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Moment.DefaultCellStyle = DataGridViewCellStyle8
        Me.Moment.HeaderText = "Moment"
        Me.Moment.Name = "Moment"
        '
        'btnAPILoads
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAPILoads.DefaultCellStyle = DataGridViewCellStyle9
        Me.btnAPILoads.HeaderText = "APILoads"
        Me.btnAPILoads.Name = "btnAPILoads"
        Me.btnAPILoads.Text = "APILoad"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 283)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(703, 20)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "3) For external loads with type ""DEAD LOAD"" the vertical load will be considered" &
    " in the weight summary for the stack."
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(12, 321)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(703, 20)
        Me.lblElAdj.TabIndex = 10
        Me.lblElAdj.Text = "Label2"
        '
        'pnlNozzleLoads
        '
        Me.pnlNozzleLoads.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNozzleLoads.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlNozzleLoads.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNozzleLoads.Controls.Add(Me.gbAPI537_660NozzleLoads)
        Me.pnlNozzleLoads.Location = New System.Drawing.Point(295, 29)
        Me.pnlNozzleLoads.MinimumSize = New System.Drawing.Size(298, 288)
        Me.pnlNozzleLoads.Name = "pnlNozzleLoads"
        Me.pnlNozzleLoads.Size = New System.Drawing.Size(298, 288)
        Me.pnlNozzleLoads.TabIndex = 1
        Me.pnlNozzleLoads.Visible = False
        '
        'gbAPI537_660NozzleLoads
        '
        Me.gbAPI537_660NozzleLoads.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.btnCancel)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.grpUnits)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.btnOk)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.lblMoment)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.lblVertical)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.lblShear)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.lblCalculatedMoment)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.lblCalculatedVertical)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.lblCalculatedShear)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.lblAPILoadMultiplier)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.lblNominalNozzleDiameter)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.txtAPILoadMultiplier)
        Me.gbAPI537_660NozzleLoads.Controls.Add(Me.cmbNominalNozzleDiameter)
        Me.gbAPI537_660NozzleLoads.Location = New System.Drawing.Point(11, 9)
        Me.gbAPI537_660NozzleLoads.Name = "gbAPI537_660NozzleLoads"
        Me.gbAPI537_660NozzleLoads.Size = New System.Drawing.Size(274, 272)
        Me.gbAPI537_660NozzleLoads.TabIndex = 0
        Me.gbAPI537_660NozzleLoads.TabStop = False
        Me.gbAPI537_660NozzleLoads.Text = "API-537/API-660 Nozzle Loads"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(185, 241)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'grpUnits
        '
        Me.grpUnits.Controls.Add(Me.rdMETRIC)
        Me.grpUnits.Controls.Add(Me.rdENGLISH)
        Me.grpUnits.Location = New System.Drawing.Point(29, 26)
        Me.grpUnits.Name = "grpUnits"
        Me.grpUnits.Size = New System.Drawing.Size(217, 38)
        Me.grpUnits.TabIndex = 0
        Me.grpUnits.TabStop = False
        Me.grpUnits.Text = "Units"
        '
        'rdMETRIC
        '
        Me.rdMETRIC.AutoSize = True
        Me.rdMETRIC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdMETRIC.Location = New System.Drawing.Point(122, 14)
        Me.rdMETRIC.Name = "rdMETRIC"
        Me.rdMETRIC.Size = New System.Drawing.Size(65, 18)
        Me.rdMETRIC.TabIndex = 1
        Me.rdMETRIC.Text = "METRIC"
        Me.rdMETRIC.UseVisualStyleBackColor = True
        '
        'rdENGLISH
        '
        Me.rdENGLISH.AutoSize = True
        Me.rdENGLISH.Checked = True
        Me.rdENGLISH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdENGLISH.Location = New System.Drawing.Point(39, 14)
        Me.rdENGLISH.Name = "rdENGLISH"
        Me.rdENGLISH.Size = New System.Drawing.Size(69, 18)
        Me.rdENGLISH.TabIndex = 0
        Me.rdENGLISH.TabStop = True
        Me.rdENGLISH.Text = "ENGLISH"
        Me.rdENGLISH.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(93, 241)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'lblMoment
        '
        Me.lblMoment.AutoSize = True
        Me.lblMoment.Location = New System.Drawing.Point(10, 212)
        Me.lblMoment.Name = "lblMoment"
        Me.lblMoment.Size = New System.Drawing.Size(53, 14)
        Me.lblMoment.TabIndex = 12
        Me.lblMoment.Text = "Moment"
        '
        'lblVertical
        '
        Me.lblVertical.AutoSize = True
        Me.lblVertical.Location = New System.Drawing.Point(10, 177)
        Me.lblVertical.Name = "lblVertical"
        Me.lblVertical.Size = New System.Drawing.Size(48, 14)
        Me.lblVertical.TabIndex = 11
        Me.lblVertical.Text = "Vertical"
        '
        'lblShear
        '
        Me.lblShear.AutoSize = True
        Me.lblShear.Location = New System.Drawing.Point(10, 146)
        Me.lblShear.Name = "lblShear"
        Me.lblShear.Size = New System.Drawing.Size(39, 14)
        Me.lblShear.TabIndex = 10
        Me.lblShear.Text = "Shear"
        '
        'lblCalculatedMoment
        '
        Me.lblCalculatedMoment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCalculatedMoment.AutoSize = True
        Me.lblCalculatedMoment.Location = New System.Drawing.Point(157, 212)
        Me.lblCalculatedMoment.Name = "lblCalculatedMoment"
        Me.lblCalculatedMoment.Size = New System.Drawing.Size(43, 14)
        Me.lblCalculatedMoment.TabIndex = 5
        Me.lblCalculatedMoment.Text = "Label5"
        '
        'lblCalculatedVertical
        '
        Me.lblCalculatedVertical.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCalculatedVertical.AutoSize = True
        Me.lblCalculatedVertical.Location = New System.Drawing.Point(157, 177)
        Me.lblCalculatedVertical.Name = "lblCalculatedVertical"
        Me.lblCalculatedVertical.Size = New System.Drawing.Size(43, 14)
        Me.lblCalculatedVertical.TabIndex = 4
        Me.lblCalculatedVertical.Text = "Label4"
        '
        'lblCalculatedShear
        '
        Me.lblCalculatedShear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCalculatedShear.AutoSize = True
        Me.lblCalculatedShear.Location = New System.Drawing.Point(157, 146)
        Me.lblCalculatedShear.Name = "lblCalculatedShear"
        Me.lblCalculatedShear.Size = New System.Drawing.Size(43, 14)
        Me.lblCalculatedShear.TabIndex = 3
        Me.lblCalculatedShear.Text = "Label3"
        '
        'lblAPILoadMultiplier
        '
        Me.lblAPILoadMultiplier.AutoSize = True
        Me.lblAPILoadMultiplier.Location = New System.Drawing.Point(10, 112)
        Me.lblAPILoadMultiplier.Name = "lblAPILoadMultiplier"
        Me.lblAPILoadMultiplier.Size = New System.Drawing.Size(110, 14)
        Me.lblAPILoadMultiplier.TabIndex = 9
        Me.lblAPILoadMultiplier.Text = "API Load Multiplier"
        '
        'lblNominalNozzleDiameter
        '
        Me.lblNominalNozzleDiameter.AutoSize = True
        Me.lblNominalNozzleDiameter.Location = New System.Drawing.Point(10, 84)
        Me.lblNominalNozzleDiameter.Name = "lblNominalNozzleDiameter"
        Me.lblNominalNozzleDiameter.Size = New System.Drawing.Size(143, 14)
        Me.lblNominalNozzleDiameter.TabIndex = 8
        Me.lblNominalNozzleDiameter.Text = "Nominal Nozzle Diameter"
        '
        'txtAPILoadMultiplier
        '
        Me.txtAPILoadMultiplier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAPILoadMultiplier.Location = New System.Drawing.Point(160, 109)
        Me.txtAPILoadMultiplier.Name = "txtAPILoadMultiplier"
        Me.txtAPILoadMultiplier.Size = New System.Drawing.Size(100, 20)
        Me.txtAPILoadMultiplier.TabIndex = 2
        Me.txtAPILoadMultiplier.Text = "1"
        '
        'cmbNominalNozzleDiameter
        '
        Me.cmbNominalNozzleDiameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbNominalNozzleDiameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNominalNozzleDiameter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbNominalNozzleDiameter.FormattingEnabled = True
        Me.cmbNominalNozzleDiameter.Location = New System.Drawing.Point(160, 82)
        Me.cmbNominalNozzleDiameter.Name = "cmbNominalNozzleDiameter"
        Me.cmbNominalNozzleDiameter.Size = New System.Drawing.Size(100, 22)
        Me.cmbNominalNozzleDiameter.TabIndex = 1
        '
        'btnExtCancel
        '
        Me.btnExtCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExtCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnExtCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExtCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExtCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExtCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExtCancel.Location = New System.Drawing.Point(684, 344)
        Me.btnExtCancel.Name = "btnExtCancel"
        Me.btnExtCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExtCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnExtCancel.TabIndex = 6
        Me.btnExtCancel.Text = "&Cancel"
        Me.btnExtCancel.UseVisualStyleBackColor = False
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddRow.Location = New System.Drawing.Point(10, 211)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddRow.Size = New System.Drawing.Size(82, 25)
        Me.btnAddRow.TabIndex = 2
        Me.btnAddRow.Text = "Add Row"
        Me.btnAddRow.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(12, 303)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(703, 20)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "4) External forces applied at a support location are not considered, move it away" &
    " from the support location."
        '
        'frmExtload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(776, 383)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmddelete)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.pnlNozzleLoads)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ExtLoadGrid)
        Me.Controls.Add(Me.btnExtCancel)
        Me.Controls.Add(Me.cmdinsert)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(44, 138)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(792, 350)
        Me.Name = "frmExtload"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "External Loads"
        CType(Me.ExtLoadGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNozzleLoads.ResumeLayout(False)
        Me.gbAPI537_660NozzleLoads.ResumeLayout(False)
        Me.gbAPI537_660NozzleLoads.PerformLayout()
        Me.grpUnits.ResumeLayout(False)
        Me.grpUnits.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ExtLoadGrid As System.Windows.Forms.DataGridView
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblElAdj As System.Windows.Forms.Label
    Friend WithEvents pnlNozzleLoads As System.Windows.Forms.Panel
    Friend WithEvents gbAPI537_660NozzleLoads As System.Windows.Forms.GroupBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblMoment As System.Windows.Forms.Label
    Friend WithEvents lblVertical As System.Windows.Forms.Label
    Friend WithEvents lblShear As System.Windows.Forms.Label
    Friend WithEvents lblCalculatedMoment As System.Windows.Forms.Label
    Friend WithEvents lblCalculatedVertical As System.Windows.Forms.Label
    Friend WithEvents lblCalculatedShear As System.Windows.Forms.Label
    Friend WithEvents lblAPILoadMultiplier As System.Windows.Forms.Label
    Friend WithEvents lblNominalNozzleDiameter As System.Windows.Forms.Label
    Friend WithEvents txtAPILoadMultiplier As System.Windows.Forms.TextBox
    Friend WithEvents cmbNominalNozzleDiameter As System.Windows.Forms.ComboBox
    Friend WithEvents grpUnits As System.Windows.Forms.GroupBox
    Friend WithEvents rdMETRIC As System.Windows.Forms.RadioButton
    Friend WithEvents rdENGLISH As System.Windows.Forms.RadioButton
    Public WithEvents btnExtCancel As System.Windows.Forms.Button
    Public WithEvents btnAddRow As System.Windows.Forms.Button
    Friend WithEvents Desc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Elev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LoadType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Shear As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vertical As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Moment As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAPILoads As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents Label3 As System.Windows.Forms.Label
#End Region
End Class
