' Declares the designer-managed half of a Windows Forms dialog: its child controls, its disposal
' override and the fields that keep state for the life of the form. The controls are declared
' WithEvents so handlers in the class can bind to them with Handles clauses. The other fields hold
' data sets and tables, file paths, flags, elevation values, collections and 3D points.
Imports System.ComponentModel
Imports MecaLibrary
Imports MecaLibrary.Meca_GuyLug
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGuyLugDetail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form still releases its handle and child controls
        ' even if disposing the component container throws.
        Try
            ' components stays Nothing when no non-control components were added. When disposing
            ' is False the call comes from finalization, so managed objects are not touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend keeps each control reachable from other code in the same assembly. WithEvents lets
    ''' handlers attach to its events declaratively.
    ''' </summary>
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents lblGuyLugType As System.Windows.Forms.Label
    Friend WithEvents cmbGuyLugType As System.Windows.Forms.ComboBox
    Friend WithEvents btnStd As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnPrintForm As System.Windows.Forms.Button
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

    Private GuyLugFilePath As String
    Private dsGuyLugsXMLdata As DataSet
    Private dtGuyLug As DataTable
    Private RowNumber As Integer
    ''' <summary>
    ''' These Public fields can be read or overwritten by any code that holds the form instance.
    ''' </summary>
    Public IsValidData As Boolean
    Public IsFormLoading As Boolean
    Public IsOkOrCanncelClick As Boolean
    Public IsStdClick As Boolean
    Public IsWireRope As Boolean
    Private index As Integer
    Public Units_Form As String
    Public GuyLugType As String
    Public Elev_Min As Double
    Public Elev_Max As Double
    Public Elev_Adj As Double
    Private GuyLug_Col As clsGuyLugDetail_Collection
    Private Form_GuyLug_Col As clsGuyLugDetail_Collection
    Public frmSupport As frmSupport
    Public EnableGuySysEntries As Boolean
    Private Chg_Viewport As MecaLibrary.Module_Eyeshot.clsEntityChange_Collection

#Region " Form Control Tracker "
    Private _ControlTracker As Tracker_Module.FormControlTracker
#End Region

    Private dsXML As DataSet
    Private dtMaterial As DataTable
    Private MaterialFilePath As String
    Private objMaterial As frmMaterial
    Private EntityIndex As Integer
    ''' <summary>
    ''' Point3D values from the devDept geometry library, kept as fields so they persist between
    ''' method calls.
    ''' </summary>
    Private MoveFrom As devDept.Geometry.Point3D
    Private MoveTo As devDept.Geometry.Point3D

End Class
