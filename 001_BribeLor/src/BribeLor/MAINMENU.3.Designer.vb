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

    ' Accessors the designer and the handlers use for the dialog, print and column-header components.
    Friend Function GetColorPicker() As System.Windows.Forms.ColorDialog
        Return ColorPicker
    End Function
    Friend Sub SetColorPicker(ByVal value As System.Windows.Forms.ColorDialog)
        ColorPicker = value
    End Sub
    Friend Function GetPrintJob() As System.Drawing.Printing.PrintDocument
        Return PrintJob
    End Function
    Friend Sub SetPrintJob(ByVal value As System.Drawing.Printing.PrintDocument)
        PrintJob = value
    End Sub
    Friend Function GetPrintSetup() As System.Windows.Forms.PrintDialog
        Return PrintSetup
    End Function
    Friend Sub SetPrintSetup(ByVal value As System.Windows.Forms.PrintDialog)
        PrintSetup = value
    End Sub
    Friend Function GetPrintPreviewPane() As System.Windows.Forms.PrintPreviewDialog
        Return PrintPreviewPane
    End Function
    Friend Sub SetPrintPreviewPane(ByVal value As System.Windows.Forms.PrintPreviewDialog)
        PrintPreviewPane = value
    End Sub
    Friend Function GetPreviewPrintJob() As System.Drawing.Printing.PrintDocument
        Return PreviewPrintJob
    End Function
    Friend Sub SetPreviewPrintJob(ByVal value As System.Drawing.Printing.PrintDocument)
        PreviewPrintJob = value
    End Sub
    Friend Function GetPreviewPrintSetup() As System.Windows.Forms.PrintDialog
        Return PreviewPrintSetup
    End Function
    Friend Sub SetPrintDialog(ByVal value As System.Windows.Forms.PrintDialog)
        PreviewPrintSetup = value
    End Sub
    Friend Function GetPageSetupDialog() As System.Windows.Forms.PageSetupDialog
        Return AnalysisPageSetupDialog
    End Function
    Friend Sub SetPageSetupDialog(ByVal value As System.Windows.Forms.PageSetupDialog)
        AnalysisPageSetupDialog = value
    End Sub
    Friend Function GetPrintDocument() As System.Drawing.Printing.PrintDocument
        Return PrintDocument
    End Function
    Friend Sub SetPrintDocument(ByVal value As System.Drawing.Printing.PrintDocument)
        PrintDocument = value
    End Sub
    Friend Function GetColumnHeader() As System.Windows.Forms.ColumnHeader
        Return LayerNameColumnHeader
    End Function
    Friend Sub SetColumnHeader(ByVal value As System.Windows.Forms.ColumnHeader)
        LayerNameColumnHeader = value
    End Sub
End Class
End Namespace
