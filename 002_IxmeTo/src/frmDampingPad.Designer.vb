<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDampingPad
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDampingPad))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.txtLvlThk = New System.Windows.Forms.TextBox()
        Me.txtWashThk = New System.Windows.Forms.TextBox()
        Me.txtPadThk = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LevelThkUnit = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.WasherUnit = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PadUnit = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtDamping = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkEst = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(241, 362)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnCancel.TabIndex = 53
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(140, 362)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 34)
        Me.btnOk.TabIndex = 52
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'txtLvlThk
        '
        Me.txtLvlThk.AcceptsReturn = True
        Me.txtLvlThk.BackColor = System.Drawing.Color.White
        Me.txtLvlThk.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLvlThk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLvlThk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLvlThk.Location = New System.Drawing.Point(212, 68)
        Me.txtLvlThk.MaxLength = 0
        Me.txtLvlThk.Name = "txtLvlThk"
        Me.txtLvlThk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLvlThk.Size = New System.Drawing.Size(57, 21)
        Me.txtLvlThk.TabIndex = 47
        '
        'txtWashThk
        '
        Me.txtWashThk.AcceptsReturn = True
        Me.txtWashThk.BackColor = System.Drawing.Color.White
        Me.txtWashThk.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWashThk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWashThk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWashThk.Location = New System.Drawing.Point(212, 36)
        Me.txtWashThk.MaxLength = 0
        Me.txtWashThk.Name = "txtWashThk"
        Me.txtWashThk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWashThk.Size = New System.Drawing.Size(57, 21)
        Me.txtWashThk.TabIndex = 44
        '
        'txtPadThk
        '
        Me.txtPadThk.AcceptsReturn = True
        Me.txtPadThk.BackColor = System.Drawing.Color.White
        Me.txtPadThk.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPadThk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPadThk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPadThk.Location = New System.Drawing.Point(212, 7)
        Me.txtPadThk.MaxLength = 0
        Me.txtPadThk.Name = "txtPadThk"
        Me.txtPadThk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPadThk.Size = New System.Drawing.Size(57, 21)
        Me.txtPadThk.TabIndex = 41
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(7, 296)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(325, 36)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "2) The structural damping parameter is changed on the 'Design Loads' - 'Cross Win" & _
    "d Vibration' menu"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(7, 231)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(49, 17)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "Notes:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(7, 248)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(326, 50)
        Me.Label5.TabIndex = 54
        Me.Label5.Text = "1) For more accurate estimate of damper parameters, please email Northwind at support@" & _
    "northwind.example for free damper sizing."
        '
        'LevelThkUnit
        '
        Me.LevelThkUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LevelThkUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LevelThkUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LevelThkUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LevelThkUnit.Location = New System.Drawing.Point(275, 72)
        Me.LevelThkUnit.Name = "LevelThkUnit"
        Me.LevelThkUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LevelThkUnit.Size = New System.Drawing.Size(57, 17)
        Me.LevelThkUnit.TabIndex = 48
        Me.LevelThkUnit.Text = "Label2"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(7, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(178, 20)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Leveling Plate Thickness (Tlvl)"
        '
        'WasherUnit
        '
        Me.WasherUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WasherUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.WasherUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WasherUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WasherUnit.Location = New System.Drawing.Point(275, 40)
        Me.WasherUnit.Name = "WasherUnit"
        Me.WasherUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WasherUnit.Size = New System.Drawing.Size(57, 17)
        Me.WasherUnit.TabIndex = 45
        Me.WasherUnit.Text = "Label2"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(7, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(178, 18)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Damping Washer Thickness (Tpw)"
        '
        'PadUnit
        '
        Me.PadUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PadUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.PadUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PadUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PadUnit.Location = New System.Drawing.Point(275, 10)
        Me.PadUnit.Name = "PadUnit"
        Me.PadUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PadUnit.Size = New System.Drawing.Size(57, 17)
        Me.PadUnit.TabIndex = 42
        Me.PadUnit.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(161, 17)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Damping Pad Thickness (Tp)"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.DampingPad
        Me.PictureBox1.Location = New System.Drawing.Point(339, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(377, 395)
        Me.PictureBox1.TabIndex = 57
        Me.PictureBox1.TabStop = False
        '
        'txtDamping
        '
        Me.txtDamping.AcceptsReturn = True
        Me.txtDamping.BackColor = System.Drawing.Color.White
        Me.txtDamping.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDamping.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDamping.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDamping.Location = New System.Drawing.Point(212, 103)
        Me.txtDamping.MaxLength = 0
        Me.txtDamping.Name = "txtDamping"
        Me.txtDamping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDamping.Size = New System.Drawing.Size(57, 21)
        Me.txtDamping.TabIndex = 59
        Me.txtDamping.Visible = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(7, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(178, 20)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "Structural Damping With Pad*"
        Me.Label8.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label4.Location = New System.Drawing.Point(7, 133)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(325, 93)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'chkEst
        '
        Me.chkEst.AutoSize = True
        Me.chkEst.Location = New System.Drawing.Point(26, 488)
        Me.chkEst.Name = "chkEst"
        Me.chkEst.Size = New System.Drawing.Size(15, 14)
        Me.chkEst.TabIndex = 61
        Me.chkEst.UseVisualStyleBackColor = True
        '
        'frmDampingPad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(719, 408)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkEst)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDamping)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.txtLvlThk)
        Me.Controls.Add(Me.txtWashThk)
        Me.Controls.Add(Me.txtPadThk)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LevelThkUnit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.WasherUnit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PadUnit)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(735, 447)
        Me.Name = "frmDampingPad"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Damping Pad"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents txtLvlThk As System.Windows.Forms.TextBox
    Public WithEvents txtWashThk As System.Windows.Forms.TextBox
    Public WithEvents txtPadThk As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents LevelThkUnit As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents WasherUnit As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents PadUnit As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents txtDamping As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkEst As System.Windows.Forms.CheckBox
End Class
