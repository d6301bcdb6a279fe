<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoRingSpacing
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoRingSpacing))
        Me.lblCICIND = New System.Windows.Forms.Label()
        Me.lblSTS = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRingSpacing = New System.Windows.Forms.TextBox()
        Me.txtBotElev = New System.Windows.Forms.TextBox()
        Me.txtTopElev = New System.Windows.Forms.TextBox()
        Me.lblRingSpacing = New System.Windows.Forms.Label()
        Me.lblBotElev = New System.Windows.Forms.Label()
        Me.lblTopElev = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.gpODMan = New System.Windows.Forms.GroupBox()
        Me.btnOKMan = New System.Windows.Forms.Button()
        Me.txtODMan = New System.Windows.Forms.TextBox()
        Me.lblODMan = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gpODMan.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCICIND
        '
        Me.lblCICIND.AutoSize = True
        Me.lblCICIND.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCICIND.Location = New System.Drawing.Point(24, 168)
        Me.lblCICIND.Name = "lblCICIND"
        Me.lblCICIND.Size = New System.Drawing.Size(50, 16)
        Me.lblCICIND.TabIndex = 11
        Me.lblCICIND.Text = "CICIND"
        '
        'lblSTS
        '
        Me.lblSTS.AutoSize = True
        Me.lblSTS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSTS.Location = New System.Drawing.Point(24, 140)
        Me.lblSTS.Name = "lblSTS"
        Me.lblSTS.Size = New System.Drawing.Size(33, 16)
        Me.lblSTS.TabIndex = 10
        Me.lblSTS.Text = "STS"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Recommended Spacing"
        '
        'txtRingSpacing
        '
        Me.txtRingSpacing.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRingSpacing.Location = New System.Drawing.Point(141, 74)
        Me.txtRingSpacing.Name = "txtRingSpacing"
        Me.txtRingSpacing.Size = New System.Drawing.Size(92, 22)
        Me.txtRingSpacing.TabIndex = 2
        '
        'txtBotElev
        '
        Me.txtBotElev.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBotElev.Location = New System.Drawing.Point(141, 42)
        Me.txtBotElev.Name = "txtBotElev"
        Me.txtBotElev.Size = New System.Drawing.Size(92, 22)
        Me.txtBotElev.TabIndex = 1
        '
        'txtTopElev
        '
        Me.txtTopElev.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTopElev.Location = New System.Drawing.Point(141, 11)
        Me.txtTopElev.Name = "txtTopElev"
        Me.txtTopElev.Size = New System.Drawing.Size(92, 22)
        Me.txtTopElev.TabIndex = 0
        '
        'lblRingSpacing
        '
        Me.lblRingSpacing.AutoSize = True
        Me.lblRingSpacing.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRingSpacing.Location = New System.Drawing.Point(5, 78)
        Me.lblRingSpacing.Name = "lblRingSpacing"
        Me.lblRingSpacing.Size = New System.Drawing.Size(85, 16)
        Me.lblRingSpacing.TabIndex = 8
        Me.lblRingSpacing.Text = "Ring Spacing"
        '
        'lblBotElev
        '
        Me.lblBotElev.AutoSize = True
        Me.lblBotElev.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBotElev.Location = New System.Drawing.Point(5, 45)
        Me.lblBotElev.Name = "lblBotElev"
        Me.lblBotElev.Size = New System.Drawing.Size(106, 16)
        Me.lblBotElev.TabIndex = 7
        Me.lblBotElev.Text = "Bottom Elevation"
        '
        'lblTopElev
        '
        Me.lblTopElev.AutoSize = True
        Me.lblTopElev.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTopElev.Location = New System.Drawing.Point(5, 14)
        Me.lblTopElev.Name = "lblTopElev"
        Me.lblTopElev.Size = New System.Drawing.Size(84, 16)
        Me.lblTopElev.TabIndex = 6
        Me.lblTopElev.Text = "Top Elevation"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(171, 221)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(12, 221)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 24)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'gpODMan
        '
        Me.gpODMan.BackColor = System.Drawing.Color.White
        Me.gpODMan.Controls.Add(Me.btnOKMan)
        Me.gpODMan.Controls.Add(Me.txtODMan)
        Me.gpODMan.Controls.Add(Me.lblODMan)
        Me.gpODMan.Controls.Add(Me.Label2)
        Me.gpODMan.Location = New System.Drawing.Point(8, 110)
        Me.gpODMan.Name = "gpODMan"
        Me.gpODMan.Size = New System.Drawing.Size(243, 137)
        Me.gpODMan.TabIndex = 12
        Me.gpODMan.TabStop = False
        Me.gpODMan.Text = "Manual OD "
        '
        'btnOKMan
        '
        Me.btnOKMan.BackColor = System.Drawing.SystemColors.Control
        Me.btnOKMan.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOKMan.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOKMan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOKMan.Location = New System.Drawing.Point(90, 107)
        Me.btnOKMan.Name = "btnOKMan"
        Me.btnOKMan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOKMan.Size = New System.Drawing.Size(53, 24)
        Me.btnOKMan.TabIndex = 4
        Me.btnOKMan.Text = "&Ok"
        Me.btnOKMan.UseVisualStyleBackColor = False
        '
        'txtODMan
        '
        Me.txtODMan.Location = New System.Drawing.Point(133, 67)
        Me.txtODMan.Name = "txtODMan"
        Me.txtODMan.Size = New System.Drawing.Size(70, 20)
        Me.txtODMan.TabIndex = 2
        '
        'lblODMan
        '
        Me.lblODMan.AutoSize = True
        Me.lblODMan.Location = New System.Drawing.Point(26, 70)
        Me.lblODMan.Name = "lblODMan"
        Me.lblODMan.Size = New System.Drawing.Size(64, 14)
        Me.lblODMan.TabIndex = 1
        Me.lblODMan.Text = "Max OD (in)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(228, 28)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Unable to determine diameter, so please manually specify max OD for this range."
        '
        'frmAutoRingSpacing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(264, 259)
        Me.ControlBox = False
        Me.Controls.Add(Me.gpODMan)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblCICIND)
        Me.Controls.Add(Me.lblSTS)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRingSpacing)
        Me.Controls.Add(Me.txtBotElev)
        Me.Controls.Add(Me.txtTopElev)
        Me.Controls.Add(Me.lblRingSpacing)
        Me.Controls.Add(Me.lblBotElev)
        Me.Controls.Add(Me.lblTopElev)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutoRingSpacing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Auto Ring Spacing"
        Me.gpODMan.ResumeLayout(False)
        Me.gpODMan.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCICIND As System.Windows.Forms.Label
    Friend WithEvents lblSTS As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRingSpacing As System.Windows.Forms.TextBox
    Friend WithEvents txtBotElev As System.Windows.Forms.TextBox
    Friend WithEvents txtTopElev As System.Windows.Forms.TextBox
    Friend WithEvents lblRingSpacing As System.Windows.Forms.Label
    Friend WithEvents lblBotElev As System.Windows.Forms.Label
    Friend WithEvents lblTopElev As System.Windows.Forms.Label
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents gpODMan As System.Windows.Forms.GroupBox
    Public WithEvents btnOKMan As System.Windows.Forms.Button
    Friend WithEvents txtODMan As System.Windows.Forms.TextBox
    Friend WithEvents lblODMan As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
