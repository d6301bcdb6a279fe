Namespace BribeLor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownload
	Inherits System.Windows.Forms.Form

	'Form remplace la méthode Dispose pour nettoyer la liste des composants.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Requise par le Concepteur Windows Form
	Private components As System.ComponentModel.IContainer

	'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
	'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
	'Ne la modifiez pas à l'aide de l'éditeur de code.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.prgProgress = New System.Windows.Forms.ProgressBar()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.lblDownloaded = New System.Windows.Forms.Label()
		Me.lblToDownload = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'prgProgress
		'
		Me.prgProgress.Location = New System.Drawing.Point(51, 88)
		Me.prgProgress.Name = "prgProgress"
		Me.prgProgress.Size = New System.Drawing.Size(441, 23)
		Me.prgProgress.TabIndex = 0
		'
		'btnCancel
		'
		Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
		Me.btnCancel.Location = New System.Drawing.Point(222, 145)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 38)
		Me.btnCancel.TabIndex = 1
		Me.btnCancel.Text = "Cancel"
		Me.btnCancel.UseVisualStyleBackColor = True
		'
		'lblDownloaded
		'
		Me.lblDownloaded.AutoSize = True
		Me.lblDownloaded.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
		Me.lblDownloaded.Location = New System.Drawing.Point(174, 48)
		Me.lblDownloaded.Name = "lblDownloaded"
		Me.lblDownloaded.Size = New System.Drawing.Size(27, 19)
		Me.lblDownloaded.TabIndex = 2
		Me.lblDownloaded.Text = " - -"
		'
		'lblToDownload
		'
		Me.lblToDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
		Me.lblToDownload.Location = New System.Drawing.Point(370, 48)
		Me.lblToDownload.Name = "lblToDownload"
		Me.lblToDownload.Size = New System.Drawing.Size(122, 21)
		Me.lblToDownload.TabIndex = 3
		Me.lblToDownload.Text = " - -"
		'
		'Label1
		'
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
		Me.Label1.Location = New System.Drawing.Point(47, 48)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(121, 21)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "Downloaded"
		'
		'Label2
		'
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
		Me.Label2.Location = New System.Drawing.Point(272, 48)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(101, 21)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "To download"
		'
		'frmDownload
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.WhiteSmoke
		Me.ClientSize = New System.Drawing.Size(540, 205)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lblToDownload)
		Me.Controls.Add(Me.lblDownloaded)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.prgProgress)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Name = "frmDownload"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Downloading from Internet"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents prgProgress As System.Windows.Forms.ProgressBar
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents lblDownloaded As System.Windows.Forms.Label
	Friend WithEvents lblToDownload As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
End Namespace
