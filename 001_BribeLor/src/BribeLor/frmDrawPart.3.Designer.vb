Namespace BribeLor
Partial Class frmDrawPart
    Inherits System.Windows.Forms.Form

    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Private WithEvents layerListView As System.Windows.Forms.ListView
    Friend WithEvents _layerNameHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _colorDialog As System.Windows.Forms.ColorDialog
End Class
End Namespace
