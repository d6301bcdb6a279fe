Namespace BribeLor
Partial Class Mainmenu
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mainmenu))
        Dim displayMode1 As devDept.Eyeshot.DisplayModeSettingsRendered = New devDept.Eyeshot.DisplayModeSettingsRendered(True, devDept.Eyeshot.edgeColorMethodType.SingleColor, System.Drawing.Color.Black, 1.0!, 2.0!, devDept.Eyeshot.silhouettesDrawingType.Always, False, devDept.Graphics.shadowType.Realistic, Nothing, False, True, 0.3!, devDept.Graphics.realisticShadowQualityType.High)
        Dim background1 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(devDept.Graphics.backgroundStyleType.LinearGradient, System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer)), 0.75, Nothing, devDept.Graphics.colorThemeType.Auto, 0.3)
        Dim camera1 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(1.0231815394945443E-12, 1386.9813896100513, 616.1330456284443), 600.0, New devDept.Geometry.Quaternion(0.6644630243886746, 0.4545194776720434, 0.2418447626479755, 0.5416752204197016), devDept.Graphics.projectionType.Perspective, 50.0, 9.027526258953838, False, 0.001)
        Dim homeToolBarButton1 As devDept.Eyeshot.HomeToolBarButton = New devDept.Eyeshot.HomeToolBarButton(Resources2.StringTable.GetString(29130), devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim magnifyingGlassToolBarButton1 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton(Resources2.StringTable.GetString(29142), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim zoomWindowToolBarButton1 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton(Resources2.StringTable.GetString(29178), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim zoomToolBarButton1 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton(Resources2.StringTable.GetString(29204), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim panToolBarButton1 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton(Resources2.StringTable.GetString(29216), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim rotateToolBarButton1 As devDept.Eyeshot.RotateToolBarButton = New devDept.Eyeshot.RotateToolBarButton(Resources2.StringTable.GetString(29226), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim zoomFitToolBarButton1 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton(Resources2.StringTable.GetString(29242), devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim toolBar1 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(devDept.Eyeshot.ToolBar.positionType.HorizontalBottomCenter, True, New devDept.Eyeshot.ToolBarButton() {homeToolBarButton1, magnifyingGlassToolBarButton1, zoomWindowToolBarButton1, zoomToolBarButton1, panToolBarButton1, rotateToolBarButton1, zoomFitToolBarButton1})
        Dim grid1 As devDept.Eyeshot.Grid = New devDept.Eyeshot.Grid(New devDept.Geometry.Point3D(-100.0, -100.0, 0.0), New devDept.Geometry.Point3D(100.0, 100.0, 0.0), 5.0, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0.0, 0.0, 0.0), New devDept.Geometry.Vector3D(0.0, 0.0, 1.0)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer)), False, False, False, False, 10, 100, 5, System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer)), System.Drawing.Color.Transparent, False, System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)))
        Dim rotate1 As devDept.Eyeshot.RotateSettings = New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.None), 10.0, True, 1.0, devDept.Eyeshot.rotationType.Trackball, devDept.Eyeshot.rotationCenterType.ViewportCenter, New devDept.Geometry.Point3D(0.0, 0.0, 0.0), False)
        Dim zoom1 As devDept.Eyeshot.ZoomSettings = New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 25, True, devDept.Eyeshot.zoomStyleType.ViewportCenter, False, 1.0, System.Drawing.Color.DeepSkyBlue, devDept.Eyeshot.Camera.perspectiveFitType.Accurate, False, 10, True)
        Dim pan1 As devDept.Eyeshot.PanSettings = New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Ctrl), 25, True)
        Dim navigationSettings1 As devDept.Eyeshot.NavigationSettings = New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Examine, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000.0, -1000.0, -1000.0), New devDept.Geometry.Point3D(1000.0, 1000.0, 1000.0), 8.0, 50.0, 50.0)
        Dim savedViewsManager1 As devDept.Eyeshot.Viewport.SavedViewsManager = New devDept.Eyeshot.Viewport.SavedViewsManager(8)
        Dim viewport1 As devDept.Eyeshot.Viewport = New devDept.Eyeshot.Viewport(New System.Drawing.Point(0, 0), New System.Drawing.Size(463, 492), background1, camera1, New devDept.Eyeshot.ToolBar() {toolBar1}, devDept.Eyeshot.displayType.Rendered, True, False, False, False, New devDept.Eyeshot.Grid() {grid1}, False, rotate1, zoom1, pan1, navigationSettings1, savedViewsManager1, devDept.Eyeshot.viewType.Trimetric)
        Dim coordinateSystemIcon1 As devDept.Eyeshot.CoordinateSystemIcon = New devDept.Eyeshot.CoordinateSystemIcon(System.Drawing.Color.Black, System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.OrangeRed, Resources2.StringTable.GetString(29262), Resources2.StringTable.GetString(2026), Resources2.StringTable.GetString(2032), Resources2.StringTable.GetString(2038), True, devDept.Eyeshot.coordinateSystemPositionType.BottomLeft, 37, True)
        Dim originSymbol1 As devDept.Eyeshot.OriginSymbol = New devDept.Eyeshot.OriginSymbol(10, devDept.Eyeshot.originSymbolStyleType.Ball, System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, Resources2.StringTable.GetString(29262), Resources2.StringTable.GetString(2026), Resources2.StringTable.GetString(2032), Resources2.StringTable.GetString(2038), True, Nothing, True)
        Dim viewCubeIcon1 As devDept.Eyeshot.ViewCubeIcon = New devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, True, System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(43, Byte), Integer), CType(CType(226, Byte), Integer)), True, Resources2.StringTable.GetString(29278), Resources2.StringTable.GetString(29292), Resources2.StringTable.GetString(29304), Resources2.StringTable.GetString(29316), Resources2.StringTable.GetString(29330), Resources2.StringTable.GetString(29340), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), "S"c, "N"c, "W"c, "E"c, True, System.Drawing.Color.White, System.Drawing.Color.Black, 120, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.CmDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.CmDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.File = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveCurrentFileAsDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.Bar1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CompanyInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.PageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrnPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintGuyWireMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.RecentStkFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.recFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.recFile2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecFile3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecFile4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecFile5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecFile6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecFile7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecFile8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecFile9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecFile10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRev = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThirdSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitProgram = New System.Windows.Forms.ToolStripMenuItem()
        Me.Loads = New System.Windows.Forms.ToolStripMenuItem()
        Me.Basis = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoadCombo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRefElevs = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrucDamp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShapeFactorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InternalPressureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Derrick = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStackGeom = New System.Windows.Forms.ToolStripMenuItem()
        Me.Matl = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuyWire = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVStiff = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVStiffener = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStiffRing = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGuide = New System.Windows.Forms.ToolStripMenuItem()
        Me.DerAttach = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLadAndPlat = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiserPiping = New System.Windows.Forms.ToolStripMenuItem()
        Me.Refractory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGenAttach = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJacket = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFlareTip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExternalLoads = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBreech = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNozRound = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLE = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuyLengthMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuyWireMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.StructuralFlangeMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.BreechRectNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.Analysis = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerformAnal = New System.Windows.Forms.ToolStripMenuItem()
        Me.LastAnal = New System.Windows.Forms.ToolStripMenuItem()
        Me.LiftAnal = New System.Windows.Forms.ToolStripMenuItem()
        Me.StaadOpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptimize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShellProps = New System.Windows.Forms.ToolStripMenuItem()
        Me.Unit = New System.Windows.Forms.ToolStripMenuItem()
        Me.English = New System.Windows.Forms.ToolStripMenuItem()
        Me.Metric = New System.Windows.Forms.ToolStripMenuItem()
        Me.frmSecurity = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuActivation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeactivation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFloatingNetwork = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLicense = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpCont = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportError = New System.Windows.Forms.ToolStripMenuItem()
        Me.About = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLift3Point = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportBugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RevisionHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BatchToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        SetColorPicker(New System.Windows.Forms.ColorDialog())
        SetPrintJob(New System.Drawing.Printing.PrintDocument())
        SetPrintSetup(New System.Windows.Forms.PrintDialog())
        Me.tsMainMenu = New System.Windows.Forms.ToolStrip()
        Me.tbNew = New System.Windows.Forms.ToolStripButton()
        Me.tbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbSave = New System.Windows.Forms.ToolStripButton()
        Me.tbPrintPreview = New System.Windows.Forms.ToolStripButton()
        Me.tbPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.tbHelp = New System.Windows.Forms.ToolStripButton()
        Me.tbError = New System.Windows.Forms.ToolStripButton()
        Me.IsoButton = New System.Windows.Forms.ToolStripButton()
        Me.tbBottom = New System.Windows.Forms.ToolStripButton()
        Me.tbTop = New System.Windows.Forms.ToolStripButton()
        Me.tbRight = New System.Windows.Forms.ToolStripButton()
        Me.tbLeft = New System.Windows.Forms.ToolStripButton()
        Me.tbBack = New System.Windows.Forms.ToolStripButton()
        Me.tbFront = New System.Windows.Forms.ToolStripButton()
        Me.tbCopy = New System.Windows.Forms.ToolStripButton()
        Me.tbSaveDwg = New System.Windows.Forms.ToolStripButton()
        Me.tbRebuild = New System.Windows.Forms.ToolStripButton()
        Me.tbRotateFace = New System.Windows.Forms.ToolStripButton()
        Me.tbProjection = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbParallel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbPerspective = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbShading = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbRendered = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbWireframe = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbShaded = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbHiddenLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSelfGuy = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbSelfSupported = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbGuyWireSupported = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnExport = New System.Windows.Forms.ToolStripButton()
        Me.toolBaseplate = New System.Windows.Forms.ToolStripButton()
        SetPrintPreviewPane(New System.Windows.Forms.PrintPreviewDialog())
        SetPreviewPrintJob(New System.Drawing.Printing.PrintDocument())
        SetPrintDialog(New System.Windows.Forms.PrintDialog())
        SetPageSetupDialog(New System.Windows.Forms.PageSetupDialog())
        Me.pdPrintPreviewAnalDialog = New System.Windows.Forms.PrintPreviewDialog()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        SetPrintDocument(New System.Drawing.Printing.PrintDocument())
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.MainViewport = New devDept.Eyeshot.ViewportLayout()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnAnalysis = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rdMetric = New System.Windows.Forms.RadioButton()
        Me.rdEnglish = New System.Windows.Forms.RadioButton()
        Me.btnCollapse = New System.Windows.Forms.Button()
        Me.btnShellProps = New System.Windows.Forms.Button()
        Me.btnPrintGraphics = New System.Windows.Forms.Button()
        Me.btnResetGraphics = New System.Windows.Forms.Button()
        Me.btnChangeBackgroundColor = New System.Windows.Forms.Button()
        Me.btnStdColors = New System.Windows.Forms.Button()
        Me.hsFont = New System.Windows.Forms.HScrollBar()
        Me.hsArrow = New System.Windows.Forms.HScrollBar()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.hsDia = New System.Windows.Forms.HScrollBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.hsMatl = New System.Windows.Forms.HScrollBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.hsThk = New System.Windows.Forms.HScrollBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.hsElev = New System.Windows.Forms.HScrollBar()
        Me.layerListView = New System.Windows.Forms.ListView()
        SetColumnHeader(New System.Windows.Forms.ColumnHeader())
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mnuDampPadEst = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu1.SuspendLayout()
        Me.tsMainMenu.SuspendLayout()
        Me.ContextMenu1.SuspendLayout()
        Me.pnlContainer.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.MainViewport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File, Me.Loads, Me.Derrick, Me.DerAttach, Me.mnuDetails, Me.Analysis, Me.Unit, Me.frmSecurity, Me.SettingsToolStripMenuItem, Me.Help})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = Resources2.StringTable.GetString(61184)
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(695, 24)
        Me.MainMenu1.TabIndex = 24
        '
        'File
        '
        Me.File.Checked = True
        Me.File.CheckState = System.Windows.Forms.CheckState.Checked
        Me.File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewFile, Me.OpenFile, Me.SavFile, Me.SaveAsFile, Me.SaveCurrentFileAsDefault, Me.Bar1, Me.CompanyInfoToolStripMenuItem, Me.ProjInfo, Me.PageSetup, Me.PrnPreview, Me.PrintOutput, Me.PrintGuyWireMenuItem, Me.SecondSeparator, Me.RecentStkFiles, Me.ToolStripSeparator1, Me.mnuRev, Me.ThirdSeparator, Me.ExitProgram})
        Me.File.Name = Resources2.StringTable.GetString(61206)
        Me.File.Size = New System.Drawing.Size(37, 20)
        Me.File.Text = Resources2.StringTable.GetString(61218)
        '
        'NewFile
        '
        Me.NewFile.Name = Resources2.StringTable.GetString(61232)
        Me.NewFile.Size = New System.Drawing.Size(219, 22)
        Me.NewFile.Text = Resources2.StringTable.GetString(61250)
        '
        'OpenFile
        '
        Me.OpenFile.Name = Resources2.StringTable.GetString(61262)
        Me.OpenFile.Size = New System.Drawing.Size(219, 22)
        Me.OpenFile.Text = Resources2.StringTable.GetString(61282)
        '
        'SavFile
        '
        Me.SavFile.Name = Resources2.StringTable.GetString(61296)
        Me.SavFile.Size = New System.Drawing.Size(219, 22)
        Me.SavFile.Text = Resources2.StringTable.GetString(61314)
        '
        'SaveAsFile
        '
        Me.SaveAsFile.Name = Resources2.StringTable.GetString(61328)
        Me.SaveAsFile.Size = New System.Drawing.Size(219, 22)
        Me.SaveAsFile.Text = Resources2.StringTable.GetString(61352)
        '
        'SaveCurrentFileAsDefault
        '
        Me.SaveCurrentFileAsDefault.Name = Resources2.StringTable.GetString(61372)
        Me.SaveCurrentFileAsDefault.Size = New System.Drawing.Size(219, 22)
        Me.SaveCurrentFileAsDefault.Text = Resources2.StringTable.GetString(61424)
        '
        'Bar1
        '
        Me.Bar1.Name = Resources2.StringTable.GetString(61484)
        Me.Bar1.Size = New System.Drawing.Size(216, 6)
        '
        'CompanyInfoToolStripMenuItem
        '
        Me.CompanyInfoToolStripMenuItem.Name = Resources2.StringTable.GetString(61496)
        Me.CompanyInfoToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.CompanyInfoToolStripMenuItem.Text = Resources2.StringTable.GetString(61556)
        '
        'ProjInfo
        '
        Me.ProjInfo.Name = Resources2.StringTable.GetString(61584)
        Me.ProjInfo.Size = New System.Drawing.Size(219, 22)
        Me.ProjInfo.Text = Resources2.StringTable.GetString(61604)
        '
        'PageSetup
        '
        Me.PageSetup.Name = Resources2.StringTable.GetString(12960)
        Me.PageSetup.Size = New System.Drawing.Size(219, 22)
        Me.PageSetup.Text = Resources2.StringTable.GetString(12982)
        '
        'PrnPreview
        '
        Me.PrnPreview.CheckOnClick = True
        Me.PrnPreview.Enabled = False
        Me.PrnPreview.Name = Resources2.StringTable.GetString(61634)
        Me.PrnPreview.Size = New System.Drawing.Size(219, 22)
        Me.PrnPreview.Text = Resources2.StringTable.GetString(12846)
        Me.PrnPreview.Visible = False
        '
        'PrintOutput
        '
        Me.PrintOutput.Enabled = False
        Me.PrintOutput.Name = Resources2.StringTable.GetString(61658)
        Me.PrintOutput.Size = New System.Drawing.Size(219, 22)
        Me.PrintOutput.Text = Resources2.StringTable.GetString(61684)
        Me.PrintOutput.Visible = False
        '
        'PrintGuyWireMenuItem
        '
        Me.PrintGuyWireMenuItem.Name = Resources2.StringTable.GetString(61708)
        Me.PrintGuyWireMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.PrintGuyWireMenuItem.Text = Resources2.StringTable.GetString(61728)
        '
        'SecondSeparator
        '
        Me.SecondSeparator.Name = Resources2.StringTable.GetString(61778)
        Me.SecondSeparator.Size = New System.Drawing.Size(216, 6)
        '
        'RecentStkFiles
        '
        Me.RecentStkFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.recFile1, Me.recFile2, Me.RecFile3, Me.RecFile4, Me.RecFile5, Me.RecFile6, Me.RecFile7, Me.RecFile8, Me.RecFile9, Me.RecFile10})
        Me.RecentStkFiles.Name = Resources2.StringTable.GetString(61790)
        Me.RecentStkFiles.Size = New System.Drawing.Size(219, 22)
        Me.RecentStkFiles.Text = Resources2.StringTable.GetString(61822)
        '
        'recFile1
        '
        Me.recFile1.Name = Resources2.StringTable.GetString(61876)
        Me.recFile1.Size = New System.Drawing.Size(107, 22)
        Me.recFile1.Text = Resources2.StringTable.GetString(61896)
        '
        'recFile2
        '
        Me.recFile2.Name = Resources2.StringTable.GetString(61912)
        Me.recFile2.Size = New System.Drawing.Size(107, 22)
        Me.recFile2.Text = Resources2.StringTable.GetString(61932)
        '
        'RecFile3
        '
        Me.RecFile3.Name = Resources2.StringTable.GetString(61948)
        Me.RecFile3.Size = New System.Drawing.Size(107, 22)
        Me.RecFile3.Text = Resources2.StringTable.GetString(61968)
        '
        'RecFile4
        '
        Me.RecFile4.Name = Resources2.StringTable.GetString(61984)
        Me.RecFile4.Size = New System.Drawing.Size(107, 22)
        Me.RecFile4.Text = Resources2.StringTable.GetString(62004)
        '
        'RecFile5
        '
        Me.RecFile5.Name = Resources2.StringTable.GetString(62020)
        Me.RecFile5.Size = New System.Drawing.Size(107, 22)
        Me.RecFile5.Text = Resources2.StringTable.GetString(62040)
        '
        'RecFile6
        '
        Me.RecFile6.Name = Resources2.StringTable.GetString(62056)
        Me.RecFile6.Size = New System.Drawing.Size(107, 22)
        Me.RecFile6.Text = Resources2.StringTable.GetString(62076)
        '
        'RecFile7
        '
        Me.RecFile7.Name = Resources2.StringTable.GetString(62092)
        Me.RecFile7.Size = New System.Drawing.Size(107, 22)
        Me.RecFile7.Text = Resources2.StringTable.GetString(62112)
        '
        'RecFile8
        '
        Me.RecFile8.Name = Resources2.StringTable.GetString(62128)
        Me.RecFile8.Size = New System.Drawing.Size(107, 22)
        Me.RecFile8.Text = Resources2.StringTable.GetString(62148)
        '
        'RecFile9
        '
        Me.RecFile9.Name = Resources2.StringTable.GetString(62164)
        Me.RecFile9.Size = New System.Drawing.Size(107, 22)
        Me.RecFile9.Text = Resources2.StringTable.GetString(62184)
        '
        'RecFile10
        '
        Me.RecFile10.Name = Resources2.StringTable.GetString(62200)
        Me.RecFile10.Size = New System.Drawing.Size(107, 22)
        Me.RecFile10.Text = Resources2.StringTable.GetString(62222)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = Resources2.StringTable.GetString(62240)
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(216, 6)
        '
        'mnuRev
        '
        Me.mnuRev.Name = Resources2.StringTable.GetString(62282)
        Me.mnuRev.Size = New System.Drawing.Size(219, 22)
        Me.mnuRev.Text = Resources2.StringTable.GetString(62298)
        '
        'ThirdSeparator
        '
        Me.ThirdSeparator.Name = Resources2.StringTable.GetString(62334)
        Me.ThirdSeparator.Size = New System.Drawing.Size(216, 6)
        '
        'ExitProgram
        '
        Me.ExitProgram.Name = Resources2.StringTable.GetString(62348)
        Me.ExitProgram.Size = New System.Drawing.Size(219, 22)
        Me.ExitProgram.Text = Resources2.StringTable.GetString(62374)
        '
        'Loads
        '
        Me.Loads.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Basis, Me.mnuLoadCombo, Me.mnuRefElevs, Me.StrucDamp, Me.ShapeFactorsToolStripMenuItem, Me.InternalPressureToolStripMenuItem})
        Me.Loads.Name = Resources2.StringTable.GetString(62388)
        Me.Loads.Size = New System.Drawing.Size(55, 20)
        Me.Loads.Text = Resources2.StringTable.GetString(62402)
        '
        'Basis
        '
        Me.Basis.Name = Resources2.StringTable.GetString(62420)
        Me.Basis.Size = New System.Drawing.Size(182, 22)
        Me.Basis.Text = Resources2.StringTable.GetString(62434)
        '
        'mnuLoadCombo
        '
        Me.mnuLoadCombo.Name = Resources2.StringTable.GetString(62462)
        Me.mnuLoadCombo.Size = New System.Drawing.Size(182, 22)
        Me.mnuLoadCombo.Text = Resources2.StringTable.GetString(62490)
        '
        'mnuRefElevs
        '
        Me.mnuRefElevs.Name = Resources2.StringTable.GetString(62528)
        Me.mnuRefElevs.Size = New System.Drawing.Size(182, 22)
        Me.mnuRefElevs.Text = Resources2.StringTable.GetString(62554)
        '
        'StrucDamp
        '
        Me.StrucDamp.Name = Resources2.StringTable.GetString(62598)
        Me.StrucDamp.Size = New System.Drawing.Size(182, 22)
        Me.StrucDamp.Text = Resources2.StringTable.GetString(62620)
        '
        'ShapeFactorsToolStripMenuItem
        '
        Me.ShapeFactorsToolStripMenuItem.Name = Resources2.StringTable.GetString(62640)
        Me.ShapeFactorsToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ShapeFactorsToolStripMenuItem.Text = Resources2.StringTable.GetString(62702)
        '
        'InternalPressureToolStripMenuItem
        '
        Me.InternalPressureToolStripMenuItem.Name = Resources2.StringTable.GetString(62732)
        Me.InternalPressureToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.InternalPressureToolStripMenuItem.Text = Resources2.StringTable.GetString(62802)
        '
        'Derrick
        '
        Me.Derrick.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStackGeom, Me.Matl, Me.GuyWire, Me.mnuVStiff, Me.mnuVStiffener, Me.mnuStiffRing, Me.mnuGuide})
        Me.Derrick.Name = Resources2.StringTable.GetString(62840)
        Me.Derrick.Size = New System.Drawing.Size(71, 20)
        Me.Derrick.Text = Resources2.StringTable.GetString(62858)
        '
        'mnuStackGeom
        '
        Me.mnuStackGeom.Name = Resources2.StringTable.GetString(62880)
        Me.mnuStackGeom.Size = New System.Drawing.Size(193, 22)
        Me.mnuStackGeom.Text = Resources2.StringTable.GetString(62908)
        '
        'Matl
        '
        Me.Matl.Name = Resources2.StringTable.GetString(62940)
        Me.Matl.Size = New System.Drawing.Size(193, 22)
        Me.Matl.Text = Resources2.StringTable.GetString(62952)
        '
        'GuyWire
        '
        Me.GuyWire.Name = Resources2.StringTable.GetString(62974)
        Me.GuyWire.Size = New System.Drawing.Size(193, 22)
        Me.GuyWire.Text = Resources2.StringTable.GetString(62992)
        '
        'mnuVStiff
        '
        Me.mnuVStiff.Name = Resources2.StringTable.GetString(63014)
        Me.mnuVStiff.Size = New System.Drawing.Size(193, 22)
        Me.mnuVStiff.Text = Resources2.StringTable.GetString(63036)
        '
        'mnuVStiffener
        '
        Me.mnuVStiffener.Name = Resources2.StringTable.GetString(63080)
        Me.mnuVStiffener.Size = New System.Drawing.Size(193, 22)
        Me.mnuVStiffener.Text = Resources2.StringTable.GetString(63110)
        Me.mnuVStiffener.Visible = False
        '
        'mnuStiffRing
        '
        Me.mnuStiffRing.Name = Resources2.StringTable.GetString(63162)
        Me.mnuStiffRing.Size = New System.Drawing.Size(193, 22)
        Me.mnuStiffRing.Text = Resources2.StringTable.GetString(63190)
        '
        'mnuGuide
        '
        Me.mnuGuide.Name = Resources2.StringTable.GetString(63228)
        Me.mnuGuide.Size = New System.Drawing.Size(193, 22)
        Me.mnuGuide.Text = Resources2.StringTable.GetString(63248)
        '
        'DerAttach
        '
        Me.DerAttach.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLadAndPlat, Me.RiserPiping, Me.Refractory, Me.mnuGenAttach, Me.mnuJacket, Me.mnuFlareTip, Me.ExternalLoads})
        Me.DerAttach.Name = Resources2.StringTable.GetString(63290)
        Me.DerAttach.Size = New System.Drawing.Size(87, 20)
        Me.DerAttach.Text = Resources2.StringTable.GetString(63312)
        '
        'mnuLadAndPlat
        '
        Me.mnuLadAndPlat.Name = Resources2.StringTable.GetString(63340)
        Me.mnuLadAndPlat.Size = New System.Drawing.Size(192, 22)
        Me.mnuLadAndPlat.Text = Resources2.StringTable.GetString(63370)
        '
        'RiserPiping
        '
        Me.RiserPiping.Name = Resources2.StringTable.GetString(63418)
        Me.RiserPiping.Size = New System.Drawing.Size(192, 22)
        Me.RiserPiping.Text = Resources2.StringTable.GetString(63444)
        '
        'Refractory
        '
        Me.Refractory.Name = Resources2.StringTable.GetString(63462)
        Me.Refractory.Size = New System.Drawing.Size(192, 22)
        Me.Refractory.Text = Resources2.StringTable.GetString(63486)
        '
        'mnuGenAttach
        '
        Me.mnuGenAttach.Name = Resources2.StringTable.GetString(63534)
        Me.mnuGenAttach.Size = New System.Drawing.Size(192, 22)
        Me.mnuGenAttach.Text = Resources2.StringTable.GetString(63562)
        '
        'mnuJacket
        '
        Me.mnuJacket.Name = Resources2.StringTable.GetString(63606)
        Me.mnuJacket.Size = New System.Drawing.Size(192, 22)
        Me.mnuJacket.Text = Resources2.StringTable.GetString(63628)
        '
        'mnuFlareTip
        '
        Me.mnuFlareTip.Name = Resources2.StringTable.GetString(63644)
        Me.mnuFlareTip.Size = New System.Drawing.Size(192, 22)
        Me.mnuFlareTip.Text = Resources2.StringTable.GetString(63670)
        '
        'ExternalLoads
        '
        Me.ExternalLoads.Name = Resources2.StringTable.GetString(63692)
        Me.ExternalLoads.Size = New System.Drawing.Size(192, 22)
        Me.ExternalLoads.Text = Resources2.StringTable.GetString(63722)
        '
        'mnuDetails
        '
        Me.mnuDetails.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBreech, Me.mnuNozRound, Me.mnuBP, Me.mnuLE, Me.GuyLengthMenuItem, Me.GuyWireMenu, Me.StructuralFlangeMenu, Me.BreechRectNew})
        Me.mnuDetails.Name = Resources2.StringTable.GetString(63768)
        Me.mnuDetails.Size = New System.Drawing.Size(54, 20)
        Me.mnuDetails.Text = Resources2.StringTable.GetString(63792)
        '
        'mnuBreech
        '
        Me.mnuBreech.Name = Resources2.StringTable.GetString(63810)
        Me.mnuBreech.Size = New System.Drawing.Size(279, 22)
        Me.mnuBreech.Text = Resources2.StringTable.GetString(63832)
        '
        'mnuNozRound
        '
        Me.mnuNozRound.Name = Resources2.StringTable.GetString(63876)
        Me.mnuNozRound.Size = New System.Drawing.Size(279, 22)
        Me.mnuNozRound.Text = Resources2.StringTable.GetString(63902)
        '
        'mnuBP
        '
        Me.mnuBP.Name = Resources2.StringTable.GetString(63934)
        Me.mnuBP.Size = New System.Drawing.Size(279, 22)
        Me.mnuBP.Text = Resources2.StringTable.GetString(29382)
        '
        'mnuLE
        '
        Me.mnuLE.Name = Resources2.StringTable.GetString(63948)
        Me.mnuLE.Size = New System.Drawing.Size(279, 22)
        Me.mnuLE.Text = Resources2.StringTable.GetString(63962)
        '
        'GuyLengthMenuItem
        '
        Me.GuyLengthMenuItem.Name = Resources2.StringTable.GetString(63996)
        Me.GuyLengthMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.GuyLengthMenuItem.Text = Resources2.StringTable.GetString(32262)
        '
        'GuyWireMenu
        '
        Me.GuyWireMenu.Name = Resources2.StringTable.GetString(64010)
        Me.GuyWireMenu.Size = New System.Drawing.Size(279, 22)
        Me.GuyWireMenu.Text = Resources2.StringTable.GetString(64024)
        '
        'StructuralFlangeMenu
        '
        Me.StructuralFlangeMenu.Name = Resources2.StringTable.GetString(64062)
        Me.StructuralFlangeMenu.Size = New System.Drawing.Size(279, 22)
        Me.StructuralFlangeMenu.Text = Resources2.StringTable.GetString(32224)
        '
        'BreechRectNew
        '
        Me.BreechRectNew.Name = Resources2.StringTable.GetString(64076)
        Me.BreechRectNew.Size = New System.Drawing.Size(279, 22)
        Me.BreechRectNew.Text = Resources2.StringTable.GetString(64106)
        '
        'Analysis
        '
        Me.Analysis.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PerformAnal, Me.LastAnal, Me.LiftAnal, Me.StaadOpt, Me.mnuOptimize, Me.mnuShellProps})
        Me.Analysis.Name = Resources2.StringTable.GetString(37864)
        Me.Analysis.Size = New System.Drawing.Size(62, 20)
        Me.Analysis.Text = Resources2.StringTable.GetString(64180)
        '
        'PerformAnal
        '
        Me.PerformAnal.Name = Resources2.StringTable.GetString(64202)
        Me.PerformAnal.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.PerformAnal.Size = New System.Drawing.Size(197, 22)
        Me.PerformAnal.Text = Resources2.StringTable.GetString(64228)
        '
        'LastAnal
        '
        Me.LastAnal.Name = Resources2.StringTable.GetString(64266)
        Me.LastAnal.Size = New System.Drawing.Size(197, 22)
        Me.LastAnal.Text = Resources2.StringTable.GetString(64286)
        '
        'LiftAnal
        '
        Me.LiftAnal.Name = Resources2.StringTable.GetString(64328)
        Me.LiftAnal.Size = New System.Drawing.Size(197, 22)
        Me.LiftAnal.Text = Resources2.StringTable.GetString(64348)
        '
        'StaadOpt
        '
        Me.StaadOpt.Name = Resources2.StringTable.GetString(64384)
        Me.StaadOpt.Size = New System.Drawing.Size(197, 22)
        Me.StaadOpt.Text = Resources2.StringTable.GetString(64404)
        Me.StaadOpt.Visible = False
        '
        'mnuOptimize
        '
        Me.mnuOptimize.Name = Resources2.StringTable.GetString(64428)
        Me.mnuOptimize.Size = New System.Drawing.Size(197, 22)
        Me.mnuOptimize.Text = Resources2.StringTable.GetString(64454)
        Me.mnuOptimize.Visible = False
        '
        'mnuShellProps
        '
        Me.mnuShellProps.Name = Resources2.StringTable.GetString(64482)
        Me.mnuShellProps.Size = New System.Drawing.Size(197, 22)
        Me.mnuShellProps.Text = Resources2.StringTable.GetString(64512)
        '
        'Unit
        '
        Me.Unit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.English, Me.Metric})
        Me.Unit.Name = Resources2.StringTable.GetString(64564)
        Me.Unit.Size = New System.Drawing.Size(46, 20)
        Me.Unit.Text = Resources2.StringTable.GetString(64576)
        Me.Unit.Visible = False
        '
        'English
        '
        Me.English.Name = Resources2.StringTable.GetString(64592)
        Me.English.Size = New System.Drawing.Size(112, 22)
        Me.English.Text = Resources2.StringTable.GetString(64610)
        '
        'Metric
        '
        Me.Metric.Name = Resources2.StringTable.GetString(64630)
        Me.Metric.Size = New System.Drawing.Size(112, 22)
        Me.Metric.Text = Resources2.StringTable.GetString(64646)
        '
        'frmSecurity
        '
        Me.frmSecurity.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuActivation, Me.mnuDeactivation, Me.mnuFloatingNetwork, Me.mnuLicense, Me.mnuDampPadEst})
        Me.frmSecurity.Name = Resources2.StringTable.GetString(64664)
        Me.frmSecurity.Size = New System.Drawing.Size(61, 20)
        Me.frmSecurity.Text = Resources2.StringTable.GetString(64690)
        '
        'mnuActivation
        '
        Me.mnuActivation.Name = Resources2.StringTable.GetString(64710)
        Me.mnuActivation.Size = New System.Drawing.Size(177, 22)
        Me.mnuActivation.Text = Resources2.StringTable.GetString(41294)
        '
        'mnuDeactivation
        '
        Me.mnuDeactivation.Name = Resources2.StringTable.GetString(64740)
        Me.mnuDeactivation.Size = New System.Drawing.Size(177, 22)
        Me.mnuDeactivation.Text = Resources2.StringTable.GetString(39382)
        Me.mnuDeactivation.Visible = False
        '
        'mnuFloatingNetwork
        '
        Me.mnuFloatingNetwork.Name = Resources2.StringTable.GetString(64774)
        Me.mnuFloatingNetwork.Size = New System.Drawing.Size(177, 22)
        Me.mnuFloatingNetwork.Text = Resources2.StringTable.GetString(49694)
        '
        'mnuLicense
        '
        Me.mnuLicense.Name = Resources2.StringTable.GetString(64814)
        Me.mnuLicense.Size = New System.Drawing.Size(177, 22)
        Me.mnuLicense.Text = Resources2.StringTable.GetString(42938)
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = Resources2.StringTable.GetString(64838)
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.SettingsToolStripMenuItem.Text = Resources2.StringTable.GetString(64892)
        Me.SettingsToolStripMenuItem.Visible = False
        '
        'Help
        '
        Me.Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpCont, Me.mnuReportError, Me.About, Me.mnuLift3Point, Me.ReportBugToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem, Me.RevisionHistoryToolStripMenuItem, Me.BatchToolToolStripMenuItem})
        Me.Help.Name = Resources2.StringTable.GetString(48938)
        Me.Help.Size = New System.Drawing.Size(44, 20)
        Me.Help.Text = Resources2.StringTable.GetString(48938)
        '
        'HelpCont
        '
        Me.HelpCont.Name = Resources2.StringTable.GetString(64912)
        Me.HelpCont.Size = New System.Drawing.Size(171, 22)
        Me.HelpCont.Text = Resources2.StringTable.GetString(64932)
        '
        'mnuReportError
        '
        Me.mnuReportError.Name = Resources2.StringTable.GetString(64960)
        Me.mnuReportError.Size = New System.Drawing.Size(171, 22)
        Me.mnuReportError.Text = Resources2.StringTable.GetString(64992)
        Me.mnuReportError.Visible = False
        '
        'About
        '
        Me.About.Name = Resources2.StringTable.GetString(65024)
        Me.About.Size = New System.Drawing.Size(171, 22)
        Me.About.Text = Resources2.StringTable.GetString(65024)
        '
        'mnuLift3Point
        '
        Me.mnuLift3Point.Name = Resources2.StringTable.GetString(65038)
        Me.mnuLift3Point.Size = New System.Drawing.Size(171, 22)
        Me.mnuLift3Point.Text = Resources2.StringTable.GetString(65068)
        '
        'ReportBugToolStripMenuItem
        '
        Me.ReportBugToolStripMenuItem.Name = Resources2.StringTable.GetString(65076)
        Me.ReportBugToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ReportBugToolStripMenuItem.Text = Resources2.StringTable.GetString(65132)
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = Resources2.StringTable.GetString(65156)
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = Resources2.StringTable.GetString(17958)
        '
        'RevisionHistoryToolStripMenuItem
        '
        Me.RevisionHistoryToolStripMenuItem.Name = Resources2.StringTable.GetString(65224)
        Me.RevisionHistoryToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RevisionHistoryToolStripMenuItem.Text = Resources2.StringTable.GetString(62298)
        '
        'BatchToolToolStripMenuItem
        '
        Me.BatchToolToolStripMenuItem.Name = Resources2.StringTable.GetString(65292)
        Me.BatchToolToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.BatchToolToolStripMenuItem.Text = Resources2.StringTable.GetString(65348)
        '
        'PrintSetup
        '
        GetPrintSetup().Document = GetPrintJob()
        GetPrintSetup().UseEXDialog = True
        '
        'tsMainMenu
        '
        Me.tsMainMenu.BackColor = System.Drawing.Color.Silver
        Me.tsMainMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tsMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNew, Me.tbOpen, Me.tbSave, Me.tbPrintPreview, Me.tbPrint, Me.ToolStripButton1, Me.tbHelp, Me.tbError, Me.IsoButton, Me.tbBottom, Me.tbTop, Me.tbRight, Me.tbLeft, Me.tbBack, Me.tbFront, Me.tbCopy, Me.tbSaveDwg, Me.tbRebuild, Me.tbRotateFace, Me.tbProjection, Me.tbShading, Me.tbSelfGuy, Me.BtnExport, Me.toolBaseplate})
        Me.tsMainMenu.Location = New System.Drawing.Point(0, 24)
        Me.tsMainMenu.Name = Resources2.StringTable.GetString(65372)
        Me.tsMainMenu.Size = New System.Drawing.Size(695, 34)
        Me.tsMainMenu.TabIndex = 107
        Me.tsMainMenu.Text = Resources2.StringTable.GetString(30228)
        '
        'tbNew
        '
        Me.tbNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tbNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbNew.Image = CType(resources.GetObject(Resources2.StringTable.GetString(65396)), System.Drawing.Image)
        Me.tbNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNew.Name = Resources2.StringTable.GetString(65422)
        Me.tbNew.Size = New System.Drawing.Size(28, 31)
        Me.tbNew.Text = Resources2.StringTable.GetString(65436)
        '
        'tbOpen
        '
        Me.tbOpen.BackColor = System.Drawing.Color.Silver
        Me.tbOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpen.Image = CType(resources.GetObject(Resources2.StringTable.GetString(65446)), System.Drawing.Image)
        Me.tbOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbOpen.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbOpen.Name = Resources2.StringTable.GetString(65474)
        Me.tbOpen.Size = New System.Drawing.Size(28, 31)
        Me.tbOpen.Text = Resources2.StringTable.GetString(17264)
        '
        'tbSave
        '
        Me.tbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSave.Image = CType(resources.GetObject(Resources2.StringTable.GetString(65490)), System.Drawing.Image)
        Me.tbSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSave.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbSave.Name = Resources2.StringTable.GetString(65518)
        Me.tbSave.Size = New System.Drawing.Size(28, 31)
        Me.tbSave.Text = Resources2.StringTable.GetString(65534)
        '
        'tbPrintPreview
        '
        Me.tbPrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPrintPreview.Image = CType(resources.GetObject(Resources2.StringTable.GetString(30252)), System.Drawing.Image)
        Me.tbPrintPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbPrintPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPrintPreview.Name = Resources2.StringTable.GetString(30296)
        Me.tbPrintPreview.Size = New System.Drawing.Size(28, 31)
        Me.tbPrintPreview.Text = Resources2.StringTable.GetString(12846)
        '
        'tbPrint
        '
        Me.tbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPrint.Image = CType(resources.GetObject(Resources2.StringTable.GetString(30328)), System.Drawing.Image)
        Me.tbPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbPrint.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbPrint.Name = Resources2.StringTable.GetString(30358)
        Me.tbPrint.Size = New System.Drawing.Size(28, 31)
        Me.tbPrint.Text = Resources2.StringTable.GetString(1332)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject(Resources2.StringTable.GetString(30020)), System.Drawing.Image)
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton1.Name = Resources2.StringTable.GetString(30068)
        Me.ToolStripButton1.Size = New System.Drawing.Size(29, 31)
        Me.ToolStripButton1.Text = Resources2.StringTable.GetString(30068)
        '
        'tbHelp
        '
        Me.tbHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbHelp.Image = CType(resources.GetObject(Resources2.StringTable.GetString(65546)), System.Drawing.Image)
        Me.tbHelp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbHelp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbHelp.Name = Resources2.StringTable.GetString(65574)
        Me.tbHelp.Size = New System.Drawing.Size(28, 31)
        Me.tbHelp.Text = Resources2.StringTable.GetString(48938)
        '
        'tbError
        '
        Me.tbError.BackColor = System.Drawing.Color.Transparent
        Me.tbError.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbError.Image = CType(resources.GetObject(Resources2.StringTable.GetString(65590)), System.Drawing.Image)
        Me.tbError.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbError.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbError.Name = Resources2.StringTable.GetString(65620)
        Me.tbError.Size = New System.Drawing.Size(28, 31)
        Me.tbError.Text = Resources2.StringTable.GetString(65638)
        '
        'IsoButton
        '
        Me.IsoButton.BackColor = System.Drawing.Color.Transparent
        Me.IsoButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.IsoButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IsoButton.Image = CType(resources.GetObject(Resources2.StringTable.GetString(30478)), System.Drawing.Image)
        Me.IsoButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.IsoButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.IsoButton.Name = Resources2.StringTable.GetString(30504)
        Me.IsoButton.Size = New System.Drawing.Size(28, 31)
        Me.IsoButton.Text = Resources2.StringTable.GetString(30518)
        '
        'tbBottom
        '
        Me.tbBottom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbBottom.Image = CType(resources.GetObject(Resources2.StringTable.GetString(30528)), System.Drawing.Image)
        Me.tbBottom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbBottom.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbBottom.Name = Resources2.StringTable.GetString(30560)
        Me.tbBottom.Size = New System.Drawing.Size(28, 31)
        Me.tbBottom.Text = Resources2.StringTable.GetString(30580)
        '
        'tbTop
        '
        Me.tbTop.BackColor = System.Drawing.Color.Transparent
        Me.tbTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbTop.Image = CType(resources.GetObject(Resources2.StringTable.GetString(30596)), System.Drawing.Image)
        Me.tbTop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbTop.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbTop.Name = Resources2.StringTable.GetString(30622)
        Me.tbTop.Size = New System.Drawing.Size(28, 31)
        Me.tbTop.Text = Resources2.StringTable.GetString(30636)
        '
        'tbRight
        '
        Me.tbRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRight.Image = CType(resources.GetObject(Resources2.StringTable.GetString(30646)), System.Drawing.Image)
        Me.tbRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRight.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbRight.Name = Resources2.StringTable.GetString(30676)
        Me.tbRight.Size = New System.Drawing.Size(28, 31)
        Me.tbRight.Text = Resources2.StringTable.GetString(30694)
        '
        'tbLeft
        '
        Me.tbLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLeft.Image = CType(resources.GetObject(Resources2.StringTable.GetString(30708)), System.Drawing.Image)
        Me.tbLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbLeft.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbLeft.Name = Resources2.StringTable.GetString(30736)
        Me.tbLeft.Size = New System.Drawing.Size(28, 31)
        Me.tbLeft.Text = Resources2.StringTable.GetString(30752)
        '
        'tbBack
        '
        Me.tbBack.BackColor = System.Drawing.Color.Transparent
        Me.tbBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbBack.Image = CType(resources.GetObject(Resources2.StringTable.GetString(30764)), System.Drawing.Image)
        Me.tbBack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbBack.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbBack.Name = Resources2.StringTable.GetString(30792)
        Me.tbBack.Size = New System.Drawing.Size(28, 31)
        Me.tbBack.Text = Resources2.StringTable.GetString(30808)
        '
        'tbFront
        '
        Me.tbFront.BackColor = System.Drawing.Color.Transparent
        Me.tbFront.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbFront.Image = CType(resources.GetObject(Resources2.StringTable.GetString(30820)), System.Drawing.Image)
        Me.tbFront.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbFront.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbFront.Name = Resources2.StringTable.GetString(30850)
        Me.tbFront.Size = New System.Drawing.Size(28, 31)
        Me.tbFront.Text = Resources2.StringTable.GetString(30868)
        '
        'tbCopy
        '
        Me.tbCopy.BackColor = System.Drawing.Color.Silver
        Me.tbCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCopy.ForeColor = System.Drawing.Color.White
        Me.tbCopy.Image = CType(resources.GetObject(Resources2.StringTable.GetString(30882)), System.Drawing.Image)
        Me.tbCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCopy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbCopy.Name = Resources2.StringTable.GetString(30910)
        Me.tbCopy.Size = New System.Drawing.Size(28, 31)
        Me.tbCopy.Text = Resources2.StringTable.GetString(30926)
        '
        'tbSaveDwg
        '
        Me.tbSaveDwg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSaveDwg.Image = CType(resources.GetObject(Resources2.StringTable.GetString(30980)), System.Drawing.Image)
        Me.tbSaveDwg.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSaveDwg.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbSaveDwg.Name = Resources2.StringTable.GetString(31014)
        Me.tbSaveDwg.Size = New System.Drawing.Size(28, 31)
        Me.tbSaveDwg.Text = Resources2.StringTable.GetString(31036)
        '
        'tbRebuild
        '
        Me.tbRebuild.BackColor = System.Drawing.Color.Transparent
        Me.tbRebuild.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRebuild.Image = CType(resources.GetObject(Resources2.StringTable.GetString(65672)), System.Drawing.Image)
        Me.tbRebuild.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRebuild.ImageTransparentColor = System.Drawing.Color.White
        Me.tbRebuild.Name = Resources2.StringTable.GetString(65706)
        Me.tbRebuild.Size = New System.Drawing.Size(28, 31)
        Me.tbRebuild.Text = Resources2.StringTable.GetString(65728)
        '
        'tbRotateFace
        '
        Me.tbRotateFace.CheckOnClick = True
        Me.tbRotateFace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRotateFace.Image = CType(resources.GetObject(Resources2.StringTable.GetString(31080)), System.Drawing.Image)
        Me.tbRotateFace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRotateFace.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbRotateFace.Name = Resources2.StringTable.GetString(31120)
        Me.tbRotateFace.Size = New System.Drawing.Size(28, 31)
        Me.tbRotateFace.Text = Resources2.StringTable.GetString(31148)
        '
        'tbProjection
        '
        Me.tbProjection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbProjection.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbParallel, Me.tbPerspective})
        Me.tbProjection.Image = CType(Global.BribeLor.Resources.Images.Bitmap14(), System.Drawing.Image)
        Me.tbProjection.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbProjection.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbProjection.Name = Resources2.StringTable.GetString(31270)
        Me.tbProjection.Size = New System.Drawing.Size(37, 31)
        Me.tbProjection.Text = Resources2.StringTable.GetString(31298)
        '
        'tbParallel
        '
        Me.tbParallel.BackColor = System.Drawing.Color.Silver
        Me.tbParallel.Image = CType(resources.GetObject(Resources2.StringTable.GetString(65746)), System.Drawing.Image)
        Me.tbParallel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbParallel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbParallel.Name = Resources2.StringTable.GetString(65782)
        Me.tbParallel.Size = New System.Drawing.Size(142, 30)
        Me.tbParallel.Text = Resources2.StringTable.GetString(31348)
        '
        'tbPerspective
        '
        Me.tbPerspective.BackColor = System.Drawing.Color.Silver
        Me.tbPerspective.Image = CType(resources.GetObject(Resources2.StringTable.GetString(65806)), System.Drawing.Image)
        Me.tbPerspective.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbPerspective.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbPerspective.Name = Resources2.StringTable.GetString(65848)
        Me.tbPerspective.Size = New System.Drawing.Size(142, 30)
        Me.tbPerspective.Text = Resources2.StringTable.GetString(31400)
        '
        'tbShading
        '
        Me.tbShading.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbShading.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbRendered, Me.tbWireframe, Me.tbShaded, Me.tbHiddenLines})
        Me.tbShading.Image = CType(Global.BribeLor.Resources.Images.Bitmap17(), System.Drawing.Image)
        Me.tbShading.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbShading.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbShading.Name = Resources2.StringTable.GetString(31426)
        Me.tbShading.Size = New System.Drawing.Size(37, 31)
        Me.tbShading.Text = Resources2.StringTable.GetString(31448)
        '
        'tbRendered
        '
        Me.tbRendered.BackColor = System.Drawing.Color.Silver
        Me.tbRendered.Image = CType(Global.BribeLor.Resources.Images.Bitmap15(), System.Drawing.Image)
        Me.tbRendered.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRendered.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbRendered.Name = Resources2.StringTable.GetString(31482)
        Me.tbRendered.Size = New System.Drawing.Size(152, 30)
        Me.tbRendered.Text = Resources2.StringTable.GetString(31506)
        '
        'tbWireframe
        '
        Me.tbWireframe.BackColor = System.Drawing.Color.Silver
        Me.tbWireframe.Image = CType(Global.BribeLor.Resources.Images.Bitmap18(), System.Drawing.Image)
        Me.tbWireframe.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbWireframe.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbWireframe.Name = Resources2.StringTable.GetString(65878)
        Me.tbWireframe.Size = New System.Drawing.Size(152, 30)
        Me.tbWireframe.Text = Resources2.StringTable.GetString(31552)
        '
        'tbShaded
        '
        Me.tbShaded.BackColor = System.Drawing.Color.Silver
        Me.tbShaded.Image = CType(Global.BribeLor.Resources.Images.Bitmap17(), System.Drawing.Image)
        Me.tbShaded.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbShaded.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbShaded.Name = Resources2.StringTable.GetString(31574)
        Me.tbShaded.Size = New System.Drawing.Size(152, 30)
        Me.tbShaded.Text = Resources2.StringTable.GetString(31594)
        '
        'tbHiddenLines
        '
        Me.tbHiddenLines.BackColor = System.Drawing.Color.Silver
        Me.tbHiddenLines.Image = CType(Global.BribeLor.Resources.Images.HiddenLines(), System.Drawing.Image)
        Me.tbHiddenLines.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbHiddenLines.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbHiddenLines.Name = Resources2.StringTable.GetString(31610)
        Me.tbHiddenLines.Size = New System.Drawing.Size(152, 30)
        Me.tbHiddenLines.Text = Resources2.StringTable.GetString(31640)
        '
        'tbSelfGuy
        '
        Me.tbSelfGuy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelfGuy.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbSelfSupported, Me.tbGuyWireSupported})
        Me.tbSelfGuy.Image = CType(Global.BribeLor.Resources.Images.Bitmap16(), System.Drawing.Image)
        Me.tbSelfGuy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelfGuy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbSelfGuy.Name = Resources2.StringTable.GetString(65904)
        Me.tbSelfGuy.Size = New System.Drawing.Size(37, 31)
        Me.tbSelfGuy.Text = Resources2.StringTable.GetString(65926)
        Me.tbSelfGuy.Visible = False
        '
        'tbSelfSupported
        '
        Me.tbSelfSupported.BackColor = System.Drawing.Color.Silver
        Me.tbSelfSupported.Image = CType(resources.GetObject(Resources2.StringTable.GetString(65976)), System.Drawing.Image)
        Me.tbSelfSupported.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelfSupported.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbSelfSupported.Name = Resources2.StringTable.GetString(66022)
        Me.tbSelfSupported.Size = New System.Drawing.Size(188, 30)
        Me.tbSelfSupported.Text = Resources2.StringTable.GetString(66056)
        '
        'tbGuyWireSupported
        '
        Me.tbGuyWireSupported.BackColor = System.Drawing.Color.Silver
        Me.tbGuyWireSupported.Image = CType(resources.GetObject(Resources2.StringTable.GetString(66088)), System.Drawing.Image)
        Me.tbGuyWireSupported.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbGuyWireSupported.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbGuyWireSupported.Name = Resources2.StringTable.GetString(66140)
        Me.tbGuyWireSupported.Size = New System.Drawing.Size(188, 30)
        Me.tbGuyWireSupported.Text = Resources2.StringTable.GetString(66180)
        '
        'BtnExport
        '
        Me.BtnExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnExport.Image = CType(resources.GetObject(Resources2.StringTable.GetString(66220)), System.Drawing.Image)
        Me.BtnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnExport.Name = Resources2.StringTable.GetString(66254)
        Me.BtnExport.Size = New System.Drawing.Size(23, 31)
        Me.BtnExport.Text = Resources2.StringTable.GetString(30104)
        '
        'toolBaseplate
        '
        Me.toolBaseplate.BackColor = System.Drawing.Color.Transparent
        Me.toolBaseplate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBaseplate.Image = CType(resources.GetObject(Resources2.StringTable.GetString(66276)), System.Drawing.Image)
        Me.toolBaseplate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBaseplate.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.toolBaseplate.Name = Resources2.StringTable.GetString(66318)
        Me.toolBaseplate.Size = New System.Drawing.Size(30, 31)
        Me.toolBaseplate.Text = Resources2.StringTable.GetString(30068)
        Me.toolBaseplate.ToolTipText = Resources2.StringTable.GetString(66348)
        '
        'PrintPreviewPane
        '
        GetPrintPreviewPane().AutoScrollMargin = New System.Drawing.Size(0, 0)
        GetPrintPreviewPane().AutoScrollMinSize = New System.Drawing.Size(0, 0)
        GetPrintPreviewPane().ClientSize = New System.Drawing.Size(400, 300)
        GetPrintPreviewPane().Document = GetPrintJob()
        GetPrintPreviewPane().Enabled = True
        GetPrintPreviewPane().Icon = CType(resources.GetObject(Resources2.StringTable.GetString(66382)), System.Drawing.Icon)
        GetPrintPreviewPane().Name = Resources2.StringTable.GetString(66428)
        GetPrintPreviewPane().Visible = False
        '
        'PreviewPrintSetup
        '
        GetPreviewPrintSetup().Document = GetPreviewPrintJob()
        GetPreviewPrintSetup().UseEXDialog = True
        '
        'PageSetupDialog
        '
        GetPageSetupDialog().Document = GetPreviewPrintJob()
        '
        'pdPrintPreviewAnalDialog
        '
        Me.pdPrintPreviewAnalDialog.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pdPrintPreviewAnalDialog.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pdPrintPreviewAnalDialog.ClientSize = New System.Drawing.Size(400, 300)
        Me.pdPrintPreviewAnalDialog.Document = GetPreviewPrintJob()
        Me.pdPrintPreviewAnalDialog.Enabled = True
        Me.pdPrintPreviewAnalDialog.Icon = CType(resources.GetObject(Resources2.StringTable.GetString(66460)), System.Drawing.Icon)
        Me.pdPrintPreviewAnalDialog.Name = Resources2.StringTable.GetString(66522)
        Me.pdPrintPreviewAnalDialog.Visible = False
        '
        'ContextMenu1
        '
        Me.ContextMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem, Me.ChangeTextToolStripMenuItem})
        Me.ContextMenu1.Name = Resources2.StringTable.GetString(66574)
        Me.ContextMenu1.Size = New System.Drawing.Size(140, 48)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = Resources2.StringTable.GetString(66602)
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.DeleteToolStripMenuItem.Text = Resources2.StringTable.GetString(35484)
        '
        'ChangeTextToolStripMenuItem
        '
        Me.ChangeTextToolStripMenuItem.Name = Resources2.StringTable.GetString(66652)
        Me.ChangeTextToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.ChangeTextToolStripMenuItem.Text = Resources2.StringTable.GetString(35500)
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.Controls.Add(Me.SplitContainer1)
        Me.pnlContainer.Location = New System.Drawing.Point(6, 61)
        Me.pnlContainer.Name = Resources2.StringTable.GetString(66710)
        Me.pnlContainer.Size = New System.Drawing.Size(685, 529)
        Me.pnlContainer.TabIndex = 191
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = Resources2.StringTable.GetString(66738)
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel4)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnShellProps)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnPrintGraphics)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnResetGraphics)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnChangeBackgroundColor)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnStdColors)
        Me.SplitContainer1.Panel2.Controls.Add(Me.hsFont)
        Me.SplitContainer1.Panel2.Controls.Add(Me.hsArrow)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.hsDia)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.hsMatl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.hsThk)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.hsElev)
        Me.SplitContainer1.Panel2.Controls.Add(Me.layerListView)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Size = New System.Drawing.Size(685, 529)
        Me.SplitContainer1.SplitterDistance = 463
        Me.SplitContainer1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.MainViewport)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = Resources2.StringTable.GetString(66772)
        Me.Panel1.Size = New System.Drawing.Size(463, 492)
        Me.Panel1.TabIndex = 116
        '
        'MainViewport
        '
        Me.MainViewport.AmbientLight = System.Drawing.Color.White
        Me.MainViewport.Cursor = System.Windows.Forms.Cursors.Default
        Me.MainViewport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainViewport.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainViewport.Location = New System.Drawing.Point(0, 0)
        Me.MainViewport.Name = Resources2.StringTable.GetString(66788)
        Me.MainViewport.OrientationMode = devDept.Graphics.orientationType.AutoDetect
        Me.MainViewport.Rendered = displayMode1
        Me.MainViewport.Size = New System.Drawing.Size(463, 492)
        Me.MainViewport.TabIndex = 115
        Me.MainViewport.Text = Resources2.StringTable.GetString(31818)
        Me.MainViewport.Units = devDept.Geometry.linearUnitsType.Feet
        coordinateSystemIcon1.LabelFont = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        viewport1.CoordinateSystemIcon = coordinateSystemIcon1
        viewport1.Legends = New devDept.Eyeshot.Legend(-1) {}
        originSymbol1.LabelFont = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        viewport1.OriginSymbol = originSymbol1
        viewCubeIcon1.Font = Nothing
        viewCubeIcon1.InitialRotation = New devDept.Geometry.Quaternion(0.0R, 0.0R, 0.0R, 1.0R)
        viewport1.ViewCubeIcon = viewCubeIcon1
        Me.MainViewport.Viewports.Add(viewport1)
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.btnAnalysis)
        Me.Panel4.Controls.Add(Me.GroupBox1)
        Me.Panel4.Controls.Add(Me.btnCollapse)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 492)
        Me.Panel4.Name = Resources2.StringTable.GetString(66816)
        Me.Panel4.Size = New System.Drawing.Size(463, 37)
        Me.Panel4.TabIndex = 115
        '
        'btnAnalysis
        '
        Me.btnAnalysis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnalysis.BackColor = System.Drawing.SystemColors.Control
        Me.btnAnalysis.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAnalysis.Font = New System.Drawing.Font(Resources2.StringTable.GetString(66832), 9.75!)
        Me.btnAnalysis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAnalysis.Location = New System.Drawing.Point(258, 5)
        Me.btnAnalysis.Name = Resources2.StringTable.GetString(66850)
        Me.btnAnalysis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAnalysis.Size = New System.Drawing.Size(148, 27)
        Me.btnAnalysis.TabIndex = 228
        Me.btnAnalysis.Tag = Resources2.StringTable.GetString(29676)
        Me.btnAnalysis.Text = Resources2.StringTable.GetString(66876)
        Me.btnAnalysis.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.rdMetric)
        Me.GroupBox1.Controls.Add(Me.rdEnglish)
        Me.GroupBox1.Font = New System.Drawing.Font(Resources2.StringTable.GetString(66832), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(11, -1)
        Me.GroupBox1.Name = Resources2.StringTable.GetString(24948)
        Me.GroupBox1.Size = New System.Drawing.Size(241, 33)
        Me.GroupBox1.TabIndex = 121
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(Resources2.StringTable.GetString(66832), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(15, 13)
        Me.Label2.Name = Resources2.StringTable.GetString(24438)
        Me.Label2.Size = New System.Drawing.Size(50, 16)
        Me.Label2.TabIndex = 123
        Me.Label2.Text = Resources2.StringTable.GetString(66912)
        '
        'rdMetric
        '
        Me.rdMetric.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdMetric.AutoSize = True
        Me.rdMetric.ForeColor = System.Drawing.Color.Black
        Me.rdMetric.Location = New System.Drawing.Point(160, 11)
        Me.rdMetric.Name = Resources2.StringTable.GetString(66928)
        Me.rdMetric.Size = New System.Drawing.Size(67, 20)
        Me.rdMetric.TabIndex = 122
        Me.rdMetric.Text = Resources2.StringTable.GetString(64630)
        Me.rdMetric.UseVisualStyleBackColor = True
        '
        'rdEnglish
        '
        Me.rdEnglish.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdEnglish.AutoSize = True
        Me.rdEnglish.Checked = True
        Me.rdEnglish.ForeColor = System.Drawing.Color.Black
        Me.rdEnglish.Location = New System.Drawing.Point(70, 11)
        Me.rdEnglish.Name = Resources2.StringTable.GetString(66948)
        Me.rdEnglish.Size = New System.Drawing.Size(77, 20)
        Me.rdEnglish.TabIndex = 121
        Me.rdEnglish.TabStop = True
        Me.rdEnglish.Text = Resources2.StringTable.GetString(66970)
        Me.rdEnglish.UseVisualStyleBackColor = True
        '
        'btnCollapse
        '
        Me.btnCollapse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCollapse.BackColor = System.Drawing.SystemColors.Control
        Me.btnCollapse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCollapse.Location = New System.Drawing.Point(423, 5)
        Me.btnCollapse.Name = Resources2.StringTable.GetString(66990)
        Me.btnCollapse.Size = New System.Drawing.Size(30, 27)
        Me.btnCollapse.TabIndex = 2
        Me.btnCollapse.UseVisualStyleBackColor = False
        '
        'btnShellProps
        '
        Me.btnShellProps.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShellProps.BackColor = System.Drawing.SystemColors.Control
        Me.btnShellProps.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnShellProps.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShellProps.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnShellProps.Location = New System.Drawing.Point(26, 487)
        Me.btnShellProps.Name = Resources2.StringTable.GetString(67016)
        Me.btnShellProps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnShellProps.Size = New System.Drawing.Size(89, 33)
        Me.btnShellProps.TabIndex = 228
        Me.btnShellProps.Tag = Resources2.StringTable.GetString(29676)
        Me.btnShellProps.Text = Resources2.StringTable.GetString(67046)
        Me.btnShellProps.UseVisualStyleBackColor = False
        '
        'btnPrintGraphics
        '
        Me.btnPrintGraphics.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintGraphics.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintGraphics.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintGraphics.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintGraphics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintGraphics.Location = New System.Drawing.Point(121, 487)
        Me.btnPrintGraphics.Name = Resources2.StringTable.GetString(31852)
        Me.btnPrintGraphics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintGraphics.Size = New System.Drawing.Size(89, 33)
        Me.btnPrintGraphics.TabIndex = 227
        Me.btnPrintGraphics.Tag = Resources2.StringTable.GetString(29676)
        Me.btnPrintGraphics.Text = Resources2.StringTable.GetString(31888)
        Me.btnPrintGraphics.UseVisualStyleBackColor = False
        '
        'btnResetGraphics
        '
        Me.btnResetGraphics.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResetGraphics.ForeColor = System.Drawing.Color.Blue
        Me.btnResetGraphics.Location = New System.Drawing.Point(18, 284)
        Me.btnResetGraphics.Name = Resources2.StringTable.GetString(31920)
        Me.btnResetGraphics.Size = New System.Drawing.Size(184, 21)
        Me.btnResetGraphics.TabIndex = 226
        Me.btnResetGraphics.Text = Resources2.StringTable.GetString(67074)
        Me.btnResetGraphics.UseVisualStyleBackColor = True
        '
        'btnChangeBackgroundColor
        '
        Me.btnChangeBackgroundColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangeBackgroundColor.ForeColor = System.Drawing.Color.Blue
        Me.btnChangeBackgroundColor.Location = New System.Drawing.Point(18, 242)
        Me.btnChangeBackgroundColor.Name = Resources2.StringTable.GetString(67130)
        Me.btnChangeBackgroundColor.Size = New System.Drawing.Size(184, 21)
        Me.btnChangeBackgroundColor.TabIndex = 225
        Me.btnChangeBackgroundColor.Text = Resources2.StringTable.GetString(67182)
        Me.btnChangeBackgroundColor.UseVisualStyleBackColor = True
        '
        'btnStdColors
        '
        Me.btnStdColors.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStdColors.ForeColor = System.Drawing.Color.Blue
        Me.btnStdColors.Location = New System.Drawing.Point(18, 263)
        Me.btnStdColors.Name = Resources2.StringTable.GetString(67232)
        Me.btnStdColors.Size = New System.Drawing.Size(184, 21)
        Me.btnStdColors.TabIndex = 224
        Me.btnStdColors.Text = Resources2.StringTable.GetString(67260)
        Me.btnStdColors.UseVisualStyleBackColor = True
        '
        'hsFont
        '
        Me.hsFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsFont.LargeChange = 1
        Me.hsFont.Location = New System.Drawing.Point(102, 426)
        Me.hsFont.Name = Resources2.StringTable.GetString(67312)
        Me.hsFont.Size = New System.Drawing.Size(94, 21)
        Me.hsFont.TabIndex = 223
        Me.hsFont.Value = 50
        '
        'hsArrow
        '
        Me.hsArrow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsArrow.LargeChange = 1
        Me.hsArrow.Location = New System.Drawing.Point(102, 453)
        Me.hsArrow.Name = Resources2.StringTable.GetString(67328)
        Me.hsArrow.Size = New System.Drawing.Size(94, 21)
        Me.hsArrow.TabIndex = 222
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(22, 432)
        Me.Label9.Name = Resources2.StringTable.GetString(25502)
        Me.Label9.Size = New System.Drawing.Size(51, 13)
        Me.Label9.TabIndex = 221
        Me.Label9.Text = Resources2.StringTable.GetString(67346)
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(22, 459)
        Me.Label8.Name = Resources2.StringTable.GetString(24816)
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 220
        Me.Label8.Text = Resources2.StringTable.GetString(67368)
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(22, 407)
        Me.Label7.Name = Resources2.StringTable.GetString(24750)
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 219
        Me.Label7.Text = Resources2.StringTable.GetString(29828)
        '
        'hsDia
        '
        Me.hsDia.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsDia.Location = New System.Drawing.Point(102, 400)
        Me.hsDia.Maximum = 50
        Me.hsDia.Name = Resources2.StringTable.GetString(67392)
        Me.hsDia.Size = New System.Drawing.Size(94, 21)
        Me.hsDia.TabIndex = 218
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(22, 381)
        Me.Label6.Name = Resources2.StringTable.GetString(24578)
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 217
        Me.Label6.Text = Resources2.StringTable.GetString(67406)
        '
        'hsMatl
        '
        Me.hsMatl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsMatl.Location = New System.Drawing.Point(102, 374)
        Me.hsMatl.Maximum = 50
        Me.hsMatl.Name = Resources2.StringTable.GetString(67426)
        Me.hsMatl.Size = New System.Drawing.Size(94, 21)
        Me.hsMatl.TabIndex = 216
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(22, 354)
        Me.Label5.Name = Resources2.StringTable.GetString(24532)
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 215
        Me.Label5.Text = Resources2.StringTable.GetString(67442)
        '
        'hsThk
        '
        Me.hsThk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsThk.Location = New System.Drawing.Point(102, 348)
        Me.hsThk.Maximum = 50
        Me.hsThk.Name = Resources2.StringTable.GetString(67464)
        Me.hsThk.Size = New System.Drawing.Size(94, 21)
        Me.hsThk.TabIndex = 214
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(100, 305)
        Me.Label4.Name = Resources2.StringTable.GetString(24348)
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 213
        Me.Label4.Text = Resources2.StringTable.GetString(67478)
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(22, 328)
        Me.Label3.Name = Resources2.StringTable.GetString(24380)
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 212
        Me.Label3.Text = Resources2.StringTable.GetString(67508)
        '
        'hsElev
        '
        Me.hsElev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsElev.Location = New System.Drawing.Point(102, 322)
        Me.hsElev.Maximum = 50
        Me.hsElev.Name = Resources2.StringTable.GetString(67532)
        Me.hsElev.Size = New System.Drawing.Size(94, 21)
        Me.hsElev.TabIndex = 211
        '
        'layerListView
        '
        Me.layerListView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.layerListView.CheckBoxes = True
        Me.layerListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {GetColumnHeader()})
        Me.layerListView.Location = New System.Drawing.Point(14, 27)
        Me.layerListView.Name = Resources2.StringTable.GetString(29686)
        Me.layerListView.Size = New System.Drawing.Size(195, 208)
        Me.layerListView.TabIndex = 209
        Me.layerListView.UseCompatibleStateImageBehavior = False
        Me.layerListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader
        '
        GetColumnHeader().Text = Resources2.StringTable.GetString(29716)
        GetColumnHeader().Width = 191
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = Resources2.StringTable.GetString(12354)
        Me.Label1.Size = New System.Drawing.Size(209, 13)
        Me.Label1.TabIndex = 210
        Me.Label1.Text = Resources2.StringTable.GetString(67548)
        '
        'mnuDampPadEst
        '
        Me.mnuDampPadEst.Name = Resources2.StringTable.GetString(67620)
        Me.mnuDampPadEst.Size = New System.Drawing.Size(177, 22)
        Me.mnuDampPadEst.Text = Resources2.StringTable.GetString(67650)
        '
        'Mainmenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(695, 593)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.tsMainMenu)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Icon = CType(resources.GetObject(Resources2.StringTable.GetString(26274)), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(711, 632)
        Me.Name = Resources2.StringTable.GetString(67688)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Resources2.StringTable.GetString(67708)
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.tsMainMenu.ResumeLayout(False)
        Me.tsMainMenu.PerformLayout()
        Me.ContextMenu1.ResumeLayout(False)
        Me.pnlContainer.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.MainViewport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
