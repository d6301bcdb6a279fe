Namespace BribeLor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.wbMessage = New System.Windows.Forms.WebBrowser
        Me.btnLater = New System.Windows.Forms.Button
        Me.btnDownload = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'wbMessage
        '
        Me.wbMessage.AllowNavigation = False
        Me.wbMessage.Location = New System.Drawing.Point(12, 12)
        Me.wbMessage.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbMessage.Name = "wbMessage"
        Me.wbMessage.ScriptErrorsSuppressed = True
        Me.wbMessage.Size = New System.Drawing.Size(568, 371)
        Me.wbMessage.TabIndex = 0
        '
        'btnLater
        '
        Me.btnLater.Font = New System.Drawing.Font("Georgia", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnLater.Location = New System.Drawing.Point(12, 401)
        Me.btnLater.Name = "btnLater"
        Me.btnLater.Size = New System.Drawing.Size(148, 33)
        Me.btnLater.TabIndex = 1
        Me.btnLater.Text = "Remind me Later"
        Me.btnLater.UseVisualStyleBackColor = True
        '
        'btnDownload
        '
        Me.btnDownload.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnDownload.Font = New System.Drawing.Font("Georgia", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnDownload.Location = New System.Drawing.Point(456, 401)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(124, 33)
        Me.btnDownload.TabIndex = 2
        Me.btnDownload.Text = "Download Now !!!"
        Me.btnDownload.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("Georgia", 12.0!, System.Drawing.FontStyle.Bold)
        Me.cmdOK.Location = New System.Drawing.Point(253, 412)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(87, 25)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "   OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.Visible = False
        '
        'frmUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 446)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.btnLater)
        Me.Controls.Add(Me.wbMessage)
        Me.Controls.Add(Me.btnDownload)
        Me.MaximizeBox = False
        Me.Name = "frmUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Software Updates Available"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wbMessage As System.Windows.Forms.WebBrowser
    Friend WithEvents btnLater As System.Windows.Forms.Button
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
End Namespace
