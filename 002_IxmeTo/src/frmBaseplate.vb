Imports System.ComponentModel
Imports System.Windows.Forms.MessageBox
Imports DevDept.Eyeshot
Imports DevDept.Eyeshot.Entities
Imports DevDept.Geometry
Imports DevDept.Graphics
Imports MecaLibrary.Baseplate_Module
Imports MecaLibrary.Conversion_Factors
Imports MecaLibrary.dataTable_Module
Imports MecaLibrary.Global_Variables
Imports MecaLibrary.List_of_Materials
Imports MecaLibrary.Modulus_of_Elasticity
Imports MecaLibrary.Printing
Imports MecaLibrary.Riser_Diameters
Imports MecaLibrary.Riser_Thickness
Imports MecaLibrary.textbox_Module
Imports MecaLibrary.Units_of_Measure
Imports MecaLibrary.Utility_Functions
Imports IxmeTo.frmInput
Imports Tracker_Module

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBaseplate
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents optSTS As RadioButton
    ''' <summary>
    ''' The two choices of design method offered by the dialog.
    ''' </summary>
    Friend WithEvents optBrownell As RadioButton
    ''' <summary>
    ''' The Power Packs PrintForm prints an image of the form as drawn on screen, so only the
    ''' visible controls and values appear on the page.
    ''' </summary>
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm

    ''' <summary>
    ''' Shared, so one value serves every instance of this form and keeps its setting between
    ''' openings of the dialog for as long as the process runs. It is not reset when a new
    ''' frmBaseplate is created.
    ''' </summary>
    Public Shared BPInitialize As Boolean

    ' Control flags and global variable for code
    ''' <summary>
    ''' Starts as Nothing. The VB = operator treats Nothing as equal to an empty string, but
    ''' String.Equals does not, so the two comparisons differ before the first assignment.
    ''' </summary>
    Private PreviousSelectedItem As String
    Private BaseplateType As String

    ''' <summary>
    ''' Starts as Nothing until an instance is assigned.
    ''' </summary>
    Private _ControlTracker As Tracker_Module.FormControlTracker
End Class
