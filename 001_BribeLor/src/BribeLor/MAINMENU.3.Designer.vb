Namespace BribeLor
Partial Class Mainmenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents ColorPicker As System.Windows.Forms.ColorDialog
    Friend WithEvents PrintJob As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintSetup As System.Windows.Forms.PrintDialog
    Friend WithEvents tsMainMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents tbNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbFront As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbLeft As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRight As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbBottom As System.Windows.Forms.ToolStripButton
    Friend WithEvents IsoButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRebuild As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbError As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSaveDwg As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintPreviewPane As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrnPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbRotateFace As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbProjection As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbParallel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbPerspective As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbShading As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbSelfGuy As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbSelfSupported As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGuyWireSupported As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbRendered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbWireframe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbShaded As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbHiddenLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewPrintJob As System.Drawing.Printing.PrintDocument
    Friend WithEvents PreviewPrintSetup As System.Windows.Forms.PrintDialog
End Class
End Namespace
