Namespace BribeLor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDrawPart
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents layerName As System.Windows.Forms.ColumnHeader
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkMate As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents hsPlanDim As System.Windows.Forms.HScrollBar
    Friend WithEvents hsPlanText As System.Windows.Forms.HScrollBar
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents hsElevText As System.Windows.Forms.HScrollBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents hsElevDim As System.Windows.Forms.HScrollBar
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRebuild As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tbPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbIso As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbBottom As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRight As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbLeft As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbFront As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSaveDwg As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRotateFace As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRebuild1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbProjection As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbParallel1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbPerspective1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbShading As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbRendered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbWireFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbShaded As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbHiddenLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPageSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents rdBaseplate As System.Windows.Forms.RadioButton
    Friend WithEvents rdGuyLug As System.Windows.Forms.RadioButton
    Friend WithEvents rdStrucFlg As System.Windows.Forms.RadioButton
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PartViewport As devDept.Eyeshot.ViewportLayout

    Private _planIndex As Integer
    Private _elevationIndex As Integer
    Private _planCount As Integer
    Private _elevationCount As Integer
    Private _partCount As Integer
    Private _partIndex As Integer
    Private _dimensionScale As Single
    Private _elevationScale As Single
    Private _dimensionDivisor As Single
    Private _elevationOffset As Single
    Private _planRotation As Single
    Private _elevationRotation As Single
    Private _lastMousePoint As devDept.Geometry.Point3D
    Private _selectedEntity As Integer
    Private _partScale As Single
    Private _partName As String
    Private _riser As Riser.clsRiser
    Private _planAngle As Double
    Private _elevationAngle As Double
    Private _partAngle As Double
    Private _pointCount As Integer
    Public Cancel As Boolean
    Private _isDrawingPending As Boolean

End Class
End Namespace
