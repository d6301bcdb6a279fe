<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDdmConnHelp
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
	Public WithEvents optDmRopeClips As System.Windows.Forms.RadioButton
	Public WithEvents Picture4 As System.Windows.Forms.Panel
	Public WithEvents optDmTakeUp As System.Windows.Forms.RadioButton
	Public WithEvents Picture3 As System.Windows.Forms.Panel
	Public WithEvents optDmOpenSpelter As System.Windows.Forms.RadioButton
	Public WithEvents Picture2 As System.Windows.Forms.Panel
	Public WithEvents optDmClosedSpelter As System.Windows.Forms.RadioButton
	Public WithEvents pbJJSpelt As System.Windows.Forms.Panel
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents btnCancel As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Picture4 = New System.Windows.Forms.Panel()
        Me.optDmRopeClips = New System.Windows.Forms.RadioButton()
        Me.Picture3 = New System.Windows.Forms.Panel()
        Me.optDmTakeUp = New System.Windows.Forms.RadioButton()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Picture2 = New System.Windows.Forms.Panel()
        Me.optDmOpenSpelter = New System.Windows.Forms.RadioButton()
        Me.pbJJSpelt = New System.Windows.Forms.Panel()
        Me.optDmClosedSpelter = New System.Windows.Forms.RadioButton()
        Me.btnNone = New System.Windows.Forms.Button()
        Me.Picture4.SuspendLayout()
        Me.Picture3.SuspendLayout()
        Me.Picture2.SuspendLayout()
        Me.pbJJSpelt.SuspendLayout()
        Me.SuspendLayout()
        '
        'Picture4
        '
        Me.Picture4.BackColor = System.Drawing.Color.White
        Me.Picture4.BackgroundImage = My.Resources.Resources.DM_JJ_CLIPS
        Me.Picture4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Picture4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture4.Controls.Add(Me.optDmRopeClips)
        Me.Picture4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture4.Location = New System.Drawing.Point(8, 264)
        Me.Picture4.Name = "Picture4"
        Me.Picture4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture4.Size = New System.Drawing.Size(233, 257)
        Me.Picture4.TabIndex = 4
        Me.Picture4.TabStop = True
        '
        'optDmRopeClips
        '
        Me.optDmRopeClips.BackColor = System.Drawing.Color.White
        Me.optDmRopeClips.Checked = True
        Me.optDmRopeClips.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDmRopeClips.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDmRopeClips.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optDmRopeClips.Location = New System.Drawing.Point(56, 232)
        Me.optDmRopeClips.Name = "optDmRopeClips"
        Me.optDmRopeClips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDmRopeClips.Size = New System.Drawing.Size(121, 25)
        Me.optDmRopeClips.TabIndex = 7
        Me.optDmRopeClips.TabStop = True
        Me.optDmRopeClips.Text = "Select Rope Clips"
        Me.optDmRopeClips.UseVisualStyleBackColor = False
        '
        'Picture3
        '
        Me.Picture3.BackColor = System.Drawing.Color.White
        Me.Picture3.BackgroundImage = My.Resources.Resources.DM_TAKEUP
        Me.Picture3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Picture3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture3.Controls.Add(Me.optDmTakeUp)
        Me.Picture3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture3.Location = New System.Drawing.Point(248, 264)
        Me.Picture3.Name = "Picture3"
        Me.Picture3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture3.Size = New System.Drawing.Size(233, 257)
        Me.Picture3.TabIndex = 3
        Me.Picture3.TabStop = True
        '
        'optDmTakeUp
        '
        Me.optDmTakeUp.BackColor = System.Drawing.Color.White
        Me.optDmTakeUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDmTakeUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDmTakeUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optDmTakeUp.Location = New System.Drawing.Point(56, 232)
        Me.optDmTakeUp.Name = "optDmTakeUp"
        Me.optDmTakeUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDmTakeUp.Size = New System.Drawing.Size(113, 25)
        Me.optDmTakeUp.TabIndex = 8
        Me.optDmTakeUp.Text = "Select Take Up"
        Me.optDmTakeUp.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(365, 529)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(112, 25)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Apply && Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(41, 529)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(97, 25)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.Color.White
        Me.Picture2.BackgroundImage = My.Resources.Resources.DM_JE_SPELT
        Me.Picture2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Picture2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture2.Controls.Add(Me.optDmOpenSpelter)
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture2.Location = New System.Drawing.Point(248, 0)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.Size = New System.Drawing.Size(233, 257)
        Me.Picture2.TabIndex = 2
        Me.Picture2.TabStop = True
        '
        'optDmOpenSpelter
        '
        Me.optDmOpenSpelter.BackColor = System.Drawing.Color.White
        Me.optDmOpenSpelter.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDmOpenSpelter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDmOpenSpelter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optDmOpenSpelter.Location = New System.Drawing.Point(48, 224)
        Me.optDmOpenSpelter.Name = "optDmOpenSpelter"
        Me.optDmOpenSpelter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDmOpenSpelter.Size = New System.Drawing.Size(137, 33)
        Me.optDmOpenSpelter.TabIndex = 6
        Me.optDmOpenSpelter.TabStop = True
        Me.optDmOpenSpelter.Text = "Select Open Spelter"
        Me.optDmOpenSpelter.UseVisualStyleBackColor = False
        '
        'pbJJSpelt
        '
        Me.pbJJSpelt.BackColor = System.Drawing.Color.White
        Me.pbJJSpelt.BackgroundImage = My.Resources.Resources.DM_JJ_SPELT
        Me.pbJJSpelt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbJJSpelt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbJJSpelt.Controls.Add(Me.optDmClosedSpelter)
        Me.pbJJSpelt.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbJJSpelt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbJJSpelt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbJJSpelt.Location = New System.Drawing.Point(8, 0)
        Me.pbJJSpelt.Name = "pbJJSpelt"
        Me.pbJJSpelt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbJJSpelt.Size = New System.Drawing.Size(234, 259)
        Me.pbJJSpelt.TabIndex = 1
        Me.pbJJSpelt.TabStop = True
        '
        'optDmClosedSpelter
        '
        Me.optDmClosedSpelter.BackColor = System.Drawing.Color.White
        Me.optDmClosedSpelter.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDmClosedSpelter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDmClosedSpelter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optDmClosedSpelter.Location = New System.Drawing.Point(48, 224)
        Me.optDmClosedSpelter.Name = "optDmClosedSpelter"
        Me.optDmClosedSpelter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDmClosedSpelter.Size = New System.Drawing.Size(161, 33)
        Me.optDmClosedSpelter.TabIndex = 5
        Me.optDmClosedSpelter.Text = "Select Closed Spelter"
        Me.optDmClosedSpelter.UseVisualStyleBackColor = False
        '
        'btnNone
        '
        Me.btnNone.BackColor = System.Drawing.SystemColors.Control
        Me.btnNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNone.Location = New System.Drawing.Point(213, 529)
        Me.btnNone.Name = "btnNone"
        Me.btnNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNone.Size = New System.Drawing.Size(112, 25)
        Me.btnNone.TabIndex = 6
        Me.btnNone.Text = "Apply None && Close"
        Me.btnNone.UseVisualStyleBackColor = False
        '
        'frmDdmConnHelp
        '
        Me.AcceptButton = Me.cmdClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(489, 560)
        Me.Controls.Add(Me.btnNone)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Picture4)
        Me.Controls.Add(Me.Picture3)
        Me.Controls.Add(Me.Picture2)
        Me.Controls.Add(Me.pbJJSpelt)
        Me.Controls.Add(Me.cmdClose)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmDdmConnHelp"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Deadman Connection Help"
        Me.Picture4.ResumeLayout(False)
        Me.Picture3.ResumeLayout(False)
        Me.Picture2.ResumeLayout(False)
        Me.pbJJSpelt.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnNone As System.Windows.Forms.Button
#End Region
End Class
