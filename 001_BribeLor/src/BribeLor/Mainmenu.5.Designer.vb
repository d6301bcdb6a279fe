Namespace BribeLor
Partial Class Mainmenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuShellProps As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BreechRectNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RevisionHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BatchToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Private WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rdMetric As System.Windows.Forms.RadioButton
    Friend WithEvents rdEnglish As System.Windows.Forms.RadioButton
    Private WithEvents btnCollapse As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents MainViewport As devDept.Eyeshot.ViewportLayout
    Public WithEvents btnShellProps As System.Windows.Forms.Button
    Public WithEvents btnPrintGraphics As System.Windows.Forms.Button
    Friend WithEvents btnResetGraphics As System.Windows.Forms.Button
    Friend WithEvents btnChangeBackgroundColor As System.Windows.Forms.Button
    Friend WithEvents btnStdColors As System.Windows.Forms.Button
    Friend WithEvents hsFont As System.Windows.Forms.HScrollBar
    Friend WithEvents hsArrow As System.Windows.Forms.HScrollBar
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents hsDia As System.Windows.Forms.HScrollBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents hsMatl As System.Windows.Forms.HScrollBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents hsThk As System.Windows.Forms.HScrollBar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents hsElev As System.Windows.Forms.HScrollBar
    Private WithEvents layerListView As System.Windows.Forms.ListView
    Friend WithEvents LayerNameColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents btnAnalysis As System.Windows.Forms.Button
    Friend WithEvents mnuDampPadEst As ToolStripMenuItem
End Class
End Namespace
