Namespace BribeLor
Partial Class frmDrawPart
    Inherits System.Windows.Forms.Form

    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Private WithEvents layerListView As System.Windows.Forms.ListView
    Friend WithEvents _layerNameHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents _colorDialog As System.Windows.Forms.ColorDialog

    ' Accessors the designer and the handlers use for the colour dialog, column header and print document.
    Friend Function GetColorDialog() As System.Windows.Forms.ColorDialog
        Return _colorDialog
    End Function
    Friend Sub SetColorDialog(ByVal value As System.Windows.Forms.ColorDialog)
        _colorDialog = value
    End Sub
    Friend Function GetColumnHeader() As System.Windows.Forms.ColumnHeader
        Return _layerNameHeader
    End Function
    Friend Sub SetColumnHeader(ByVal value As System.Windows.Forms.ColumnHeader)
        _layerNameHeader = value
    End Sub
    Friend Function GetPrintDocument() As System.Drawing.Printing.PrintDocument
        Return PD
    End Function
    Friend Sub SetPrintDocument(ByVal value As System.Drawing.Printing.PrintDocument)
        PD = value
    End Sub
End Class
End Namespace
