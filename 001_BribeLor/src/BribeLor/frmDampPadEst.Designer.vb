Namespace BribeLor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDampPadEst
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
        Me.cmbNumSeg = New System.Windows.Forms.ComboBox()
        Me.lblNumSeg = New System.Windows.Forms.Label()
        Me.lblGap = New System.Windows.Forms.Label()
        Me.txtGap = New System.Windows.Forms.TextBox()
        Me.txtCutBack = New System.Windows.Forms.TextBox()
        Me.lblCutBack = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmbNumSeg
        '
        Me.cmbNumSeg.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNumSeg.FormattingEnabled = True
        Me.cmbNumSeg.Location = New System.Drawing.Point(366, 19)
        Me.cmbNumSeg.Name = Resources2.StringTable.GetString(27406)
        Me.cmbNumSeg.Size = New System.Drawing.Size(105, 28)
        Me.cmbNumSeg.TabIndex = 0
        '
        'lblNumSeg
        '
        Me.lblNumSeg.AutoSize = True
        Me.lblNumSeg.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumSeg.Location = New System.Drawing.Point(27, 22)
        Me.lblNumSeg.Name = Resources2.StringTable.GetString(27428)
        Me.lblNumSeg.Size = New System.Drawing.Size(160, 20)
        Me.lblNumSeg.TabIndex = 1
        Me.lblNumSeg.Text = "Nombre de segments"
        '
        'lblGap
        '
        Me.lblGap.AutoSize = True
        Me.lblGap.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGap.Location = New System.Drawing.Point(27, 83)
        Me.lblGap.Name = Resources2.StringTable.GetString(27490)
        Me.lblGap.Size = New System.Drawing.Size(286, 20)
        Me.lblGap.TabIndex = 2
        Me.lblGap.Text = "Jeu pour gainage (machiné roue) [mm]"
        '
        'txtGap
        '
        Me.txtGap.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGap.Location = New System.Drawing.Point(368, 77)
        Me.txtGap.Name = Resources2.StringTable.GetString(27582)
        Me.txtGap.Size = New System.Drawing.Size(103, 26)
        Me.txtGap.TabIndex = 3
        '
        'txtCutBack
        '
        Me.txtCutBack.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCutBack.Location = New System.Drawing.Point(366, 130)
        Me.txtCutBack.Name = Resources2.StringTable.GetString(27598)
        Me.txtCutBack.Size = New System.Drawing.Size(103, 26)
        Me.txtCutBack.TabIndex = 5
        '
        'lblCutBack
        '
        Me.lblCutBack.AutoSize = True
        Me.lblCutBack.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCutBack.Location = New System.Drawing.Point(25, 136)
        Me.lblCutBack.Name = Resources2.StringTable.GetString(27622)
        Me.lblCutBack.Size = New System.Drawing.Size(258, 20)
        Me.lblCutBack.TabIndex = 4
        Me.lblCutBack.Text = "Hauteur d'entaille en extrémité [mm]"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(477, 80)
        Me.Label1.Name = Resources2.StringTable.GetString(12354)
        Me.Label1.Size = New System.Drawing.Size(21, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "[-]"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(477, 133)
        Me.Label2.Name = Resources2.StringTable.GetString(24438)
        Me.Label2.Size = New System.Drawing.Size(21, 20)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "[-]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(479, 192)
        Me.Label3.Name = Resources2.StringTable.GetString(24380)
        Me.Label3.Size = New System.Drawing.Size(21, 20)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "[-]"
        '
        'txtLength
        '
        Me.txtLength.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLength.Location = New System.Drawing.Point(368, 189)
        Me.txtLength.Name = Resources2.StringTable.GetString(27724)
        Me.txtLength.Size = New System.Drawing.Size(103, 26)
        Me.txtLength.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(27, 195)
        Me.Label4.Name = Resources2.StringTable.GetString(24348)
        Me.Label4.Size = New System.Drawing.Size(172, 20)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Longueur plaque [mm]"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(479, 246)
        Me.Label5.Name = Resources2.StringTable.GetString(24532)
        Me.Label5.Size = New System.Drawing.Size(21, 20)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "[-]"
        '
        'txtWidth
        '
        Me.txtWidth.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidth.Location = New System.Drawing.Point(368, 243)
        Me.txtWidth.Name = Resources2.StringTable.GetString(27796)
        Me.txtWidth.Size = New System.Drawing.Size(103, 26)
        Me.txtWidth.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(27, 249)
        Me.Label6.Name = Resources2.StringTable.GetString(24578)
        Me.Label6.Size = New System.Drawing.Size(163, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Largeur plaque [mm]"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(215, 334)
        Me.btnOK.Name = Resources2.StringTable.GetString(27864)
        Me.btnOK.Size = New System.Drawing.Size(125, 46)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(375, 334)
        Me.btnCancel.Name = Resources2.StringTable.GetString(27878)
        Me.btnCancel.Size = New System.Drawing.Size(125, 46)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Annuler"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmDampPadEst
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(526, 405)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtLength)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCutBack)
        Me.Controls.Add(Me.lblCutBack)
        Me.Controls.Add(Me.txtGap)
        Me.Controls.Add(Me.lblGap)
        Me.Controls.Add(Me.lblNumSeg)
        Me.Controls.Add(Me.cmbNumSeg)
        Me.Name = Resources2.StringTable.GetString(27900)
        Me.Text = "frmDampPadEst"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbNumSeg As System.Windows.Forms.ComboBox
    Friend WithEvents lblNumSeg As System.Windows.Forms.Label
    Friend WithEvents lblGap As System.Windows.Forms.Label
    Friend WithEvents txtGap As System.Windows.Forms.TextBox
    Friend WithEvents txtCutBack As System.Windows.Forms.TextBox
    Friend WithEvents lblCutBack As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
