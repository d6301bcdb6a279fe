<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLimitedDemo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLimitedDemo))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lblDemoSuccesMessage = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdNew = New System.Windows.Forms.RadioButton()
        Me.rdDemoGuy = New System.Windows.Forms.RadioButton()
        Me.rdDemo = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(367, 155)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(465, 155)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 34)
        Me.btnOk.TabIndex = 7
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'lblDemoSuccesMessage
        '
        Me.lblDemoSuccesMessage.Location = New System.Drawing.Point(12, 9)
        Me.lblDemoSuccesMessage.Name = "lblDemoSuccesMessage"
        Me.lblDemoSuccesMessage.Size = New System.Drawing.Size(533, 87)
        Me.lblDemoSuccesMessage.TabIndex = 9
        Me.lblDemoSuccesMessage.Text = resources.GetString("lblDemoSuccesMessage.Text")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdNew)
        Me.GroupBox1.Controls.Add(Me.rdDemoGuy)
        Me.GroupBox1.Controls.Add(Me.rdDemo)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 90)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(316, 100)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        '
        'rdNew
        '
        Me.rdNew.AutoSize = True
        Me.rdNew.Location = New System.Drawing.Point(7, 73)
        Me.rdNew.Name = "rdNew"
        Me.rdNew.Size = New System.Drawing.Size(121, 19)
        Me.rdNew.TabIndex = 2
        Me.rdNew.TabStop = True
        Me.rdNew.Text = "Start from scratch"
        Me.rdNew.UseVisualStyleBackColor = True
        '
        'rdDemoGuy
        '
        Me.rdDemoGuy.AutoSize = True
        Me.rdDemoGuy.Location = New System.Drawing.Point(7, 47)
        Me.rdDemoGuy.Name = "rdDemoGuy"
        Me.rdDemoGuy.Size = New System.Drawing.Size(245, 19)
        Me.rdDemoGuy.TabIndex = 1
        Me.rdDemoGuy.TabStop = True
        Me.rdDemoGuy.Text = "Load a typical Guy Wire Supported Stack"
        Me.rdDemoGuy.UseVisualStyleBackColor = True
        '
        'rdDemo
        '
        Me.rdDemo.AutoSize = True
        Me.rdDemo.Checked = True
        Me.rdDemo.Location = New System.Drawing.Point(7, 21)
        Me.rdDemo.Name = "rdDemo"
        Me.rdDemo.Size = New System.Drawing.Size(305, 19)
        Me.rdDemo.TabIndex = 0
        Me.rdDemo.TabStop = True
        Me.rdDemo.Text = "Load a typical Self Supported (Free Standing) Stack"
        Me.rdDemo.UseVisualStyleBackColor = True
        '
        'frmLimitedDemo
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(557, 199)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblDemoSuccesMessage)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmLimitedDemo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Limited Demo"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblDemoSuccesMessage As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdNew As System.Windows.Forms.RadioButton
    Friend WithEvents rdDemoGuy As System.Windows.Forms.RadioButton
    Friend WithEvents rdDemo As System.Windows.Forms.RadioButton

End Class
