Partial Class frmBaseplate
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.tcBaseplateType = New System.Windows.Forms.TabControl
		Me.tpGeneral = New System.Windows.Forms.TabPage
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.GroupBox4 = New System.Windows.Forms.GroupBox
		Me.optSTS = New System.Windows.Forms.RadioButton
		Me.optBrownell = New System.Windows.Forms.RadioButton
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.btnBoltLookup = New System.Windows.Forms.Button
		Me.txtBoltMatl = New System.Windows.Forms.TextBox
		Me.comboN = New System.Windows.Forms.ComboBox
		Me.txtDbolt = New System.Windows.Forms.TextBox
		Me.txtDbh = New System.Windows.Forms.TextBox
		Me.txtFt = New System.Windows.Forms.TextBox
		Me.Label9 = New System.Windows.Forms.Label
		Me._Label1_7 = New System.Windows.Forms.Label
		Me._Label1_4 = New System.Windows.Forms.Label
		Me.lblUnitDbolt = New System.Windows.Forms.Label
		Me._Label1_5 = New System.Windows.Forms.Label
		Me.lblUnitDbh = New System.Windows.Forms.Label
		Me._Label1_6 = New System.Windows.Forms.Label
		Me.lblUnitFu = New System.Windows.Forms.Label
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.txtBoltSpacing = New System.Windows.Forms.TextBox
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.txtEconc = New System.Windows.Forms.TextBox
		Me.txtFc = New System.Windows.Forms.TextBox
		Me.lblUnitEc = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.lblUnitFc = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtCA = New System.Windows.Forms.TextBox
		Me.txtPois = New System.Windows.Forms.TextBox
		Me.txtDens = New System.Windows.Forms.TextBox
		Me.txtEh = New System.Windows.Forms.TextBox
		Me.txtEc = New System.Windows.Forms.TextBox
		Me.txtFyH = New System.Windows.Forms.TextBox
		Me.txtFyC = New System.Windows.Forms.TextBox
		Me.txtTempH = New System.Windows.Forms.TextBox
		Me.txtTempC = New System.Windows.Forms.TextBox
		Me.txtBPMatl = New System.Windows.Forms.TextBox
		Me.cmdLookup = New System.Windows.Forms.Button
		Me.lblCA = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.lblDens = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.lblE = New System.Windows.Forms.Label
		Me.lblFy = New System.Windows.Forms.Label
		Me.lblTemp = New System.Windows.Forms.Label
		Me.tpNone = New System.Windows.Forms.TabPage
		Me.Panel6 = New System.Windows.Forms.Panel
		Me.Frame4 = New System.Windows.Forms.GroupBox
		Me.txtFw = New System.Windows.Forms.TextBox
		Me.lblUnitFwNone = New System.Windows.Forms.Label
		Me.Label35 = New System.Windows.Forms.Label
		Me.txtTt = New System.Windows.Forms.TextBox
		Me.txtTb = New System.Windows.Forms.TextBox
		Me.txtDo = New System.Windows.Forms.TextBox
		Me.txtDbc = New System.Windows.Forms.TextBox
		Me.txtDi = New System.Windows.Forms.TextBox
		Me.lblTt = New System.Windows.Forms.Label
		Me.lblUnitTtNone = New System.Windows.Forms.Label
		Me._Label1_8 = New System.Windows.Forms.Label
		Me.lblUnitTbNone = New System.Windows.Forms.Label
		Me._Label1_0 = New System.Windows.Forms.Label
		Me.lblDoNone = New System.Windows.Forms.Label
		Me._Label1_1 = New System.Windows.Forms.Label
		Me.lblUnitDbcNone = New System.Windows.Forms.Label
		Me._Label1_3 = New System.Windows.Forms.Label
		Me.lblUnitDiNone = New System.Windows.Forms.Label
		Me.frmGus = New System.Windows.Forms.GroupBox
		Me.txtTg = New System.Windows.Forms.TextBox
		Me.txtwg = New System.Windows.Forms.TextBox
		Me.txtHg = New System.Windows.Forms.TextBox
		Me.rbOptGus2None = New System.Windows.Forms.RadioButton
		Me.rbOptGus1None = New System.Windows.Forms.RadioButton
		Me.lblUnitTgNone = New System.Windows.Forms.Label
		Me.Label34 = New System.Windows.Forms.Label
		Me.lblUnitWgNone = New System.Windows.Forms.Label
		Me.lblwg = New System.Windows.Forms.Label
		Me.lblUnitHgNone = New System.Windows.Forms.Label
		Me.Label33 = New System.Windows.Forms.Label
		Me.tpSinglePlateNoGussets = New System.Windows.Forms.TabPage
		Me.Panel5 = New System.Windows.Forms.Panel
		Me.GroupBox8 = New System.Windows.Forms.GroupBox
		Me.txtFwSPNG = New System.Windows.Forms.TextBox
		Me.lblUnitFwSPNG = New System.Windows.Forms.Label
		Me.Label52 = New System.Windows.Forms.Label
		Me.txtTbSPNG = New System.Windows.Forms.TextBox
		Me.txtDoSPNG = New System.Windows.Forms.TextBox
		Me.txtDbcSPNG = New System.Windows.Forms.TextBox
		Me.txtDiSPNG = New System.Windows.Forms.TextBox
		Me.Label57 = New System.Windows.Forms.Label
		Me.lblUnitTbSPNG = New System.Windows.Forms.Label
		Me.Label59 = New System.Windows.Forms.Label
		Me.lblUnitDoSPNG = New System.Windows.Forms.Label
		Me.Label61 = New System.Windows.Forms.Label
		Me.lblUnitDbcSPNG = New System.Windows.Forms.Label
		Me.Label63 = New System.Windows.Forms.Label
		Me.lblUnitDiSPNG = New System.Windows.Forms.Label
		Me.GroupBox12 = New System.Windows.Forms.GroupBox
		Me.txtPwSPNG = New System.Windows.Forms.TextBox
		Me.txtPlSPNG = New System.Windows.Forms.TextBox
		Me.txtPdhSPNG = New System.Windows.Forms.TextBox
		Me.txtPtSPNG = New System.Windows.Forms.TextBox
		Me.Label79 = New System.Windows.Forms.Label
		Me.lblUnitPwSPNG = New System.Windows.Forms.Label
		Me.Label81 = New System.Windows.Forms.Label
		Me.lblUnitPtSPNG = New System.Windows.Forms.Label
		Me.Label83 = New System.Windows.Forms.Label
		Me.lblUnitPdhSPNG = New System.Windows.Forms.Label
		Me.Label85 = New System.Windows.Forms.Label
		Me.lblUnitPlSPNG = New System.Windows.Forms.Label
		Me.tpSinglePlateWithGussets = New System.Windows.Forms.TabPage
		Me.Panel4 = New System.Windows.Forms.Panel
		Me.Pic2Gus1 = New System.Windows.Forms.PictureBox
		Me.GroupBox16 = New System.Windows.Forms.GroupBox
		Me.txtFwSPWG = New System.Windows.Forms.TextBox
		Me.lblUnitFwSPWG = New System.Windows.Forms.Label
		Me.Label103 = New System.Windows.Forms.Label
		Me.txtTbSPWG = New System.Windows.Forms.TextBox
		Me.txtDoSPWG = New System.Windows.Forms.TextBox
		Me.txtDbcSPWG = New System.Windows.Forms.TextBox
		Me.txtDiSPWG = New System.Windows.Forms.TextBox
		Me.Label108 = New System.Windows.Forms.Label
		Me.lblUnitTbSPWG = New System.Windows.Forms.Label
		Me.Label110 = New System.Windows.Forms.Label
		Me.lblUnitDoSPWG = New System.Windows.Forms.Label
		Me.Label112 = New System.Windows.Forms.Label
		Me.lblUnitDbcSPWG = New System.Windows.Forms.Label
		Me.Label114 = New System.Windows.Forms.Label
		Me.lblUnitDiSPWG = New System.Windows.Forms.Label
		Me.GroupBox18 = New System.Windows.Forms.GroupBox
		Me.txtTgSPWG = New System.Windows.Forms.TextBox
		Me.txtWgSPWG = New System.Windows.Forms.TextBox
		Me.txtHgSPWG = New System.Windows.Forms.TextBox
		Me.rbOptGus2SPWG = New System.Windows.Forms.RadioButton
		Me.rbOptGus1SPWG = New System.Windows.Forms.RadioButton
		Me.lblUnitTgSPWG = New System.Windows.Forms.Label
		Me.Label125 = New System.Windows.Forms.Label
		Me.lblUnitWgSPWG = New System.Windows.Forms.Label
		Me.lblWgSPWG = New System.Windows.Forms.Label
		Me.lblUnitHgSPWG = New System.Windows.Forms.Label
		Me.Label129 = New System.Windows.Forms.Label
		Me.GroupBox20 = New System.Windows.Forms.GroupBox
		Me.txtPwSPWG = New System.Windows.Forms.TextBox
		Me.txtPlSPWG = New System.Windows.Forms.TextBox
		Me.txtPdhSPWG = New System.Windows.Forms.TextBox
		Me.txtPtSPWG = New System.Windows.Forms.TextBox
		Me.Label130 = New System.Windows.Forms.Label
		Me.lblUnitPwSPWG = New System.Windows.Forms.Label
		Me.Label132 = New System.Windows.Forms.Label
		Me.lblUnitPlSPWG = New System.Windows.Forms.Label
		Me.Label134 = New System.Windows.Forms.Label
		Me.lblUnitPdhSPWG = New System.Windows.Forms.Label
		Me.Label136 = New System.Windows.Forms.Label
		Me.lblUnitPtSPWG = New System.Windows.Forms.Label
		Me.Pic2Gus2 = New System.Windows.Forms.PictureBox
		Me.tpAnchorBoltChairContinuousTopPlate = New System.Windows.Forms.TabPage
		Me.Panel3 = New System.Windows.Forms.Panel
		Me.Pic2Chair1 = New System.Windows.Forms.PictureBox
		Me.GroupBox24 = New System.Windows.Forms.GroupBox
		Me.txtFwCTP = New System.Windows.Forms.TextBox
		Me.lblUnitFwCTP = New System.Windows.Forms.Label
		Me.Label154 = New System.Windows.Forms.Label
		Me.txtTtCTP = New System.Windows.Forms.TextBox
		Me.txtTbCTP = New System.Windows.Forms.TextBox
		Me.txtDoCTP = New System.Windows.Forms.TextBox
		Me.txtDbcCTP = New System.Windows.Forms.TextBox
		Me.txtDiCTP = New System.Windows.Forms.TextBox
		Me.Label157 = New System.Windows.Forms.Label
		Me.lblUnitTtCTP = New System.Windows.Forms.Label
		Me.Label159 = New System.Windows.Forms.Label
		Me.lblUnitTbCTP = New System.Windows.Forms.Label
		Me.Label161 = New System.Windows.Forms.Label
		Me.lblUnitDoCTP = New System.Windows.Forms.Label
		Me.Label163 = New System.Windows.Forms.Label
		Me.lblUnitDbcCTP = New System.Windows.Forms.Label
		Me.Label165 = New System.Windows.Forms.Label
		Me.lblUnitDiCTP = New System.Windows.Forms.Label
		Me.GroupBox26 = New System.Windows.Forms.GroupBox
		Me.txtTgCTP = New System.Windows.Forms.TextBox
		Me.txtWgCTP = New System.Windows.Forms.TextBox
		Me.txtHgCTP = New System.Windows.Forms.TextBox
		Me.rbOptGus2CTP = New System.Windows.Forms.RadioButton
		Me.rbOptGus1CTP = New System.Windows.Forms.RadioButton
		Me.lblUnitTgCTP = New System.Windows.Forms.Label
		Me.Label176 = New System.Windows.Forms.Label
		Me.lblUnitWgCTP = New System.Windows.Forms.Label
		Me.lblWgCTP = New System.Windows.Forms.Label
		Me.lblUnitHgCTP = New System.Windows.Forms.Label
		Me.Label180 = New System.Windows.Forms.Label
		Me.Pic2Chair2 = New System.Windows.Forms.PictureBox
		Me.GroupBox28 = New System.Windows.Forms.GroupBox
		Me.txtPwCTP = New System.Windows.Forms.TextBox
		Me.txtPlCTP = New System.Windows.Forms.TextBox
		Me.txtPdhCTP = New System.Windows.Forms.TextBox
		Me.txtPtCTP = New System.Windows.Forms.TextBox
		Me.Label181 = New System.Windows.Forms.Label
		Me.lblUnitPwCTP = New System.Windows.Forms.Label
		Me.Label183 = New System.Windows.Forms.Label
		Me.lblUnitPlCTP = New System.Windows.Forms.Label
		Me.Label185 = New System.Windows.Forms.Label
		Me.lbUnitlPdhCTP = New System.Windows.Forms.Label
		Me.Label187 = New System.Windows.Forms.Label
		Me.lblUnitPtCTP = New System.Windows.Forms.Label
		Me.tpAnchorBoltChairSegmentedTopPlate = New System.Windows.Forms.TabPage
		Me.Panel2 = New System.Windows.Forms.Panel
		Me.GroupBox34 = New System.Windows.Forms.GroupBox
		Me.txtTgSTP = New System.Windows.Forms.TextBox
		Me.txtWgSTP = New System.Windows.Forms.TextBox
		Me.txtHgSTP = New System.Windows.Forms.TextBox
		Me.lblUnitTgSTP = New System.Windows.Forms.Label
		Me.Label227 = New System.Windows.Forms.Label
		Me.lblUnitWgSTP = New System.Windows.Forms.Label
		Me.Label229 = New System.Windows.Forms.Label
		Me.lblUnitHgSTP = New System.Windows.Forms.Label
		Me.Label231 = New System.Windows.Forms.Label
		Me.GroupBox36 = New System.Windows.Forms.GroupBox
		Me.txtPwSTP = New System.Windows.Forms.TextBox
		Me.txtPlSTP = New System.Windows.Forms.TextBox
		Me.txtPdhSTP = New System.Windows.Forms.TextBox
		Me.txtPtSTP = New System.Windows.Forms.TextBox
		Me.Label232 = New System.Windows.Forms.Label
		Me.lblUnitPwSTP = New System.Windows.Forms.Label
		Me.Label234 = New System.Windows.Forms.Label
		Me.lblUnitPlSTP = New System.Windows.Forms.Label
		Me.Label236 = New System.Windows.Forms.Label
		Me.lblUnitPdhSTP = New System.Windows.Forms.Label
		Me.Label238 = New System.Windows.Forms.Label
		Me.lblUnitPtSTP = New System.Windows.Forms.Label
		Me.Pic1Chair = New System.Windows.Forms.PictureBox
		Me.cmdStd = New System.Windows.Forms.Button
		Me.btnPrint = New System.Windows.Forms.Button
		Me.Drawings = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmbBaseplateTypes = New System.Windows.Forms.ComboBox
		Me.lblBaseplateTypes = New System.Windows.Forms.Label
		Me.btnOk = New System.Windows.Forms.Button
		Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
		Me.lblUnitDiSTP = New System.Windows.Forms.Label
		Me.Label216 = New System.Windows.Forms.Label
		Me.lblUnitDbcSTP = New System.Windows.Forms.Label
		Me.Label214 = New System.Windows.Forms.Label
		Me.lblUnitDoSTP = New System.Windows.Forms.Label
		Me.Label212 = New System.Windows.Forms.Label
		Me.lblUnitTbSTP = New System.Windows.Forms.Label
		Me.Label210 = New System.Windows.Forms.Label
		Me.lblUnitTtSTP = New System.Windows.Forms.Label
		Me.Label208 = New System.Windows.Forms.Label
		Me.lblUnitAtSTP = New System.Windows.Forms.Label
		Me.Label206 = New System.Windows.Forms.Label
		Me.txtDiSTP = New System.Windows.Forms.TextBox
		Me.txtDbcSTP = New System.Windows.Forms.TextBox
		Me.txtDoSTP = New System.Windows.Forms.TextBox
		Me.txtTbSTP = New System.Windows.Forms.TextBox
		Me.txtTtSTP = New System.Windows.Forms.TextBox
		Me.txtAtSTP = New System.Windows.Forms.TextBox
		Me.Label205 = New System.Windows.Forms.Label
		Me.lblUnitFwSTP = New System.Windows.Forms.Label
		Me.txtFwSTP = New System.Windows.Forms.TextBox
		Me.GroupBox32 = New System.Windows.Forms.GroupBox
		Me.Pic2ChairSeg = New System.Windows.Forms.PictureBox
		Me.Pic2No = New System.Windows.Forms.PictureBox
		Me.Pic1No = New System.Windows.Forms.PictureBox
		Me.tcBaseplateType.SuspendLayout()
		Me.tpGeneral.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.tpNone.SuspendLayout()
		Me.Panel6.SuspendLayout()
		Me.Frame4.SuspendLayout()
		Me.frmGus.SuspendLayout()
		Me.tpSinglePlateNoGussets.SuspendLayout()
		Me.Panel5.SuspendLayout()
		Me.GroupBox8.SuspendLayout()
		Me.GroupBox12.SuspendLayout()
		Me.tpSinglePlateWithGussets.SuspendLayout()
		Me.Panel4.SuspendLayout()
		CType(Me.Pic2Gus1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox16.SuspendLayout()
		Me.GroupBox18.SuspendLayout()
		Me.GroupBox20.SuspendLayout()
		CType(Me.Pic2Gus2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tpAnchorBoltChairContinuousTopPlate.SuspendLayout()
		Me.Panel3.SuspendLayout()
		CType(Me.Pic2Chair1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox24.SuspendLayout()
		Me.GroupBox26.SuspendLayout()
		CType(Me.Pic2Chair2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox28.SuspendLayout()
		Me.tpAnchorBoltChairSegmentedTopPlate.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.GroupBox34.SuspendLayout()
		Me.GroupBox36.SuspendLayout()
		CType(Me.Pic1Chair, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox32.SuspendLayout()
		CType(Me.Pic2ChairSeg, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Pic2No, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Pic1No, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'tcBaseplateType
		'
		Me.tcBaseplateType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tcBaseplateType.Appearance = System.Windows.Forms.TabAppearance.Buttons
		Me.tcBaseplateType.Controls.Add(Me.tpGeneral)
		Me.tcBaseplateType.Controls.Add(Me.tpNone)
		Me.tcBaseplateType.Controls.Add(Me.tpSinglePlateNoGussets)
		Me.tcBaseplateType.Controls.Add(Me.tpSinglePlateWithGussets)
		Me.tcBaseplateType.Controls.Add(Me.tpAnchorBoltChairContinuousTopPlate)
		Me.tcBaseplateType.Controls.Add(Me.tpAnchorBoltChairSegmentedTopPlate)
		Me.tcBaseplateType.Location = New System.Drawing.Point(0, 58)
		Me.tcBaseplateType.Name = "tcBaseplateType"
		Me.tcBaseplateType.SelectedIndex = 0
		Me.tcBaseplateType.Size = New System.Drawing.Size(784, 461)
		Me.tcBaseplateType.TabIndex = 0
		'
		'tpGeneral
		'
		Me.tpGeneral.BackColor = System.Drawing.Color.Silver
		Me.tpGeneral.Controls.Add(Me.Panel1)
		Me.tpGeneral.Location = New System.Drawing.Point(4, 25)
		Me.tpGeneral.Name = "tpGeneral"
		Me.tpGeneral.Padding = New System.Windows.Forms.Padding(3)
		Me.tpGeneral.Size = New System.Drawing.Size(776, 432)
		Me.tpGeneral.TabIndex = 5
		Me.tpGeneral.Text = "General"
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.GroupBox4)
		Me.Panel1.Controls.Add(Me.Frame3)
		Me.Panel1.Controls.Add(Me.Frame2)
		Me.Panel1.Controls.Add(Me.Frame1)
		Me.Panel1.Location = New System.Drawing.Point(3, 3)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(770, 428)
		Me.Panel1.TabIndex = 0
		'
		'GroupBox4
		'
		Me.GroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox4.Controls.Add(Me.optSTS)
		Me.GroupBox4.Controls.Add(Me.optBrownell)
		Me.GroupBox4.Location = New System.Drawing.Point(422, 121)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(345, 61)
		Me.GroupBox4.TabIndex = 97
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "Calculate Bolt Tension"
		'
		'optSTS
		'
		Me.optSTS.Location = New System.Drawing.Point(181, 16)
		Me.optSTS.Name = "optSTS"
		Me.optSTS.Size = New System.Drawing.Size(119, 39)
		Me.optSTS.TabIndex = 1
		Me.optSTS.TabStop = True
		Me.optSTS.Text = "Use STS (T = 4*M/(N*D) - V /N"
		Me.optSTS.UseVisualStyleBackColor = True
		'
		'optBrownell
		'
		Me.optBrownell.Location = New System.Drawing.Point(12, 19)
		Me.optBrownell.Name = "optBrownell"
		Me.optBrownell.Size = New System.Drawing.Size(174, 33)
		Me.optBrownell.TabIndex = 0
		Me.optBrownell.TabStop = True
		Me.optBrownell.Text = "Use Brownell && Young ""Process Equip Design"""
		Me.optBrownell.UseVisualStyleBackColor = True
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Frame3.Controls.Add(Me.btnBoltLookup)
		Me.Frame3.Controls.Add(Me.txtBoltMatl)
		Me.Frame3.Controls.Add(Me.comboN)
		Me.Frame3.Controls.Add(Me.txtDbolt)
		Me.Frame3.Controls.Add(Me.txtDbh)
		Me.Frame3.Controls.Add(Me.txtFt)
		Me.Frame3.Controls.Add(Me.Label9)
		Me.Frame3.Controls.Add(Me._Label1_7)
		Me.Frame3.Controls.Add(Me._Label1_4)
		Me.Frame3.Controls.Add(Me.lblUnitDbolt)
		Me.Frame3.Controls.Add(Me._Label1_5)
		Me.Frame3.Controls.Add(Me.lblUnitDbh)
		Me.Frame3.Controls.Add(Me._Label1_6)
		Me.Frame3.Controls.Add(Me.lblUnitFu)
		Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(3, 5)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(413, 156)
		Me.Frame3.TabIndex = 10
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Bolt Information:"
		'
		'btnBoltLookup
		'
		Me.btnBoltLookup.Location = New System.Drawing.Point(330, 98)
		Me.btnBoltLookup.Name = "btnBoltLookup"
		Me.btnBoltLookup.Size = New System.Drawing.Size(76, 26)
		Me.btnBoltLookup.TabIndex = 3
		Me.btnBoltLookup.Text = "Bolt Lookup"
		Me.btnBoltLookup.UseVisualStyleBackColor = True
		'
		'txtBoltMatl
		'
		Me.txtBoltMatl.AcceptsReturn = True
		Me.txtBoltMatl.BackColor = System.Drawing.SystemColors.Window
		Me.txtBoltMatl.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBoltMatl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBoltMatl.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBoltMatl.Location = New System.Drawing.Point(183, 100)
		Me.txtBoltMatl.MaxLength = 0
		Me.txtBoltMatl.Name = "txtBoltMatl"
		Me.txtBoltMatl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBoltMatl.Size = New System.Drawing.Size(144, 20)
		Me.txtBoltMatl.TabIndex = 4
		'
		'comboN
		'
		Me.comboN.BackColor = System.Drawing.SystemColors.Window
		Me.comboN.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.comboN.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboN.Location = New System.Drawing.Point(248, 16)
		Me.comboN.Name = "comboN"
		Me.comboN.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboN.Size = New System.Drawing.Size(81, 22)
		Me.comboN.TabIndex = 0
		'
		'txtDbolt
		'
		Me.txtDbolt.AcceptsReturn = True
		Me.txtDbolt.BackColor = System.Drawing.SystemColors.Window
		Me.txtDbolt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDbolt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDbolt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDbolt.Location = New System.Drawing.Point(264, 45)
		Me.txtDbolt.MaxLength = 0
		Me.txtDbolt.Name = "txtDbolt"
		Me.txtDbolt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDbolt.Size = New System.Drawing.Size(65, 20)
		Me.txtDbolt.TabIndex = 1
		'
		'txtDbh
		'
		Me.txtDbh.AcceptsReturn = True
		Me.txtDbh.BackColor = System.Drawing.SystemColors.Window
		Me.txtDbh.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDbh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDbh.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDbh.Location = New System.Drawing.Point(264, 71)
		Me.txtDbh.MaxLength = 0
		Me.txtDbh.Name = "txtDbh"
		Me.txtDbh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDbh.Size = New System.Drawing.Size(65, 20)
		Me.txtDbh.TabIndex = 2
		'
		'txtFt
		'
		Me.txtFt.AcceptsReturn = True
		Me.txtFt.BackColor = System.Drawing.SystemColors.Window
		Me.txtFt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFt.Location = New System.Drawing.Point(264, 127)
		Me.txtFt.MaxLength = 0
		Me.txtFt.Name = "txtFt"
		Me.txtFt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFt.Size = New System.Drawing.Size(65, 20)
		Me.txtFt.TabIndex = 5
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(15, 100)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(97, 17)
		Me.Label9.TabIndex = 104
		Me.Label9.Text = "Bolt Material"
		'
		'_Label1_7
		'
		Me._Label1_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_7.Location = New System.Drawing.Point(16, 20)
		Me._Label1_7.Name = "_Label1_7"
		Me._Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_7.Size = New System.Drawing.Size(115, 14)
		Me._Label1_7.TabIndex = 44
		Me._Label1_7.Text = "N:  Number of Bolts"
		'
		'_Label1_4
		'
		Me._Label1_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_4.Location = New System.Drawing.Point(16, 45)
		Me._Label1_4.Name = "_Label1_4"
		Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_4.Size = New System.Drawing.Size(171, 19)
		Me._Label1_4.TabIndex = 43
		Me._Label1_4.Text = "Dbolt:  Nominal Diameter of Bolt"
		'
		'lblUnitDbolt
		'
		Me.lblUnitDbolt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblUnitDbolt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnitDbolt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnitDbolt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitDbolt.Location = New System.Drawing.Point(340, 47)
		Me.lblUnitDbolt.Name = "lblUnitDbolt"
		Me.lblUnitDbolt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnitDbolt.Size = New System.Drawing.Size(48, 15)
		Me.lblUnitDbolt.TabIndex = 42
		'
		'_Label1_5
		'
		Me._Label1_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_5.Location = New System.Drawing.Point(16, 73)
		Me._Label1_5.Name = "_Label1_5"
		Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_5.Size = New System.Drawing.Size(154, 25)
		Me._Label1_5.TabIndex = 41
		Me._Label1_5.Text = "Dbh:  Diameter of Bolt Hole"
		'
		'lblUnitDbh
		'
		Me.lblUnitDbh.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblUnitDbh.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnitDbh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnitDbh.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitDbh.Location = New System.Drawing.Point(340, 73)
		Me.lblUnitDbh.Name = "lblUnitDbh"
		Me.lblUnitDbh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnitDbh.Size = New System.Drawing.Size(48, 17)
		Me.lblUnitDbh.TabIndex = 40
		'
		'_Label1_6
		'
		Me._Label1_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_6.Location = New System.Drawing.Point(17, 128)
		Me._Label1_6.Name = "_Label1_6"
		Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_6.Size = New System.Drawing.Size(175, 21)
		Me._Label1_6.TabIndex = 39
		Me._Label1_6.Text = "Fu:  Ultimate Bolt Tensile Stress"
		'
		'lblUnitFu
		'
		Me.lblUnitFu.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblUnitFu.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnitFu.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnitFu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitFu.Location = New System.Drawing.Point(336, 128)
		Me.lblUnitFu.Name = "lblUnitFu"
		Me.lblUnitFu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnitFu.Size = New System.Drawing.Size(48, 21)
		Me.lblUnitFu.TabIndex = 38
		'
		'Frame2
		'
		Me.Frame2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Frame2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Frame2.Controls.Add(Me.txtBoltSpacing)
		Me.Frame2.Controls.Add(Me.Label14)
		Me.Frame2.Controls.Add(Me.Label13)
		Me.Frame2.Controls.Add(Me.txtEconc)
		Me.Frame2.Controls.Add(Me.txtFc)
		Me.Frame2.Controls.Add(Me.lblUnitEc)
		Me.Frame2.Controls.Add(Me.Label3)
		Me.Frame2.Controls.Add(Me.lblUnitFc)
		Me.Frame2.Controls.Add(Me.Label2)
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(421, 7)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(345, 105)
		Me.Frame2.TabIndex = 12
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Concrete Properties:"
		'
		'txtBoltSpacing
		'
		Me.txtBoltSpacing.AcceptsReturn = True
		Me.txtBoltSpacing.BackColor = System.Drawing.SystemColors.Window
		Me.txtBoltSpacing.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBoltSpacing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBoltSpacing.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBoltSpacing.Location = New System.Drawing.Point(229, 78)
		Me.txtBoltSpacing.MaxLength = 0
		Me.txtBoltSpacing.Name = "txtBoltSpacing"
		Me.txtBoltSpacing.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBoltSpacing.Size = New System.Drawing.Size(65, 20)
		Me.txtBoltSpacing.TabIndex = 2
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(6, 81)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(218, 17)
		Me.Label14.TabIndex = 107
		Me.Label14.Text = "Bolt Spacing (Number of Bolt Diameters)"
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.Color.Green
		Me.Label13.Location = New System.Drawing.Point(7, 63)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(305, 13)
		Me.Label13.TabIndex = 106
		Me.Label13.Text = "(Enter Allowable stress compatible with selection of LRFD or ASD)"
		'
		'txtEconc
		'
		Me.txtEconc.AcceptsReturn = True
		Me.txtEconc.BackColor = System.Drawing.SystemColors.Window
		Me.txtEconc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEconc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEconc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEconc.Location = New System.Drawing.Point(229, 13)
		Me.txtEconc.MaxLength = 0
		Me.txtEconc.Name = "txtEconc"
		Me.txtEconc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEconc.Size = New System.Drawing.Size(65, 20)
		Me.txtEconc.TabIndex = 0
		'
		'txtFc
		'
		Me.txtFc.AcceptsReturn = True
		Me.txtFc.BackColor = System.Drawing.SystemColors.Window
		Me.txtFc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFc.Location = New System.Drawing.Point(229, 42)
		Me.txtFc.MaxLength = 0
		Me.txtFc.Name = "txtFc"
		Me.txtFc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFc.Size = New System.Drawing.Size(65, 20)
		Me.txtFc.TabIndex = 1
		'
		'lblUnitEc
		'
		Me.lblUnitEc.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblUnitEc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnitEc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnitEc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitEc.Location = New System.Drawing.Point(297, 18)
		Me.lblUnitEc.Name = "lblUnitEc"
		Me.lblUnitEc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnitEc.Size = New System.Drawing.Size(41, 17)
		Me.lblUnitEc.TabIndex = 33
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(199, 19)
		Me.Label3.TabIndex = 31
		Me.Label3.Text = "Ec:  Modulus of Elasticity of Concrete"
		'
		'lblUnitFc
		'
		Me.lblUnitFc.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblUnitFc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnitFc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnitFc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnitFc.Location = New System.Drawing.Point(297, 46)
		Me.lblUnitFc.Name = "lblUnitFc"
		Me.lblUnitFc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnitFc.Size = New System.Drawing.Size(41, 17)
		Me.lblUnitFc.TabIndex = 30
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(6, 42)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(218, 17)
		Me.Label2.TabIndex = 28
		Me.Label2.Text = "Fc:  Allow Concrete Compressive Stress"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Controls.Add(Me.txtCA)
		Me.Frame1.Controls.Add(Me.txtPois)
		Me.Frame1.Controls.Add(Me.txtDens)
		Me.Frame1.Controls.Add(Me.txtEh)
		Me.Frame1.Controls.Add(Me.txtEc)
		Me.Frame1.Controls.Add(Me.txtFyH)
		Me.Frame1.Controls.Add(Me.txtFyC)
		Me.Frame1.Controls.Add(Me.txtTempH)
		Me.Frame1.Controls.Add(Me.txtTempC)
		Me.Frame1.Controls.Add(Me.txtBPMatl)
		Me.Frame1.Controls.Add(Me.cmdLookup)
		Me.Frame1.Controls.Add(Me.lblCA)
		Me.Frame1.Controls.Add(Me.Label8)
		Me.Frame1.Controls.Add(Me.lblDens)
		Me.Frame1.Controls.Add(Me.Label7)
		Me.Frame1.Controls.Add(Me.Label6)
		Me.Frame1.Controls.Add(Me.Label5)
		Me.Frame1.Controls.Add(Me.lblE)
		Me.Frame1.Controls.Add(Me.lblFy)
		Me.Frame1.Controls.Add(Me.lblTemp)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(4, 163)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(411, 243)
		Me.Frame1.TabIndex = 11
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Baseplate Material Properties"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(40, 217)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(343, 21)
		Me.Label1.TabIndex = 85
		Me.Label1.Text = "Corrosion on skirt would be entered in Stack Geometry"
		'
		'txtCA
		'
		Me.txtCA.AcceptsReturn = True
		Me.txtCA.BackColor = System.Drawing.SystemColors.Window
		Me.txtCA.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCA.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCA.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCA.Location = New System.Drawing.Point(322, 194)
		Me.txtCA.MaxLength = 0
		Me.txtCA.Name = "txtCA"
		Me.txtCA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCA.Size = New System.Drawing.Size(70, 20)
		Me.txtCA.TabIndex = 10
		'
		'txtPois
		'
		Me.txtPois.AcceptsReturn = True
		Me.txtPois.BackColor = System.Drawing.SystemColors.Window
		Me.txtPois.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPois.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPois.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPois.Location = New System.Drawing.Point(322, 170)
		Me.txtPois.MaxLength = 0
		Me.txtPois.Name = "txtPois"
		Me.txtPois.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPois.Size = New System.Drawing.Size(70, 20)
		Me.txtPois.TabIndex = 9
		'
		'txtDens
		'
		Me.txtDens.AcceptsReturn = True
		Me.txtDens.BackColor = System.Drawing.SystemColors.Window
		Me.txtDens.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDens.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDens.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDens.Location = New System.Drawing.Point(322, 144)
		Me.txtDens.MaxLength = 0
		Me.txtDens.Name = "txtDens"
		Me.txtDens.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDens.Size = New System.Drawing.Size(70, 20)
		Me.txtDens.TabIndex = 5
		'
		'txtEh
		'
		Me.txtEh.AcceptsReturn = True
		Me.txtEh.BackColor = System.Drawing.SystemColors.Window
		Me.txtEh.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEh.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEh.Location = New System.Drawing.Point(322, 116)
		Me.txtEh.MaxLength = 0
		Me.txtEh.Name = "txtEh"
		Me.txtEh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEh.Size = New System.Drawing.Size(70, 20)
		Me.txtEh.TabIndex = 8
		'
		'txtEc
		'
		Me.txtEc.AcceptsReturn = True
		Me.txtEc.BackColor = System.Drawing.SystemColors.Window
		Me.txtEc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEc.Location = New System.Drawing.Point(214, 116)
		Me.txtEc.MaxLength = 0
		Me.txtEc.Name = "txtEc"
		Me.txtEc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEc.Size = New System.Drawing.Size(82, 20)
		Me.txtEc.TabIndex = 4
		'
		'txtFyH
		'
		Me.txtFyH.AcceptsReturn = True
		Me.txtFyH.BackColor = System.Drawing.SystemColors.Window
		Me.txtFyH.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFyH.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFyH.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFyH.Location = New System.Drawing.Point(322, 92)
		Me.txtFyH.MaxLength = 0
		Me.txtFyH.Name = "txtFyH"
		Me.txtFyH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFyH.Size = New System.Drawing.Size(70, 20)
		Me.txtFyH.TabIndex = 7
		'
		'txtFyC
		'
		Me.txtFyC.AcceptsReturn = True
		Me.txtFyC.BackColor = System.Drawing.SystemColors.Window
		Me.txtFyC.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFyC.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFyC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFyC.Location = New System.Drawing.Point(214, 92)
		Me.txtFyC.MaxLength = 0
		Me.txtFyC.Name = "txtFyC"
		Me.txtFyC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFyC.Size = New System.Drawing.Size(82, 20)
		Me.txtFyC.TabIndex = 3
		'
		'txtTempH
		'
		Me.txtTempH.AcceptsReturn = True
		Me.txtTempH.BackColor = System.Drawing.SystemColors.Window
		Me.txtTempH.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTempH.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTempH.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTempH.Location = New System.Drawing.Point(322, 68)
		Me.txtTempH.MaxLength = 0
		Me.txtTempH.Name = "txtTempH"
		Me.txtTempH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTempH.Size = New System.Drawing.Size(70, 20)
		Me.txtTempH.TabIndex = 6
		'
		'txtTempC
		'
		Me.txtTempC.AcceptsReturn = True
		Me.txtTempC.BackColor = System.Drawing.SystemColors.Window
		Me.txtTempC.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTempC.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTempC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTempC.Location = New System.Drawing.Point(214, 68)
		Me.txtTempC.MaxLength = 0
		Me.txtTempC.Name = "txtTempC"
		Me.txtTempC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTempC.Size = New System.Drawing.Size(82, 20)
		Me.txtTempC.TabIndex = 2
		'
		'txtBPMatl
		'
		Me.txtBPMatl.AcceptsReturn = True
		Me.txtBPMatl.BackColor = System.Drawing.SystemColors.Window
		Me.txtBPMatl.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBPMatl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBPMatl.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBPMatl.Location = New System.Drawing.Point(130, 16)
		Me.txtBPMatl.MaxLength = 0
		Me.txtBPMatl.Name = "txtBPMatl"
		Me.txtBPMatl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBPMatl.Size = New System.Drawing.Size(161, 20)
		Me.txtBPMatl.TabIndex = 0
		'
		'cmdLookup
		'
		Me.cmdLookup.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLookup.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLookup.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdLookup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLookup.Location = New System.Drawing.Point(312, 14)
		Me.cmdLookup.Name = "cmdLookup"
		Me.cmdLookup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLookup.Size = New System.Drawing.Size(93, 25)
		Me.cmdLookup.TabIndex = 1
		Me.cmdLookup.Text = "Lookup Material"
		Me.cmdLookup.UseVisualStyleBackColor = False
		'
		'lblCA
		'
		Me.lblCA.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblCA.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCA.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCA.Location = New System.Drawing.Point(13, 192)
		Me.lblCA.Name = "lblCA"
		Me.lblCA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCA.Size = New System.Drawing.Size(256, 20)
		Me.lblCA.TabIndex = 84
		Me.lblCA.Text = "CA:  Corrosion Allow on Baseplate and Bolts"
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(13, 168)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(183, 24)
		Me.Label8.TabIndex = 67
		Me.Label8.Text = "P:  Poisons Ratio"
		'
		'lblDens
		'
		Me.lblDens.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblDens.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDens.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDens.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDens.Location = New System.Drawing.Point(13, 144)
		Me.lblDens.Name = "lblDens"
		Me.lblDens.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDens.Size = New System.Drawing.Size(183, 24)
		Me.lblDens.TabIndex = 25
		Me.lblDens.Text = "Dens: Density of Material (lb/ft^3)"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(318, 44)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(74, 17)
		Me.Label7.TabIndex = 18
		Me.Label7.Text = "Hot"
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(214, 44)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(82, 17)
		Me.Label6.TabIndex = 17
		Me.Label6.Text = "Cold"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 16)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(129, 17)
		Me.Label5.TabIndex = 15
		Me.Label5.Text = "Baseplate Material"
		'
		'lblE
		'
		Me.lblE.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblE.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblE.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblE.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblE.Location = New System.Drawing.Point(13, 120)
		Me.lblE.Name = "lblE"
		Me.lblE.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblE.Size = New System.Drawing.Size(172, 21)
		Me.lblE.TabIndex = 14
		Me.lblE.Text = "E: Modulus of Elasticity (ksi)"
		'
		'lblFy
		'
		Me.lblFy.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblFy.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFy.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFy.Location = New System.Drawing.Point(13, 96)
		Me.lblFy.Name = "lblFy"
		Me.lblFy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFy.Size = New System.Drawing.Size(202, 21)
		Me.lblFy.TabIndex = 13
		Me.lblFy.Text = "Fy: Yield Stress of Material (ksi)"
		'
		'lblTemp
		'
		Me.lblTemp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblTemp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTemp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTemp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTemp.Location = New System.Drawing.Point(13, 72)
		Me.lblTemp.Name = "lblTemp"
		Me.lblTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTemp.Size = New System.Drawing.Size(202, 24)
		Me.lblTemp.TabIndex = 12
		Me.lblTemp.Text = "Temperature of Material (Deg F)"
		'
		'tpNone
		'
		Me.tpNone.BackColor = System.Drawing.Color.Silver
		Me.tpNone.Controls.Add(Me.Panel6)
		Me.tpNone.Location = New System.Drawing.Point(4, 25)
		Me.tpNone.Name = "tpNone"
		Me.tpNone.Padding = New System.Windows.Forms.Padding(3)
		Me.tpNone.Size = New System.Drawing.Size(776, 432)
		Me.tpNone.TabIndex = 0
		Me.tpNone.Text = "None"
		'
		'Panel6
		'
		Me.Panel6.Controls.Add(Me.Frame4)
		Me.Panel6.Controls.Add(Me.frmGus)
		Me.Panel6.Location = New System.Drawing.Point(3, 3)
		Me.Panel6.Name = "Panel6"
		Me.Panel6.Size = New System.Drawing.Size(770, 423)
		Me.Panel6.TabIndex = 1
		'
		'Frame4
		'
		Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Frame4.Controls.Add(Me.txtFw)
		Me.Frame4.Controls.Add(Me.lblUnitFwNone)
		Me.Frame4.Controls.Add(Me.Label35)
		Me.Frame4.Controls.Add(Me.txtTt)
		Me.Frame4.Controls.Add(Me.txtTb)
		Me.Frame4.Controls.Add(Me.txtDo)
		Me.Frame4.Controls.Add(Me.txtDbc)
		Me.Frame4.Controls.Add(Me.txtDi)
		Me.Frame4.Controls.Add(Me.lblTt)
		Me.Frame4.Controls.Add(Me.lblUnitTtNone)
		Me.Frame4.Controls.Add(Me._Label1_8)
		Me.Frame4.Controls.Add(Me.lblUnitTbNone)
		Me.Frame4.Controls.Add(Me._Label1_0)
		Me.Frame4.Controls.Add(Me.lblDoNone)
		Me.Frame4.Controls.Add(Me._Label1_1)
		Me.Frame4.Controls.Add(Me.lblUnitDbcNone)
		Me.Frame4.Controls.Add(Me._Label1_3)
		Me.Frame4.Controls.Add(Me.lblUnitDiNone)
		Me.Frame4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame4.Location = New System.Drawing.Point(5, 121)
		Me.Frame4.Name = "Frame4"
		Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame4.Size = New System.Drawing.Size(414, 182)
		Me.Frame4.TabIndex = 86
		Me.Frame4.TabStop = False
		Me.Frame4.Text = "Baseplate Dimensions:"
		InitializeComponentPart2()
		InitializeComponentPart3()
		InitializeComponentPart4()
	End Sub
#End Region
End Class
