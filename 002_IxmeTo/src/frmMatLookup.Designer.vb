<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMatLookup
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
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtDens As System.Windows.Forms.TextBox
	Public WithEvents txtAllowHot As System.Windows.Forms.TextBox
	Public WithEvents txtAllowCold As System.Windows.Forms.TextBox
	Public WithEvents txtTempHot As System.Windows.Forms.TextBox
	Public WithEvents txtTempCold As System.Windows.Forms.TextBox
	Public WithEvents txtEModCold As System.Windows.Forms.TextBox
	Public WithEvents txtEModHot As System.Windows.Forms.TextBox
	Public WithEvents txtAlphaCold As System.Windows.Forms.TextBox
	Public WithEvents txtAlphaHot As System.Windows.Forms.TextBox
	Public WithEvents txtYieldCold As System.Windows.Forms.TextBox
	Public WithEvents txtYieldHot As System.Windows.Forms.TextBox
	Public WithEvents Cancel As System.Windows.Forms.Button
	Public WithEvents OK As System.Windows.Forms.Button
	Public WithEvents cbMaterialSpecification As System.Windows.Forms.ComboBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents lblDens As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblAllow As System.Windows.Forms.Label
	Public WithEvents lblExp As System.Windows.Forms.Label
	Public WithEvents lblE As System.Windows.Forms.Label
	Public WithEvents lblFy As System.Windows.Forms.Label
	Public WithEvents lblTemp As System.Windows.Forms.Label
	Public WithEvents Label20 As System.Windows.Forms.Label
	Public WithEvents Label19 As System.Windows.Forms.Label
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents btnMaterialDatabase As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	 <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMatLookup))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtDens = New System.Windows.Forms.TextBox
		Me.txtAllowHot = New System.Windows.Forms.TextBox
		Me.txtAllowCold = New System.Windows.Forms.TextBox
		Me.txtTempHot = New System.Windows.Forms.TextBox
		Me.txtTempCold = New System.Windows.Forms.TextBox
		Me.txtEModCold = New System.Windows.Forms.TextBox
		Me.txtEModHot = New System.Windows.Forms.TextBox
		Me.txtAlphaCold = New System.Windows.Forms.TextBox
		Me.txtAlphaHot = New System.Windows.Forms.TextBox
		Me.txtYieldCold = New System.Windows.Forms.TextBox
		Me.txtYieldHot = New System.Windows.Forms.TextBox
		Me.Cancel = New System.Windows.Forms.Button
		Me.OK = New System.Windows.Forms.Button
		Me.cbMaterialSpecification = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.lblDens = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblAllow = New System.Windows.Forms.Label
		Me.lblExp = New System.Windows.Forms.Label
		Me.lblE = New System.Windows.Forms.Label
		Me.lblFy = New System.Windows.Forms.Label
		Me.lblTemp = New System.Windows.Forms.Label
		Me.Label20 = New System.Windows.Forms.Label
		Me.Label19 = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.btnMaterialDatabase = New System.Windows.Forms.Button
		Me.txtUTensileCold = New System.Windows.Forms.TextBox
		Me.txtUTensileHot = New System.Windows.Forms.TextBox
		Me.lblTensil = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.txtDens.AcceptsReturn = True
		Me.txtDens.BackColor = System.Drawing.Color.White
		Me.txtDens.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtDens.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDens.Enabled = False
		Me.txtDens.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDens.ForeColor = System.Drawing.Color.Black
		Me.txtDens.Location = New System.Drawing.Point(192, 266)
		Me.txtDens.MaxLength = 0
		Me.txtDens.Name = "txtDens"
		Me.txtDens.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDens.Size = New System.Drawing.Size(80, 20)
		Me.txtDens.TabIndex = 26
		Me.txtDens.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtAllowHot.AcceptsReturn = True
		Me.txtAllowHot.BackColor = System.Drawing.Color.White
		Me.txtAllowHot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtAllowHot.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAllowHot.Enabled = False
		Me.txtAllowHot.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAllowHot.ForeColor = System.Drawing.Color.Black
		Me.txtAllowHot.Location = New System.Drawing.Point(288, 170)
		Me.txtAllowHot.MaxLength = 0
		Me.txtAllowHot.Name = "txtAllowHot"
		Me.txtAllowHot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAllowHot.Size = New System.Drawing.Size(80, 20)
		Me.txtAllowHot.TabIndex = 23
		Me.txtAllowHot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtAllowCold.AcceptsReturn = True
		Me.txtAllowCold.BackColor = System.Drawing.Color.White
		Me.txtAllowCold.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtAllowCold.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAllowCold.Enabled = False
		Me.txtAllowCold.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAllowCold.ForeColor = System.Drawing.Color.Black
		Me.txtAllowCold.Location = New System.Drawing.Point(192, 170)
		Me.txtAllowCold.MaxLength = 0
		Me.txtAllowCold.Name = "txtAllowCold"
		Me.txtAllowCold.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAllowCold.Size = New System.Drawing.Size(80, 20)
		Me.txtAllowCold.TabIndex = 22
		Me.txtAllowCold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTempHot.AcceptsReturn = True
		Me.txtTempHot.BackColor = System.Drawing.SystemColors.Window
		Me.txtTempHot.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTempHot.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTempHot.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTempHot.Location = New System.Drawing.Point(288, 80)
		Me.txtTempHot.MaxLength = 0
		Me.txtTempHot.Name = "txtTempHot"
		Me.txtTempHot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTempHot.Size = New System.Drawing.Size(81, 20)
		Me.txtTempHot.TabIndex = 17
		Me.txtTempHot.Text = "Text1"
		Me.txtTempHot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTempCold.AcceptsReturn = True
		Me.txtTempCold.BackColor = System.Drawing.SystemColors.Window
		Me.txtTempCold.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTempCold.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTempCold.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTempCold.Location = New System.Drawing.Point(192, 80)
		Me.txtTempCold.MaxLength = 0
		Me.txtTempCold.Name = "txtTempCold"
		Me.txtTempCold.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTempCold.Size = New System.Drawing.Size(81, 20)
		Me.txtTempCold.TabIndex = 16
		Me.txtTempCold.Text = "Text1"
		Me.txtTempCold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtEModCold.AcceptsReturn = True
		Me.txtEModCold.BackColor = System.Drawing.Color.White
		Me.txtEModCold.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtEModCold.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEModCold.Enabled = False
		Me.txtEModCold.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEModCold.ForeColor = System.Drawing.Color.Black
		Me.txtEModCold.Location = New System.Drawing.Point(192, 202)
		Me.txtEModCold.MaxLength = 0
		Me.txtEModCold.Name = "txtEModCold"
		Me.txtEModCold.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEModCold.Size = New System.Drawing.Size(80, 20)
		Me.txtEModCold.TabIndex = 9
		Me.txtEModCold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtEModHot.AcceptsReturn = True
		Me.txtEModHot.BackColor = System.Drawing.Color.White
		Me.txtEModHot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtEModHot.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEModHot.Enabled = False
		Me.txtEModHot.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEModHot.ForeColor = System.Drawing.Color.Black
		Me.txtEModHot.Location = New System.Drawing.Point(288, 202)
		Me.txtEModHot.MaxLength = 0
		Me.txtEModHot.Name = "txtEModHot"
		Me.txtEModHot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEModHot.Size = New System.Drawing.Size(80, 20)
		Me.txtEModHot.TabIndex = 8
		Me.txtEModHot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtAlphaCold.AcceptsReturn = True
		Me.txtAlphaCold.BackColor = System.Drawing.Color.White
		Me.txtAlphaCold.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtAlphaCold.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAlphaCold.Enabled = False
		Me.txtAlphaCold.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAlphaCold.ForeColor = System.Drawing.Color.Black
		Me.txtAlphaCold.Location = New System.Drawing.Point(192, 234)
		Me.txtAlphaCold.MaxLength = 0
		Me.txtAlphaCold.Name = "txtAlphaCold"
		Me.txtAlphaCold.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAlphaCold.Size = New System.Drawing.Size(80, 20)
		Me.txtAlphaCold.TabIndex = 15
		Me.txtAlphaCold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtAlphaHot.AcceptsReturn = True
		Me.txtAlphaHot.BackColor = System.Drawing.Color.White
		Me.txtAlphaHot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtAlphaHot.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAlphaHot.Enabled = False
		Me.txtAlphaHot.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAlphaHot.ForeColor = System.Drawing.Color.Black
		Me.txtAlphaHot.Location = New System.Drawing.Point(288, 234)
		Me.txtAlphaHot.MaxLength = 0
		Me.txtAlphaHot.Name = "txtAlphaHot"
		Me.txtAlphaHot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAlphaHot.Size = New System.Drawing.Size(80, 20)
		Me.txtAlphaHot.TabIndex = 14
		Me.txtAlphaHot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtYieldCold.AcceptsReturn = True
		Me.txtYieldCold.BackColor = System.Drawing.Color.White
		Me.txtYieldCold.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtYieldCold.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtYieldCold.Enabled = False
		Me.txtYieldCold.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtYieldCold.ForeColor = System.Drawing.Color.Black
		Me.txtYieldCold.Location = New System.Drawing.Point(192, 112)
		Me.txtYieldCold.MaxLength = 0
		Me.txtYieldCold.Name = "txtYieldCold"
		Me.txtYieldCold.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtYieldCold.Size = New System.Drawing.Size(80, 20)
		Me.txtYieldCold.TabIndex = 7
		Me.txtYieldCold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtYieldHot.AcceptsReturn = True
		Me.txtYieldHot.BackColor = System.Drawing.Color.White
		Me.txtYieldHot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtYieldHot.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtYieldHot.Enabled = False
		Me.txtYieldHot.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtYieldHot.ForeColor = System.Drawing.Color.Black
		Me.txtYieldHot.Location = New System.Drawing.Point(288, 112)
		Me.txtYieldHot.MaxLength = 0
		Me.txtYieldHot.Name = "txtYieldHot"
		Me.txtYieldHot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtYieldHot.Size = New System.Drawing.Size(80, 20)
		Me.txtYieldHot.TabIndex = 6
		Me.txtYieldHot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Cancel.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Cancel.Location = New System.Drawing.Point(280, 302)
		Me.Cancel.Name = "Cancel"
		Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Cancel.Size = New System.Drawing.Size(80, 34)
		Me.Cancel.TabIndex = 2
		Me.Cancel.Text = "&Cancel"
		Me.Cancel.UseVisualStyleBackColor = False
		Me.OK.BackColor = System.Drawing.SystemColors.Control
		Me.OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.OK.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OK.Location = New System.Drawing.Point(183, 302)
		Me.OK.Name = "OK"
		Me.OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OK.Size = New System.Drawing.Size(80, 34)
		Me.OK.TabIndex = 1
		Me.OK.Text = "&Ok"
		Me.OK.UseVisualStyleBackColor = False
		Me.cbMaterialSpecification.BackColor = System.Drawing.Color.White
		Me.cbMaterialSpecification.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbMaterialSpecification.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cbMaterialSpecification.ForeColor = System.Drawing.Color.Black
		Me.cbMaterialSpecification.Location = New System.Drawing.Point(192, 16)
		Me.cbMaterialSpecification.Name = "cbMaterialSpecification"
		Me.cbMaterialSpecification.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cbMaterialSpecification.Size = New System.Drawing.Size(176, 22)
		Me.cbMaterialSpecification.TabIndex = 0
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.Color.Black
		Me.Label3.Location = New System.Drawing.Point(8, 266)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(88, 16)
		Me.Label3.TabIndex = 28
		Me.Label3.Text = "Density"
		Me.lblDens.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblDens.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDens.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDens.ForeColor = System.Drawing.Color.Black
		Me.lblDens.Location = New System.Drawing.Point(96, 266)
		Me.lblDens.Name = "lblDens"
		Me.lblDens.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDens.Size = New System.Drawing.Size(87, 16)
		Me.lblDens.TabIndex = 27
		Me.lblDens.Text = "Unit"
		Me.lblDens.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.Black
		Me.Label2.Location = New System.Drawing.Point(8, 170)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(136, 16)
		Me.Label2.TabIndex = 25
		Me.Label2.Text = "Allowable Stress (Tens)"
		Me.lblAllow.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblAllow.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAllow.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAllow.ForeColor = System.Drawing.Color.Black
		Me.lblAllow.Location = New System.Drawing.Point(144, 170)
		Me.lblAllow.Name = "lblAllow"
		Me.lblAllow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAllow.Size = New System.Drawing.Size(39, 16)
		Me.lblAllow.TabIndex = 24
		Me.lblAllow.Text = "Unit"
		Me.lblAllow.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblExp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblExp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblExp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblExp.ForeColor = System.Drawing.Color.Black
		Me.lblExp.Location = New System.Drawing.Point(96, 234)
		Me.lblExp.Name = "lblExp"
		Me.lblExp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblExp.Size = New System.Drawing.Size(87, 16)
		Me.lblExp.TabIndex = 21
		Me.lblExp.Text = "Unit"
		Me.lblExp.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblE.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblE.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblE.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblE.ForeColor = System.Drawing.Color.Black
		Me.lblE.Location = New System.Drawing.Point(144, 202)
		Me.lblE.Name = "lblE"
		Me.lblE.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblE.Size = New System.Drawing.Size(39, 16)
		Me.lblE.TabIndex = 20
		Me.lblE.Text = "Unit"
		Me.lblE.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblFy.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblFy.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFy.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFy.ForeColor = System.Drawing.Color.Black
		Me.lblFy.Location = New System.Drawing.Point(144, 112)
		Me.lblFy.Name = "lblFy"
		Me.lblFy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFy.Size = New System.Drawing.Size(39, 16)
		Me.lblFy.TabIndex = 19
		Me.lblFy.Text = "Unit"
		Me.lblFy.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblTemp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblTemp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTemp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTemp.ForeColor = System.Drawing.Color.Black
		Me.lblTemp.Location = New System.Drawing.Point(144, 80)
		Me.lblTemp.Name = "lblTemp"
		Me.lblTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTemp.Size = New System.Drawing.Size(39, 16)
		Me.lblTemp.TabIndex = 18
		Me.lblTemp.Text = "Unit"
		Me.lblTemp.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label20.ForeColor = System.Drawing.Color.Black
		Me.Label20.Location = New System.Drawing.Point(8, 202)
		Me.Label20.Name = "Label20"
		Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label20.Size = New System.Drawing.Size(129, 19)
		Me.Label20.TabIndex = 13
		Me.Label20.Text = "Mod of Elasticity"
		Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label19.ForeColor = System.Drawing.Color.Black
		Me.Label19.Location = New System.Drawing.Point(8, 80)
		Me.Label19.Name = "Label19"
		Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label19.Size = New System.Drawing.Size(79, 16)
		Me.Label19.TabIndex = 11
		Me.Label19.Text = "Temperature"
		Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label17.ForeColor = System.Drawing.Color.Black
		Me.Label17.Location = New System.Drawing.Point(8, 234)
		Me.Label17.Name = "Label17"
		Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label17.Size = New System.Drawing.Size(129, 19)
		Me.Label17.TabIndex = 10
		Me.Label17.Text = "Coeff of Exp."
		Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.Color.Black
		Me.Label14.Location = New System.Drawing.Point(8, 112)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(96, 16)
		Me.Label14.TabIndex = 12
		Me.Label14.Text = "Yield Stress"
		Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.ForeColor = System.Drawing.Color.Black
		Me.Label11.Location = New System.Drawing.Point(192, 56)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(80, 16)
		Me.Label11.TabIndex = 5
		Me.Label11.Text = "Ambient"
		Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.Color.Black
		Me.Label10.Location = New System.Drawing.Point(288, 56)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(80, 16)
		Me.Label10.TabIndex = 4
		Me.Label10.Text = "Hot"
		Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.Color.Black
		Me.Label9.Location = New System.Drawing.Point(13, 21)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(147, 26)
		Me.Label9.TabIndex = 3
		Me.Label9.Text = "&Material Specification:"
		Me.btnMaterialDatabase.BackColor = System.Drawing.SystemColors.Control
		Me.btnMaterialDatabase.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnMaterialDatabase.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnMaterialDatabase.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnMaterialDatabase.Location = New System.Drawing.Point(12, 302)
		Me.btnMaterialDatabase.Name = "btnMaterialDatabase"
		Me.btnMaterialDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnMaterialDatabase.Size = New System.Drawing.Size(125, 34)
		Me.btnMaterialDatabase.TabIndex = 29
		Me.btnMaterialDatabase.Text = "Material Database"
		Me.btnMaterialDatabase.UseVisualStyleBackColor = False
		Me.txtUTensileCold.AcceptsReturn = True
		Me.txtUTensileCold.BackColor = System.Drawing.Color.White
		Me.txtUTensileCold.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtUTensileCold.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUTensileCold.Enabled = False
		Me.txtUTensileCold.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUTensileCold.ForeColor = System.Drawing.Color.Black
		Me.txtUTensileCold.Location = New System.Drawing.Point(193, 140)
		Me.txtUTensileCold.MaxLength = 0
		Me.txtUTensileCold.Name = "txtUTensileCold"
		Me.txtUTensileCold.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUTensileCold.Size = New System.Drawing.Size(80, 20)
		Me.txtUTensileCold.TabIndex = 31
		Me.txtUTensileCold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtUTensileHot.AcceptsReturn = True
		Me.txtUTensileHot.BackColor = System.Drawing.Color.White
		Me.txtUTensileHot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtUTensileHot.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUTensileHot.Enabled = False
		Me.txtUTensileHot.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUTensileHot.ForeColor = System.Drawing.Color.Black
		Me.txtUTensileHot.Location = New System.Drawing.Point(288, 140)
		Me.txtUTensileHot.MaxLength = 0
		Me.txtUTensileHot.Name = "txtUTensileHot"
		Me.txtUTensileHot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUTensileHot.Size = New System.Drawing.Size(80, 20)
		Me.txtUTensileHot.TabIndex = 30
		Me.txtUTensileHot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.lblTensil.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblTensil.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTensil.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTensil.ForeColor = System.Drawing.Color.Black
		Me.lblTensil.Location = New System.Drawing.Point(145, 140)
		Me.lblTensil.Name = "lblTensil"
		Me.lblTensil.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTensil.Size = New System.Drawing.Size(39, 16)
		Me.lblTensil.TabIndex = 33
		Me.lblTensil.Text = "Unit"
		Me.lblTensil.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.Color.Black
		Me.Label4.Location = New System.Drawing.Point(9, 140)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(130, 16)
		Me.Label4.TabIndex = 32
		Me.Label4.Text = "Ultimate Tensile Stress"
		Me.AcceptButton = Me.OK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CancelButton = Me.Cancel
		Me.ClientSize = New System.Drawing.Size(390, 348)
		Me.ControlBox = False
		Me.Controls.Add(Me.txtUTensileCold)
		Me.Controls.Add(Me.txtUTensileHot)
		Me.Controls.Add(Me.lblTensil)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.btnMaterialDatabase)
		Me.Controls.Add(Me.txtDens)
		Me.Controls.Add(Me.txtAllowHot)
		Me.Controls.Add(Me.txtAllowCold)
		Me.Controls.Add(Me.txtTempHot)
		Me.Controls.Add(Me.txtTempCold)
		Me.Controls.Add(Me.txtEModCold)
		Me.Controls.Add(Me.txtEModHot)
		Me.Controls.Add(Me.txtAlphaCold)
		Me.Controls.Add(Me.txtAlphaHot)
		Me.Controls.Add(Me.txtYieldCold)
		Me.Controls.Add(Me.txtYieldHot)
		Me.Controls.Add(Me.Cancel)
		Me.Controls.Add(Me.OK)
		Me.Controls.Add(Me.cbMaterialSpecification)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.lblDens)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.lblAllow)
		Me.Controls.Add(Me.lblExp)
		Me.Controls.Add(Me.lblE)
		Me.Controls.Add(Me.lblFy)
		Me.Controls.Add(Me.lblTemp)
		Me.Controls.Add(Me.Label20)
		Me.Controls.Add(Me.Label19)
		Me.Controls.Add(Me.Label17)
		Me.Controls.Add(Me.Label14)
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me.Label10)
		Me.Controls.Add(Me.Label9)
		Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.Color.Black
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(25, 62)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmMatLookup"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Material Lookup"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Public WithEvents txtUTensileCold As System.Windows.Forms.TextBox
    Public WithEvents txtUTensileHot As System.Windows.Forms.TextBox
    Public WithEvents lblTensil As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
#End Region 
End Class
