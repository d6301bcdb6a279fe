Namespace BribeLor
Partial Class Mainmenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents AnalysisPrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents AnalysisPageSetupDialog As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pdPrintPreviewAnalDialog As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents RecentStkFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents recFile1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents recFile2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecFile3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecFile4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecFile5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecFile6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecFile7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecFile8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecFile9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecFile10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoadCombo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ExternalLoads As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuActivation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeactivation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFloatingNetwork As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolBaseplate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReportBugToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStackGeom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNozRound As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShapeFactorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanyInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InternalPressureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveCurrentFileAsDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
End Class
End Namespace
