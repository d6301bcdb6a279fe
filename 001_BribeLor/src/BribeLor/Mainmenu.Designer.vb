Namespace BribeLor
Partial Class Mainmenu
    Inherits System.Windows.Forms.Form

    Public WithEvents GuyWireMenu As ToolStripMenuItem
    Public WithEvents StructuralFlangeMenu As ToolStripMenuItem
    Public WithEvents mnuDetails As ToolStripMenuItem
    Public WithEvents PerformAnal As ToolStripMenuItem
    Public WithEvents LastAnal As ToolStripMenuItem
    Public WithEvents LiftAnal As ToolStripMenuItem
    Public WithEvents StaadOpt As ToolStripMenuItem
    Public WithEvents mnuOptimize As ToolStripMenuItem
    Public WithEvents Analysis As ToolStripMenuItem
    Public WithEvents English As ToolStripMenuItem
    Public WithEvents Metric As ToolStripMenuItem
    Public WithEvents Unit As ToolStripMenuItem
    Public WithEvents frmSecurity As ToolStripMenuItem
    Public WithEvents HelpCont As ToolStripMenuItem
    Public WithEvents mnuReportError As ToolStripMenuItem
    Public WithEvents About As ToolStripMenuItem
    Public WithEvents mnuLift3Point As ToolStripMenuItem
    Public WithEvents Help As ToolStripMenuItem
    Public WithEvents MainMenu1 As MenuStrip
End Class
End Namespace
