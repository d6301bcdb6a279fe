<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExtract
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
	Public WithEvents Cancel As System.Windows.Forms.Button
	Public WithEvents txtBot As System.Windows.Forms.TextBox
	Public WithEvents txtTop As System.Windows.Forms.TextBox
	Public WithEvents OK As System.Windows.Forms.Button
	Public WithEvents lblLen2 As System.Windows.Forms.Label
	Public WithEvents lblLen1 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Cancel = New System.Windows.Forms.Button()
		Me.txtBot = New System.Windows.Forms.TextBox()
		Me.txtTop = New System.Windows.Forms.TextBox()
		Me.OK = New System.Windows.Forms.Button()
		Me.lblLen2 = New System.Windows.Forms.Label()
		Me.lblLen1 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'Cancel
		'
		Me.Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Cancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Cancel.Location = New System.Drawing.Point(213, 94)
		Me.Cancel.Name = "Cancel"
		Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Cancel.Size = New System.Drawing.Size(80, 34)
		Me.Cancel.TabIndex = 7
		Me.Cancel.Text = "Cancel"
		Me.Cancel.UseVisualStyleBackColor = False
		'
		'txtBot
		'
		Me.txtBot.AcceptsReturn = True
		Me.txtBot.BackColor = System.Drawing.SystemColors.Window
		Me.txtBot.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBot.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBot.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBot.Location = New System.Drawing.Point(184, 48)
		Me.txtBot.MaxLength = 0
		Me.txtBot.Name = "txtBot"
		Me.txtBot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBot.Size = New System.Drawing.Size(81, 25)
		Me.txtBot.TabIndex = 4
		Me.txtBot.Text = "Text1"
		'
		'txtTop
		'
		Me.txtTop.AcceptsReturn = True
		Me.txtTop.BackColor = System.Drawing.SystemColors.Window
		Me.txtTop.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTop.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTop.Location = New System.Drawing.Point(184, 16)
		Me.txtTop.MaxLength = 0
		Me.txtTop.Name = "txtTop"
		Me.txtTop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTop.Size = New System.Drawing.Size(81, 25)
		Me.txtTop.TabIndex = 2
		Me.txtTop.Text = "Text1"
		'
		'OK
		'
		Me.OK.BackColor = System.Drawing.SystemColors.Control
		Me.OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.OK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OK.Location = New System.Drawing.Point(110, 94)
		Me.OK.Name = "OK"
		Me.OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OK.Size = New System.Drawing.Size(80, 34)
		Me.OK.TabIndex = 0
		Me.OK.Text = "Ok"
		Me.OK.UseVisualStyleBackColor = False
		'
		'lblLen2
		'
		Me.lblLen2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblLen2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLen2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLen2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLen2.Location = New System.Drawing.Point(272, 56)
		Me.lblLen2.Name = "lblLen2"
		Me.lblLen2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLen2.Size = New System.Drawing.Size(33, 17)
		Me.lblLen2.TabIndex = 6
		Me.lblLen2.Text = "ft"
		'
		'lblLen1
		'
		Me.lblLen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblLen1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLen1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLen1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLen1.Location = New System.Drawing.Point(272, 24)
		Me.lblLen1.Name = "lblLen1"
		Me.lblLen1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLen1.Size = New System.Drawing.Size(33, 17)
		Me.lblLen1.TabIndex = 5
		Me.lblLen1.Text = "ft"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 56)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(161, 17)
		Me.Label3.TabIndex = 3
		Me.Label3.Text = "Bottom Elevation"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(161, 17)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "Top Elevation"
		'
		'frmExtract
		'
		Me.AcceptButton = Me.OK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(305, 142)
		Me.ControlBox = False
		Me.Controls.Add(Me.Cancel)
		Me.Controls.Add(Me.txtBot)
		Me.Controls.Add(Me.txtTop)
		Me.Controls.Add(Me.OK)
		Me.Controls.Add(Me.lblLen2)
		Me.Controls.Add(Me.lblLen1)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(4, 30)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmExtract"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "BribeLor"
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
