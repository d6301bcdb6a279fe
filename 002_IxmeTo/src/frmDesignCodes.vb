Imports IxmeTo.Wind_Manual, IxmeTo.Module_Codes, IxmeTo.Tracker_Module, IxmeTo.Module_Defl_Criteria

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDesignCodes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally ensures the base form always releases its own resources, even if
        ' disposing the component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed objects such
            ' as the container must not be touched then; the Nothing check covers a container that
            ' was never assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rdMeca_Vortex As System.Windows.Forms.RadioButton
    Friend WithEvents rdMeca_Static As System.Windows.Forms.RadioButton
    Friend WithEvents dgSeismic As System.Windows.Forms.DataGridView
    Friend WithEvents tpLiveLoad As System.Windows.Forms.TabPage
    Friend WithEvents dgLiveLoad As System.Windows.Forms.DataGridView
    Friend WithEvents btnWindConversion As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' These two use unqualified type names, so they resolve only through a project-level import of
    ''' System.Windows.Forms. The Imports line at the top of this file does not supply it.
    ''' </summary>
    Friend WithEvents cbComStandards As ComboBox
    Friend WithEvents chkbxCustomized As CheckBox


    Private IsLoading As Boolean
    Private IsOkClick As Boolean

    'Codes
    Private StandardCode As String
    Private Basis_Wind As String
    Private Basis_Stress As String
    Private Basis_Vortex As String
    Private Basis_Fatigue As String
    Dim DeflCriteria As clsDefl_Criteria

    'Elevations and pressure array list

    Public Cancel As Boolean

    ''''''''''''''''''''''''''''tracker '''''''''''''''''
    Private _ControlTracker As FormControlTracker
    Private FlagChanged As Boolean

    Private dtComStandards As DataTable

    'Standards
    ' in cbComStandards, item name and value may differ. Names can be changed in the UI. Values cannot be changed (hardcoded) because they may be referenced in code (ex. clsCodes.LoadCodes())
    Public Const British_Standards_BS_6399_BS_4076 = "British Standards (BS 6399 and BS 4076)"
    Public Const Canadian_NBCC_2010 = "Canadian NBCC 2010"
    Public Const Canadian_NBCC_2015 = "Canadian NBCC 2015"
    Public Const EuroCode_Standards = "EuroCode Standards"
    Public Const ISO_13705_Standard_API_560 = "ISO 13705 Standard (API-560)"


    Dim Dgv_ToolTip As ToolTip
    ''' <summary>
    ''' One declaration gives all three fields the type strucCellColors. Each is a separate field
    ''' with its own value.
    ''' </summary>
    Friend CellReadOnly, CellWrite, CellTitle As strucCellColors


End Class
