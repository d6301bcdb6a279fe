' Handles the main window's menu commands, startup and shutdown, working on the riser collection
' that the form holds. Each editor command opens a dialog on the current riser or on the shared
' Risers collection. If that dialog is not cancelled, the command sets the matching drawing flags
' and calls UpdateMainMenu. Load restores the window size and position from AppState.GlobalState,
' prepares the viewport and adds a first riser. The exit command, FormClosing and FormClosed write
' position and size back to those same fields and save the view settings, and the IsInitialized
' flag ties the exit command to FormClosing so the save prompt appears only once.
Option Strict Off
Option Explicit On

Imports MecaLibrary

Namespace BribeLor
Partial Public Class Mainmenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backing store for Last_Out. Unlike most properties below, it is held here and not in a field
    ''' declared elsewhere in the partial class.
    ''' </summary>
    Private m_Last_Out As MecaOutput.clsOutput_Collection
    ''' <summary>
    ''' Backing store for Last_TOC, read and written only through that property.
    ''' </summary>
    Private m_Last_TOC As MecaOutput.clsTOC_Collection
    Private m_Risers As Riser.clsRiser_Collection

    Public Sub About_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles About.Click
        Try
            Dim frm As New IxmeTo.frmAbout
            ' The first argument is looked up from the string table by number. The second is the
            ' version string, so the about box shows both.
            frm.LaunchForm(Resources2.StringTable.GetString(67750), Meca_Version.Ver.VerString)
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Public Sub Basis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Basis.Click
        Try
            Dim frmDsgn As New IxmeTo.frmDesignCodes
            ' The design codes dialog edits the shared Risers.Codes object and related values in
            ' place. The form reads its Cancel flag once LaunchForm returns.
            frmDsgn.LaunchForm(Risers.Codes, Risers.Defl_Criteria, Risers.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units)
            ' The menu item is marked checked whether or not the dialog was cancelled. Only the
            ' drawing flag and the menu refresh wait on a confirmed edit.
            Basis.Checked = True
            If Not frmDsgn.Cancel Then
                DwgFlags.DesignCodes = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub IgnoreEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Returns at once. The error handler can never be reached, so the handler does nothing for
        ' any event it is attached to.
        On Error GoTo L0
        Exit Sub
L0:
    End Sub

    Private Sub PrintPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            ' Forces a bottom view and fits the model before previewing, so the 800 by 600 preview
            ' always shows the whole model from the same side, whatever the user was looking at.
            MainViewport.SetView(devDept.Eyeshot.viewType.Bottom)
            MainViewport.ZoomFit()
            MainViewport.PrintPreview(New System.Drawing.Size(800, 600), False)
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Public Sub English_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles English.Click

        ' The check marks and the Units value change before the file write. If writing fails, the
        ' catch reports the error but the menu still shows English.
        English.Checked = True
        Metric.Checked = False

        Units = Resources2.StringTable.GetString(2008)
        Try
            ' Writes the units string to a settings file under the application data path. File
            ' number 1 must be closed with FileClose before this handler or any other code can
            ' reuse that number.
            FileOpen(1, AppDataSetup.AppDataFileSetup.GetAppDataPath() & Resources2.StringTable.GetString(61136), OpenMode.Output, OpenAccess.Write)
            PrintLine(1, Trim(Units))
            FileClose(1)
            ' Clears every drawing flag first, so that after a units change only dimensions,
            ' elevations and thickness are marked for redraw.
            DwgFlags.AllFalse()
            DwgFlags.Dimension = True
            DwgFlags.Elevations = True
            DwgFlags.Thickness = True
            UpdateMainMenu()
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    Public Sub ExitProgram_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExitProgram.Click
        Try
            ' Width is stored in MaxIndex and height in MinIndex. SetMaximumSize receives them
            ' height first, and Load rebuilds the size from the same pair.
            AppState.GlobalState.MaxIndex = Size.Width
            AppState.GlobalState.MinIndex = Size.Height
            Routines.SetMaximumSize(AppState.GlobalState.MinIndex, AppState.GlobalState.MaxIndex)
            Routines.SetOutMaximumSize(AppState.GlobalState.RowCount, AppState.GlobalState.ColumnCount)

            ViewSettings.ViewSettings2.SaveWindowSize()
            ViewSettings.ViewSettings2.SaveRecentFiles()
            ViewSettings.ViewSettings2.SaveViewSettings()

            ' A save prompt appears only when both the tracker module and ControlTracker report
            ' changes. Otherwise the form closes directly.
            If IxmeTo.Tracker_Module.IsDataChanged Then
                If ControlTracker.IsDirty Then
                    Dim frmExitSave As New StackRiser.ExitConfirmDialog
                    frmExitSave.ShowWithCollection(Risers)
                    ' On Cancel nothing else happens, so the form stays open. Yes and No both
                    ' close the form.
                    If frmExitSave.Cancel Then
                    ElseIf frmExitSave.Yes Then
                        ' Setting IsInitialized before Close makes FormClosing return at once, so
                        ' the user is not asked about saving a second time.
                        IsInitialized = True
                        Close()
                    Else
                        IsInitialized = True
                        Close()
                    End If
                Else
                    IsInitialized = True
                    Close()
                End If
            Else
                IsInitialized = True
                Close()
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Property StiffeningRings() As Stiffening_Rings.clsStiffener_Collection
        Get
            ' Reads and writes a field declared elsewhere in the partial class, as do the
            ' properties that follow unless noted.
            StiffeningRings = StiffenerCollection
        End Get
        Set(ByVal Value As Stiffening_Rings.clsStiffener_Collection)
            StiffenerCollection = Value
        End Set
    End Property

    Property Units() As String
        Get
            ' Units is kept in the DrawingFileName field. On set it is also copied to
            ' Risers.Units, so the collection always carries the same units string as the form.
            Units = DrawingFileName
        End Get
        Set(ByVal Value As String)
            DrawingFileName = Value
            Risers.Units = Value
        End Set
    End Property


    Property CurrentRiser() As Riser.clsRiser
        Get
            CurrentRiser = RiserDefinition
        End Get
        Set(ByVal Value As Riser.clsRiser)
            RiserDefinition = Value
        End Set
    End Property

    Property Risers() As Riser.clsRiser_Collection
        Get
            Risers = RiserCollection
        End Get
        Set(ByVal Value As Riser.clsRiser_Collection)
            RiserCollection = Value
        End Set
    End Property

    Property DwgFlags() As Classes_DwgFlags.clsDwgFlags
        Get
            DwgFlags = DrawingFlags
        End Get
        Set(ByVal Value As Classes_DwgFlags.clsDwgFlags)
            DrawingFlags = Value
        End Set
    End Property

    Property Last_RTB() As RichTextBox
        Get
            Last_RTB = ReportTextBox
        End Get
        Set(ByVal Value As RichTextBox)
            ReportTextBox = Value
        End Set
    End Property

    Property Last_Out() As MecaOutput.clsOutput_Collection
        Get
            Last_Out = m_Last_Out
        End Get
        Set(ByVal Value As MecaOutput.clsOutput_Collection)
            m_Last_Out = Value
        End Set
    End Property

    Property Last_TOC() As MecaOutput.clsTOC_Collection
        Get
            Last_TOC = m_Last_TOC
        End Get
        Set(ByVal Value As MecaOutput.clsTOC_Collection)
            m_Last_TOC = Value
        End Set
    End Property

    Property Last_Selected_TOC() As MecaOutput.clsTOC_Collection
        Get
            Last_Selected_TOC = ContentsCollection
        End Get
        Set(ByVal Value As MecaOutput.clsTOC_Collection)
            ContentsCollection = Value
        End Set
    End Property

    Property PriviousFile() As String
        Get
            PriviousFile = ExportFileName
        End Get
        Set(ByVal Value As String)
            ExportFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' IsLoading reads and writes the HasResults field and holds no state of its own.
    ''' </summary>
    Property IsLoading() As Boolean
        Get
            IsLoading = HasResults
        End Get
        Set(ByVal Value As Boolean)
            HasResults = Value
        End Set
    End Property

    Public Sub ExtAttach_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGenAttach.Click
        Dim frmGenAttach As New IxmeTo.frmGenAttachConcAndUni
        Try
            ' The concentrated and uniform attachment collections of the current riser are passed
            ' together. A confirmed edit therefore marks both load flags for redraw.
            frmGenAttach.LaunchForm(CurrentRiser.GenAttachConc, CurrentRiser.GenAttachUni, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units)
            If Not frmGenAttach.Cancel Then
                DwgFlags.Concentrated_Load = True
                DwgFlags.Uniform_Load = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Empty handler that can be attached wherever an event must be consumed without any effect.
    ''' </summary>
    Private Sub NoOpHandler(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    Public Sub Mainmenu_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Guy wire menus are enabled for project types 2 and 3. The self-supported check further
        ' down can disable them again, so that check takes priority.
        If AppState.GlobalState.ProjectType = 2 Or AppState.GlobalState.ProjectType = 3 Then
            GuyWireMenu.Enabled = True
            GuyLengthMenuItem.Enabled = True
        End If

        Dim MecaFilePath As String
        If AppState.GlobalState.IsLicensed Then
            MecaFilePath = Resources2.StringTable.GetString(67772)
        Else
            MecaFilePath = Nothing
        End If

        ' Size settings and viewport configuration are loaded before Viewport_Initialize runs, so
        ' initialization starts from the saved state.
        ViewSettings.ViewSettings2.LoadSizeSettings()
        ViewSettings.ViewSettings2.LoadViewportConfig(MainViewport)

        Viewport_Initialize()
        UpdateMainMenuTitle()
        If Not AppState.GlobalState.IsLicensed Then
            ' The extra initialization runs only when the program is not licensed.
            Initialze_GProgMod()
        End If
        ProgSelectionChanged()

        ' From this point any runtime error jumps to L0. Every remaining startup step is then
        ' skipped silently, including the first riser, the window placement and change tracking.
        On Error GoTo L0
        Units = Resources2.StringTable.GetString(2008)

        ' The menu and radio check marks follow the value read back through the Units property.
        If Units = Resources2.StringTable.GetString(2008) Then
            English.Checked = True
            Metric.Checked = False
            rdEnglish.Checked = True
        Else
            English.Checked = False
            Metric.Checked = True
            rdMetric.Checked = True
        End If


        RoundingCode = 8

        LayerInitialize()

        If tbSelfSupported.Checked Then
            GuyWireMenu.Enabled = False
            GuyLengthMenuItem.Enabled = False
        End If

        ViewSettings.ViewSettings2.SetTempPath()

        ' Files named on the command line are queued into Risers before the default riser is
        ' added.
        FileImport.FileImportHelpers.QueueMatchingFiles(Environment.GetCommandLineArgs(), Risers)

        Dim r As New Riser.clsRiser
        Risers.Add(r)
        ' CurrentRiser points at index 0, which is the riser just added only if the collection was
        ' empty before the Add.
        CurrentRiser = Risers(0)
        Me.Size = New System.Drawing.Size(AppState.GlobalState.MaxIndex, AppState.GlobalState.MinIndex)
        ' A saved position of 0 or less on both axes means no usable position, so the form centers
        ' itself. For example, closing at (-8,-8) stores (0,0), and the next start is centered.
        If AppState.GlobalState.MeanValue <= 0 And AppState.GlobalState.StdDeviation <= 0 Then
            Me.StartPosition = FormStartPosition.CenterScreen
        Else
            Me.Location = New System.Drawing.Point(CInt(AppState.GlobalState.MeanValue), CInt(AppState.GlobalState.StdDeviation))
        End If
        ProcessCompanyInfoFile()
        InitChangeTracker()
L0:
    End Sub

    Public Sub Mainmenu_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    Private Sub ExitApplication()
        ' Closes the default instance of the exit dialog that My.Forms provides, not the instances
        ' the exit handlers create.
        My.Forms.ExitConfirmDialog.Close()
    End Sub

    Private Sub Mainmenu_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Set by the exit menu command, which has already prompted and saved. Without this
            ' check the user would be asked twice.
            If IsInitialized Then Exit Sub
            If IxmeTo.Tracker_Module.IsDataChanged Then
                If ControlTracker.IsDirty Then
                    Dim frmExitSave As New StackRiser.ExitConfirmDialog
                    frmExitSave.ShowWithCollection(Risers)
                    If frmExitSave.Cancel Then
                        ' Cancelling the dialog cancels the close, so the form stays open with its
                        ' data.
                        eventArgs.Cancel = True
                    ElseIf frmExitSave.Yes Then
                        AppState.GlobalState.MeanValue = Me.Location.X
                        ' Negative coordinates, as with a window partly off screen, are clamped to
                        ' 0 before they are saved. For example, X = -8 is stored as 0.
                        If Me.Location.X < 0 Then AppState.GlobalState.MeanValue = 0

                        AppState.GlobalState.StdDeviation = Me.Location.Y
                        If Me.Location.Y < 0 Then AppState.GlobalState.StdDeviation = 0

                        AppState.GlobalState.MaxIndex = Size.Width
                        AppState.GlobalState.MinIndex = Size.Height
                        Routines.SetMaximumSize(AppState.GlobalState.MinIndex, AppState.GlobalState.MaxIndex)

                        ViewSettings.ViewSettings2.SaveWindowSize()
                        ViewSettings.ViewSettings2.SaveRecentFiles()
                        ViewSettings.ViewSettings2.SaveViewSettings()
                    End If
                End If
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Public Sub Mainmenu_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Dim codeBuilder As New RiserAnalysis.RiserReports.RiserCodeBuilder()
            ' Codes are computed only for the first riser in the collection, before the window
            ' state is saved.
            codeBuilder.ComputeAllCodes(Risers(0))

            AppState.GlobalState.MeanValue = Me.Location.X
            If Me.Location.X < 0 Then AppState.GlobalState.MeanValue = 0

            AppState.GlobalState.StdDeviation = Me.Location.Y
            If Me.Location.Y < 0 Then AppState.GlobalState.StdDeviation = 0

            AppState.GlobalState.MaxIndex = Size.Width
            AppState.GlobalState.MinIndex = Size.Height

            Routines.SetMaximumSize(AppState.GlobalState.MinIndex, AppState.GlobalState.MaxIndex)
            ViewSettings.ViewSettings2.SaveWindowSize()
            ViewSettings.ViewSettings2.SaveRecentFiles()
            ViewSettings.ViewSettings2.SaveViewSettings()
            ' Called last, after all settings have been written.
            SecuritySoftware.ProgramExit()
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Public Sub GuyWire_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GuyWire.Click
        Dim tGuyDetails As New Meca_GuyLug.clsGuyLugDetail_Collection
        Try
            Dim i As Integer
            ' Copies each guy set's lug detail into the local collection in index order. With no
            ' guy sets the loop body never runs.
            For i = 0 To CurrentRiser.Guys.GuySets.Count - 1
                Dim tempGuy As Module_Guys.clsGuySet
                tempGuy = CurrentRiser.Guys.GuySets.Item(i)
                tGuyDetails.Add(tempGuy.GuyLug)
            Next

            Dim frmGuyW As New IxmeTo.frmGuyWire
            ' The licensing state and the ASD load combination setting are passed in so the guy
            ' wire dialog can act on them.
            frmGuyW.LaunchForm(CurrentRiser.Guys, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units, AppState.GlobalState.IsLicensed, Risers.LoadCombos.ASD)
            If Not frmGuyW.Cancel Then
                DwgFlags.GuyWire = True
                UpdateMainMenu()
            End If


        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    Public Sub HelpCont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HelpCont.Click
        Try
            ' Opens the help file named in the string table at its index page.
            System.Windows.Forms.Help.ShowHelp(Me, Resources2.StringTable.GetString(67786), HelpNavigator.AssociateIndex)
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub
    Public Sub Lad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLadAndPlat.Click
        Try
            Dim frmLadd As New IxmeTo.frmLadderAndPlatForm
            ' The ladder and platform dialog gets the shape factors, diameters and thickness as
            ' well, so it can work from the riser geometry. A confirmed edit flags both ladders
            ' and platforms for redraw.
            frmLadd.LaunchForm(CurrentRiser.Ladders, CurrentRiser.Platforms, Risers.Codes.Shape_Factors, CurrentRiser.Diameters, CurrentRiser.Thickness, CurrentRiser.Stack_Ht, 0, Risers.RefElevs.Elev_Adj, Units)
            If Not frmLadd.Cancel Then
                DwgFlags.Ladder = True
                DwgFlags.Platform = True
                UpdateMainMenu()
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub
    Public Sub PerformAnal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PerformAnal.Click
        Try
            Dim frmAnalOutput As New IxmeTo.frmAnalOutput
            If IxmeTo.Module_Main.objAnalOut IsNot Nothing Then
                ' The Yes/No answer is kept in GlobalState.FreeSpaceBytes and compared with vbYes
                ' on the next line.
                AppState.GlobalState.FreeSpaceBytes = MsgBox(Resources2.StringTable.GetString(67806), MsgBoxStyle.YesNo, Resources2.StringTable.GetString(67970))
                If AppState.GlobalState.FreeSpaceBytes = vbYes Then
                    ' The old output window is closed before a new one is registered in
                    ' objAnalOut, so only one analysis output window is tracked at a time.
                    IxmeTo.Module_Main.objAnalOut.Close()
                    frmAnalOutput = New IxmeTo.frmAnalOutput
                    IxmeTo.Module_Main.objAnalOut = frmAnalOutput
                    RunProgressAnalysis()
                Else
                    ' Answering No leaves the existing output window in place and runs no
                    ' analysis.
                    Exit Sub
                End If
            Else
                frmAnalOutput = New IxmeTo.frmAnalOutput
                IxmeTo.Module_Main.objAnalOut = frmAnalOutput
                RunProgressAnalysis()
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

End Class
End Namespace
