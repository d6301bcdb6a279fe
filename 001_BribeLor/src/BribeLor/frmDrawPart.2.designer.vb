Namespace BribeLor
Partial Class frmDrawPart
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDrawPart))
        Dim ToolBarButton1 As devDept.Eyeshot.CancelToolBarButton = New devDept.Eyeshot.CancelToolBarButton(Resources2.StringTable.GetString(12218), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ProgressBar1 As devDept.Eyeshot.ProgressBar = New devDept.Eyeshot.ProgressBar(CType(2, devDept.Eyeshot.ProgressBar.styleType), 0, Resources2.StringTable.GetString(29118), System.Drawing.Color.Black, System.Drawing.Color.Transparent, System.Drawing.Color.Green, 1.0R, True, ToolBarButton1, False)
        Dim DisplayModeSettingsRendered1 As devDept.Eyeshot.DisplayModeSettingsRendered = New devDept.Eyeshot.DisplayModeSettingsRendered(True, CType(1, devDept.Eyeshot.edgeColorMethodType), System.Drawing.Color.Black, 1.0!, 2.0!, devDept.Eyeshot.silhouettesDrawingType.Always, False, devDept.Graphics.shadowType.Realistic, Nothing, False, True, 0.3!, devDept.Graphics.realisticShadowQualityType.High)
        Dim BackgroundSettings1 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(CType(2, devDept.Graphics.backgroundStyleType), System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer)), 0.75R, Nothing, devDept.Graphics.colorThemeType.Auto, 0.3R)
        Dim Camera1 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(1.7053025658242404E-13R, 693.4906948050252R, 333.0665228142228R), 600.0R, New devDept.Geometry.Quaternion(0.6644630243886746R, 0.4545194776720434R, 0.2418447626479755R, 0.5416752204197017R), devDept.Graphics.projectionType.Orthographic, 50.0R, 5.65482230246135R, False, 0.001R)
        Dim HomeToolBarButton1 As devDept.Eyeshot.HomeToolBarButton = New devDept.Eyeshot.HomeToolBarButton(Resources2.StringTable.GetString(29130), devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim MagnifyingGlassToolBarButton1 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton(Resources2.StringTable.GetString(29142), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomWindowToolBarButton1 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton(Resources2.StringTable.GetString(29178), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomToolBarButton1 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton(Resources2.StringTable.GetString(29204), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim PanToolBarButton1 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton(Resources2.StringTable.GetString(29216), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim RotateToolBarButton1 As devDept.Eyeshot.RotateToolBarButton = New devDept.Eyeshot.RotateToolBarButton(Resources2.StringTable.GetString(29226), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomFitToolBarButton1 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton(Resources2.StringTable.GetString(29242), devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim ToolBar1 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(CType(4, devDept.Eyeshot.ToolBar.positionType), True, New devDept.Eyeshot.ToolBarButton() {HomeToolBarButton1, MagnifyingGlassToolBarButton1, ZoomWindowToolBarButton1, ZoomToolBarButton1, PanToolBarButton1, RotateToolBarButton1, ZoomFitToolBarButton1})
        Dim Grid1 As devDept.Eyeshot.Grid = New devDept.Eyeshot.Grid(New devDept.Geometry.Point3D(-100.0R, -100.0R, 0.0R), New devDept.Geometry.Point3D(100.0R, 100.0R, 0.0R), 5.0R, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), New devDept.Geometry.Vector3D(0.0R, 0.0R, 1.0R)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer)), False, True, False, False, 10, 100, 5, System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer)), System.Drawing.Color.Transparent, False)
        Dim RotateSettings1 As devDept.Eyeshot.RotateSettings = New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.None), 10.0R, True, 1.0R, devDept.Eyeshot.rotationType.Trackball, CType(1, devDept.Eyeshot.rotationCenterType), New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), False)
        Dim ZoomSettings1 As devDept.Eyeshot.ZoomSettings = New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 25, True, devDept.Eyeshot.zoomStyleType.AtCursorLocation, False, 1.0R, System.Drawing.Color.DeepSkyBlue, devDept.Eyeshot.Camera.perspectiveFitType.Accurate, False, 10, True)
        Dim PanSettings1 As devDept.Eyeshot.PanSettings = New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Ctrl), 25, True)
        Dim NavigationSettings1 As devDept.Eyeshot.NavigationSettings = New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Examine, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000.0R, -1000.0R, -1000.0R), New devDept.Geometry.Point3D(1000.0R, 1000.0R, 1000.0R), 8.0R, 50.0R, 50.0R)
        Dim SavedViewsManager1 As devDept.Eyeshot.Viewport.SavedViewsManager = New devDept.Eyeshot.Viewport.SavedViewsManager(8)
        Dim Viewport1 As devDept.Eyeshot.Viewport = New devDept.Eyeshot.Viewport(New System.Drawing.Point(0, 0), New System.Drawing.Size(737, 557), BackgroundSettings1, Camera1, New devDept.Eyeshot.ToolBar() {ToolBar1}, devDept.Eyeshot.displayType.Rendered, True, False, False, False, New devDept.Eyeshot.Grid() {Grid1}, False, RotateSettings1, ZoomSettings1, PanSettings1, NavigationSettings1, SavedViewsManager1, devDept.Eyeshot.viewType.Trimetric)
        Dim CoordinateSystemIcon1 As devDept.Eyeshot.CoordinateSystemIcon = New devDept.Eyeshot.CoordinateSystemIcon(System.Drawing.Color.Black, System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.OrangeRed, Resources2.StringTable.GetString(29262), Resources2.StringTable.GetString(2026), Resources2.StringTable.GetString(2032), Resources2.StringTable.GetString(2038), True, devDept.Eyeshot.coordinateSystemPositionType.BottomLeft, 37, True)
        Dim OriginSymbol1 As devDept.Eyeshot.OriginSymbol = New devDept.Eyeshot.OriginSymbol(10, devDept.Eyeshot.originSymbolStyleType.Ball, System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, Resources2.StringTable.GetString(29262), Resources2.StringTable.GetString(2026), Resources2.StringTable.GetString(2032), Resources2.StringTable.GetString(2038), True, Nothing, True)
        Dim ViewCubeIcon1 As devDept.Eyeshot.ViewCubeIcon = New devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, True, System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(43, Byte), Integer), CType(CType(226, Byte), Integer)), True, Resources2.StringTable.GetString(29278), Resources2.StringTable.GetString(29292), Resources2.StringTable.GetString(29304), Resources2.StringTable.GetString(29316), Resources2.StringTable.GetString(29330), Resources2.StringTable.GetString(29340), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), "S"c, "N"c, "W"c, "E"c, True, System.Drawing.Color.White, System.Drawing.Color.Black, 120, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.rdBaseplate = New System.Windows.Forms.RadioButton()
        Me.rdGuyLug = New System.Windows.Forms.RadioButton()
        Me.rdStrucFlg = New System.Windows.Forms.RadioButton()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.layerListView = New System.Windows.Forms.ListView()
        SetColumnHeader(New System.Windows.Forms.ColumnHeader())
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkMate = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.hsPlanText = New System.Windows.Forms.HScrollBar()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.hsPlanDim = New System.Windows.Forms.HScrollBar()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.hsElevText = New System.Windows.Forms.HScrollBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.hsElevDim = New System.Windows.Forms.HScrollBar()
        SetColorDialog(New System.Windows.Forms.ColorDialog())
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tbPrintPreview = New System.Windows.Forms.ToolStripButton()
        Me.tbPrint = New System.Windows.Forms.ToolStripButton()
        Me.tbPageSetup = New System.Windows.Forms.ToolStripButton()
        Me.tbIso = New System.Windows.Forms.ToolStripButton()
        Me.tbBottom = New System.Windows.Forms.ToolStripButton()
        Me.tbTop = New System.Windows.Forms.ToolStripButton()
        Me.tbRight = New System.Windows.Forms.ToolStripButton()
        Me.tbLeft = New System.Windows.Forms.ToolStripButton()
        Me.tbBack = New System.Windows.Forms.ToolStripButton()
        Me.tbFront = New System.Windows.Forms.ToolStripButton()
        Me.tbCopy = New System.Windows.Forms.ToolStripButton()
        Me.tbSaveDwg = New System.Windows.Forms.ToolStripButton()
        Me.tbRotateFace = New System.Windows.Forms.ToolStripButton()
        Me.tbRebuild1 = New System.Windows.Forms.ToolStripButton()
        Me.tbProjection = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbParallel1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbPerspective1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbShading = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbRendered = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbWireFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbShaded = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbHiddenLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnExport = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.PartViewport = New devDept.Eyeshot.ViewportLayout()
        Me.btnPrintGraphics = New System.Windows.Forms.Button()
        SetPrintDocument(New System.Drawing.Printing.PrintDocument())
        Me.btnResetGraphics = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PartViewport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rdBaseplate
        '
        Me.rdBaseplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdBaseplate.AutoSize = True
        Me.rdBaseplate.Location = New System.Drawing.Point(749, 236)
        Me.rdBaseplate.Name = "rdBaseplate"
        Me.rdBaseplate.Size = New System.Drawing.Size(72, 17)
        Me.rdBaseplate.TabIndex = 183
        Me.rdBaseplate.TabStop = True
        Me.rdBaseplate.Text = "Baseplate"
        Me.ToolTip1.SetToolTip(Me.rdBaseplate, "Used the View Preference for Baseplates")
        Me.rdBaseplate.UseVisualStyleBackColor = True
        '
        'rdGuyLug
        '
        Me.rdGuyLug.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdGuyLug.AutoSize = True
        Me.rdGuyLug.Location = New System.Drawing.Point(749, 259)
        Me.rdGuyLug.Name = "rdGuyLug"
        Me.rdGuyLug.Size = New System.Drawing.Size(70, 17)
        Me.rdGuyLug.TabIndex = 184
        Me.rdGuyLug.TabStop = True
        Me.rdGuyLug.Text = "Guy Lug"
        Me.ToolTip1.SetToolTip(Me.rdGuyLug, "Used the View Preference for Member GuyLugs")
        Me.rdGuyLug.UseVisualStyleBackColor = True
        '
        'rdStrucFlg
        '
        Me.rdStrucFlg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdStrucFlg.AutoSize = True
        Me.rdStrucFlg.Location = New System.Drawing.Point(749, 281)
        Me.rdStrucFlg.Name = "rdStrucFlg"
        Me.rdStrucFlg.Size = New System.Drawing.Size(110, 17)
        Me.rdStrucFlg.TabIndex = 185
        Me.rdStrucFlg.TabStop = True
        Me.rdStrucFlg.Text = "Structural Flange"
        Me.ToolTip1.SetToolTip(Me.rdStrucFlg, "Used the View Preference for Structural Flanges")
        Me.rdStrucFlg.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(887, 558)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(60, 33)
        Me.cmdClose.TabIndex = 62
        Me.cmdClose.Tag = "1"
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'layerListView
        '
        Me.layerListView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.layerListView.CheckBoxes = True
        Me.layerListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {GetColumnHeader()})
        Me.layerListView.Location = New System.Drawing.Point(743, 36)
        Me.layerListView.Name = "layerListView"
        Me.layerListView.Size = New System.Drawing.Size(204, 187)
        Me.layerListView.TabIndex = 89
        Me.layerListView.UseCompatibleStateImageBehavior = False
        Me.layerListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        GetColumnHeader().Text = "Categories"
        GetColumnHeader().Width = 191
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HScrollBar1.LargeChange = 1
        Me.HScrollBar1.Location = New System.Drawing.Point(869, 323)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(78, 21)
        Me.HScrollBar1.TabIndex = 90
        Me.HScrollBar1.Value = 1
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(746, 322)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 22)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Zoom Factor"
        '
        'chkMate
        '
        Me.chkMate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMate.AutoSize = True
        Me.chkMate.Location = New System.Drawing.Point(793, 347)
        Me.chkMate.Name = "chkMate"
        Me.chkMate.Size = New System.Drawing.Size(110, 17)
        Me.chkMate.TabIndex = 152
        Me.chkMate.Text = "Label Direction"
        Me.chkMate.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.hsPlanText)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.hsPlanDim)
        Me.GroupBox1.Location = New System.Drawing.Point(743, 370)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(204, 91)
        Me.GroupBox1.TabIndex = 177
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Plan View"
        '
        'hsPlanText
        '
        Me.hsPlanText.LargeChange = 1
        Me.hsPlanText.Location = New System.Drawing.Point(96, 56)
        Me.hsPlanText.Name = "hsPlanText"
        Me.hsPlanText.Size = New System.Drawing.Size(89, 21)
        Me.hsPlanText.TabIndex = 170
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(7, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 13)
        Me.Label9.TabIndex = 169
        Me.Label9.Text = "SIZE TXT"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(7, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 160
        Me.Label4.Text = "SIZE DIM"
        '
        'hsPlanDim
        '
        Me.hsPlanDim.Location = New System.Drawing.Point(96, 25)
        Me.hsPlanDim.Minimum = 1
        Me.hsPlanDim.Name = "hsPlanDim"
        Me.hsPlanDim.Size = New System.Drawing.Size(89, 21)
        Me.hsPlanDim.TabIndex = 159
        Me.hsPlanDim.Value = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.hsElevText)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.hsElevDim)
        Me.GroupBox2.Location = New System.Drawing.Point(743, 464)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(204, 89)
        Me.GroupBox2.TabIndex = 178
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Elevation View"
        Me.GroupBox2.Visible = False
        '
        'hsElevText
        '
        Me.hsElevText.LargeChange = 1
        Me.hsElevText.Location = New System.Drawing.Point(89, 56)
        Me.hsElevText.Name = "hsElevText"
        Me.hsElevText.Size = New System.Drawing.Size(103, 21)
        Me.hsElevText.TabIndex = 172
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(7, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 171
        Me.Label6.Text = "SIZE TXT"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(6, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 162
        Me.Label5.Text = "SIZE DIM"
        '
        'hsElevDim
        '
        Me.hsElevDim.Location = New System.Drawing.Point(89, 25)
        Me.hsElevDim.Maximum = 50
        Me.hsElevDim.Name = "hsElevDim"
        Me.hsElevDim.Size = New System.Drawing.Size(103, 21)
        Me.hsElevDim.TabIndex = 161
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 28)
        Me.ToolStripButton1.Text = "&Pdf"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Silver
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbPrintPreview, Me.tbPrint, Me.tbPageSetup, Me.tbIso, Me.tbBottom, Me.tbTop, Me.tbRight, Me.tbLeft, Me.tbBack, Me.tbFront, Me.tbCopy, Me.tbSaveDwg, Me.tbRotateFace, Me.tbRebuild1, Me.tbProjection, Me.tbShading, Me.btnExport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(956, 31)
        Me.ToolStrip1.TabIndex = 182
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tbPrintPreview
        '
        Me.tbPrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPrintPreview.Image = CType(resources.GetObject("tbPrintPreview.Image"), System.Drawing.Image)
        Me.tbPrintPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbPrintPreview.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tbPrintPreview.Name = "tbPrintPreview"
        Me.tbPrintPreview.Size = New System.Drawing.Size(28, 28)
        Me.tbPrintPreview.Text = "Print Preview"
        '
        'tbPrint
        '
        Me.tbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPrint.Image = CType(resources.GetObject("tbPrint.Image"), System.Drawing.Image)
        Me.tbPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbPrint.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbPrint.Name = "tbPrint"
        Me.tbPrint.Size = New System.Drawing.Size(28, 28)
        Me.tbPrint.Text = "Print"
        '
        'tbPageSetup
        '
        Me.tbPageSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPageSetup.Image = CType(resources.GetObject("tbPageSetup.Image"), System.Drawing.Image)
        Me.tbPageSetup.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbPageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPageSetup.Name = "tbPageSetup"
        Me.tbPageSetup.Size = New System.Drawing.Size(28, 28)
        Me.tbPageSetup.Text = "Printing Options"
        '
        'tbIso
        '
        Me.tbIso.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbIso.Image = CType(resources.GetObject("tbIso.Image"), System.Drawing.Image)
        Me.tbIso.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbIso.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbIso.Name = "tbIso"
        Me.tbIso.Size = New System.Drawing.Size(28, 28)
        Me.tbIso.Text = "ISO"
        '
        'tbBottom
        '
        Me.tbBottom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbBottom.Image = CType(resources.GetObject("tbBottom.Image"), System.Drawing.Image)
        Me.tbBottom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbBottom.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbBottom.Name = "tbBottom"
        Me.tbBottom.Size = New System.Drawing.Size(28, 28)
        Me.tbBottom.Text = "Bottom"
        '
        'tbTop
        '
        Me.tbTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbTop.Image = CType(resources.GetObject("tbTop.Image"), System.Drawing.Image)
        Me.tbTop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbTop.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbTop.Name = "tbTop"
        Me.tbTop.Size = New System.Drawing.Size(28, 28)
        Me.tbTop.Text = "Top"
        '
        'tbRight
        '
        Me.tbRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRight.Image = CType(resources.GetObject("tbRight.Image"), System.Drawing.Image)
        Me.tbRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRight.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbRight.Name = "tbRight"
        Me.tbRight.Size = New System.Drawing.Size(28, 28)
        Me.tbRight.Text = "Side"
        '
        'tbLeft
        '
        Me.tbLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLeft.Image = CType(resources.GetObject("tbLeft.Image"), System.Drawing.Image)
        Me.tbLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbLeft.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbLeft.Name = "tbLeft"
        Me.tbLeft.Size = New System.Drawing.Size(28, 28)
        Me.tbLeft.Text = "Side"
        '
        'tbBack
        '
        Me.tbBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbBack.Image = CType(resources.GetObject("tbBack.Image"), System.Drawing.Image)
        Me.tbBack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbBack.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbBack.Name = "tbBack"
        Me.tbBack.Size = New System.Drawing.Size(28, 28)
        Me.tbBack.Text = "Back"
        '
        'tbFront
        '
        Me.tbFront.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbFront.Image = CType(resources.GetObject("tbFront.Image"), System.Drawing.Image)
        Me.tbFront.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbFront.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbFront.Name = "tbFront"
        Me.tbFront.Size = New System.Drawing.Size(28, 28)
        Me.tbFront.Text = "Front"
        '
        'tbCopy
        '
        Me.tbCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCopy.Image = CType(resources.GetObject("tbCopy.Image"), System.Drawing.Image)
        Me.tbCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCopy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbCopy.Name = "tbCopy"
        Me.tbCopy.Size = New System.Drawing.Size(28, 28)
        Me.tbCopy.Text = "Copy View"
        '
        'tbSaveDwg
        '
        Me.tbSaveDwg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSaveDwg.Image = CType(resources.GetObject("tbSaveDwg.Image"), System.Drawing.Image)
        Me.tbSaveDwg.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSaveDwg.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbSaveDwg.Name = "tbSaveDwg"
        Me.tbSaveDwg.Size = New System.Drawing.Size(28, 28)
        Me.tbSaveDwg.Text = "Save Drawing"
        '
        'tbRotateFace
        '
        Me.tbRotateFace.CheckOnClick = True
        Me.tbRotateFace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRotateFace.Image = CType(resources.GetObject("tbRotateFace.Image"), System.Drawing.Image)
        Me.tbRotateFace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRotateFace.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbRotateFace.Name = "tbRotateFace"
        Me.tbRotateFace.Size = New System.Drawing.Size(28, 28)
        Me.tbRotateFace.Text = "Plate Perpendicular"
        '
        'tbRebuild1
        '
        Me.tbRebuild1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRebuild1.Image = CType(resources.GetObject("tbRebuild1.Image"), System.Drawing.Image)
        Me.tbRebuild1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRebuild1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRebuild1.Name = "tbRebuild1"
        Me.tbRebuild1.Size = New System.Drawing.Size(28, 28)
        Me.tbRebuild1.Text = "Load Damaged Gec Files."
        '
        'tbProjection
        '
        Me.tbProjection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbProjection.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbParallel1, Me.tbPerspective1})
        Me.tbProjection.Image = Global.BribeLor.Resources.Images.Bitmap14()
        Me.tbProjection.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbProjection.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbProjection.Name = "tbProjection"
        Me.tbProjection.Size = New System.Drawing.Size(37, 28)
        Me.tbProjection.Text = "Projection(&P)"
        '
        'tbParallel1
        '
        Me.tbParallel1.BackColor = System.Drawing.Color.Silver
        Me.tbParallel1.Image = Global.BribeLor.Resources.Images.Bitmap13()
        Me.tbParallel1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbParallel1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbParallel1.Name = "tbParallel1"
        Me.tbParallel1.Size = New System.Drawing.Size(142, 30)
        Me.tbParallel1.Text = "Parallel"
        '
        'tbPerspective1
        '
        Me.tbPerspective1.BackColor = System.Drawing.Color.Silver
        Me.tbPerspective1.Image = Global.BribeLor.Resources.Images.Bitmap14()
        Me.tbPerspective1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbPerspective1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbPerspective1.Name = "tbPerspective1"
        Me.tbPerspective1.Size = New System.Drawing.Size(142, 30)
        Me.tbPerspective1.Text = "Perspective"
        '
        'tbShading
        '
        Me.tbShading.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbShading.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbRendered, Me.tbWireFrame, Me.tbShaded, Me.tbHiddenLines})
        Me.tbShading.Image = Global.BribeLor.Resources.Images.Bitmap17()
        Me.tbShading.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbShading.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbShading.Name = "tbShading"
        Me.tbShading.Size = New System.Drawing.Size(37, 28)
        Me.tbShading.Text = "Shading(&S)"
        '
        'tbRendered
        '
        Me.tbRendered.BackColor = System.Drawing.Color.Silver
        Me.tbRendered.Image = Global.BribeLor.Resources.Images.Bitmap15()
        Me.tbRendered.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRendered.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbRendered.Name = "tbRendered"
        Me.tbRendered.Size = New System.Drawing.Size(152, 30)
        Me.tbRendered.Text = "Rendered"
        '
        'tbWireFrame
        '
        Me.tbWireFrame.BackColor = System.Drawing.Color.Silver
        Me.tbWireFrame.Image = Global.BribeLor.Resources.Images.Bitmap18()
        Me.tbWireFrame.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbWireFrame.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbWireFrame.Name = "tbWireFrame"
        Me.tbWireFrame.Size = New System.Drawing.Size(152, 30)
        Me.tbWireFrame.Text = "Wire Frame"
        '
        'tbShaded
        '
        Me.tbShaded.BackColor = System.Drawing.Color.Silver
        Me.tbShaded.Image = Global.BribeLor.Resources.Images.Bitmap17()
        Me.tbShaded.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbShaded.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbShaded.Name = "tbShaded"
        Me.tbShaded.Size = New System.Drawing.Size(152, 30)
        Me.tbShaded.Text = "Shaded"
        '
        'tbHiddenLines
        '
        Me.tbHiddenLines.BackColor = System.Drawing.Color.Silver
        Me.tbHiddenLines.Image = Global.BribeLor.Resources.Images.Bitmap16()
        Me.tbHiddenLines.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbHiddenLines.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbHiddenLines.Name = "tbHiddenLines"
        Me.tbHiddenLines.Size = New System.Drawing.Size(152, 30)
        Me.tbHiddenLines.Text = "Hidden Lines"
        '
        'btnExport
        '
        Me.btnExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(23, 28)
        Me.btnExport.Text = "&Pdf"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Location = New System.Drawing.Point(828, 232)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(115, 46)
        Me.btnHelp.TabIndex = 186
        Me.btnHelp.Text = "HELP"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'PartViewport
        '
        Me.PartViewport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PartViewport.Cursor = System.Windows.Forms.Cursors.Default
        Me.PartViewport.Location = New System.Drawing.Point(0, 34)
        Me.PartViewport.Name = "PartViewport"
        Me.PartViewport.OrientationMode = devDept.Graphics.orientationType.UpAxisZ
        Me.PartViewport.ProgressBar = ProgressBar1
        Me.PartViewport.Rendered = DisplayModeSettingsRendered1
        Me.PartViewport.Size = New System.Drawing.Size(737, 557)
        Me.PartViewport.TabIndex = 187
        Me.PartViewport.Text = "ViewportLayout1"
        CoordinateSystemIcon1.LabelFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport1.CoordinateSystemIcon = CoordinateSystemIcon1
        Viewport1.Legends = New devDept.Eyeshot.Legend(-1) {}
        OriginSymbol1.LabelFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport1.OriginSymbol = OriginSymbol1
        ViewCubeIcon1.Font = Nothing
        ViewCubeIcon1.InitialRotation = New devDept.Geometry.Quaternion(0.0R, 0.0R, 0.0R, 1.0R)
        Viewport1.ViewCubeIcon = ViewCubeIcon1
        Me.PartViewport.Viewports.Add(Viewport1)
        '
        'btnPrintGraphics
        '
        Me.btnPrintGraphics.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintGraphics.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintGraphics.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintGraphics.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintGraphics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintGraphics.Location = New System.Drawing.Point(793, 558)
        Me.btnPrintGraphics.Name = "btnPrintGraphics"
        Me.btnPrintGraphics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintGraphics.Size = New System.Drawing.Size(89, 33)
        Me.btnPrintGraphics.TabIndex = 188
        Me.btnPrintGraphics.Tag = "1"
        Me.btnPrintGraphics.Text = "Print Drawing"
        Me.btnPrintGraphics.UseVisualStyleBackColor = False
        '
        'btnResetGraphics
        '
        Me.btnResetGraphics.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResetGraphics.BackColor = System.Drawing.SystemColors.Control
        Me.btnResetGraphics.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnResetGraphics.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetGraphics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnResetGraphics.Location = New System.Drawing.Point(743, 558)
        Me.btnResetGraphics.Name = "btnResetGraphics"
        Me.btnResetGraphics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnResetGraphics.Size = New System.Drawing.Size(44, 33)
        Me.btnResetGraphics.TabIndex = 189
        Me.btnResetGraphics.Tag = "1"
        Me.btnResetGraphics.Text = "Reset"
        Me.btnResetGraphics.UseVisualStyleBackColor = False
        '
        'frmDrawPart
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(956, 595)
        Me.Controls.Add(Me.btnResetGraphics)
        Me.Controls.Add(Me.btnPrintGraphics)
        Me.Controls.Add(Me.PartViewport)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.rdStrucFlg)
        Me.Controls.Add(Me.rdGuyLug)
        Me.Controls.Add(Me.rdBaseplate)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkMate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.layerListView)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "frmDrawPart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Draw Part"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PartViewport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
