Namespace BribeLor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDesignTips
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

    Friend _outputBox As MecaLibrary.RTBPrintCtrl.RichTextBoxPrintCtrl
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDesignTips))
        Me._outputBox = New MecaLibrary.RTBPrintCtrl.RichTextBoxPrintCtrl()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.PrintDialog2 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.pdPrintPreview = New System.Windows.Forms.PrintPreviewDialog()
        Me.PageSetupDialog2 = New System.Windows.Forms.PageSetupDialog()
        Me.PageSetup = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        '_outputBox
        '
        Me._outputBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._outputBox.Location = New System.Drawing.Point(3, 3)
        Me._outputBox.Name = "RichTextBoxPrintCtrl1"
        Me._outputBox.Size = New System.Drawing.Size(803, 355)
        Me._outputBox.TabIndex = 19
        Me._outputBox.Text = ""
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(675, 378)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 27)
        Me.btnClose.TabIndex = 20
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(56, 374)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(97, 31)
        Me.btnPrint.TabIndex = 24
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'PrintDialog2
        '
        Me.PrintDialog2.UseEXDialog = True
        '
        'PrintDocument2
        '
        Me.PrintDocument2.DocumentName = "Print FP Table"
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.Location = New System.Drawing.Point(457, 374)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(97, 31)
        Me.btnPreview.TabIndex = 25
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'pdPrintPreview
        '
        Me.pdPrintPreview.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pdPrintPreview.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pdPrintPreview.ClientSize = New System.Drawing.Size(400, 300)
        Me.pdPrintPreview.Document = Me.PrintDocument2
        Me.pdPrintPreview.Enabled = True
        Me.pdPrintPreview.Icon = CType(resources.GetObject("pdPrintPreview.Icon"), System.Drawing.Icon)
        Me.pdPrintPreview.Name = "pdPrintPreview"
        Me.pdPrintPreview.Visible = False
        '
        'PageSetupDialog2
        '
        Me.PageSetupDialog2.Document = Me.PrintDocument2
        '
        'PageSetup
        '
        Me.PageSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PageSetup.Location = New System.Drawing.Point(262, 374)
        Me.PageSetup.Name = "PageSetup"
        Me.PageSetup.Size = New System.Drawing.Size(97, 31)
        Me.PageSetup.TabIndex = 26
        Me.PageSetup.Text = "Page Setup"
        Me.PageSetup.UseVisualStyleBackColor = True
        '
        'frmDesignTips
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(818, 417)
        Me.Controls.Add(Me.PageSetup)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me._outputBox)
        Me.Name = "frmDesignTips"
        Me.Text = "Design Tips"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents PrintDialog2 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents pdPrintPreview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog2 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PageSetup As Button
End Class
End Namespace
