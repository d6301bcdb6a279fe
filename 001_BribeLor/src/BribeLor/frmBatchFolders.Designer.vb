Namespace BribeLor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatchFolders
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fbd_Source = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnSource = New System.Windows.Forms.Button()
        Me.btnDest = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.lblDest = New System.Windows.Forms.Label()
        Me.fbd_Dest = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'btnSource
        '
        Me.btnSource.Location = New System.Drawing.Point(12, 24)
        Me.btnSource.Name = "btnSource"
        Me.btnSource.Size = New System.Drawing.Size(121, 27)
        Me.btnSource.TabIndex = 1
        Me.btnSource.Text = "Folder Source..."
        Me.btnSource.UseVisualStyleBackColor = True
        '
        'btnDest
        '
        Me.btnDest.Location = New System.Drawing.Point(12, 67)
        Me.btnDest.Name = "btnDest"
        Me.btnDest.Size = New System.Drawing.Size(121, 27)
        Me.btnDest.TabIndex = 2
        Me.btnDest.Text = "Folder Dest..."
        Me.btnDest.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(334, 117)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(121, 27)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblSource
        '
        Me.lblSource.Location = New System.Drawing.Point(139, 31)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(634, 20)
        Me.lblSource.TabIndex = 4
        Me.lblSource.Text = "???"
        '
        'lblDest
        '
        Me.lblDest.Location = New System.Drawing.Point(139, 74)
        Me.lblDest.Name = "lblDest"
        Me.lblDest.Size = New System.Drawing.Size(634, 20)
        Me.lblDest.TabIndex = 5
        Me.lblDest.Text = "???"
        '
        'frmBatchFolders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 156)
        Me.Controls.Add(Me.lblDest)
        Me.Controls.Add(Me.lblSource)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnDest)
        Me.Controls.Add(Me.btnSource)
        Me.Name = "frmBatchFolders"
        Me.Text = "Select Folders for Batch Processing"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fbd_Source As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnSource As System.Windows.Forms.Button
    Friend WithEvents btnDest As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents lblDest As System.Windows.Forms.Label
    Friend WithEvents fbd_Dest As System.Windows.Forms.FolderBrowserDialog
End Class
End Namespace
