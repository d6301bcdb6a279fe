<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRefElevs
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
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
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRefElevs))
		Me.txtGrade = New System.Windows.Forms.TextBox
		Me.lblGrade = New System.Windows.Forms.Label
		Me.lblShield = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.optAbsoluteElev = New System.Windows.Forms.RadioButton
		Me.optPlantElev = New System.Windows.Forms.RadioButton
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtEncl = New System.Windows.Forms.TextBox
		Me.txtRef = New System.Windows.Forms.TextBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.lblEncl = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.lblRef = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnOk = New System.Windows.Forms.Button
		Me.lblShield1 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'txtGrade
		'
		Me.txtGrade.AcceptsReturn = True

        Me.txtGrade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGrade.BackColor = System.Drawing.SystemColors.Window
        Me.txtGrade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrade.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGrade.Location = New System.Drawing.Point(422, 8)
		Me.txtGrade.MaxLength = 0
		Me.txtGrade.Name = "txtGrade"
		Me.txtGrade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtGrade.Size = New System.Drawing.Size(65, 21)
		Me.txtGrade.TabIndex = 0
		Me.txtGrade.Text = "Text1"
		'
		'lblGrade
		'

        Me.lblGrade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGrade.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGrade.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGrade.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrade.ForeColor = System.Drawing.Color.Black
        Me.lblGrade.Location = New System.Drawing.Point(503, 12)
		Me.lblGrade.Name = "lblGrade"
		Me.lblGrade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGrade.Size = New System.Drawing.Size(24, 15)
		Me.lblGrade.TabIndex = 41
		Me.lblGrade.Text = "ft"
		'
		'lblShield
		'
        Me.lblShield.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblShield.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShield.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShield.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShield.Location = New System.Drawing.Point(20, 256)
		Me.lblShield.Name = "lblShield"
		Me.lblShield.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShield.Size = New System.Drawing.Size(241, 16)
		Me.lblShield.TabIndex = 39
		Me.lblShield.Text = "Length of Structure Shielded from Wind"
		'
		'Label4
		'
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(18, 186)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(241, 16)
		Me.Label4.TabIndex = 38
		Me.Label4.Text = "Select basis for Elevations:"
		'
		'optAbsoluteElev
		'
		Me.optAbsoluteElev.AutoSize = True
        Me.optAbsoluteElev.Checked = True
        Me.optAbsoluteElev.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAbsoluteElev.Location = New System.Drawing.Point(78, 224)
		Me.optAbsoluteElev.Name = "optAbsoluteElev"
		Me.optAbsoluteElev.Size = New System.Drawing.Size(266, 19)
		Me.optAbsoluteElev.TabIndex = 3
		Me.optAbsoluteElev.TabStop = True
		Me.optAbsoluteElev.Text = "Absolute Elevations: Bottom of Structure is 0"
		Me.optAbsoluteElev.UseVisualStyleBackColor = True
		'
		'optPlantElev
		'
		Me.optPlantElev.AutoSize = True
        Me.optPlantElev.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlantElev.Location = New System.Drawing.Point(78, 205)
		Me.optPlantElev.Name = "optPlantElev"
		Me.optPlantElev.Size = New System.Drawing.Size(232, 19)
		Me.optPlantElev.TabIndex = 2
		Me.optPlantElev.Text = "Site Elevations:  Bottom of Structure is"
		Me.optPlantElev.UseVisualStyleBackColor = True
		'
		'Label3
		'
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(18, 24)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(370, 61)
		Me.Label3.TabIndex = 35
		Me.Label3.Text = resources.GetString("Label3.Text")
		'
		'txtEncl
		'
		Me.txtEncl.AcceptsReturn = True

        Me.txtEncl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEncl.BackColor = System.Drawing.SystemColors.Window
        Me.txtEncl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEncl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEncl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEncl.Location = New System.Drawing.Point(422, 254)
		Me.txtEncl.MaxLength = 0
		Me.txtEncl.Name = "txtEncl"
		Me.txtEncl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEncl.Size = New System.Drawing.Size(65, 21)
		Me.txtEncl.TabIndex = 4
		Me.txtEncl.Text = "Text1"
		'
		'txtRef
		'
		Me.txtRef.AcceptsReturn = True

        Me.txtRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRef.BackColor = System.Drawing.SystemColors.Window
        Me.txtRef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRef.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRef.Location = New System.Drawing.Point(422, 92)
		Me.txtRef.MaxLength = 0
		Me.txtRef.Name = "txtRef"
		Me.txtRef.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRef.Size = New System.Drawing.Size(65, 21)
		Me.txtRef.TabIndex = 1
		Me.txtRef.Text = "Text1"
		'
		'Label7
		'
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(18, 111)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(384, 65)
		Me.Label7.TabIndex = 34
		Me.Label7.Text = resources.GetString("Label7.Text")
		'
		'lblEncl
		'

        Me.lblEncl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEncl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEncl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEncl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEncl.ForeColor = System.Drawing.Color.Black
        Me.lblEncl.Location = New System.Drawing.Point(503, 257)
		Me.lblEncl.Name = "lblEncl"
		Me.lblEncl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEncl.Size = New System.Drawing.Size(24, 15)
		Me.lblEncl.TabIndex = 33
		Me.lblEncl.Text = "ft"
		'
		'Label6
		'
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(20, 95)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(241, 16)
		Me.Label6.TabIndex = 31
		Me.Label6.Text = "Distance from Grade to Bottom of Structure"
		'
		'lblRef
		'

        Me.lblRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRef.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRef.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRef.ForeColor = System.Drawing.Color.Black
        Me.lblRef.Location = New System.Drawing.Point(503, 98)
		Me.lblRef.Name = "lblRef"
		Me.lblRef.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRef.Size = New System.Drawing.Size(24, 15)
		Me.lblRef.TabIndex = 30
		Me.lblRef.Text = "ft"
		'
		'Label1
		'
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(20, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(132, 16)
		Me.Label1.TabIndex = 28
		Me.Label1.Text = "Grade Elevation"
		'
		'btnCancel
		'

        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(447, 345)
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
        Me.btnOk.Location = New System.Drawing.Point(341, 345)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnOk.Size = New System.Drawing.Size(80, 34)
		Me.btnOk.TabIndex = 5
		Me.btnOk.Text = "&Ok"
		Me.btnOk.UseVisualStyleBackColor = False
		'
		'lblShield1
		'
        Me.lblShield1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblShield1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShield1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShield1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblShield1.Location = New System.Drawing.Point(20, 272)
		Me.lblShield1.Name = "lblShield1"
		Me.lblShield1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShield1.Size = New System.Drawing.Size(368, 61)
		Me.lblShield1.TabIndex = 42
		Me.lblShield1.Text = resources.GetString("lblShield1.Text")
		'
		'Label8
		'
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(179, 186)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(339, 16)
		Me.Label8.TabIndex = 43
		Me.Label8.Text = "All elevations within calculations use the selected basis."
		'
		'frmRefElevs
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(542, 390)
		Me.ControlBox = False
		Me.Controls.Add(Me.Label8)
		Me.Controls.Add(Me.lblShield1)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOk)
		Me.Controls.Add(Me.txtGrade)
		Me.Controls.Add(Me.lblGrade)
		Me.Controls.Add(Me.lblShield)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.optAbsoluteElev)
		Me.Controls.Add(Me.optPlantElev)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.txtEncl)
		Me.Controls.Add(Me.txtRef)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.lblEncl)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.lblRef)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRefElevs"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Reference Elevations"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Public WithEvents txtGrade As System.Windows.Forms.TextBox
    Public WithEvents lblGrade As System.Windows.Forms.Label
    Public WithEvents lblShield As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optAbsoluteElev As System.Windows.Forms.RadioButton
    Friend WithEvents optPlantElev As System.Windows.Forms.RadioButton
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtEncl As System.Windows.Forms.TextBox
    Public WithEvents txtRef As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents lblEncl As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents lblRef As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents lblShield1 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
#End Region 
End Class
