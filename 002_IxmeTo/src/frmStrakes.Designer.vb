<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStrakes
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Std As System.Windows.Forms.Button
	Public WithEvents P As System.Windows.Forms.TextBox
	Public WithEvents W As System.Windows.Forms.TextBox
	Public WithEvents T As System.Windows.Forms.TextBox
	Public WithEvents SO As System.Windows.Forms.TextBox
	Public WithEvents DP As System.Windows.Forms.TextBox
	Public WithEvents btnCancel As System.Windows.Forms.Button
	Public WithEvents btnOk As System.Windows.Forms.Button
	Public WithEvents Shape As System.Windows.Forms.TextBox
	Public WithEvents Bot1 As System.Windows.Forms.TextBox
	Public WithEvents Top1 As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents TopLbl As System.Windows.Forms.Label
	Public WithEvents Punit As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Wunit As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents TUnit As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents SOUnit As System.Windows.Forms.Label
	Public WithEvents DPUnit As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents unit2 As System.Windows.Forms.Label
	Public WithEvents unit1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents BotLbl As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents lblElAdj As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStrakes))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.Std = New System.Windows.Forms.Button()
		Me.P = New System.Windows.Forms.TextBox()
		Me.W = New System.Windows.Forms.TextBox()
		Me.T = New System.Windows.Forms.TextBox()
		Me.SO = New System.Windows.Forms.TextBox()
		Me.DP = New System.Windows.Forms.TextBox()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.btnOk = New System.Windows.Forms.Button()
		Me.Shape = New System.Windows.Forms.TextBox()
		Me.Bot1 = New System.Windows.Forms.TextBox()
		Me.Top1 = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.TopLbl = New System.Windows.Forms.Label()
		Me.Punit = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Wunit = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.TUnit = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.SOUnit = New System.Windows.Forms.Label()
		Me.DPUnit = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.unit2 = New System.Windows.Forms.Label()
		Me.unit1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.BotLbl = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.lblElAdj = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'Std
		'
		Me.Std.BackColor = System.Drawing.SystemColors.Control
		Me.Std.Cursor = System.Windows.Forms.Cursors.Default
		Me.Std.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Std.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Std.Location = New System.Drawing.Point(16, 3)
		Me.Std.Name = "Std"
		Me.Std.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Std.Size = New System.Drawing.Size(440, 35)
		Me.Std.TabIndex = 25
		Me.Std.Text = "Calculate Standard Strake Parameters"
		Me.Std.UseVisualStyleBackColor = False
		'
		'P
		'
		Me.P.AcceptsReturn = True
		Me.P.BackColor = System.Drawing.SystemColors.Window
		Me.P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.P.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.P.Location = New System.Drawing.Point(359, 205)
		Me.P.MaxLength = 0
		Me.P.Name = "P"
		Me.P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.P.Size = New System.Drawing.Size(65, 21)
		Me.P.TabIndex = 16
		'
		'W
		'
		Me.W.AcceptsReturn = True
		Me.W.BackColor = System.Drawing.SystemColors.Window
		Me.W.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.W.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.W.ForeColor = System.Drawing.SystemColors.WindowText
		Me.W.Location = New System.Drawing.Point(359, 229)
		Me.W.MaxLength = 0
		Me.W.Name = "W"
		Me.W.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.W.Size = New System.Drawing.Size(65, 21)
		Me.W.TabIndex = 15
		'
		'T
		'
		Me.T.AcceptsReturn = True
		Me.T.BackColor = System.Drawing.SystemColors.Window
		Me.T.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.T.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.T.ForeColor = System.Drawing.SystemColors.WindowText
		Me.T.Location = New System.Drawing.Point(359, 253)
		Me.T.MaxLength = 0
		Me.T.Name = "T"
		Me.T.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.T.Size = New System.Drawing.Size(65, 21)
		Me.T.TabIndex = 14
		'
		'SO
		'
		Me.SO.AcceptsReturn = True
		Me.SO.BackColor = System.Drawing.SystemColors.Window
		Me.SO.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SO.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SO.Location = New System.Drawing.Point(359, 277)
		Me.SO.MaxLength = 0
		Me.SO.Name = "SO"
		Me.SO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SO.Size = New System.Drawing.Size(65, 21)
		Me.SO.TabIndex = 13
		'
		'DP
		'
		Me.DP.AcceptsReturn = True
		Me.DP.BackColor = System.Drawing.SystemColors.Window
		Me.DP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.DP.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.DP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.DP.Location = New System.Drawing.Point(359, 183)
		Me.DP.MaxLength = 0
		Me.DP.Name = "DP"
		Me.DP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.DP.Size = New System.Drawing.Size(65, 21)
		Me.DP.TabIndex = 9
		Me.DP.Visible = False
		'
		'btnCancel
		'
		Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
		Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCancel.Location = New System.Drawing.Point(374, 429)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnCancel.Size = New System.Drawing.Size(87, 34)
		Me.btnCancel.TabIndex = 8
		Me.btnCancel.Text = "Cancel"
		Me.btnCancel.UseVisualStyleBackColor = False
		'
		'btnOk
		'
		Me.btnOk.BackColor = System.Drawing.SystemColors.Control
		Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnOk.Location = New System.Drawing.Point(255, 429)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnOk.Size = New System.Drawing.Size(87, 34)
		Me.btnOk.TabIndex = 7
		Me.btnOk.Text = "Ok"
		Me.btnOk.UseVisualStyleBackColor = False
		'
		'Shape
		'
		Me.Shape.AcceptsReturn = True
		Me.Shape.BackColor = System.Drawing.SystemColors.Window
		Me.Shape.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Shape.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Shape.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Shape.Location = New System.Drawing.Point(362, 103)
		Me.Shape.MaxLength = 0
		Me.Shape.Name = "Shape"
		Me.Shape.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Shape.Size = New System.Drawing.Size(65, 21)
		Me.Shape.TabIndex = 4
		'
		'Bot1
		'
		Me.Bot1.AcceptsReturn = True
		Me.Bot1.BackColor = System.Drawing.SystemColors.Window
		Me.Bot1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Bot1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Bot1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Bot1.Location = New System.Drawing.Point(362, 72)
		Me.Bot1.MaxLength = 0
		Me.Bot1.Name = "Bot1"
		Me.Bot1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Bot1.Size = New System.Drawing.Size(65, 21)
		Me.Bot1.TabIndex = 2
		'
		'Top1
		'
		Me.Top1.AcceptsReturn = True
		Me.Top1.BackColor = System.Drawing.SystemColors.Window
		Me.Top1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Top1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Top1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Top1.Location = New System.Drawing.Point(362, 43)
		Me.Top1.MaxLength = 0
		Me.Top1.Name = "Top1"
		Me.Top1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Top1.Size = New System.Drawing.Size(65, 21)
		Me.Top1.TabIndex = 1
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Label1.Location = New System.Drawing.Point(13, 306)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(448, 47)
		Me.Label1.TabIndex = 26
		Me.Label1.Text = resources.GetString("Label1.Text")
		'
		'TopLbl
		'
		Me.TopLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.TopLbl.Cursor = System.Windows.Forms.Cursors.Default
		Me.TopLbl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TopLbl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TopLbl.Location = New System.Drawing.Point(10, 205)
		Me.TopLbl.Name = "TopLbl"
		Me.TopLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TopLbl.Size = New System.Drawing.Size(294, 17)
		Me.TopLbl.TabIndex = 24
		Me.TopLbl.Text = "Strake Pitch (1 Complete Wrap...Std = 5*OD)"
		'
		'Punit
		'
		Me.Punit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Punit.Cursor = System.Windows.Forms.Cursors.Default
		Me.Punit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Punit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Punit.Location = New System.Drawing.Point(431, 205)
		Me.Punit.Name = "Punit"
		Me.Punit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Punit.Size = New System.Drawing.Size(30, 17)
		Me.Punit.TabIndex = 23
		Me.Punit.Text = "Top Elevation"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(10, 229)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(294, 24)
		Me.Label5.TabIndex = 22
		Me.Label5.Text = "Strake Width (Std = 0.1 * OD)"
		'
		'Wunit
		'
		Me.Wunit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Wunit.Cursor = System.Windows.Forms.Cursors.Default
		Me.Wunit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Wunit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Wunit.Location = New System.Drawing.Point(431, 229)
		Me.Wunit.Name = "Wunit"
		Me.Wunit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Wunit.Size = New System.Drawing.Size(32, 21)
		Me.Wunit.TabIndex = 21
		Me.Wunit.Text = "Top Elevation"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(10, 253)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(308, 21)
		Me.Label6.TabIndex = 20
		Me.Label6.Text = "Strake Thickness (Std = 0.109 in or 3 mm)"
		'
		'TUnit
		'
		Me.TUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.TUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.TUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TUnit.Location = New System.Drawing.Point(431, 253)
		Me.TUnit.Name = "TUnit"
		Me.TUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TUnit.Size = New System.Drawing.Size(32, 21)
		Me.TUnit.TabIndex = 19
		Me.TUnit.Text = "Top Elevation"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(10, 277)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(343, 17)
		Me.Label7.TabIndex = 18
		Me.Label7.Text = "Strake Stand-off from OD (Std = 0)"
		'
		'SOUnit
		'
		Me.SOUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.SOUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.SOUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SOUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SOUnit.Location = New System.Drawing.Point(431, 277)
		Me.SOUnit.Name = "SOUnit"
		Me.SOUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SOUnit.Size = New System.Drawing.Size(32, 17)
		Me.SOUnit.TabIndex = 17
		Me.SOUnit.Text = "Top Elevation"
		'
		'DPUnit
		'
		Me.DPUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.DPUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.DPUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.DPUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DPUnit.Location = New System.Drawing.Point(431, 183)
		Me.DPUnit.Name = "DPUnit"
		Me.DPUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.DPUnit.Size = New System.Drawing.Size(27, 17)
		Me.DPUnit.TabIndex = 12
		Me.DPUnit.Text = "Top Elevation"
		Me.DPUnit.Visible = False
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(13, 51)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(329, 18)
		Me.Label4.TabIndex = 11
		Me.Label4.Text = "Top Elevation (Std= Top of stack)"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(13, 183)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(193, 17)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = "Insulation or Rainshield Thk"
		Me.Label3.Visible = False
		'
		'unit2
		'
		Me.unit2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.unit2.Cursor = System.Windows.Forms.Cursors.Default
		Me.unit2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.unit2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.unit2.Location = New System.Drawing.Point(434, 76)
		Me.unit2.Name = "unit2"
		Me.unit2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.unit2.Size = New System.Drawing.Size(27, 17)
		Me.unit2.TabIndex = 6
		Me.unit2.Text = "Top Elevation"
		'
		'unit1
		'
		Me.unit1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.unit1.Cursor = System.Windows.Forms.Cursors.Default
		Me.unit1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.unit1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.unit1.Location = New System.Drawing.Point(434, 47)
		Me.unit1.Name = "unit1"
		Me.unit1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.unit1.Size = New System.Drawing.Size(27, 17)
		Me.unit1.TabIndex = 5
		Me.unit1.Text = "Top Elevation"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(13, 99)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(264, 18)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Shape Factor* (Std= 1.4)"
		'
		'BotLbl
		'
		Me.BotLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.BotLbl.Cursor = System.Windows.Forms.Cursors.Default
		Me.BotLbl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BotLbl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BotLbl.Location = New System.Drawing.Point(13, 75)
		Me.BotLbl.Name = "BotLbl"
		Me.BotLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BotLbl.Size = New System.Drawing.Size(329, 17)
		Me.BotLbl.TabIndex = 0
		Me.BotLbl.Text = "Bottom Elevation  (Std= 2/3*StackHt)"
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Label8.Location = New System.Drawing.Point(13, 132)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(450, 49)
		Me.Label8.TabIndex = 27
		Me.Label8.Text = resources.GetString("Label8.Text")
		'
		'lblElAdj
		'
		Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
		Me.lblElAdj.Location = New System.Drawing.Point(13, 359)
		Me.lblElAdj.Name = "lblElAdj"
		Me.lblElAdj.Size = New System.Drawing.Size(450, 57)
		Me.lblElAdj.TabIndex = 32
		Me.lblElAdj.Text = "Label2"
		'
		'frmStrakes
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.Silver
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(475, 469)
		Me.ControlBox = False
		Me.Controls.Add(Me.lblElAdj)
		Me.Controls.Add(Me.Label8)
		Me.Controls.Add(Me.Std)
		Me.Controls.Add(Me.P)
		Me.Controls.Add(Me.W)
		Me.Controls.Add(Me.T)
		Me.Controls.Add(Me.SO)
		Me.Controls.Add(Me.DP)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOk)
		Me.Controls.Add(Me.Shape)
		Me.Controls.Add(Me.Bot1)
		Me.Controls.Add(Me.Top1)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.TopLbl)
		Me.Controls.Add(Me.Punit)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Wunit)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.TUnit)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.SOUnit)
		Me.Controls.Add(Me.DPUnit)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.unit2)
		Me.Controls.Add(Me.unit1)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.BotLbl)
		Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmStrakes"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Helical Strakes"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
