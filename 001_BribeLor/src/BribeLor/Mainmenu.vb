' Declares Mainmenu, the program's main Windows Forms window, as a designer-managed class whose
' fields hold its controls: menu and context-menu items, toolbar buttons and drop-downs, file,
' color, print and preview dialogs, nested panels with buttons, labels, radio buttons and scroll
' bars, and a 3D viewport layout. After the controls come private fields for model and display
' state, such as planes, a point, numeric values, file names, output collections and change flags.
' No field here is given an initial value, so each starts at its type's default until assigned: 0
' for numbers, False for Booleans, and Nothing for objects and strings.
Namespace BribeLor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Mainmenu
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 and the two file dialogs below it are the only Public fields, so they can be
    ''' reached from any assembly; the rest are Friend and stay inside this one. These three also
    ''' lack WithEvents, so a Handles clause cannot name their events and any handler for them has
    ''' to be attached with AddHandler.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Opening and saving use two separate dialog objects, so a filter, initial directory or file
    ''' name set on one does not carry over to the other.
    ''' </summary>
    Public CmDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CmDialog1Save As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' Because each field from here on is WithEvents, assigning a new control to it moves every
    ''' Handles-clause handler to the new instance, and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents NewFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirstSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintOutputMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReviewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BasisMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReferenceElevationsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StructureDampingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaterialMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GuyWireMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerticalStiffenerMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StiffenerListMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GuideMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DerrickMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiserPipingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefractoryMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JacketMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlareTipMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DerrickAttachmentMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BreechMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BasePlateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LiftEyeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DetailsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerformAnalysisMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LastAnalysisMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StaadOptionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptimizeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnglishMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MetricMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecurityMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpContentsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportErrorMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LiftThreePointMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    ''' <summary>
    ''' Graphics and analysis output each get their own PrintDocument, so each raises its own
    ''' PrintPage events and keeps its own page settings, and the two kinds of printout can be
    ''' handled independently.
    ''' </summary>
    Friend WithEvents GraphicsPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents GraphicsPrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FrontViewToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BackViewToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents LeftViewToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RightViewToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TopViewToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BottomViewToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintPreviewToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RebuildToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ErrorToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveDrawingToolButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' One preview dialog exists for each print document, so a preview never has to be re-pointed
    ''' from one document to the other.
    ''' </summary>
    Friend WithEvents GraphicsPrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintPreviewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjectionDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ParallelMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerspectiveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShadingDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SelfGuyDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SelfSupportedMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GuyWireSupportedMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WireframeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShadedMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HiddenLinesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalysisPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalysisPrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' The recent-file list is a parent item, a separator and ten fixed slot fields, so code that
    ''' fills or clears the slots must name each field; there is no array to index, and at most ten
    ''' entries can be shown at once.
    ''' </summary>
    Friend WithEvents RecentFilesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentFilesSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RecentFile1MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentFile2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentFile3MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentFile4MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentFile5MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentFile6MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentFile7MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentFile8MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentFile9MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentFile10MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadCombinationMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExternalLoadsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivationMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeactivationMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FloatingNetworkMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BaseplateToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExtraToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReportBugMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeTextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StackGeometryMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NozzleRoundMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShapeFactorsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanyInfoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InternalPressureMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsDefaultMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShellPropertiesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BreechRectangleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RevisionHistoryMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BatchToolMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The container panel, split container and side panel nest the settings group and control
    ''' panel, so hiding or resizing an outer container affects every control placed inside it.
    ''' </summary>
    Friend WithEvents ContainerPanel As System.Windows.Forms.Panel
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents SidePanel As System.Windows.Forms.Panel
    Friend WithEvents SettingsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents UnitsLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The two unit radio buttons sit in the same group box, so WinForms lets only one be checked
    ''' and checking one clears the other automatically.
    ''' </summary>
    Friend WithEvents MetricRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents EnglishRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CollapseButton As System.Windows.Forms.Button
    Friend WithEvents ControlPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' The viewport layout is WithEvents, so mouse and paint events from the 3D view can be handled
    ''' through Handles clauses like those of the other controls.
    ''' </summary>
    Friend WithEvents MainViewportLayout As devDept.Eyeshot.ViewportLayout
    Friend WithEvents ShellPropertiesButton As System.Windows.Forms.Button
    Friend WithEvents PrintGraphicsButton As System.Windows.Forms.Button
    Friend WithEvents ResetGraphicsButton As System.Windows.Forms.Button
    Friend WithEvents ChangeBackgroundColorButton As System.Windows.Forms.Button
    Friend WithEvents StandardColorsButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Each HScrollBar only reaches Maximum minus LargeChange plus one when the user drags it; with
    ''' the defaults of Minimum 0, Maximum 100 and LargeChange 10, the highest value a user can
    ''' reach is 91.
    ''' </summary>
    Friend WithEvents FontScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents ArrowScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents FontLabel As System.Windows.Forms.Label
    Friend WithEvents ArrowLabel As System.Windows.Forms.Label
    Friend WithEvents DiameterLabel As System.Windows.Forms.Label
    Friend WithEvents DiameterScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents MaterialLabel As System.Windows.Forms.Label
    Friend WithEvents MaterialScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents ThicknessScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents ElevationLabel As System.Windows.Forms.Label
    Friend WithEvents ScaleLabel As System.Windows.Forms.Label
    Friend WithEvents ElevationScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents LayerLabel As System.Windows.Forms.Label
    Friend WithEvents AnalysisButton As System.Windows.Forms.Button
    Friend WithEvents DampPadEstimateMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These two planes and the origin point start as Nothing, so any member access on them before
    ''' they are assigned raises a NullReferenceException.
    ''' </summary>
    Private BasePlane As devDept.Geometry.Plane
    Private TopPlane As devDept.Geometry.Plane
    Private OriginPoint As devDept.Geometry.Point3D
    ''' <summary>
    ''' As an Int32 field this index starts at 0, which is also a valid first position; until it is
    ''' assigned, nothing distinguishes "never set" from "first entry".
    ''' </summary>
    Private ElevationIndex As Int32
    Private ReferencePlane As devDept.Geometry.Plane
    ''' <summary>
    ''' IsModified and _hasChanged are two separate Boolean flags, both starting False; setting one
    ''' does not change the other, so each has to be set and cleared on its own.
    ''' </summary>
    Private IsModified As Boolean
    Private ShapeFactor As Single
    Private StiffenerSpacing As Single
    Private ElevationStep As Single
    ''' <summary>
    ''' RoundingCode and LayerIndex are Int16, so they hold only -32768 to 32767; with VB's default
    ''' overflow checking, assigning a larger value raises an OverflowException instead of wrapping.
    ''' </summary>
    Private RoundingCode As Int16
    ''' <summary>
    ''' Pressure is the only Double here, while the other design values are Single with about seven
    ''' significant digits; for example, 1234567.89 stored in a Single becomes 1234567.875, but in a
    ''' Double it keeps its decimals.
    ''' </summary>
    Private Pressure As Double
    Private Temperature As Single
    Private WindSpeed As Single
    Private SeismicCoefficient As Single
    Private DampingRatio As Single
    Private ScaleMargin As Single
    Private LayerIndex As Int16
    Private DisplayFont As System.Drawing.Font
    ''' <summary>
    ''' A StreamReader keeps its underlying file stream open until it is closed or disposed, so
    ''' while this field holds an unclosed reader, the file it reads can stay locked.
    ''' </summary>
    Private ReportReader As System.IO.StreamReader
    ''' <summary>
    ''' These output, contents and riser collections start as Nothing, so code must assign them
    ''' before reading or iterating them, or it will raise a NullReferenceException.
    ''' </summary>
    Private oCollection As MecaLibrary.MecaOutput.clsOutput_Collection
    Private oTOC_Collection As MecaLibrary.MecaOutput.clsTOC_Collection
    Private oRiser_Collection As Riser.clsRiser_Collection
    ''' <summary>
    ''' Both file names start as Nothing rather than an empty string, so calling a member such as
    ''' Length on them fails until a name has been assigned.
    ''' </summary>
    Private DrawingFileName As String
    Private ExportFileName As String
    ''' <summary>
    ''' HasResults starts False, so a newly created form reports no results until this flag is set.
    ''' </summary>
    Private HasResults As Boolean
    Private ControlTracker As IxmeTo.Tracker_Module.FormControlTracker
    Private _hasChanged As Boolean
    ''' <summary>
    ''' The last status and message strings start as Nothing, so displaying or comparing them must
    ''' allow for Nothing until the first value is stored.
    ''' </summary>
    Private _lastStatus As String
    Private _lastMessage As String

End Class
End Namespace
