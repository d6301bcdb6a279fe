Partial Class frmBaseplate
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.lblUnitDiSPWG.Name = "lblUnitDiSPWG"
        Me.lblUnitDiSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitDiSPWG.Size = New System.Drawing.Size(49, 22)
        Me.lblUnitDiSPWG.TabIndex = 50
        '
        'GroupBox18
        '
        Me.GroupBox18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox18.Controls.Add(Me.txtTgSPWG)
        Me.GroupBox18.Controls.Add(Me.txtWgSPWG)
        Me.GroupBox18.Controls.Add(Me.txtHgSPWG)
        Me.GroupBox18.Controls.Add(Me.rbOptGus2SPWG)
        Me.GroupBox18.Controls.Add(Me.rbOptGus1SPWG)
        Me.GroupBox18.Controls.Add(Me.lblUnitTgSPWG)
        Me.GroupBox18.Controls.Add(Me.Label125)
        Me.GroupBox18.Controls.Add(Me.lblUnitWgSPWG)
        Me.GroupBox18.Controls.Add(Me.lblWgSPWG)
        Me.GroupBox18.Controls.Add(Me.lblUnitHgSPWG)
        Me.GroupBox18.Controls.Add(Me.Label129)
        Me.GroupBox18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox18.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox18.Size = New System.Drawing.Size(414, 112)
        Me.GroupBox18.TabIndex = 124
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Gusset Information:"
        '
        'txtTgSPWG
        '
        Me.txtTgSPWG.AcceptsReturn = True
        Me.txtTgSPWG.BackColor = System.Drawing.SystemColors.Window
        Me.txtTgSPWG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTgSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTgSPWG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTgSPWG.Location = New System.Drawing.Point(272, 59)
        Me.txtTgSPWG.MaxLength = 0
        Me.txtTgSPWG.Name = "txtTgSPWG"
        Me.txtTgSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTgSPWG.Size = New System.Drawing.Size(65, 20)
        Me.txtTgSPWG.TabIndex = 4
        '
        'txtWgSPWG
        '
        Me.txtWgSPWG.AcceptsReturn = True
        Me.txtWgSPWG.BackColor = System.Drawing.SystemColors.Window
        Me.txtWgSPWG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWgSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWgSPWG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWgSPWG.Location = New System.Drawing.Point(272, 83)
        Me.txtWgSPWG.MaxLength = 0
        Me.txtWgSPWG.Name = "txtWgSPWG"
        Me.txtWgSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWgSPWG.Size = New System.Drawing.Size(65, 20)
        Me.txtWgSPWG.TabIndex = 5
        '
        'txtHgSPWG
        '
        Me.txtHgSPWG.AcceptsReturn = True
        Me.txtHgSPWG.BackColor = System.Drawing.SystemColors.Window
        Me.txtHgSPWG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHgSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHgSPWG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHgSPWG.Location = New System.Drawing.Point(272, 35)
        Me.txtHgSPWG.MaxLength = 0
        Me.txtHgSPWG.Name = "txtHgSPWG"
        Me.txtHgSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHgSPWG.Size = New System.Drawing.Size(65, 20)
        Me.txtHgSPWG.TabIndex = 3
        '
        'rbOptGus2SPWG
        '
        Me.rbOptGus2SPWG.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbOptGus2SPWG.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbOptGus2SPWG.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbOptGus2SPWG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbOptGus2SPWG.Location = New System.Drawing.Point(215, 10)
        Me.rbOptGus2SPWG.Name = "rbOptGus2SPWG"
        Me.rbOptGus2SPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbOptGus2SPWG.Size = New System.Drawing.Size(192, 19)
        Me.rbOptGus2SPWG.TabIndex = 2
        Me.rbOptGus2SPWG.TabStop = True
        Me.rbOptGus2SPWG.Text = "Two (2) Gussets Per Bolt"
        Me.rbOptGus2SPWG.UseVisualStyleBackColor = False
        '
        'rbOptGus1SPWG
        '
        Me.rbOptGus1SPWG.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbOptGus1SPWG.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbOptGus1SPWG.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbOptGus1SPWG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbOptGus1SPWG.Location = New System.Drawing.Point(16, 13)
        Me.rbOptGus1SPWG.Name = "rbOptGus1SPWG"
        Me.rbOptGus1SPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbOptGus1SPWG.Size = New System.Drawing.Size(193, 22)
        Me.rbOptGus1SPWG.TabIndex = 1
        Me.rbOptGus1SPWG.TabStop = True
        Me.rbOptGus1SPWG.Text = "One (1) Gusset Per Bolt"
        Me.rbOptGus1SPWG.UseVisualStyleBackColor = False
        '
        'lblUnitTgSPWG
        '
        Me.lblUnitTgSPWG.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitTgSPWG.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitTgSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitTgSPWG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitTgSPWG.Location = New System.Drawing.Point(344, 59)
        Me.lblUnitTgSPWG.Name = "lblUnitTgSPWG"
        Me.lblUnitTgSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitTgSPWG.Size = New System.Drawing.Size(47, 20)
        Me.lblUnitTgSPWG.TabIndex = 74
        '
        'Label125
        '
        Me.Label125.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label125.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label125.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label125.Location = New System.Drawing.Point(16, 62)
        Me.Label125.Name = "Label125"
        Me.Label125.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label125.Size = New System.Drawing.Size(169, 17)
        Me.Label125.TabIndex = 72
        Me.Label125.Text = "tg: Thickness of Gusset"
        '
        'lblUnitWgSPWG
        '
        Me.lblUnitWgSPWG.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitWgSPWG.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitWgSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitWgSPWG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitWgSPWG.Location = New System.Drawing.Point(344, 83)
        Me.lblUnitWgSPWG.Name = "lblUnitWgSPWG"
        Me.lblUnitWgSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitWgSPWG.Size = New System.Drawing.Size(47, 20)
        Me.lblUnitWgSPWG.TabIndex = 71
        '
        'lblWgSPWG
        '
        Me.lblWgSPWG.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWgSPWG.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWgSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWgSPWG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWgSPWG.Location = New System.Drawing.Point(16, 86)
        Me.lblWgSPWG.Name = "lblWgSPWG"
        Me.lblWgSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWgSPWG.Size = New System.Drawing.Size(225, 17)
        Me.lblWgSPWG.TabIndex = 69
        Me.lblWgSPWG.Text = "wg: Width of Gusset"
        '
        'lblUnitHgSPWG
        '
        Me.lblUnitHgSPWG.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitHgSPWG.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitHgSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitHgSPWG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitHgSPWG.Location = New System.Drawing.Point(344, 35)
        Me.lblUnitHgSPWG.Name = "lblUnitHgSPWG"
        Me.lblUnitHgSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitHgSPWG.Size = New System.Drawing.Size(47, 20)
        Me.lblUnitHgSPWG.TabIndex = 66
        '
        'Label129
        '
        Me.Label129.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label129.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label129.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label129.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label129.Location = New System.Drawing.Point(16, 38)
        Me.Label129.Name = "Label129"
        Me.Label129.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label129.Size = New System.Drawing.Size(169, 17)
        Me.Label129.TabIndex = 64
        Me.Label129.Text = "hg: Height of Gusset"
        '
        'GroupBox20
        '
        Me.GroupBox20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox20.Controls.Add(Me.txtPwSPWG)
        Me.GroupBox20.Controls.Add(Me.txtPlSPWG)
        Me.GroupBox20.Controls.Add(Me.txtPdhSPWG)
        Me.GroupBox20.Controls.Add(Me.txtPtSPWG)
        Me.GroupBox20.Controls.Add(Me.Label130)
        Me.GroupBox20.Controls.Add(Me.lblUnitPwSPWG)
        Me.GroupBox20.Controls.Add(Me.Label132)
        Me.GroupBox20.Controls.Add(Me.lblUnitPlSPWG)
        Me.GroupBox20.Controls.Add(Me.Label134)
        Me.GroupBox20.Controls.Add(Me.lblUnitPdhSPWG)
        Me.GroupBox20.Controls.Add(Me.Label136)
        Me.GroupBox20.Controls.Add(Me.lblUnitPtSPWG)
        Me.GroupBox20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox20.Location = New System.Drawing.Point(5, 291)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox20.Size = New System.Drawing.Size(414, 129)
        Me.GroupBox20.TabIndex = 126
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Plate Washer"
        '
        'txtPwSPWG
        '
        Me.txtPwSPWG.AcceptsReturn = True
        Me.txtPwSPWG.BackColor = System.Drawing.SystemColors.Window
        Me.txtPwSPWG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPwSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPwSPWG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPwSPWG.Location = New System.Drawing.Point(269, 16)
        Me.txtPwSPWG.MaxLength = 0
        Me.txtPwSPWG.Name = "txtPwSPWG"
        Me.txtPwSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPwSPWG.Size = New System.Drawing.Size(65, 20)
        Me.txtPwSPWG.TabIndex = 0
        '
        'txtPlSPWG
        '
        Me.txtPlSPWG.AcceptsReturn = True
        Me.txtPlSPWG.BackColor = System.Drawing.SystemColors.Window
        Me.txtPlSPWG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlSPWG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlSPWG.Location = New System.Drawing.Point(269, 40)
        Me.txtPlSPWG.MaxLength = 0
        Me.txtPlSPWG.Name = "txtPlSPWG"
        Me.txtPlSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlSPWG.Size = New System.Drawing.Size(65, 20)
        Me.txtPlSPWG.TabIndex = 1
        '
        'txtPdhSPWG
        '
        Me.txtPdhSPWG.AcceptsReturn = True
        Me.txtPdhSPWG.BackColor = System.Drawing.SystemColors.Window
        Me.txtPdhSPWG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPdhSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPdhSPWG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPdhSPWG.Location = New System.Drawing.Point(269, 64)
        Me.txtPdhSPWG.MaxLength = 0
        Me.txtPdhSPWG.Name = "txtPdhSPWG"
        Me.txtPdhSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPdhSPWG.Size = New System.Drawing.Size(65, 20)
        Me.txtPdhSPWG.TabIndex = 2
        '
        'txtPtSPWG
        '
        Me.txtPtSPWG.AcceptsReturn = True
        Me.txtPtSPWG.BackColor = System.Drawing.SystemColors.Window
        Me.txtPtSPWG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPtSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPtSPWG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPtSPWG.Location = New System.Drawing.Point(269, 88)
        Me.txtPtSPWG.MaxLength = 0
        Me.txtPtSPWG.Name = "txtPtSPWG"
        Me.txtPtSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPtSPWG.Size = New System.Drawing.Size(65, 20)
        Me.txtPtSPWG.TabIndex = 3
        '
        'Label130
        '
        Me.Label130.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label130.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label130.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label130.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label130.Location = New System.Drawing.Point(16, 16)
        Me.Label130.Name = "Label130"
        Me.Label130.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label130.Size = New System.Drawing.Size(201, 17)
        Me.Label130.TabIndex = 102
        Me.Label130.Text = "Pw: Plt Washer Width (Perpend to Shell)"
        '
        'lblUnitPwSPWG
        '
        Me.lblUnitPwSPWG.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitPwSPWG.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitPwSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitPwSPWG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitPwSPWG.Location = New System.Drawing.Point(341, 16)
        Me.lblUnitPwSPWG.Name = "lblUnitPwSPWG"
        Me.lblUnitPwSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitPwSPWG.Size = New System.Drawing.Size(51, 24)
        Me.lblUnitPwSPWG.TabIndex = 101
        '
        'Label132
        '
        Me.Label132.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label132.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label132.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label132.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label132.Location = New System.Drawing.Point(16, 40)
        Me.Label132.Name = "Label132"
        Me.Label132.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label132.Size = New System.Drawing.Size(193, 17)
        Me.Label132.TabIndex = 100
        Me.Label132.Text = "Pl: Plt Washer Length (Parallel to Shell)"
        '
        'lblUnitPlSPWG
        '
        Me.lblUnitPlSPWG.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitPlSPWG.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitPlSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitPlSPWG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitPlSPWG.Location = New System.Drawing.Point(341, 40)
        Me.lblUnitPlSPWG.Name = "lblUnitPlSPWG"
        Me.lblUnitPlSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitPlSPWG.Size = New System.Drawing.Size(51, 19)
        Me.lblUnitPlSPWG.TabIndex = 99
        '
        'Label134
        '
        Me.Label134.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label134.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label134.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label134.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label134.Location = New System.Drawing.Point(16, 64)
        Me.Label134.Name = "Label134"
        Me.Label134.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label134.Size = New System.Drawing.Size(169, 17)
        Me.Label134.TabIndex = 98
        Me.Label134.Text = "Pdh: Plate Washer Bolt Hole"
        '
        'lblUnitPdhSPWG
        '
        Me.lblUnitPdhSPWG.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitPdhSPWG.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitPdhSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitPdhSPWG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitPdhSPWG.Location = New System.Drawing.Point(341, 64)
        Me.lblUnitPdhSPWG.Name = "lblUnitPdhSPWG"
        Me.lblUnitPdhSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitPdhSPWG.Size = New System.Drawing.Size(51, 19)
        Me.lblUnitPdhSPWG.TabIndex = 97
        '
        'Label136
        '
        Me.Label136.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label136.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label136.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label136.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label136.Location = New System.Drawing.Point(16, 88)
        Me.Label136.Name = "Label136"
        Me.Label136.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label136.Size = New System.Drawing.Size(169, 17)
        Me.Label136.TabIndex = 96
        Me.Label136.Text = "Pt: Plate Washer Thickness"
        '
        'lblUnitPtSPWG
        '
        Me.lblUnitPtSPWG.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitPtSPWG.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitPtSPWG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitPtSPWG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitPtSPWG.Location = New System.Drawing.Point(341, 88)
        Me.lblUnitPtSPWG.Name = "lblUnitPtSPWG"
        Me.lblUnitPtSPWG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitPtSPWG.Size = New System.Drawing.Size(51, 24)
        Me.lblUnitPtSPWG.TabIndex = 95
        '
        'Pic2Gus2
        '
        Me.Pic2Gus2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic2Gus2.BackColor = System.Drawing.Color.Silver
        Me.Pic2Gus2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pic2Gus2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic2Gus2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pic2Gus2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pic2Gus2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Pic2Gus2.Location = New System.Drawing.Point(424, 209)
        Me.Pic2Gus2.Name = "Pic2Gus2"
        Me.Pic2Gus2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Pic2Gus2.Size = New System.Drawing.Size(234, 210)
        Me.Pic2Gus2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic2Gus2.TabIndex = 130
        Me.Pic2Gus2.TabStop = False
        '
        'tpAnchorBoltChairContinuousTopPlate
        '
        Me.tpAnchorBoltChairContinuousTopPlate.BackColor = System.Drawing.Color.Silver
        Me.tpAnchorBoltChairContinuousTopPlate.Controls.Add(Me.Panel3)
        Me.tpAnchorBoltChairContinuousTopPlate.Location = New System.Drawing.Point(4, 25)
        Me.tpAnchorBoltChairContinuousTopPlate.Name = "tpAnchorBoltChairContinuousTopPlate"
        Me.tpAnchorBoltChairContinuousTopPlate.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAnchorBoltChairContinuousTopPlate.Size = New System.Drawing.Size(776, 432)
        Me.tpAnchorBoltChairContinuousTopPlate.TabIndex = 3
        Me.tpAnchorBoltChairContinuousTopPlate.Text = "Anchor Bolt Chair - Continuous Top Plate"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Pic2Chair1)
        Me.Panel3.Controls.Add(Me.GroupBox24)
        Me.Panel3.Controls.Add(Me.GroupBox26)
        Me.Panel3.Controls.Add(Me.Pic2Chair2)
        Me.Panel3.Controls.Add(Me.GroupBox28)
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(770, 421)
        Me.Panel3.TabIndex = 1
        '
        'Pic2Chair1
        '
        Me.Pic2Chair1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic2Chair1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Pic2Chair1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pic2Chair1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic2Chair1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pic2Chair1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pic2Chair1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Pic2Chair1.Location = New System.Drawing.Point(425, 7)
        Me.Pic2Chair1.Name = "Pic2Chair1"
        Me.Pic2Chair1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Pic2Chair1.Size = New System.Drawing.Size(295, 202)
        Me.Pic2Chair1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic2Chair1.TabIndex = 139
        Me.Pic2Chair1.TabStop = False
        '
        'GroupBox24
        '
        Me.GroupBox24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox24.Controls.Add(Me.txtFwCTP)
        Me.GroupBox24.Controls.Add(Me.lblUnitFwCTP)
        Me.GroupBox24.Controls.Add(Me.Label154)
        Me.GroupBox24.Controls.Add(Me.txtTtCTP)
        Me.GroupBox24.Controls.Add(Me.txtTbCTP)
        Me.GroupBox24.Controls.Add(Me.txtDoCTP)
        Me.GroupBox24.Controls.Add(Me.txtDbcCTP)
        Me.GroupBox24.Controls.Add(Me.txtDiCTP)
        Me.GroupBox24.Controls.Add(Me.Label157)
        Me.GroupBox24.Controls.Add(Me.lblUnitTtCTP)
        Me.GroupBox24.Controls.Add(Me.Label159)
        Me.GroupBox24.Controls.Add(Me.lblUnitTbCTP)
        Me.GroupBox24.Controls.Add(Me.Label161)
        Me.GroupBox24.Controls.Add(Me.lblUnitDoCTP)
        Me.GroupBox24.Controls.Add(Me.Label163)
        Me.GroupBox24.Controls.Add(Me.lblUnitDbcCTP)
        Me.GroupBox24.Controls.Add(Me.Label165)
        Me.GroupBox24.Controls.Add(Me.lblUnitDiCTP)
        Me.GroupBox24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox24.Location = New System.Drawing.Point(5, 124)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox24.Size = New System.Drawing.Size(414, 171)
        Me.GroupBox24.TabIndex = 125
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Baseplate Dimensions:"
        '
        'txtFwCTP
        '
        Me.txtFwCTP.AcceptsReturn = True
        Me.txtFwCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtFwCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFwCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFwCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFwCTP.Location = New System.Drawing.Point(269, 141)
        Me.txtFwCTP.MaxLength = 0
        Me.txtFwCTP.Name = "txtFwCTP"
        Me.txtFwCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFwCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtFwCTP.TabIndex = 6
        '
        'lblUnitFwCTP
        '
        Me.lblUnitFwCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitFwCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitFwCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitFwCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitFwCTP.Location = New System.Drawing.Point(341, 144)
        Me.lblUnitFwCTP.Name = "lblUnitFwCTP"
        Me.lblUnitFwCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitFwCTP.Size = New System.Drawing.Size(47, 20)
        Me.lblUnitFwCTP.TabIndex = 110
        '
        'Label154
        '
        Me.Label154.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label154.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label154.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label154.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label154.Location = New System.Drawing.Point(13, 144)
        Me.Label154.Name = "Label154"
        Me.Label154.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label154.Size = New System.Drawing.Size(225, 17)
        Me.Label154.TabIndex = 108
        Me.Label154.Text = "Fw: Fillet Welds"
        '
        'txtTtCTP
        '
        Me.txtTtCTP.AcceptsReturn = True
        Me.txtTtCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtTtCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTtCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTtCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTtCTP.Location = New System.Drawing.Point(269, 115)
        Me.txtTtCTP.MaxLength = 0
        Me.txtTtCTP.Name = "txtTtCTP"
        Me.txtTtCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTtCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtTtCTP.TabIndex = 4
        '
        'txtTbCTP
        '
        Me.txtTbCTP.AcceptsReturn = True
        Me.txtTbCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtTbCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTbCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTbCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTbCTP.Location = New System.Drawing.Point(269, 91)
        Me.txtTbCTP.MaxLength = 0
        Me.txtTbCTP.Name = "txtTbCTP"
        Me.txtTbCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTbCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtTbCTP.TabIndex = 3
        '
        'txtDoCTP
        '
        Me.txtDoCTP.AcceptsReturn = True
        Me.txtDoCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtDoCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDoCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDoCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDoCTP.Location = New System.Drawing.Point(269, 19)
        Me.txtDoCTP.MaxLength = 0
        Me.txtDoCTP.Name = "txtDoCTP"
        Me.txtDoCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDoCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtDoCTP.TabIndex = 0
        '
        'txtDbcCTP
        '
        Me.txtDbcCTP.AcceptsReturn = True
        Me.txtDbcCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtDbcCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDbcCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDbcCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDbcCTP.Location = New System.Drawing.Point(269, 43)
        Me.txtDbcCTP.MaxLength = 0
        Me.txtDbcCTP.Name = "txtDbcCTP"
        Me.txtDbcCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDbcCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtDbcCTP.TabIndex = 1
        '
        'txtDiCTP
        '
        Me.txtDiCTP.AcceptsReturn = True
        Me.txtDiCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDiCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiCTP.Location = New System.Drawing.Point(269, 67)
        Me.txtDiCTP.MaxLength = 0
        Me.txtDiCTP.Name = "txtDiCTP"
        Me.txtDiCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtDiCTP.TabIndex = 2
        '
        'Label157
        '
        Me.Label157.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label157.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label157.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label157.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label157.Location = New System.Drawing.Point(13, 117)
        Me.Label157.Name = "Label157"
        Me.Label157.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label157.Size = New System.Drawing.Size(225, 17)
        Me.Label157.TabIndex = 80
        Me.Label157.Text = "Tt: Thickness of Top Plate"
        '
        'lblUnitTtCTP
        '
        Me.lblUnitTtCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitTtCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitTtCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitTtCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitTtCTP.Location = New System.Drawing.Point(341, 117)
        Me.lblUnitTtCTP.Name = "lblUnitTtCTP"
        Me.lblUnitTtCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitTtCTP.Size = New System.Drawing.Size(49, 17)
        Me.lblUnitTtCTP.TabIndex = 79
        '
        'Label159
        '
        Me.Label159.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label159.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label159.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label159.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label159.Location = New System.Drawing.Point(13, 93)
        Me.Label159.Name = "Label159"
        Me.Label159.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label159.Size = New System.Drawing.Size(225, 17)
        Me.Label159.TabIndex = 77
        Me.Label159.Text = "Tb: Thickness of Bottom Plate"
        '
        'lblUnitTbCTP
        '
        Me.lblUnitTbCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitTbCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitTbCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitTbCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitTbCTP.Location = New System.Drawing.Point(341, 93)
        Me.lblUnitTbCTP.Name = "lblUnitTbCTP"
        Me.lblUnitTbCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitTbCTP.Size = New System.Drawing.Size(49, 17)
        Me.lblUnitTbCTP.TabIndex = 76
        '
        'Label161
        '
        Me.Label161.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label161.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label161.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label161.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label161.Location = New System.Drawing.Point(13, 19)
        Me.Label161.Name = "Label161"
        Me.Label161.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label161.Size = New System.Drawing.Size(250, 17)
        Me.Label161.TabIndex = 55
        Me.Label161.Text = "Do:  Outer Diameter of Baseplate"
        '
        'lblUnitDoCTP
        '
        Me.lblUnitDoCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitDoCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitDoCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitDoCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitDoCTP.Location = New System.Drawing.Point(341, 21)
        Me.lblUnitDoCTP.Name = "lblUnitDoCTP"
        Me.lblUnitDoCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitDoCTP.Size = New System.Drawing.Size(49, 15)
        Me.lblUnitDoCTP.TabIndex = 54
        '
        'Label163
        '
        Me.Label163.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label163.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label163.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label163.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label163.Location = New System.Drawing.Point(13, 43)
        Me.Label163.Name = "Label163"
        Me.Label163.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label163.Size = New System.Drawing.Size(241, 24)
        Me.Label163.TabIndex = 53
        Me.Label163.Text = "Dbc:  Bolt Circle Diameter"
        '
        'lblUnitDbcCTP
        '
        Me.lblUnitDbcCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitDbcCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitDbcCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitDbcCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitDbcCTP.Location = New System.Drawing.Point(341, 47)
        Me.lblUnitDbcCTP.Name = "lblUnitDbcCTP"
        Me.lblUnitDbcCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitDbcCTP.Size = New System.Drawing.Size(41, 22)
        Me.lblUnitDbcCTP.TabIndex = 52
        '
        'Label165
        '
        Me.Label165.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label165.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label165.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label165.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label165.Location = New System.Drawing.Point(13, 67)
        Me.Label165.Name = "Label165"
        Me.Label165.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label165.Size = New System.Drawing.Size(241, 26)
        Me.Label165.TabIndex = 51
        Me.Label165.Text = "Di:  Inside Diameter of Baseplate"
        '
        'lblUnitDiCTP
        '
        Me.lblUnitDiCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitDiCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitDiCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitDiCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitDiCTP.Location = New System.Drawing.Point(341, 71)
        Me.lblUnitDiCTP.Name = "lblUnitDiCTP"
        Me.lblUnitDiCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitDiCTP.Size = New System.Drawing.Size(49, 22)
        Me.lblUnitDiCTP.TabIndex = 50
        '
        'GroupBox26
        '
        Me.GroupBox26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox26.Controls.Add(Me.txtTgCTP)
        Me.GroupBox26.Controls.Add(Me.txtWgCTP)
        Me.GroupBox26.Controls.Add(Me.txtHgCTP)
        Me.GroupBox26.Controls.Add(Me.rbOptGus2CTP)
        Me.GroupBox26.Controls.Add(Me.rbOptGus1CTP)
        Me.GroupBox26.Controls.Add(Me.lblUnitTgCTP)
        Me.GroupBox26.Controls.Add(Me.Label176)
        Me.GroupBox26.Controls.Add(Me.lblUnitWgCTP)
        Me.GroupBox26.Controls.Add(Me.lblWgCTP)
        Me.GroupBox26.Controls.Add(Me.lblUnitHgCTP)
        Me.GroupBox26.Controls.Add(Me.Label180)
        Me.GroupBox26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox26.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox26.Size = New System.Drawing.Size(414, 112)
        Me.GroupBox26.TabIndex = 124
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Gusset Information:"
        '
        'txtTgCTP
        '
        Me.txtTgCTP.AcceptsReturn = True
        Me.txtTgCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtTgCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTgCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTgCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTgCTP.Location = New System.Drawing.Point(272, 59)
        Me.txtTgCTP.MaxLength = 0
        Me.txtTgCTP.Name = "txtTgCTP"
        Me.txtTgCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTgCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtTgCTP.TabIndex = 4
        '
        'txtWgCTP
        '
        Me.txtWgCTP.AcceptsReturn = True
        Me.txtWgCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtWgCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWgCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWgCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWgCTP.Location = New System.Drawing.Point(272, 83)
        Me.txtWgCTP.MaxLength = 0
        Me.txtWgCTP.Name = "txtWgCTP"
        Me.txtWgCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWgCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtWgCTP.TabIndex = 5
        '
        'txtHgCTP
        '
        Me.txtHgCTP.AcceptsReturn = True
        Me.txtHgCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtHgCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHgCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHgCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHgCTP.Location = New System.Drawing.Point(272, 35)
        Me.txtHgCTP.MaxLength = 0
        Me.txtHgCTP.Name = "txtHgCTP"
        Me.txtHgCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHgCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtHgCTP.TabIndex = 3
        '
        'rbOptGus2CTP
        '
        Me.rbOptGus2CTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbOptGus2CTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbOptGus2CTP.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbOptGus2CTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbOptGus2CTP.Location = New System.Drawing.Point(216, 13)
        Me.rbOptGus2CTP.Name = "rbOptGus2CTP"
        Me.rbOptGus2CTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbOptGus2CTP.Size = New System.Drawing.Size(192, 19)
        Me.rbOptGus2CTP.TabIndex = 2
        Me.rbOptGus2CTP.TabStop = True
        Me.rbOptGus2CTP.Text = "Two (2) Gussets Per Bolt"
        Me.rbOptGus2CTP.UseVisualStyleBackColor = False
        '
        'rbOptGus1CTP
        '
        Me.rbOptGus1CTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbOptGus1CTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbOptGus1CTP.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbOptGus1CTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbOptGus1CTP.Location = New System.Drawing.Point(16, 13)
        Me.rbOptGus1CTP.Name = "rbOptGus1CTP"
        Me.rbOptGus1CTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbOptGus1CTP.Size = New System.Drawing.Size(193, 22)
        Me.rbOptGus1CTP.TabIndex = 1
        Me.rbOptGus1CTP.TabStop = True
        Me.rbOptGus1CTP.Text = "One (1) Gusset Per Bolt"
        Me.rbOptGus1CTP.UseVisualStyleBackColor = False
        '
        'lblUnitTgCTP
        '
        Me.lblUnitTgCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitTgCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitTgCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitTgCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitTgCTP.Location = New System.Drawing.Point(344, 59)
        Me.lblUnitTgCTP.Name = "lblUnitTgCTP"
        Me.lblUnitTgCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitTgCTP.Size = New System.Drawing.Size(47, 20)
        Me.lblUnitTgCTP.TabIndex = 74
        '
        'Label176
        '
        Me.Label176.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label176.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label176.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label176.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label176.Location = New System.Drawing.Point(16, 62)
        Me.Label176.Name = "Label176"
        Me.Label176.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label176.Size = New System.Drawing.Size(169, 17)
        Me.Label176.TabIndex = 72
        Me.Label176.Text = "tg: Thickness of Gusset"
        '
        'lblUnitWgCTP
        '
        Me.lblUnitWgCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitWgCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitWgCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitWgCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitWgCTP.Location = New System.Drawing.Point(344, 83)
        Me.lblUnitWgCTP.Name = "lblUnitWgCTP"
        Me.lblUnitWgCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitWgCTP.Size = New System.Drawing.Size(47, 20)
        Me.lblUnitWgCTP.TabIndex = 71
        '
        'lblWgCTP
        '
        Me.lblWgCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWgCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWgCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWgCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWgCTP.Location = New System.Drawing.Point(16, 86)
        Me.lblWgCTP.Name = "lblWgCTP"
        Me.lblWgCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWgCTP.Size = New System.Drawing.Size(225, 17)
        Me.lblWgCTP.TabIndex = 69
        Me.lblWgCTP.Text = "wg: Width of Gusset"
        '
        'lblUnitHgCTP
        '
        Me.lblUnitHgCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitHgCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitHgCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitHgCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitHgCTP.Location = New System.Drawing.Point(344, 35)
        Me.lblUnitHgCTP.Name = "lblUnitHgCTP"
        Me.lblUnitHgCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitHgCTP.Size = New System.Drawing.Size(47, 20)
        Me.lblUnitHgCTP.TabIndex = 66
        '
        'Label180
        '
        Me.Label180.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label180.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label180.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label180.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label180.Location = New System.Drawing.Point(16, 38)
        Me.Label180.Name = "Label180"
        Me.Label180.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label180.Size = New System.Drawing.Size(169, 17)
        Me.Label180.TabIndex = 64
        Me.Label180.Text = "hg: Height of Gusset"
        '
        'Pic2Chair2
        '
        Me.Pic2Chair2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic2Chair2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Pic2Chair2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pic2Chair2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic2Chair2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pic2Chair2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pic2Chair2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Pic2Chair2.Location = New System.Drawing.Point(425, 213)
        Me.Pic2Chair2.Name = "Pic2Chair2"
        Me.Pic2Chair2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Pic2Chair2.Size = New System.Drawing.Size(295, 203)
        Me.Pic2Chair2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic2Chair2.TabIndex = 138
        Me.Pic2Chair2.TabStop = False
        '
        'GroupBox28
        '
        Me.GroupBox28.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox28.Controls.Add(Me.txtPwCTP)
        Me.GroupBox28.Controls.Add(Me.txtPlCTP)
        Me.GroupBox28.Controls.Add(Me.txtPdhCTP)
        Me.GroupBox28.Controls.Add(Me.txtPtCTP)
        Me.GroupBox28.Controls.Add(Me.Label181)
        Me.GroupBox28.Controls.Add(Me.lblUnitPwCTP)
        Me.GroupBox28.Controls.Add(Me.Label183)
        Me.GroupBox28.Controls.Add(Me.lblUnitPlCTP)
        Me.GroupBox28.Controls.Add(Me.Label185)
        Me.GroupBox28.Controls.Add(Me.lbUnitlPdhCTP)
        Me.GroupBox28.Controls.Add(Me.Label187)
        Me.GroupBox28.Controls.Add(Me.lblUnitPtCTP)
        Me.GroupBox28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox28.Location = New System.Drawing.Point(5, 299)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox28.Size = New System.Drawing.Size(414, 119)
        Me.GroupBox28.TabIndex = 126
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Plate Washer"
        '
        'txtPwCTP
        '
        Me.txtPwCTP.AcceptsReturn = True
        Me.txtPwCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtPwCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPwCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPwCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPwCTP.Location = New System.Drawing.Point(269, 16)
        Me.txtPwCTP.MaxLength = 0
        Me.txtPwCTP.Name = "txtPwCTP"
        Me.txtPwCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPwCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtPwCTP.TabIndex = 0
        '
        'txtPlCTP
        '
        Me.txtPlCTP.AcceptsReturn = True
        Me.txtPlCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtPlCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlCTP.Location = New System.Drawing.Point(269, 40)
        Me.txtPlCTP.MaxLength = 0
        Me.txtPlCTP.Name = "txtPlCTP"
        Me.txtPlCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtPlCTP.TabIndex = 1
        '
        'txtPdhCTP
        '
        Me.txtPdhCTP.AcceptsReturn = True
        Me.txtPdhCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtPdhCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPdhCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPdhCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPdhCTP.Location = New System.Drawing.Point(269, 64)
        Me.txtPdhCTP.MaxLength = 0
        Me.txtPdhCTP.Name = "txtPdhCTP"
        Me.txtPdhCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPdhCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtPdhCTP.TabIndex = 2
        '
        'txtPtCTP
        '
        Me.txtPtCTP.AcceptsReturn = True
        Me.txtPtCTP.BackColor = System.Drawing.SystemColors.Window
        Me.txtPtCTP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPtCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPtCTP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPtCTP.Location = New System.Drawing.Point(269, 88)
        Me.txtPtCTP.MaxLength = 0
        Me.txtPtCTP.Name = "txtPtCTP"
        Me.txtPtCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPtCTP.Size = New System.Drawing.Size(65, 20)
        Me.txtPtCTP.TabIndex = 3
        '
        'Label181
        '
        Me.Label181.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label181.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label181.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label181.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label181.Location = New System.Drawing.Point(16, 16)
        Me.Label181.Name = "Label181"
        Me.Label181.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label181.Size = New System.Drawing.Size(201, 17)
        Me.Label181.TabIndex = 102
        Me.Label181.Text = "Pw: Plt Washer Width (Perpend to Shell)"
        '
        'lblUnitPwCTP
        '
        Me.lblUnitPwCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitPwCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitPwCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitPwCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitPwCTP.Location = New System.Drawing.Point(341, 16)
        Me.lblUnitPwCTP.Name = "lblUnitPwCTP"
        Me.lblUnitPwCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitPwCTP.Size = New System.Drawing.Size(51, 24)
        Me.lblUnitPwCTP.TabIndex = 101
        '
        'Label183
        '
        Me.Label183.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label183.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label183.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label183.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label183.Location = New System.Drawing.Point(16, 40)
        Me.Label183.Name = "Label183"
        Me.Label183.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label183.Size = New System.Drawing.Size(193, 17)
        Me.Label183.TabIndex = 100
        Me.Label183.Text = "Pl: Plt Washer Length (Parallel to Shell)"
        '
        'lblUnitPlCTP
        '
        Me.lblUnitPlCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitPlCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitPlCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitPlCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitPlCTP.Location = New System.Drawing.Point(341, 40)
        Me.lblUnitPlCTP.Name = "lblUnitPlCTP"
        Me.lblUnitPlCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitPlCTP.Size = New System.Drawing.Size(51, 19)
        Me.lblUnitPlCTP.TabIndex = 99
        '
        'Label185
        '
        Me.Label185.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label185.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label185.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label185.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label185.Location = New System.Drawing.Point(16, 64)
        Me.Label185.Name = "Label185"
        Me.Label185.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label185.Size = New System.Drawing.Size(169, 17)
        Me.Label185.TabIndex = 98
        Me.Label185.Text = "Pdh: Plate Washer Bolt Hole"
        '
        'lbUnitlPdhCTP
        '
        Me.lbUnitlPdhCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbUnitlPdhCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbUnitlPdhCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUnitlPdhCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbUnitlPdhCTP.Location = New System.Drawing.Point(341, 64)
        Me.lbUnitlPdhCTP.Name = "lbUnitlPdhCTP"
        Me.lbUnitlPdhCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbUnitlPdhCTP.Size = New System.Drawing.Size(51, 19)
        Me.lbUnitlPdhCTP.TabIndex = 97
        '
        'Label187
        '
        Me.Label187.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label187.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label187.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label187.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label187.Location = New System.Drawing.Point(16, 88)
        Me.Label187.Name = "Label187"
        Me.Label187.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label187.Size = New System.Drawing.Size(169, 17)
        Me.Label187.TabIndex = 96
        Me.Label187.Text = "Pt: Plate Washer Thickness"
        '
        'lblUnitPtCTP
        '
        Me.lblUnitPtCTP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitPtCTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitPtCTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitPtCTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitPtCTP.Location = New System.Drawing.Point(341, 88)
        Me.lblUnitPtCTP.Name = "lblUnitPtCTP"
        Me.lblUnitPtCTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitPtCTP.Size = New System.Drawing.Size(51, 24)
        Me.lblUnitPtCTP.TabIndex = 95
        '
        'tpAnchorBoltChairSegmentedTopPlate
        '
        Me.tpAnchorBoltChairSegmentedTopPlate.BackColor = System.Drawing.Color.Silver
        Me.tpAnchorBoltChairSegmentedTopPlate.Controls.Add(Me.Panel2)
        Me.tpAnchorBoltChairSegmentedTopPlate.Location = New System.Drawing.Point(4, 25)
        Me.tpAnchorBoltChairSegmentedTopPlate.Name = "tpAnchorBoltChairSegmentedTopPlate"
        Me.tpAnchorBoltChairSegmentedTopPlate.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAnchorBoltChairSegmentedTopPlate.Size = New System.Drawing.Size(776, 432)
        Me.tpAnchorBoltChairSegmentedTopPlate.TabIndex = 4
        Me.tpAnchorBoltChairSegmentedTopPlate.Text = "Anchor Bolt Chair - Segmented Top Plate"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Pic2ChairSeg)
        Me.Panel2.Controls.Add(Me.GroupBox32)
        Me.Panel2.Controls.Add(Me.GroupBox34)
    End Sub

End Class
