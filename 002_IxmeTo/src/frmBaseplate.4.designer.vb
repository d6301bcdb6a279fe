Partial Class frmBaseplate
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		Dim resources As System.ComponentModel.ComponentResourceManager
		resources = New System.ComponentModel.ComponentResourceManager(GetType(frmBaseplate))
        Panel2.Controls.Add(GroupBox36)
		Panel2.Controls.Add(Pic1Chair)
		Panel2.Location = New System.Drawing.Point(3, 3)
		Panel2.Name = "Panel2"
		Panel2.Size = New System.Drawing.Size(770, 426)
		Panel2.TabIndex = 1
		GroupBox34.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		GroupBox34.Controls.Add(txtTgSTP)
		GroupBox34.Controls.Add(txtWgSTP)
		GroupBox34.Controls.Add(txtHgSTP)
		GroupBox34.Controls.Add(lblUnitTgSTP)
		GroupBox34.Controls.Add(Label227)
		GroupBox34.Controls.Add(lblUnitWgSTP)
		GroupBox34.Controls.Add(Label229)
		GroupBox34.Controls.Add(lblUnitHgSTP)
		GroupBox34.Controls.Add(Label231)
		GroupBox34.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		GroupBox34.ForeColor = System.Drawing.SystemColors.ControlText
		GroupBox34.Location = New System.Drawing.Point(3, 3)
		GroupBox34.Name = "GroupBox34"
		GroupBox34.RightToLeft = System.Windows.Forms.RightToLeft.No
		GroupBox34.Size = New System.Drawing.Size(414, 94)
		GroupBox34.TabIndex = 141
		GroupBox34.TabStop = False
		GroupBox34.Text = "Gusset Information:"
		txtTgSTP.AcceptsReturn = True
		txtTgSTP.BackColor = System.Drawing.SystemColors.Window
		txtTgSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtTgSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtTgSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtTgSTP.Location = New System.Drawing.Point(272, 42)
		txtTgSTP.MaxLength = 0
		txtTgSTP.Name = "txtTgSTP"
		txtTgSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtTgSTP.Size = New System.Drawing.Size(65, 20)
		txtTgSTP.TabIndex = 4
		txtWgSTP.AcceptsReturn = True
		txtWgSTP.BackColor = System.Drawing.SystemColors.Window
		txtWgSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtWgSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtWgSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtWgSTP.Location = New System.Drawing.Point(272, 66)
		txtWgSTP.MaxLength = 0
		txtWgSTP.Name = "txtWgSTP"
		txtWgSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtWgSTP.Size = New System.Drawing.Size(65, 20)
		txtWgSTP.TabIndex = 5
		txtHgSTP.AcceptsReturn = True
		txtHgSTP.BackColor = System.Drawing.SystemColors.Window
		txtHgSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtHgSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtHgSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtHgSTP.Location = New System.Drawing.Point(272, 18)
		txtHgSTP.MaxLength = 0
		txtHgSTP.Name = "txtHgSTP"
		txtHgSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtHgSTP.Size = New System.Drawing.Size(65, 20)
		txtHgSTP.TabIndex = 3
		lblUnitTgSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitTgSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitTgSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitTgSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitTgSTP.Location = New System.Drawing.Point(344, 42)
		lblUnitTgSTP.Name = "lblUnitTgSTP"
		lblUnitTgSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitTgSTP.Size = New System.Drawing.Size(47, 20)
		lblUnitTgSTP.TabIndex = 74
		Label227.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label227.Cursor = System.Windows.Forms.Cursors.Default
		Label227.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label227.ForeColor = System.Drawing.SystemColors.ControlText
		Label227.Location = New System.Drawing.Point(16, 45)
		Label227.Name = "Label227"
		Label227.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label227.Size = New System.Drawing.Size(169, 17)
		Label227.TabIndex = 72
		Label227.Text = "tg: Thickness of Gusset"
		lblUnitWgSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitWgSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitWgSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitWgSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitWgSTP.Location = New System.Drawing.Point(344, 66)
		lblUnitWgSTP.Name = "lblUnitWgSTP"
		lblUnitWgSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitWgSTP.Size = New System.Drawing.Size(47, 20)
		lblUnitWgSTP.TabIndex = 71
		Label229.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label229.Cursor = System.Windows.Forms.Cursors.Default
		Label229.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label229.ForeColor = System.Drawing.SystemColors.ControlText
		Label229.Location = New System.Drawing.Point(16, 69)
		Label229.Name = "Label229"
		Label229.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label229.Size = New System.Drawing.Size(225, 17)
		Label229.TabIndex = 69
		Label229.Text = "wg: Width of Gusset"
		lblUnitHgSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitHgSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitHgSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitHgSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitHgSTP.Location = New System.Drawing.Point(344, 18)
		lblUnitHgSTP.Name = "lblUnitHgSTP"
		lblUnitHgSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitHgSTP.Size = New System.Drawing.Size(47, 20)
		lblUnitHgSTP.TabIndex = 66
		Label231.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label231.Cursor = System.Windows.Forms.Cursors.Default
		Label231.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label231.ForeColor = System.Drawing.SystemColors.ControlText
		Label231.Location = New System.Drawing.Point(16, 21)
		Label231.Name = "Label231"
		Label231.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label231.Size = New System.Drawing.Size(169, 17)
		Label231.TabIndex = 64
		Label231.Text = "hg: Height of Gusset"
		GroupBox36.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		GroupBox36.Controls.Add(txtPwSTP)
		GroupBox36.Controls.Add(txtPlSTP)
		GroupBox36.Controls.Add(txtPdhSTP)
		GroupBox36.Controls.Add(txtPtSTP)
		GroupBox36.Controls.Add(Label232)
		GroupBox36.Controls.Add(lblUnitPwSTP)
		GroupBox36.Controls.Add(Label234)
		GroupBox36.Controls.Add(lblUnitPlSTP)
		GroupBox36.Controls.Add(Label236)
		GroupBox36.Controls.Add(lblUnitPdhSTP)
		GroupBox36.Controls.Add(Label238)
		GroupBox36.Controls.Add(lblUnitPtSTP)
		GroupBox36.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		GroupBox36.ForeColor = System.Drawing.SystemColors.ControlText
		GroupBox36.Location = New System.Drawing.Point(3, 303)
		GroupBox36.Name = "GroupBox36"
		GroupBox36.RightToLeft = System.Windows.Forms.RightToLeft.No
		GroupBox36.Size = New System.Drawing.Size(414, 115)
		GroupBox36.TabIndex = 143
		GroupBox36.TabStop = False
		GroupBox36.Text = "Plate Washer"
		txtPwSTP.AcceptsReturn = True
		txtPwSTP.BackColor = System.Drawing.SystemColors.Window
		txtPwSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtPwSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtPwSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtPwSTP.Location = New System.Drawing.Point(269, 16)
		txtPwSTP.MaxLength = 0
		txtPwSTP.Name = "txtPwSTP"
		txtPwSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtPwSTP.Size = New System.Drawing.Size(65, 20)
		txtPwSTP.TabIndex = 0
		txtPlSTP.AcceptsReturn = True
		txtPlSTP.BackColor = System.Drawing.SystemColors.Window
		txtPlSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtPlSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtPlSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtPlSTP.Location = New System.Drawing.Point(269, 40)
		txtPlSTP.MaxLength = 0
		txtPlSTP.Name = "txtPlSTP"
		txtPlSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtPlSTP.Size = New System.Drawing.Size(65, 20)
		txtPlSTP.TabIndex = 1
		txtPdhSTP.AcceptsReturn = True
		txtPdhSTP.BackColor = System.Drawing.SystemColors.Window
		txtPdhSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtPdhSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtPdhSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtPdhSTP.Location = New System.Drawing.Point(269, 64)
		txtPdhSTP.MaxLength = 0
		txtPdhSTP.Name = "txtPdhSTP"
		txtPdhSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtPdhSTP.Size = New System.Drawing.Size(65, 20)
		txtPdhSTP.TabIndex = 2
		txtPtSTP.AcceptsReturn = True
		txtPtSTP.BackColor = System.Drawing.SystemColors.Window
		txtPtSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtPtSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtPtSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtPtSTP.Location = New System.Drawing.Point(269, 88)
		txtPtSTP.MaxLength = 0
		txtPtSTP.Name = "txtPtSTP"
		txtPtSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtPtSTP.Size = New System.Drawing.Size(65, 20)
		txtPtSTP.TabIndex = 3
		Label232.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label232.Cursor = System.Windows.Forms.Cursors.Default
		Label232.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label232.ForeColor = System.Drawing.SystemColors.ControlText
		Label232.Location = New System.Drawing.Point(16, 16)
		Label232.Name = "Label232"
		Label232.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label232.Size = New System.Drawing.Size(201, 17)
		Label232.TabIndex = 102
		Label232.Text = "Pw: Plt Washer Width (Perpend to Shell)"
		lblUnitPwSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitPwSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitPwSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitPwSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitPwSTP.Location = New System.Drawing.Point(341, 16)
		lblUnitPwSTP.Name = "lblUnitPwSTP"
		lblUnitPwSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitPwSTP.Size = New System.Drawing.Size(51, 24)
		lblUnitPwSTP.TabIndex = 101
		Label234.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label234.Cursor = System.Windows.Forms.Cursors.Default
		Label234.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label234.ForeColor = System.Drawing.SystemColors.ControlText
		Label234.Location = New System.Drawing.Point(16, 40)
		Label234.Name = "Label234"
		Label234.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label234.Size = New System.Drawing.Size(193, 17)
		Label234.TabIndex = 100
		Label234.Text = "Pl: Plt Washer Length (Parallel to Shell)"
		lblUnitPlSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitPlSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitPlSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitPlSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitPlSTP.Location = New System.Drawing.Point(341, 40)
		lblUnitPlSTP.Name = "lblUnitPlSTP"
		lblUnitPlSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitPlSTP.Size = New System.Drawing.Size(51, 19)
		lblUnitPlSTP.TabIndex = 99
		Label236.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label236.Cursor = System.Windows.Forms.Cursors.Default
		Label236.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label236.ForeColor = System.Drawing.SystemColors.ControlText
		Label236.Location = New System.Drawing.Point(16, 64)
		Label236.Name = "Label236"
		Label236.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label236.Size = New System.Drawing.Size(169, 17)
		Label236.TabIndex = 98
		Label236.Text = "Pdh: Plate Washer Bolt Hole"
		lblUnitPdhSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitPdhSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitPdhSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitPdhSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitPdhSTP.Location = New System.Drawing.Point(341, 64)
		lblUnitPdhSTP.Name = "lblUnitPdhSTP"
		lblUnitPdhSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitPdhSTP.Size = New System.Drawing.Size(51, 19)
		lblUnitPdhSTP.TabIndex = 97
		Label238.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label238.Cursor = System.Windows.Forms.Cursors.Default
		Label238.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label238.ForeColor = System.Drawing.SystemColors.ControlText
		Label238.Location = New System.Drawing.Point(16, 88)
		Label238.Name = "Label238"
		Label238.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label238.Size = New System.Drawing.Size(169, 17)
		Label238.TabIndex = 96
		Label238.Text = "Pt: Plate Washer Thickness"
		lblUnitPtSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitPtSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitPtSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitPtSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitPtSTP.Location = New System.Drawing.Point(341, 88)
		lblUnitPtSTP.Name = "lblUnitPtSTP"
		lblUnitPtSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitPtSTP.Size = New System.Drawing.Size(51, 24)
		lblUnitPtSTP.TabIndex = 95
		Pic1Chair.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Pic1Chair.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Pic1Chair.BackgroundImage = CType(resources.GetObject("Pic1Chair.BackgroundImage"), System.Drawing.Image)
		Pic1Chair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Pic1Chair.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Pic1Chair.Cursor = System.Windows.Forms.Cursors.Default
		Pic1Chair.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Pic1Chair.ForeColor = System.Drawing.SystemColors.ControlText
		Pic1Chair.Location = New System.Drawing.Point(423, 5)
		Pic1Chair.Name = "Pic1Chair"
		Pic1Chair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Pic1Chair.Size = New System.Drawing.Size(248, 212)
		Pic1Chair.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Pic1Chair.TabIndex = 144
		Pic1Chair.TabStop = False
		cmdStd.BackColor = System.Drawing.SystemColors.Control
		cmdStd.Cursor = System.Windows.Forms.Cursors.Default
		cmdStd.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cmdStd.ForeColor = System.Drawing.SystemColors.ControlText
		cmdStd.Location = New System.Drawing.Point(493, 9)
		cmdStd.Name = "cmdStd"
		cmdStd.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdStd.Size = New System.Drawing.Size(79, 31)
		cmdStd.TabIndex = 100
		cmdStd.Text = "Standard"
		cmdStd.UseVisualStyleBackColor = False
		btnPrint.BackColor = System.Drawing.SystemColors.Control
		btnPrint.Cursor = System.Windows.Forms.Cursors.Default
		btnPrint.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		btnPrint.ForeColor = System.Drawing.SystemColors.ControlText
		btnPrint.Location = New System.Drawing.Point(406, 9)
		btnPrint.Name = "btnPrint"
		btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		btnPrint.Size = New System.Drawing.Size(79, 31)
		btnPrint.TabIndex = 101
		btnPrint.Text = "Print Form"
		btnPrint.UseVisualStyleBackColor = False
		Drawings.BackColor = System.Drawing.SystemColors.Control
		Drawings.Cursor = System.Windows.Forms.Cursors.Default
		Drawings.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Drawings.ForeColor = System.Drawing.SystemColors.ControlText
		Drawings.Location = New System.Drawing.Point(314, 8)
		Drawings.Name = "Drawings"
		Drawings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Drawings.Size = New System.Drawing.Size(86, 31)
		Drawings.TabIndex = 102
		Drawings.Text = "Drawing"
		Drawings.UseVisualStyleBackColor = False
		Drawings.Visible = False
		btnCancel.BackColor = System.Drawing.SystemColors.Control
		btnCancel.Cursor = System.Windows.Forms.Cursors.Default
		btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		btnCancel.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
		btnCancel.Location = New System.Drawing.Point(667, 9)
		btnCancel.Name = "btnCancel"
		btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		btnCancel.Size = New System.Drawing.Size(79, 31)
		btnCancel.TabIndex = 103
		btnCancel.Text = "Cancel"
		btnCancel.UseVisualStyleBackColor = False
		cmbBaseplateTypes.BackColor = System.Drawing.SystemColors.Window
		cmbBaseplateTypes.Cursor = System.Windows.Forms.Cursors.Default
		cmbBaseplateTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		cmbBaseplateTypes.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cmbBaseplateTypes.ForeColor = System.Drawing.SystemColors.WindowText
		cmbBaseplateTypes.Location = New System.Drawing.Point(96, 12)
		cmbBaseplateTypes.Name = "cmbBaseplateTypes"
		cmbBaseplateTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmbBaseplateTypes.Size = New System.Drawing.Size(212, 22)
		cmbBaseplateTypes.TabIndex = 1
		lblBaseplateTypes.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblBaseplateTypes.Cursor = System.Windows.Forms.Cursors.Default
		lblBaseplateTypes.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblBaseplateTypes.ForeColor = System.Drawing.SystemColors.ControlText
		lblBaseplateTypes.Location = New System.Drawing.Point(4, 15)
		lblBaseplateTypes.Name = "lblBaseplateTypes"
		lblBaseplateTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblBaseplateTypes.Size = New System.Drawing.Size(86, 19)
		lblBaseplateTypes.TabIndex = 45
		lblBaseplateTypes.Text = "Baseplate Type"
		btnOk.BackColor = System.Drawing.SystemColors.Control
		btnOk.Cursor = System.Windows.Forms.Cursors.Default
		btnOk.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		btnOk.ForeColor = System.Drawing.SystemColors.ControlText
		btnOk.Location = New System.Drawing.Point(580, 9)
		btnOk.Name = "btnOk"
		btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		btnOk.Size = New System.Drawing.Size(79, 31)
		btnOk.TabIndex = 104
		btnOk.Text = "Ok"
		btnOk.UseVisualStyleBackColor = False
		PrintForm1.DocumentName = "document"
		PrintForm1.Form = Me
		PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
		PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
		PrintForm1.PrintFileName = Nothing
		lblUnitDiSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitDiSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitDiSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitDiSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitDiSTP.Location = New System.Drawing.Point(341, 78)
		lblUnitDiSTP.Name = "lblUnitDiSTP"
		lblUnitDiSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitDiSTP.Size = New System.Drawing.Size(49, 22)
		lblUnitDiSTP.TabIndex = 50
		Label216.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label216.Cursor = System.Windows.Forms.Cursors.Default
		Label216.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label216.ForeColor = System.Drawing.SystemColors.ControlText
		Label216.Location = New System.Drawing.Point(13, 74)
		Label216.Name = "Label216"
		Label216.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label216.Size = New System.Drawing.Size(241, 26)
		Label216.TabIndex = 51
		Label216.Text = "Di:  Inside Diameter of Baseplate"
		lblUnitDbcSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitDbcSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitDbcSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitDbcSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitDbcSTP.Location = New System.Drawing.Point(341, 54)
		lblUnitDbcSTP.Name = "lblUnitDbcSTP"
		lblUnitDbcSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitDbcSTP.Size = New System.Drawing.Size(41, 22)
		lblUnitDbcSTP.TabIndex = 52
		Label214.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label214.Cursor = System.Windows.Forms.Cursors.Default
		Label214.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label214.ForeColor = System.Drawing.SystemColors.ControlText
		Label214.Location = New System.Drawing.Point(13, 50)
		Label214.Name = "Label214"
		Label214.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label214.Size = New System.Drawing.Size(241, 24)
		Label214.TabIndex = 53
		Label214.Text = "Dbc:  Bolt Circle Diameter"
		lblUnitDoSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitDoSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitDoSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitDoSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitDoSTP.Location = New System.Drawing.Point(341, 28)
		lblUnitDoSTP.Name = "lblUnitDoSTP"
		lblUnitDoSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitDoSTP.Size = New System.Drawing.Size(49, 15)
		lblUnitDoSTP.TabIndex = 54
		Label212.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label212.Cursor = System.Windows.Forms.Cursors.Default
		Label212.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label212.ForeColor = System.Drawing.SystemColors.ControlText
		Label212.Location = New System.Drawing.Point(13, 26)
		Label212.Name = "Label212"
		Label212.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label212.Size = New System.Drawing.Size(250, 17)
		Label212.TabIndex = 55
		Label212.Text = "Do:  Outer Diameter of Baseplate"
		lblUnitTbSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitTbSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitTbSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitTbSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitTbSTP.Location = New System.Drawing.Point(341, 100)
		lblUnitTbSTP.Name = "lblUnitTbSTP"
		lblUnitTbSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitTbSTP.Size = New System.Drawing.Size(49, 17)
		lblUnitTbSTP.TabIndex = 76
		Label210.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label210.Cursor = System.Windows.Forms.Cursors.Default
		Label210.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label210.ForeColor = System.Drawing.SystemColors.ControlText
		Label210.Location = New System.Drawing.Point(13, 100)
		Label210.Name = "Label210"
		Label210.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label210.Size = New System.Drawing.Size(225, 17)
		Label210.TabIndex = 77
		Label210.Text = "Tb: Thickness of Bottom Plate"
		lblUnitTtSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitTtSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitTtSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitTtSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitTtSTP.Location = New System.Drawing.Point(341, 124)
		lblUnitTtSTP.Name = "lblUnitTtSTP"
		lblUnitTtSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitTtSTP.Size = New System.Drawing.Size(49, 17)
		lblUnitTtSTP.TabIndex = 79
		Label208.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label208.Cursor = System.Windows.Forms.Cursors.Default
		Label208.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label208.ForeColor = System.Drawing.SystemColors.ControlText
		Label208.Location = New System.Drawing.Point(13, 124)
		Label208.Name = "Label208"
		Label208.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label208.Size = New System.Drawing.Size(225, 17)
		Label208.TabIndex = 80
		Label208.Text = "Tt: Thickness of Top Plate"
		lblUnitAtSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitAtSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitAtSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitAtSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitAtSTP.Location = New System.Drawing.Point(341, 146)
		lblUnitAtSTP.Name = "lblUnitAtSTP"
		lblUnitAtSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitAtSTP.Size = New System.Drawing.Size(41, 17)
		lblUnitAtSTP.TabIndex = 86
		Label206.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label206.Cursor = System.Windows.Forms.Cursors.Default
		Label206.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label206.ForeColor = System.Drawing.SystemColors.ControlText
		Label206.Location = New System.Drawing.Point(13, 146)
		Label206.Name = "Label206"
		Label206.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label206.Size = New System.Drawing.Size(210, 17)
		Label206.TabIndex = 87
		Label206.Text = "At: Segmented Top Plate"
		txtDiSTP.AcceptsReturn = True
		txtDiSTP.BackColor = System.Drawing.SystemColors.Window
		txtDiSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtDiSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtDiSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtDiSTP.Location = New System.Drawing.Point(269, 74)
		txtDiSTP.MaxLength = 0
		txtDiSTP.Name = "txtDiSTP"
		txtDiSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtDiSTP.Size = New System.Drawing.Size(65, 20)
		txtDiSTP.TabIndex = 2
		txtDbcSTP.AcceptsReturn = True
		txtDbcSTP.BackColor = System.Drawing.SystemColors.Window
		txtDbcSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtDbcSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtDbcSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtDbcSTP.Location = New System.Drawing.Point(269, 50)
		txtDbcSTP.MaxLength = 0
		txtDbcSTP.Name = "txtDbcSTP"
		txtDbcSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtDbcSTP.Size = New System.Drawing.Size(65, 20)
		txtDbcSTP.TabIndex = 1
		txtDoSTP.AcceptsReturn = True
		txtDoSTP.BackColor = System.Drawing.SystemColors.Window
		txtDoSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtDoSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtDoSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtDoSTP.Location = New System.Drawing.Point(269, 26)
		txtDoSTP.MaxLength = 0
		txtDoSTP.Name = "txtDoSTP"
		txtDoSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtDoSTP.Size = New System.Drawing.Size(65, 20)
		txtDoSTP.TabIndex = 0
		txtTbSTP.AcceptsReturn = True
		txtTbSTP.BackColor = System.Drawing.SystemColors.Window
		txtTbSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtTbSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtTbSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtTbSTP.Location = New System.Drawing.Point(269, 98)
		txtTbSTP.MaxLength = 0
		txtTbSTP.Name = "txtTbSTP"
		txtTbSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtTbSTP.Size = New System.Drawing.Size(65, 20)
		txtTbSTP.TabIndex = 3
		txtTtSTP.AcceptsReturn = True
		txtTtSTP.BackColor = System.Drawing.SystemColors.Window
		txtTtSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtTtSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtTtSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtTtSTP.Location = New System.Drawing.Point(269, 122)
		txtTtSTP.MaxLength = 0
		txtTtSTP.Name = "txtTtSTP"
		txtTtSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtTtSTP.Size = New System.Drawing.Size(65, 20)
		txtTtSTP.TabIndex = 4
		txtAtSTP.AcceptsReturn = True
		txtAtSTP.BackColor = System.Drawing.SystemColors.Window
		txtAtSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtAtSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtAtSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtAtSTP.Location = New System.Drawing.Point(269, 146)
		txtAtSTP.MaxLength = 0
		txtAtSTP.Name = "txtAtSTP"
		txtAtSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtAtSTP.Size = New System.Drawing.Size(65, 20)
		txtAtSTP.TabIndex = 5
		Label205.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Label205.Cursor = System.Windows.Forms.Cursors.Default
		Label205.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label205.ForeColor = System.Drawing.SystemColors.ControlText
		Label205.Location = New System.Drawing.Point(13, 174)
		Label205.Name = "Label205"
		Label205.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label205.Size = New System.Drawing.Size(225, 17)
		Label205.TabIndex = 108
		Label205.Text = "Fw: Fillet Welds"
		lblUnitFwSTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		lblUnitFwSTP.Cursor = System.Windows.Forms.Cursors.Default
		lblUnitFwSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		lblUnitFwSTP.ForeColor = System.Drawing.SystemColors.ControlText
		lblUnitFwSTP.Location = New System.Drawing.Point(341, 171)
		lblUnitFwSTP.Name = "lblUnitFwSTP"
		lblUnitFwSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblUnitFwSTP.Size = New System.Drawing.Size(47, 20)
		lblUnitFwSTP.TabIndex = 110
		txtFwSTP.AcceptsReturn = True
		txtFwSTP.BackColor = System.Drawing.SystemColors.Window
		txtFwSTP.Cursor = System.Windows.Forms.Cursors.IBeam
		txtFwSTP.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		txtFwSTP.ForeColor = System.Drawing.SystemColors.WindowText
		txtFwSTP.Location = New System.Drawing.Point(269, 171)
		txtFwSTP.MaxLength = 0
		txtFwSTP.Name = "txtFwSTP"
		txtFwSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		txtFwSTP.Size = New System.Drawing.Size(65, 20)
		txtFwSTP.TabIndex = 6
		GroupBox32.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		GroupBox32.Controls.Add(txtFwSTP)
		GroupBox32.Controls.Add(lblUnitFwSTP)
		GroupBox32.Controls.Add(Label205)
		GroupBox32.Controls.Add(txtAtSTP)
		GroupBox32.Controls.Add(txtTtSTP)
		GroupBox32.Controls.Add(txtTbSTP)
		GroupBox32.Controls.Add(txtDoSTP)
		GroupBox32.Controls.Add(txtDbcSTP)
		GroupBox32.Controls.Add(txtDiSTP)
		GroupBox32.Controls.Add(Label206)
		GroupBox32.Controls.Add(lblUnitAtSTP)
		GroupBox32.Controls.Add(Label208)
		GroupBox32.Controls.Add(lblUnitTtSTP)
		GroupBox32.Controls.Add(Label210)
		GroupBox32.Controls.Add(lblUnitTbSTP)
		GroupBox32.Controls.Add(Label212)
		GroupBox32.Controls.Add(lblUnitDoSTP)
		GroupBox32.Controls.Add(Label214)
		GroupBox32.Controls.Add(lblUnitDbcSTP)
		GroupBox32.Controls.Add(Label216)
		GroupBox32.Controls.Add(lblUnitDiSTP)
		GroupBox32.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		GroupBox32.ForeColor = System.Drawing.SystemColors.ControlText
		GroupBox32.Location = New System.Drawing.Point(3, 99)
		GroupBox32.Name = "GroupBox32"
		GroupBox32.RightToLeft = System.Windows.Forms.RightToLeft.No
		GroupBox32.Size = New System.Drawing.Size(414, 199)
		GroupBox32.TabIndex = 142
		GroupBox32.TabStop = False
		GroupBox32.Text = "Baseplate Dimensions:"
		Pic2ChairSeg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Pic2ChairSeg.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Pic2ChairSeg.BackgroundImage = CType(resources.GetObject("Pic2ChairSeg.BackgroundImage"), System.Drawing.Image)
		Pic2ChairSeg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Pic2ChairSeg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Pic2ChairSeg.Cursor = System.Windows.Forms.Cursors.Default
		Pic2ChairSeg.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Pic2ChairSeg.ForeColor = System.Drawing.SystemColors.ControlText
		Pic2ChairSeg.Location = New System.Drawing.Point(423, 223)
		Pic2ChairSeg.Name = "Pic2ChairSeg"
		Pic2ChairSeg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Pic2ChairSeg.Size = New System.Drawing.Size(248, 195)
		Pic2ChairSeg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Pic2ChairSeg.TabIndex = 153
		Pic2ChairSeg.TabStop = False
		Pic2No.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Pic2No.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Pic2No.BackgroundImage = CType(resources.GetObject("Pic2No.BackgroundImage"), System.Drawing.Image)
		Pic2No.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Pic2No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Pic2No.Cursor = System.Windows.Forms.Cursors.Default
		Pic2No.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Pic2No.ForeColor = System.Drawing.SystemColors.ControlText
		Pic2No.Location = New System.Drawing.Point(425, 205)
		Pic2No.Name = "Pic2No"
		Pic2No.RightToLeft = System.Windows.Forms.RightToLeft.No
		Pic2No.Size = New System.Drawing.Size(245, 207)
		Pic2No.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Pic2No.TabIndex = 110
		Pic2No.TabStop = False
		Pic1No.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Pic1No.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Pic1No.BackgroundImage = CType(resources.GetObject("Pic1No.BackgroundImage"), System.Drawing.Image)
		Pic1No.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Pic1No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Pic1No.Cursor = System.Windows.Forms.Cursors.Default
		Pic1No.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Pic1No.ForeColor = System.Drawing.SystemColors.ControlText
		Pic1No.Location = New System.Drawing.Point(425, 7)
		Pic1No.Name = "Pic1No"
		Pic1No.RightToLeft = System.Windows.Forms.RightToLeft.No
		Pic1No.Size = New System.Drawing.Size(245, 195)
		Pic1No.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Pic1No.TabIndex = 121
		Pic1No.TabStop = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoScroll = True
		Me.BackColor = System.Drawing.Color.Silver
		Me.ClientSize = New System.Drawing.Size(784, 519)
		Me.ControlBox = False
		Me.Controls.Add(btnOk)
		Me.Controls.Add(lblBaseplateTypes)
		Me.Controls.Add(cmbBaseplateTypes)
		Me.Controls.Add(btnCancel)
		Me.Controls.Add(cmdStd)
		Me.Controls.Add(btnPrint)
		Me.Controls.Add(Drawings)
		Me.Controls.Add(tcBaseplateType)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(800, 350)
		Me.Name = "frmBaseplate"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Baseplate"
		tcBaseplateType.ResumeLayout(False)
		tpGeneral.ResumeLayout(False)
		Panel1.ResumeLayout(False)
		GroupBox4.ResumeLayout(False)
		Frame3.ResumeLayout(False)
		Frame3.PerformLayout()
		Frame2.ResumeLayout(False)
		Frame2.PerformLayout()
		Frame1.ResumeLayout(False)
		Frame1.PerformLayout()
		tpNone.ResumeLayout(False)
		Panel6.ResumeLayout(False)
		Frame4.ResumeLayout(False)
		Frame4.PerformLayout()
		frmGus.ResumeLayout(False)
		frmGus.PerformLayout()
		tpSinglePlateNoGussets.ResumeLayout(False)
		Panel5.ResumeLayout(False)
		GroupBox8.ResumeLayout(False)
		GroupBox8.PerformLayout()
		GroupBox12.ResumeLayout(False)
		GroupBox12.PerformLayout()
		tpSinglePlateWithGussets.ResumeLayout(False)
		Panel4.ResumeLayout(False)
		CType(Pic2Gus1, System.ComponentModel.ISupportInitialize).EndInit()
		GroupBox16.ResumeLayout(False)
		GroupBox16.PerformLayout()
		GroupBox18.ResumeLayout(False)
		GroupBox18.PerformLayout()
		GroupBox20.ResumeLayout(False)
		GroupBox20.PerformLayout()
		CType(Pic2Gus2, System.ComponentModel.ISupportInitialize).EndInit()
		tpAnchorBoltChairContinuousTopPlate.ResumeLayout(False)
		Panel3.ResumeLayout(False)
		CType(Pic2Chair1, System.ComponentModel.ISupportInitialize).EndInit()
		GroupBox24.ResumeLayout(False)
		GroupBox24.PerformLayout()
		GroupBox26.ResumeLayout(False)
		GroupBox26.PerformLayout()
		CType(Pic2Chair2, System.ComponentModel.ISupportInitialize).EndInit()
		GroupBox28.ResumeLayout(False)
		GroupBox28.PerformLayout()
		tpAnchorBoltChairSegmentedTopPlate.ResumeLayout(False)
		Panel2.ResumeLayout(False)
		GroupBox34.ResumeLayout(False)
		GroupBox34.PerformLayout()
		GroupBox36.ResumeLayout(False)
		GroupBox36.PerformLayout()
		CType(Pic1Chair, System.ComponentModel.ISupportInitialize).EndInit()
		GroupBox32.ResumeLayout(False)
		GroupBox32.PerformLayout()
		CType(Pic2ChairSeg, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Pic2No, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Pic1No, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
