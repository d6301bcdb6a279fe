' Holds the main window's shared state and menu fields as part of the Mainmenu form class. The
' constructor builds the designer controls first and only then unlocks MainViewport, so the
' viewport exists before Unlock runs. The collections, riser objects and flags below are created
' with each form instance and shared by its methods. Dispose calls ExitApplication at most once,
' guarded by _hasChanged, before it releases the designer components. The menu items are
' WithEvents fields, so their handlers can be bound with Handles clauses.
Imports MecaLibrary.ModBribeLor
Imports System.Math
Imports System.IO
Imports MecaLibrary
Imports MecaLibrary.ValretroMath
Imports MecaLibrary.ModifiedDials
Imports MecaLibrary.ModifiedLists
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.RegistrySettings
Imports MecaLibrary.Pressure
Imports MecaLibrary.Accessories
Imports MecaLibrary.Platforms
Imports MecaLibrary.Loads
Imports MecaLibrary.Derrick
Imports MecaLibrary.Refrac
Imports MecaLibrary.StructuralMaterial
Imports MecaLibrary.StructuralAttachments
Imports MecaLibrary.ModValretroBase
Imports MecaLibrary.ModRevisionHistory
Imports MecaLibrary.ModDocumentation
Imports MecaLibrary.ModDerrMap
Imports MecaLibrary.ValretroPrinting
Imports MecaLibrary.ValretroFilesAndFolders
Imports MecaLibrary.Stiffening_Rings
Imports MecaLibrary.ModSeismicWindLRFD
Imports MecaLibrary.ModValretroOutput
Imports MecaLibrary.LE_Flanges
Imports MecaLibrary.vb6
Imports MecaLibrary.ValretroViewport
Imports Model_XMLs

Imports Model_XMLs.ModFabAttachments
Imports Model_XMLs.ModAttachments
Imports MecaLibrary.ModCorrosion
Imports Model_XMLs.ModShellWelds


Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Geometry
Imports devDept.Data

Namespace BribeLor
Partial Public Class Mainmenu


    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of these New initialisers runs when the form is constructed, so these objects are never
    ''' Nothing while the form is alive.
    ''' </summary>
    Dim DrawingFlags As New Classes_DwgFlags.clsDwgFlags

    ''' <summary>
    ''' This rich text box is created in code rather than by the designer, so it appears on the form
    ''' only if some method adds it to a container.
    ''' </summary>
    Dim ReportTextBox As New System.Windows.Forms.RichTextBox


    Dim OutputCollection As New clsOutput_Collection


    Dim TocCollection As New clsTOC_Collection 'Table of Contents Collection
    Dim ContentsCollection As New clsTOC_Collection 'TOC collection


    ''' <summary>
    ''' The riser definition and the riser collection are separate instances, so editing one does
    ''' not change the other unless code copies between them.
    ''' </summary>
    Dim RiserDefinition As New Riser.clsRiser
    Dim RiserCollection As New Riser.clsRiser_Collection


    Dim StiffenerCollection As New clsStiffener_Collection

    ''' <summary>
    ''' Friend lets any code in the same assembly read or replace the name. It starts as string
    ''' table entry 152.
    ''' </summary>
    Friend ProjectName As String = Resources2.StringTable.GetString(152)

    Dim IsInitialized As Boolean = False


    Dim IsBusy As Boolean = False

    ''' <summary>
    ''' IsRefreshing starts True, while IsInitialized and IsBusy start False.
    ''' </summary>
    Dim IsRefreshing As Boolean = True

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        MainViewport.Unlock(Resources2.StringTable.GetString(32040))

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(Disposing As Boolean)
        ' When Disposing is False, only the base class cleanup runs and ExitApplication is
        ' skipped.
        If Disposing Then
            ' The flag makes a repeated Dispose call skip ExitApplication. On the first call the
            ' flag is False, so the exit runs and the flag is set; any later call finds it True.
            If _hasChanged = False Then
                ExitApplication()
                _hasChanged = True
            End If

            ' The components container is Nothing when the designer added no components, hence the
            ' check.
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        ' The base class is disposed last, after ExitApplication and the components cleanup.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' Because these fields are declared WithEvents, assigning a different item to one moves every
    ''' Handles-bound handler onto the new item.
    ''' </summary>
    Public WithEvents NewFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents OpenFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents SavFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Bar1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents PrintOutput As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents PrintGuyWireMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents SecondSeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRev As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ThirdSeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ExitProgram As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Basis As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRefElevs As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents StrucDamp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Loads As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Matl As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents GuyWire As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuVStiff As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuVStiffener As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuStiffRing As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGuide As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Derrick As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLadAndPlat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents RiserPiping As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGenAttach As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuJacket As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFlareTip As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DerAttach As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBreech As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBP As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLE As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents GuyLengthMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
