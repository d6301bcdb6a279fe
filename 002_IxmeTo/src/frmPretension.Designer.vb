<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPretension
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
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents OK As System.Windows.Forms.Button
	Public WithEvents PT As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.OK = New System.Windows.Forms.Button
		Me.PT = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.OK.BackColor = System.Drawing.SystemColors.Control
		Me.OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.OK.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.OK.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OK.Location = New System.Drawing.Point(343, 87)
		Me.OK.Name = "OK"
		Me.OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OK.Size = New System.Drawing.Size(80, 34)
		Me.OK.TabIndex = 4
		Me.OK.Text = "Ok"
		Me.OK.UseVisualStyleBackColor = False
		Me.PT.AcceptsReturn = True
		Me.PT.BackColor = System.Drawing.SystemColors.Window
		Me.PT.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.PT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PT.Location = New System.Drawing.Point(347, 12)
		Me.PT.MaxLength = 0
		Me.PT.Name = "PT"
		Me.PT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PT.Size = New System.Drawing.Size(57, 20)
		Me.PT.TabIndex = 0
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(192, 192, 192)
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(410, 15)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(17, 17)
		Me.Label3.TabIndex = 3
		Me.Label3.Text = "%"
		Me.Label2.BackColor = System.Drawing.Color.FromArgb(192, 192, 192)
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(12, 46)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(521, 38)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "(Typical values range from 6% to 12% of the Breaking Strength)"
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(192, 192, 192)
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(13, 15)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(328, 22)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Enter Pretension as a Percentage of the Cable Breaking Strength:"
		Me.AcceptButton = Me.OK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(192, 192, 192)
		Me.CancelButton = Me.OK
		Me.ClientSize = New System.Drawing.Size(435, 132)
		Me.ControlBox = False
		Me.Controls.Add(OK)
		Me.Controls.Add(PT)
		Me.Controls.Add(Label3)
		Me.Controls.Add(Label2)
		Me.Controls.Add(Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPretension"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "frmPretension"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
