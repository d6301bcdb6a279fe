<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmStkConnHelp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Public ToolTip1 As System.Windows.Forms.ToolTip

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents cmdClose As Button
    Public WithEvents optStkRopeClips As RadioButton
    Public WithEvents pbClips As Panel
    Public WithEvents optStkSpelter As RadioButton
    Public WithEvents pbSpelt As Panel
    Public WithEvents Label2 As Label
    Public WithEvents Label1 As Label
    Public WithEvents btnCancel As Button
    Public WithEvents btnNone As Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.pbClips = New System.Windows.Forms.Panel()
        Me.optStkRopeClips = New System.Windows.Forms.RadioButton()
        Me.pbSpelt = New System.Windows.Forms.Panel()
        Me.optStkSpelter = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnNone = New System.Windows.Forms.Button()
        Me.pbClips.SuspendLayout()
        Me.pbSpelt.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(388, 306)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(97, 33)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Apply && Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'pbClips
        '
        Me.pbClips.BackColor = System.Drawing.Color.White
        Me.pbClips.BackgroundImage = My.Resources.Resources.STK_CLIPS
        Me.pbClips.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbClips.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbClips.Controls.Add(Me.optStkRopeClips)
        Me.pbClips.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbClips.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbClips.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbClips.Location = New System.Drawing.Point(288, 48)
        Me.pbClips.Name = "pbClips"
        Me.pbClips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbClips.Size = New System.Drawing.Size(265, 233)
        Me.pbClips.TabIndex = 1
        Me.pbClips.TabStop = True
        '
        'optStkRopeClips
        '
        Me.optStkRopeClips.BackColor = System.Drawing.Color.White
        Me.optStkRopeClips.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStkRopeClips.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStkRopeClips.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optStkRopeClips.Location = New System.Drawing.Point(48, 192)
        Me.optStkRopeClips.Name = "optStkRopeClips"
        Me.optStkRopeClips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStkRopeClips.Size = New System.Drawing.Size(169, 33)
        Me.optStkRopeClips.TabIndex = 6
        Me.optStkRopeClips.TabStop = True
        Me.optStkRopeClips.Text = "Select Stack Rope Clips"
        Me.optStkRopeClips.UseVisualStyleBackColor = False
        '
        'pbSpelt
        '
        Me.pbSpelt.BackColor = System.Drawing.Color.White
        Me.pbSpelt.BackgroundImage = My.Resources.Resources.STK_SPELT
        Me.pbSpelt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbSpelt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbSpelt.Controls.Add(Me.optStkSpelter)
        Me.pbSpelt.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbSpelt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbSpelt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbSpelt.Location = New System.Drawing.Point(8, 48)
        Me.pbSpelt.Name = "pbSpelt"
        Me.pbSpelt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbSpelt.Size = New System.Drawing.Size(273, 233)
        Me.pbSpelt.TabIndex = 0
        Me.pbSpelt.TabStop = True
        '
        'optStkSpelter
        '
        Me.optStkSpelter.BackColor = System.Drawing.Color.White
        Me.optStkSpelter.Checked = True
        Me.optStkSpelter.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStkSpelter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStkSpelter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optStkSpelter.Location = New System.Drawing.Point(72, 192)
        Me.optStkSpelter.Name = "optStkSpelter"
        Me.optStkSpelter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStkSpelter.Size = New System.Drawing.Size(153, 33)
        Me.optStkSpelter.TabIndex = 5
        Me.optStkSpelter.TabStop = True
        Me.optStkSpelter.Text = "Select Stack Spelter"
        Me.optStkSpelter.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(336, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(185, 33)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Stack Rope Clips"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(64, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(153, 33)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Stack Spelter"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(82, 306)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(97, 33)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnNone
        '
        Me.btnNone.BackColor = System.Drawing.SystemColors.Control
        Me.btnNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNone.Location = New System.Drawing.Point(228, 306)
        Me.btnNone.Name = "btnNone"
        Me.btnNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNone.Size = New System.Drawing.Size(138, 33)
        Me.btnNone.TabIndex = 6
        Me.btnNone.Text = "Apply None && Close"
        Me.btnNone.UseVisualStyleBackColor = False
        '
        'frmStkConnHelp
        '
        Me.AcceptButton = Me.cmdClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(561, 351)
        Me.Controls.Add(Me.btnNone)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.pbClips)
        Me.Controls.Add(Me.pbSpelt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmStkConnHelp"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stack Connection Help"
        Me.pbClips.ResumeLayout(False)
        Me.pbSpelt.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
