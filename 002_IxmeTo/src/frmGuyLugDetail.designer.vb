Partial Class frmGuyLugDetail
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim CancelToolBarButton1 As devDept.Eyeshot.CancelToolBarButton = New devDept.Eyeshot.CancelToolBarButton("Cancel", devDept.Eyeshot.ToolBarButton.styleType.BlackAndWhite, True, True)
        Dim ProgressBar1 As devDept.Eyeshot.ProgressBar = New devDept.Eyeshot.ProgressBar(devDept.Eyeshot.ProgressBar.styleType.BlackAndWhite, 0, "Idle", System.Drawing.Color.Black, System.Drawing.Color.Transparent, System.Drawing.Color.Green, 1.0R, True, CancelToolBarButton1, False)
        Dim DisplayModeSettingsRendered1 As devDept.Eyeshot.DisplayModeSettingsRendered = New devDept.Eyeshot.DisplayModeSettingsRendered(True, devDept.Eyeshot.edgeColorMethodType.SingleColor, System.Drawing.Color.Black, 1.0!, 2.0!, devDept.Eyeshot.silhouettesDrawingType.LastFrame, False, devDept.Graphics.shadowType.Realistic, Nothing, False, True, 0.3!, devDept.Graphics.realisticShadowQualityType.High)
        Dim BackgroundSettings1 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(devDept.Graphics.backgroundStyleType.LinearGradient, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.White, System.Drawing.Color.White, 0.75, Nothing, devDept.Graphics.colorThemeType.Auto, 0.3)
        Dim Camera1 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(1.4210854715202E-14, -4.2632564145606E-14, 72.2203), 147.1138, New devDept.Geometry.Quaternion(0.5, 0.5, 0.5, 0.5), devDept.Graphics.projectionType.Perspective, 50.0R, 1.0968564561722107R, False, 0.001)
        Dim MagnifyingGlassToolBarButton1 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton("Magnifying Glass", devDept.Eyeshot.ToolBarButton.styleType.BlackAndWhite, True, True)
        Dim ZoomWindowToolBarButton1 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton("Zoom Window", devDept.Eyeshot.ToolBarButton.styleType.BlackAndWhite, True, True)
        Dim ZoomToolBarButton1 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton("Zoom", devDept.Eyeshot.ToolBarButton.styleType.BlackAndWhite, True, True)
        Dim PanToolBarButton1 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton("Pan", devDept.Eyeshot.ToolBarButton.styleType.BlackAndWhite, True, True)
        Dim ZoomFitToolBarButton1 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton("Zoom Fit", devDept.Eyeshot.ToolBarButton.styleType.Image, True, True)
        Dim ToolBar1 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(devDept.Eyeshot.ToolBar.positionType.TopRight, True, New devDept.Eyeshot.ToolBarButton() {MagnifyingGlassToolBarButton1, ZoomWindowToolBarButton1, ZoomToolBarButton1, PanToolBarButton1, ZoomFitToolBarButton1})
        Dim Grid1 As devDept.Eyeshot.Grid = New devDept.Eyeshot.Grid(CType(New devDept.Geometry.Point3D(-100.0, -100.0, 0.0), devDept.Geometry.Point2D), CType(New devDept.Geometry.Point3D(100.0, 100.0, 0.0), devDept.Geometry.Point2D), 1.0R, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0.0, 0.0, 0.0), New devDept.Geometry.Vector3D(0.0, 0.0, 1.0)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer)), False, False, False, False, 10, 100, 10, System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer)), System.Drawing.Color.Transparent, False)
        Dim RotateSettings1 As devDept.Eyeshot.RotateSettings = New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.None), 10.0R, False, 1.0R, devDept.Eyeshot.rotationType.Trackball, devDept.Eyeshot.rotationCenterType.WorldOrigin, New devDept.Geometry.Point3D(0.0, 0.0, 0.0), False)
        Dim ZoomSettings1 As devDept.Eyeshot.ZoomSettings = New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 25, True, devDept.Eyeshot.zoomStyleType.DynamicZoom, False, 1.0R, System.Drawing.Color.DeepSkyBlue, devDept.Eyeshot.Camera.perspectiveFitType.Diagonal, True, 10, True)
        Dim PanSettings1 As devDept.Eyeshot.PanSettings = New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Ctrl), 25, True)
        Dim NavigationSettings1 As devDept.Eyeshot.NavigationSettings = New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Turntable, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000.0, -1000.0, -1000.0), New devDept.Geometry.Point3D(1000.0, 1000.0, 1000.0), 8.0R, 50.0R, 50.0R)
        Dim SavedViewsManager1 As devDept.Eyeshot.Viewport.SavedViewsManager = New devDept.Eyeshot.Viewport.SavedViewsManager(8)
        Dim Viewport1 As devDept.Eyeshot.Viewport = New devDept.Eyeshot.Viewport(New System.Drawing.Point(0, 0), New System.Drawing.Size(340, 288), BackgroundSettings1, Camera1, New devDept.Eyeshot.ToolBar() {ToolBar1}, devDept.Eyeshot.displayType.Rendered, True, False, False, False, New devDept.Eyeshot.Grid() {Grid1}, False, RotateSettings1, ZoomSettings1, PanSettings1, NavigationSettings1, SavedViewsManager1, devDept.Eyeshot.viewType.Isometric)
        Dim CoordinateSystemIcon1 As devDept.Eyeshot.CoordinateSystemIcon = New devDept.Eyeshot.CoordinateSystemIcon(System.Drawing.Color.Black, System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.OrangeRed, "Origin", "X", "Y", "Z", True, devDept.Eyeshot.coordinateSystemPositionType.BottomLeft, 37, True)
        Dim OriginSymbol1 As devDept.Eyeshot.OriginSymbol = New devDept.Eyeshot.OriginSymbol(6, devDept.Eyeshot.originSymbolStyleType.CircleWire, System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, "Ref Elev", "X", "Y", "Z", True, Nothing, False)
        Dim ViewCubeIcon1 As devDept.Eyeshot.ViewCubeIcon = New devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, False, System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(43, Byte), Integer), CType(CType(226, Byte), Integer)), True, "FRONT", "BACK", "LEFT", "RIGHT", "TOP", "BOTTOM", System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), "S"c, "N"c, "W"c, "E"c, True, System.Drawing.Color.White, System.Drawing.Color.Black, 120, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGuyLugDetail))
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnPrintForm = New System.Windows.Forms.Button()
        Me.btnResetGraphics = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.btnDrawing = New System.Windows.Forms.Button()
        Me.pnlGuyClassification = New System.Windows.Forms.Panel()
        Me.rbStrand = New System.Windows.Forms.RadioButton()
        Me.lblGuyClassification = New System.Windows.Forms.Label()
        Me.rbRope = New System.Windows.Forms.RadioButton()
        Me.lblGuyWireDia = New System.Windows.Forms.Label()
        Me.lblElevation = New System.Windows.Forms.Label()
        Me.txtElevation = New System.Windows.Forms.TextBox()
        Me.txtGuyWireDia = New System.Windows.Forms.TextBox()
        Me.tcGuyLugDetail = New System.Windows.Forms.TabControl()
        Me.tpSingleGuyLug = New System.Windows.Forms.TabPage()
        Me.lblSingleFilletWeldLegSize = New System.Windows.Forms.Label()
        Me.lblCheekPlateOD = New System.Windows.Forms.Label()
        Me.lblRepadBandExtensionAboveOrBelowLug = New System.Windows.Forms.Label()
        Me.lblCheekPlateThickness = New System.Windows.Forms.Label()
        Me.lblRepadBandThickness = New System.Windows.Forms.Label()
        Me.lblStiffeningRingThickness = New System.Windows.Forms.Label()
        Me.lblSingleHoleDiameter = New System.Windows.Forms.Label()
        Me.lblSingleLugThickness = New System.Windows.Forms.Label()
        Me.lblDistFromTopOfLugToHole = New System.Windows.Forms.Label()
        Me.lblRadiusOfLug = New System.Windows.Forms.Label()
        Me.lblDistFromODOfRepadToHole = New System.Windows.Forms.Label()
        Me.txtSingleFilletWeldLegSize = New System.Windows.Forms.TextBox()
        Me.txtCheekPlateOD = New System.Windows.Forms.TextBox()
        Me.txtCheekPlateThickness = New System.Windows.Forms.TextBox()
        Me.txtRepadBandExtensionAboveOrBelowLug = New System.Windows.Forms.TextBox()
        Me.txtRepadBandThickness = New System.Windows.Forms.TextBox()
        Me.txtStiffeningRingThickness = New System.Windows.Forms.TextBox()
        Me.txtSingleHoleDiameter = New System.Windows.Forms.TextBox()
        Me.txtSingleLugThickness = New System.Windows.Forms.TextBox()
        Me.txtDistFromTopOfLugToHole = New System.Windows.Forms.TextBox()
        Me.txtRadiusOfLug = New System.Windows.Forms.TextBox()
        Me.txtDistFromODOfRepadToHole = New System.Windows.Forms.TextBox()
        Me.tpDoubleGuyLug = New System.Windows.Forms.TabPage()
        Me.lblFilletWeldLegSize = New System.Windows.Forms.Label()
        Me.lblLugHeight = New System.Windows.Forms.Label()
        Me.lblThicknessOfStiffeners = New System.Windows.Forms.Label()
        Me.txtLugHeight = New System.Windows.Forms.TextBox()
        Me.txtDistFromEdgeOfStiffenerToHole = New System.Windows.Forms.TextBox()
        Me.txtLugRadius = New System.Windows.Forms.TextBox()
        Me.txtLugThickness = New System.Windows.Forms.TextBox()
        Me.txtHoleDiameter = New System.Windows.Forms.TextBox()
        Me.txtThicknessOfCheekPlate = New System.Windows.Forms.TextBox()
        Me.txtODOfCheckPlate = New System.Windows.Forms.TextBox()
        Me.txtDepthOfStiffeners = New System.Windows.Forms.TextBox()
        Me.txtThicknessOfStiffeners = New System.Windows.Forms.TextBox()
        Me.txtFilletWeldLegSize = New System.Windows.Forms.TextBox()
        Me.lblDepthOfStiffeners = New System.Windows.Forms.Label()
        Me.lblODOfCheckPlate = New System.Windows.Forms.Label()
        Me.lblThicknessOfCheekPlate = New System.Windows.Forms.Label()
        Me.lblHoleDiameter = New System.Windows.Forms.Label()
        Me.lblLugThickness = New System.Windows.Forms.Label()
        Me.lblLugRadius = New System.Windows.Forms.Label()
        Me.lblDistFromEdgeOfStiffenerToHole = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.lblGuyLugType = New System.Windows.Forms.Label()
        Me.cmbGuyLugType = New System.Windows.Forms.ComboBox()
        Me.btnStd = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.vpGuyLug = New devDept.Eyeshot.ViewportLayout()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlGuyClassification.SuspendLayout()
        Me.tcGuyLugDetail.SuspendLayout()
        Me.tpSingleGuyLug.SuspendLayout()
        Me.tpDoubleGuyLug.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vpGuyLug, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(406, 268)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnPrintForm)
        Me.Panel1.Controls.Add(Me.btnResetGraphics)
        Me.Panel1.Controls.Add(Me.lblElAdj)
        Me.Panel1.Controls.Add(Me.btnDrawing)
        Me.Panel1.Controls.Add(Me.pnlGuyClassification)
        Me.Panel1.Controls.Add(Me.lblGuyWireDia)
        Me.Panel1.Controls.Add(Me.lblElevation)
        Me.Panel1.Controls.Add(Me.txtElevation)
        Me.Panel1.Controls.Add(Me.txtGuyWireDia)
        Me.Panel1.Controls.Add(Me.tcGuyLugDetail)
        Me.Panel1.Controls.Add(Me.lblNote)
        Me.Panel1.Controls.Add(Me.lblGuyLugType)
        Me.Panel1.Controls.Add(Me.cmbGuyLugType)
        Me.Panel1.Controls.Add(Me.btnStd)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnOk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(501, 581)
        Me.Panel1.TabIndex = 63
        '
        'btnPrintForm
        '
        Me.btnPrintForm.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintForm.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintForm.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintForm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintForm.Location = New System.Drawing.Point(240, 541)
        Me.btnPrintForm.Name = "btnPrintForm"
        Me.btnPrintForm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintForm.Size = New System.Drawing.Size(83, 36)
        Me.btnPrintForm.TabIndex = 78
        Me.btnPrintForm.Text = "Print Form"
        Me.btnPrintForm.UseVisualStyleBackColor = False
        '
        'btnResetGraphics
        '
        Me.btnResetGraphics.BackColor = System.Drawing.SystemColors.Control
        Me.btnResetGraphics.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnResetGraphics.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetGraphics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnResetGraphics.Location = New System.Drawing.Point(21, 541)
        Me.btnResetGraphics.Name = "btnResetGraphics"
        Me.btnResetGraphics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnResetGraphics.Size = New System.Drawing.Size(104, 34)
        Me.btnResetGraphics.TabIndex = 77
        Me.btnResetGraphics.Text = "Reset &Drawing"
        Me.btnResetGraphics.UseVisualStyleBackColor = False
        '
        'lblElAdj
        '
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(20, 500)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(421, 38)
        Me.lblElAdj.TabIndex = 76
        Me.lblElAdj.Text = "Any Text Here"
        '
        'btnDrawing
        '
        Me.btnDrawing.BackColor = System.Drawing.SystemColors.Control
        Me.btnDrawing.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDrawing.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDrawing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDrawing.Location = New System.Drawing.Point(129, 541)
        Me.btnDrawing.Name = "btnDrawing"
        Me.btnDrawing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDrawing.Size = New System.Drawing.Size(106, 34)
        Me.btnDrawing.TabIndex = 70
        Me.btnDrawing.Text = "Update &Drawing"
        Me.btnDrawing.UseVisualStyleBackColor = False
        '
        'pnlGuyClassification
        '
        Me.pnlGuyClassification.Controls.Add(Me.rbStrand)
        Me.pnlGuyClassification.Controls.Add(Me.lblGuyClassification)
        Me.pnlGuyClassification.Controls.Add(Me.rbRope)
        Me.pnlGuyClassification.Location = New System.Drawing.Point(13, 42)
        Me.pnlGuyClassification.Name = "pnlGuyClassification"
        Me.pnlGuyClassification.Size = New System.Drawing.Size(265, 27)
        Me.pnlGuyClassification.TabIndex = 64
        '
        'rbStrand
        '
        Me.rbStrand.AutoSize = True
        Me.rbStrand.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStrand.Location = New System.Drawing.Point(191, 4)
        Me.rbStrand.Name = "rbStrand"
        Me.rbStrand.Size = New System.Drawing.Size(61, 19)
        Me.rbStrand.TabIndex = 1
        Me.rbStrand.Text = "Strand"
        Me.rbStrand.UseVisualStyleBackColor = True
        '
        'lblGuyClassification
        '
        Me.lblGuyClassification.AutoSize = True
        Me.lblGuyClassification.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGuyClassification.Location = New System.Drawing.Point(6, 5)
        Me.lblGuyClassification.Name = "lblGuyClassification"
        Me.lblGuyClassification.Size = New System.Drawing.Size(98, 16)
        Me.lblGuyClassification.TabIndex = 0
        Me.lblGuyClassification.Text = "Guy Wire Type:"
        '
        'rbRope
        '
        Me.rbRope.AutoSize = True
        Me.rbRope.Checked = True
        Me.rbRope.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbRope.Location = New System.Drawing.Point(115, 3)
        Me.rbRope.Name = "rbRope"
        Me.rbRope.Size = New System.Drawing.Size(55, 19)
        Me.rbRope.TabIndex = 0
        Me.rbRope.TabStop = True
        Me.rbRope.Text = "Rope"
        Me.rbRope.UseVisualStyleBackColor = True
        '
        'lblGuyWireDia
        '
        Me.lblGuyWireDia.AutoSize = True
        Me.lblGuyWireDia.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGuyWireDia.Location = New System.Drawing.Point(19, 101)
        Me.lblGuyWireDia.Name = "lblGuyWireDia"
        Me.lblGuyWireDia.Size = New System.Drawing.Size(90, 16)
        Me.lblGuyWireDia.TabIndex = 75
        Me.lblGuyWireDia.Text = "Guy Wire Dia:"
        '
        'lblElevation
        '
        Me.lblElevation.AutoSize = True
        Me.lblElevation.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElevation.Location = New System.Drawing.Point(19, 78)
        Me.lblElevation.Name = "lblElevation"
        Me.lblElevation.Size = New System.Drawing.Size(64, 16)
        Me.lblElevation.TabIndex = 74
        Me.lblElevation.Text = "Elevation:"
        '
        'txtElevation
        '
        Me.txtElevation.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElevation.Location = New System.Drawing.Point(314, 75)
        Me.txtElevation.Name = "txtElevation"
        Me.txtElevation.Size = New System.Drawing.Size(108, 22)
        Me.txtElevation.TabIndex = 65
        '
        'txtGuyWireDia
        '
        Me.txtGuyWireDia.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuyWireDia.Location = New System.Drawing.Point(314, 104)
        Me.txtGuyWireDia.Name = "txtGuyWireDia"
        Me.txtGuyWireDia.Size = New System.Drawing.Size(108, 22)
        Me.txtGuyWireDia.TabIndex = 66
        '
        'tcGuyLugDetail
        '
        Me.tcGuyLugDetail.Controls.Add(Me.tpSingleGuyLug)
        Me.tcGuyLugDetail.Controls.Add(Me.tpDoubleGuyLug)
        Me.tcGuyLugDetail.Location = New System.Drawing.Point(16, 128)
        Me.tcGuyLugDetail.Name = "tcGuyLugDetail"
        Me.tcGuyLugDetail.Padding = New System.Drawing.Point(0, 0)
        Me.tcGuyLugDetail.SelectedIndex = 0
        Me.tcGuyLugDetail.Size = New System.Drawing.Size(424, 369)
        Me.tcGuyLugDetail.TabIndex = 67
        '
        'tpSingleGuyLug
        '
        Me.tpSingleGuyLug.BackColor = System.Drawing.Color.Silver
        Me.tpSingleGuyLug.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpSingleGuyLug.Controls.Add(Me.ComboBox1)
        Me.tpSingleGuyLug.Controls.Add(Me.Label1)
        Me.tpSingleGuyLug.Controls.Add(Me.lblSingleFilletWeldLegSize)
        Me.tpSingleGuyLug.Controls.Add(Me.lblCheekPlateOD)
        Me.tpSingleGuyLug.Controls.Add(Me.lblRepadBandExtensionAboveOrBelowLug)
        Me.tpSingleGuyLug.Controls.Add(Me.lblCheekPlateThickness)
        Me.tpSingleGuyLug.Controls.Add(Me.lblRepadBandThickness)
        Me.tpSingleGuyLug.Controls.Add(Me.lblStiffeningRingThickness)
        Me.tpSingleGuyLug.Controls.Add(Me.lblSingleHoleDiameter)
        Me.tpSingleGuyLug.Controls.Add(Me.lblSingleLugThickness)
        Me.tpSingleGuyLug.Controls.Add(Me.lblDistFromTopOfLugToHole)
        Me.tpSingleGuyLug.Controls.Add(Me.lblRadiusOfLug)
        Me.tpSingleGuyLug.Controls.Add(Me.lblDistFromODOfRepadToHole)
        Me.tpSingleGuyLug.Controls.Add(Me.txtSingleFilletWeldLegSize)
        Me.tpSingleGuyLug.Controls.Add(Me.txtCheekPlateOD)
        Me.tpSingleGuyLug.Controls.Add(Me.txtCheekPlateThickness)
        Me.tpSingleGuyLug.Controls.Add(Me.txtRepadBandExtensionAboveOrBelowLug)
        Me.tpSingleGuyLug.Controls.Add(Me.txtRepadBandThickness)
        Me.tpSingleGuyLug.Controls.Add(Me.txtStiffeningRingThickness)
        Me.tpSingleGuyLug.Controls.Add(Me.txtSingleHoleDiameter)
        Me.tpSingleGuyLug.Controls.Add(Me.txtSingleLugThickness)
        Me.tpSingleGuyLug.Controls.Add(Me.txtDistFromTopOfLugToHole)
        Me.tpSingleGuyLug.Controls.Add(Me.txtRadiusOfLug)
        Me.tpSingleGuyLug.Controls.Add(Me.txtDistFromODOfRepadToHole)
        Me.tpSingleGuyLug.Location = New System.Drawing.Point(4, 22)
        Me.tpSingleGuyLug.Margin = New System.Windows.Forms.Padding(0)
        Me.tpSingleGuyLug.Name = "tpSingleGuyLug"
        Me.tpSingleGuyLug.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSingleGuyLug.Size = New System.Drawing.Size(416, 343)
        Me.tpSingleGuyLug.TabIndex = 0
        Me.tpSingleGuyLug.Text = "Single GuyLug"
        '
        'lblSingleFilletWeldLegSize
        '
        Me.lblSingleFilletWeldLegSize.AutoSize = True
        Me.lblSingleFilletWeldLegSize.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSingleFilletWeldLegSize.Location = New System.Drawing.Point(6, 295)
        Me.lblSingleFilletWeldLegSize.Name = "lblSingleFilletWeldLegSize"
        Me.lblSingleFilletWeldLegSize.Size = New System.Drawing.Size(156, 16)
        Me.lblSingleFilletWeldLegSize.TabIndex = 58
        Me.lblSingleFilletWeldLegSize.Text = "Fillet Weld Leg Size (Tw):"
        '
        'lblCheekPlateOD
        '
        Me.lblCheekPlateOD.AutoSize = True
        Me.lblCheekPlateOD.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheekPlateOD.Location = New System.Drawing.Point(6, 266)
        Me.lblCheekPlateOD.Name = "lblCheekPlateOD"
        Me.lblCheekPlateOD.Size = New System.Drawing.Size(210, 16)
        Me.lblCheekPlateOD.TabIndex = 57
        Me.lblCheekPlateOD.Text = "Cheek Plate OD (0 For None) (Pd):"
        '
        'lblRepadBandExtensionAboveOrBelowLug
        '
        Me.lblRepadBandExtensionAboveOrBelowLug.AutoSize = True
        Me.lblRepadBandExtensionAboveOrBelowLug.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRepadBandExtensionAboveOrBelowLug.Location = New System.Drawing.Point(6, 208)
        Me.lblRepadBandExtensionAboveOrBelowLug.Name = "lblRepadBandExtensionAboveOrBelowLug"
        Me.lblRepadBandExtensionAboveOrBelowLug.Size = New System.Drawing.Size(283, 16)
        Me.lblRepadBandExtensionAboveOrBelowLug.TabIndex = 56
        Me.lblRepadBandExtensionAboveOrBelowLug.Text = "Repad Band Extension Above / Below Lug (Rs):"
        '
        'lblCheekPlateThickness
        '
        Me.lblCheekPlateThickness.AutoSize = True
        Me.lblCheekPlateThickness.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheekPlateThickness.Location = New System.Drawing.Point(6, 237)
        Me.lblCheekPlateThickness.Name = "lblCheekPlateThickness"
        Me.lblCheekPlateThickness.Size = New System.Drawing.Size(247, 16)
        Me.lblCheekPlateThickness.TabIndex = 55
        Me.lblCheekPlateThickness.Text = "Cheek Plate Thickness (0 For None) (Pt):"
        '
        'lblRepadBandThickness
        '
        Me.lblRepadBandThickness.AutoSize = True
        Me.lblRepadBandThickness.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRepadBandThickness.Location = New System.Drawing.Point(6, 179)
        Me.lblRepadBandThickness.Name = "lblRepadBandThickness"
        Me.lblRepadBandThickness.Size = New System.Drawing.Size(258, 16)
        Me.lblRepadBandThickness.TabIndex = 54
        Me.lblRepadBandThickness.Text = "Repad Band Thickness (0 For None)  (Rt1):"
        '
        'lblStiffeningRingThickness
        '
        Me.lblStiffeningRingThickness.AutoSize = True
        Me.lblStiffeningRingThickness.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStiffeningRingThickness.Location = New System.Drawing.Point(6, 150)
        Me.lblStiffeningRingThickness.Name = "lblStiffeningRingThickness"
        Me.lblStiffeningRingThickness.Size = New System.Drawing.Size(259, 16)
        Me.lblStiffeningRingThickness.TabIndex = 53
        Me.lblStiffeningRingThickness.Text = "Stiffening Ring Thickness (0 For None) (Rt):"
        '
        'lblSingleHoleDiameter
        '
        Me.lblSingleHoleDiameter.AutoSize = True
        Me.lblSingleHoleDiameter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSingleHoleDiameter.Location = New System.Drawing.Point(6, 121)
        Me.lblSingleHoleDiameter.Name = "lblSingleHoleDiameter"
        Me.lblSingleHoleDiameter.Size = New System.Drawing.Size(122, 16)
        Me.lblSingleHoleDiameter.TabIndex = 52
        Me.lblSingleHoleDiameter.Text = "Hole Diameter (Hd):"
        '
        'lblSingleLugThickness
        '
        Me.lblSingleLugThickness.AutoSize = True
        Me.lblSingleLugThickness.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSingleLugThickness.Location = New System.Drawing.Point(6, 92)
        Me.lblSingleLugThickness.Name = "lblSingleLugThickness"
        Me.lblSingleLugThickness.Size = New System.Drawing.Size(121, 16)
        Me.lblSingleLugThickness.TabIndex = 51
        Me.lblSingleLugThickness.Text = "Lug Thickness (Bt):"
        '
        'lblDistFromTopOfLugToHole
        '
        Me.lblDistFromTopOfLugToHole.AutoSize = True
        Me.lblDistFromTopOfLugToHole.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDistFromTopOfLugToHole.Location = New System.Drawing.Point(6, 63)
        Me.lblDistFromTopOfLugToHole.Name = "lblDistFromTopOfLugToHole"
        Me.lblDistFromTopOfLugToHole.Size = New System.Drawing.Size(231, 16)
        Me.lblDistFromTopOfLugToHole.TabIndex = 50
        Me.lblDistFromTopOfLugToHole.Text = "Distance From Top Of Lug To Hole (D):"
        '
        'lblRadiusOfLug
        '
        Me.lblRadiusOfLug.AutoSize = True
        Me.lblRadiusOfLug.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRadiusOfLug.Location = New System.Drawing.Point(6, 34)
        Me.lblRadiusOfLug.Name = "lblRadiusOfLug"
        Me.lblRadiusOfLug.Size = New System.Drawing.Size(115, 16)
        Me.lblRadiusOfLug.TabIndex = 49
        Me.lblRadiusOfLug.Text = "Radius Of Lug (B):"
        '
        'lblDistFromODOfRepadToHole
        '
        Me.lblDistFromODOfRepadToHole.AutoSize = True
        Me.lblDistFromODOfRepadToHole.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDistFromODOfRepadToHole.Location = New System.Drawing.Point(6, 5)
        Me.lblDistFromODOfRepadToHole.Name = "lblDistFromODOfRepadToHole"
        Me.lblDistFromODOfRepadToHole.Size = New System.Drawing.Size(246, 16)
        Me.lblDistFromODOfRepadToHole.TabIndex = 48
        Me.lblDistFromODOfRepadToHole.Text = "Distance From OD Of Repad To Hole (A):"
        '
        'txtSingleFilletWeldLegSize
        '
        Me.txtSingleFilletWeldLegSize.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSingleFilletWeldLegSize.Location = New System.Drawing.Point(297, 292)
        Me.txtSingleFilletWeldLegSize.Name = "txtSingleFilletWeldLegSize"
        Me.txtSingleFilletWeldLegSize.Size = New System.Drawing.Size(108, 22)
        Me.txtSingleFilletWeldLegSize.TabIndex = 10
        '
        'txtCheekPlateOD
        '
        Me.txtCheekPlateOD.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheekPlateOD.Location = New System.Drawing.Point(297, 263)
        Me.txtCheekPlateOD.Name = "txtCheekPlateOD"
        Me.txtCheekPlateOD.Size = New System.Drawing.Size(108, 22)
        Me.txtCheekPlateOD.TabIndex = 9
        '
        'txtCheekPlateThickness
        '
        Me.txtCheekPlateThickness.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheekPlateThickness.Location = New System.Drawing.Point(297, 234)
        Me.txtCheekPlateThickness.Name = "txtCheekPlateThickness"
        Me.txtCheekPlateThickness.Size = New System.Drawing.Size(108, 22)
        Me.txtCheekPlateThickness.TabIndex = 8
        '
        'txtRepadBandExtensionAboveOrBelowLug
        '
        Me.txtRepadBandExtensionAboveOrBelowLug.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepadBandExtensionAboveOrBelowLug.Location = New System.Drawing.Point(297, 205)
        Me.txtRepadBandExtensionAboveOrBelowLug.Name = "txtRepadBandExtensionAboveOrBelowLug"
        Me.txtRepadBandExtensionAboveOrBelowLug.Size = New System.Drawing.Size(108, 22)
        Me.txtRepadBandExtensionAboveOrBelowLug.TabIndex = 7
        '
        'txtRepadBandThickness
        '
        Me.txtRepadBandThickness.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepadBandThickness.Location = New System.Drawing.Point(297, 176)
        Me.txtRepadBandThickness.Name = "txtRepadBandThickness"
        Me.txtRepadBandThickness.Size = New System.Drawing.Size(108, 22)
        Me.txtRepadBandThickness.TabIndex = 6
        '
        'txtStiffeningRingThickness
        '
        Me.txtStiffeningRingThickness.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStiffeningRingThickness.Location = New System.Drawing.Point(297, 147)
        Me.txtStiffeningRingThickness.Name = "txtStiffeningRingThickness"
        Me.txtStiffeningRingThickness.Size = New System.Drawing.Size(108, 22)
        Me.txtStiffeningRingThickness.TabIndex = 5
        '
        'txtSingleHoleDiameter
        '
        Me.txtSingleHoleDiameter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSingleHoleDiameter.Location = New System.Drawing.Point(297, 118)
        Me.txtSingleHoleDiameter.Name = "txtSingleHoleDiameter"
        Me.txtSingleHoleDiameter.Size = New System.Drawing.Size(108, 22)
        Me.txtSingleHoleDiameter.TabIndex = 4
        '
        'txtSingleLugThickness
        '
        Me.txtSingleLugThickness.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSingleLugThickness.Location = New System.Drawing.Point(297, 89)
        Me.txtSingleLugThickness.Name = "txtSingleLugThickness"
        Me.txtSingleLugThickness.Size = New System.Drawing.Size(108, 22)
        Me.txtSingleLugThickness.TabIndex = 3
        '
        'txtDistFromTopOfLugToHole
        '
        Me.txtDistFromTopOfLugToHole.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDistFromTopOfLugToHole.Location = New System.Drawing.Point(297, 60)
        Me.txtDistFromTopOfLugToHole.Name = "txtDistFromTopOfLugToHole"
        Me.txtDistFromTopOfLugToHole.Size = New System.Drawing.Size(108, 22)
        Me.txtDistFromTopOfLugToHole.TabIndex = 2
        '
        'txtRadiusOfLug
        '
        Me.txtRadiusOfLug.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRadiusOfLug.Location = New System.Drawing.Point(297, 31)
        Me.txtRadiusOfLug.Name = "txtRadiusOfLug"
        Me.txtRadiusOfLug.Size = New System.Drawing.Size(108, 22)
        Me.txtRadiusOfLug.TabIndex = 1
        '
        'txtDistFromODOfRepadToHole
        '
        Me.txtDistFromODOfRepadToHole.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDistFromODOfRepadToHole.Location = New System.Drawing.Point(297, 2)
        Me.txtDistFromODOfRepadToHole.Name = "txtDistFromODOfRepadToHole"
        Me.txtDistFromODOfRepadToHole.Size = New System.Drawing.Size(108, 22)
        Me.txtDistFromODOfRepadToHole.TabIndex = 0
        '
        'tpDoubleGuyLug
        '
        Me.tpDoubleGuyLug.BackColor = System.Drawing.Color.Silver
        Me.tpDoubleGuyLug.Controls.Add(Me.ComboBox2)
        Me.tpDoubleGuyLug.Controls.Add(Me.Label2)
        Me.tpDoubleGuyLug.Controls.Add(Me.lblFilletWeldLegSize)
        Me.tpDoubleGuyLug.Controls.Add(Me.lblLugHeight)
        Me.tpDoubleGuyLug.Controls.Add(Me.lblThicknessOfStiffeners)
        Me.tpDoubleGuyLug.Controls.Add(Me.txtLugHeight)
        Me.tpDoubleGuyLug.Controls.Add(Me.txtDistFromEdgeOfStiffenerToHole)
        Me.tpDoubleGuyLug.Controls.Add(Me.txtLugRadius)
        Me.tpDoubleGuyLug.Controls.Add(Me.txtLugThickness)
        Me.tpDoubleGuyLug.Controls.Add(Me.txtHoleDiameter)
        Me.tpDoubleGuyLug.Controls.Add(Me.txtThicknessOfCheekPlate)
        Me.tpDoubleGuyLug.Controls.Add(Me.txtODOfCheckPlate)
        Me.tpDoubleGuyLug.Controls.Add(Me.txtDepthOfStiffeners)
        Me.tpDoubleGuyLug.Controls.Add(Me.txtThicknessOfStiffeners)
        Me.tpDoubleGuyLug.Controls.Add(Me.txtFilletWeldLegSize)
        Me.tpDoubleGuyLug.Controls.Add(Me.lblDepthOfStiffeners)
        Me.tpDoubleGuyLug.Controls.Add(Me.lblODOfCheckPlate)
        Me.tpDoubleGuyLug.Controls.Add(Me.lblThicknessOfCheekPlate)
        Me.tpDoubleGuyLug.Controls.Add(Me.lblHoleDiameter)
        Me.tpDoubleGuyLug.Controls.Add(Me.lblLugThickness)
        Me.tpDoubleGuyLug.Controls.Add(Me.lblLugRadius)
        Me.tpDoubleGuyLug.Controls.Add(Me.lblDistFromEdgeOfStiffenerToHole)
        Me.tpDoubleGuyLug.Location = New System.Drawing.Point(4, 22)
        Me.tpDoubleGuyLug.Margin = New System.Windows.Forms.Padding(0)
        Me.tpDoubleGuyLug.Name = "tpDoubleGuyLug"
        Me.tpDoubleGuyLug.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDoubleGuyLug.Size = New System.Drawing.Size(416, 343)
        Me.tpDoubleGuyLug.TabIndex = 1
        Me.tpDoubleGuyLug.Text = "Double GuyLug"
        '
        'lblFilletWeldLegSize
        '
        Me.lblFilletWeldLegSize.AutoSize = True
        Me.lblFilletWeldLegSize.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilletWeldLegSize.Location = New System.Drawing.Point(6, 266)
        Me.lblFilletWeldLegSize.Name = "lblFilletWeldLegSize"
        Me.lblFilletWeldLegSize.Size = New System.Drawing.Size(161, 16)
        Me.lblFilletWeldLegSize.TabIndex = 35
        Me.lblFilletWeldLegSize.Text = "Fillet Weld Leg Size (TW):"
        '
        'lblLugHeight
        '
        Me.lblLugHeight.AutoSize = True
        Me.lblLugHeight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLugHeight.Location = New System.Drawing.Point(6, 5)
        Me.lblLugHeight.Name = "lblLugHeight"
        Me.lblLugHeight.Size = New System.Drawing.Size(138, 16)
        Me.lblLugHeight.TabIndex = 26
        Me.lblLugHeight.Text = "Overall Lug Height (H):"
        '
        'lblThicknessOfStiffeners
        '
        Me.lblThicknessOfStiffeners.AutoSize = True
        Me.lblThicknessOfStiffeners.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThicknessOfStiffeners.Location = New System.Drawing.Point(6, 237)
        Me.lblThicknessOfStiffeners.Name = "lblThicknessOfStiffeners"
        Me.lblThicknessOfStiffeners.Size = New System.Drawing.Size(249, 16)
        Me.lblThicknessOfStiffeners.TabIndex = 34
        Me.lblThicknessOfStiffeners.Text = "Thickness Of Stiffeners ( 0 for None) (TS):"
        '
        'txtLugHeight
        '
        Me.txtLugHeight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLugHeight.Location = New System.Drawing.Point(298, 3)
        Me.txtLugHeight.Name = "txtLugHeight"
        Me.txtLugHeight.Size = New System.Drawing.Size(108, 22)
        Me.txtLugHeight.TabIndex = 4
        '
        'txtDistFromEdgeOfStiffenerToHole
        '
        Me.txtDistFromEdgeOfStiffenerToHole.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDistFromEdgeOfStiffenerToHole.Location = New System.Drawing.Point(298, 32)
        Me.txtDistFromEdgeOfStiffenerToHole.Name = "txtDistFromEdgeOfStiffenerToHole"
        Me.txtDistFromEdgeOfStiffenerToHole.Size = New System.Drawing.Size(108, 22)
        Me.txtDistFromEdgeOfStiffenerToHole.TabIndex = 5
        '
        'txtLugRadius
        '
        Me.txtLugRadius.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLugRadius.Location = New System.Drawing.Point(298, 60)
        Me.txtLugRadius.Name = "txtLugRadius"
        Me.txtLugRadius.Size = New System.Drawing.Size(108, 22)
        Me.txtLugRadius.TabIndex = 6
        '
        'txtLugThickness
        '
        Me.txtLugThickness.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLugThickness.Location = New System.Drawing.Point(298, 89)
        Me.txtLugThickness.Name = "txtLugThickness"
        Me.txtLugThickness.Size = New System.Drawing.Size(108, 22)
        Me.txtLugThickness.TabIndex = 7
        '
        'txtHoleDiameter
        '
        Me.txtHoleDiameter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoleDiameter.Location = New System.Drawing.Point(298, 118)
        Me.txtHoleDiameter.Name = "txtHoleDiameter"
        Me.txtHoleDiameter.Size = New System.Drawing.Size(108, 22)
        Me.txtHoleDiameter.TabIndex = 8
        '
        'txtThicknessOfCheekPlate
        '
        Me.txtThicknessOfCheekPlate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThicknessOfCheekPlate.Location = New System.Drawing.Point(298, 147)
        Me.txtThicknessOfCheekPlate.Name = "txtThicknessOfCheekPlate"
        Me.txtThicknessOfCheekPlate.Size = New System.Drawing.Size(108, 22)
        Me.txtThicknessOfCheekPlate.TabIndex = 9
        '
        'txtODOfCheckPlate
        '
        Me.txtODOfCheckPlate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtODOfCheckPlate.Location = New System.Drawing.Point(298, 176)
        Me.txtODOfCheckPlate.Name = "txtODOfCheckPlate"
        Me.txtODOfCheckPlate.Size = New System.Drawing.Size(108, 22)
        Me.txtODOfCheckPlate.TabIndex = 10
        '
        'txtDepthOfStiffeners
        '
        Me.txtDepthOfStiffeners.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepthOfStiffeners.Location = New System.Drawing.Point(298, 205)
        Me.txtDepthOfStiffeners.Name = "txtDepthOfStiffeners"
        Me.txtDepthOfStiffeners.Size = New System.Drawing.Size(108, 22)
        Me.txtDepthOfStiffeners.TabIndex = 11
        '
        'txtThicknessOfStiffeners
        '
        Me.txtThicknessOfStiffeners.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThicknessOfStiffeners.Location = New System.Drawing.Point(298, 234)
        Me.txtThicknessOfStiffeners.Name = "txtThicknessOfStiffeners"
        Me.txtThicknessOfStiffeners.Size = New System.Drawing.Size(108, 22)
        Me.txtThicknessOfStiffeners.TabIndex = 12
        '
        'txtFilletWeldLegSize
        '
        Me.txtFilletWeldLegSize.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilletWeldLegSize.Location = New System.Drawing.Point(298, 263)
        Me.txtFilletWeldLegSize.Name = "txtFilletWeldLegSize"
        Me.txtFilletWeldLegSize.Size = New System.Drawing.Size(108, 22)
        Me.txtFilletWeldLegSize.TabIndex = 13
        '
        'lblDepthOfStiffeners
        '
        Me.lblDepthOfStiffeners.AutoSize = True
        Me.lblDepthOfStiffeners.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepthOfStiffeners.Location = New System.Drawing.Point(6, 208)
        Me.lblDepthOfStiffeners.Name = "lblDepthOfStiffeners"
        Me.lblDepthOfStiffeners.Size = New System.Drawing.Size(224, 16)
        Me.lblDepthOfStiffeners.TabIndex = 33
        Me.lblDepthOfStiffeners.Text = "Depth Of Stiffeners ( 0 for none) (HS):"
        '
        'lblODOfCheckPlate
        '
        Me.lblODOfCheckPlate.AutoSize = True
        Me.lblODOfCheckPlate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblODOfCheckPlate.Location = New System.Drawing.Point(6, 179)
        Me.lblODOfCheckPlate.Name = "lblODOfCheckPlate"
        Me.lblODOfCheckPlate.Size = New System.Drawing.Size(153, 16)
        Me.lblODOfCheckPlate.TabIndex = 32
        Me.lblODOfCheckPlate.Text = "OD Of Check Plate (PD):"
        '
        'lblThicknessOfCheekPlate
        '
        Me.lblThicknessOfCheekPlate.AutoSize = True
        Me.lblThicknessOfCheekPlate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThicknessOfCheekPlate.Location = New System.Drawing.Point(6, 150)
        Me.lblThicknessOfCheekPlate.Name = "lblThicknessOfCheekPlate"
        Me.lblThicknessOfCheekPlate.Size = New System.Drawing.Size(189, 16)
        Me.lblThicknessOfCheekPlate.TabIndex = 31
        Me.lblThicknessOfCheekPlate.Text = "Thickness Of Cheek Plate (Tp):"
        '
        'lblHoleDiameter
        '
        Me.lblHoleDiameter.AutoSize = True
        Me.lblHoleDiameter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHoleDiameter.Location = New System.Drawing.Point(6, 121)
        Me.lblHoleDiameter.Name = "lblHoleDiameter"
        Me.lblHoleDiameter.Size = New System.Drawing.Size(124, 16)
        Me.lblHoleDiameter.TabIndex = 30
        Me.lblHoleDiameter.Text = "Hole Diameter (HD):"
        '
        'lblLugThickness
        '
        Me.lblLugThickness.AutoSize = True
        Me.lblLugThickness.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLugThickness.Location = New System.Drawing.Point(6, 92)
        Me.lblLugThickness.Name = "lblLugThickness"
        Me.lblLugThickness.Size = New System.Drawing.Size(124, 16)
        Me.lblLugThickness.TabIndex = 29
        Me.lblLugThickness.Text = "Lug Thickness (BT):"
        '
        'lblLugRadius
        '
        Me.lblLugRadius.AutoSize = True
        Me.lblLugRadius.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLugRadius.Location = New System.Drawing.Point(6, 63)
        Me.lblLugRadius.Name = "lblLugRadius"
        Me.lblLugRadius.Size = New System.Drawing.Size(98, 16)
        Me.lblLugRadius.TabIndex = 28
        Me.lblLugRadius.Text = "Lug Radius (R):"
        '
        'lblDistFromEdgeOfStiffenerToHole
        '
        Me.lblDistFromEdgeOfStiffenerToHole.AutoSize = True
        Me.lblDistFromEdgeOfStiffenerToHole.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDistFromEdgeOfStiffenerToHole.Location = New System.Drawing.Point(6, 34)
        Me.lblDistFromEdgeOfStiffenerToHole.Name = "lblDistFromEdgeOfStiffenerToHole"
        Me.lblDistFromEdgeOfStiffenerToHole.Size = New System.Drawing.Size(274, 16)
        Me.lblDistFromEdgeOfStiffenerToHole.TabIndex = 27
        Me.lblDistFromEdgeOfStiffenerToHole.Text = "Distance From Edge Of Stiffener To Hole (HL):"
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.Location = New System.Drawing.Point(311, 46)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(173, 16)
        Me.lblNote.TabIndex = 71
        Me.lblNote.Text = "Note: All 'Units' are in inches"
        '
        'lblGuyLugType
        '
        Me.lblGuyLugType.AutoSize = True
        Me.lblGuyLugType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGuyLugType.Location = New System.Drawing.Point(20, 16)
        Me.lblGuyLugType.Name = "lblGuyLugType"
        Me.lblGuyLugType.Size = New System.Drawing.Size(88, 16)
        Me.lblGuyLugType.TabIndex = 73
        Me.lblGuyLugType.Text = "Guy Lug Type"
        '
        'cmbGuyLugType
        '
        Me.cmbGuyLugType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGuyLugType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbGuyLugType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGuyLugType.FormattingEnabled = True
        Me.cmbGuyLugType.Items.AddRange(New Object() {"Single", "Double"})
        Me.cmbGuyLugType.Location = New System.Drawing.Point(128, 11)
        Me.cmbGuyLugType.MaxDropDownItems = 2
        Me.cmbGuyLugType.Name = "cmbGuyLugType"
        Me.cmbGuyLugType.Size = New System.Drawing.Size(101, 24)
        Me.cmbGuyLugType.TabIndex = 63
        '
        'btnStd
        '
        Me.btnStd.BackColor = System.Drawing.SystemColors.Control
        Me.btnStd.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStd.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStd.Location = New System.Drawing.Point(314, 9)
        Me.btnStd.Name = "btnStd"
        Me.btnStd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnStd.Size = New System.Drawing.Size(108, 30)
        Me.btnStd.TabIndex = 72
        Me.btnStd.Text = "&Standard"
        Me.btnStd.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(415, 543)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnCancel.TabIndex = 69
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(328, 543)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 34)
        Me.btnOk.TabIndex = 68
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.SplitContainer1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(501, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(342, 581)
        Me.Panel2.TabIndex = 64
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox1)
        Me.SplitContainer1.Panel1MinSize = 20
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.vpGuyLug)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox3)
        Me.SplitContainer1.Panel2MinSize = 20
        Me.SplitContainer1.Size = New System.Drawing.Size(342, 581)
        Me.SplitContainer1.SplitterDistance = 289
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 54
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = My.Resources.Resources.GuyLug_Single
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(340, 287)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'vpGuyLug
        '
        Me.vpGuyLug.Cursor = System.Windows.Forms.Cursors.Default
        Me.vpGuyLug.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vpGuyLug.Location = New System.Drawing.Point(0, 0)
        Me.vpGuyLug.Name = "vpGuyLug"
        Me.vpGuyLug.ProgressBar = ProgressBar1
        Me.vpGuyLug.Rendered = DisplayModeSettingsRendered1
        Me.vpGuyLug.Size = New System.Drawing.Size(340, 288)
        Me.vpGuyLug.TabIndex = 11
        Me.vpGuyLug.Text = "ViewportLayout1"
        CoordinateSystemIcon1.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport1.CoordinateSystemIcon = CoordinateSystemIcon1
        Viewport1.Legends = New devDept.Eyeshot.Legend() {}
        OriginSymbol1.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport1.OriginSymbol = OriginSymbol1
        ViewCubeIcon1.Font = Nothing
        ViewCubeIcon1.InitialRotation = New devDept.Geometry.Quaternion(0.0R, 0.0R, 0.0R, 1.0R)
        Viewport1.ViewCubeIcon = ViewCubeIcon1
        Me.vpGuyLug.Viewports.Add(Viewport1)
        '
        'PictureBox3
        '
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(340, 288)
        Me.PictureBox3.TabIndex = 12
        Me.PictureBox3.TabStop = False
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 322)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 16)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "Guy Lug Material"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(196, 320)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(212, 21)
        Me.ComboBox1.TabIndex = 60
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(198, 291)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(212, 21)
        Me.ComboBox2.TabIndex = 62
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 293)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 16)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "Guy Lug Material"
        '
        'frmGuyLugDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(843, 581)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(859, 620)
        Me.MinimizeBox = False
        Me.Name = "frmGuyLugDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Guy Lug"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlGuyClassification.ResumeLayout(False)
        Me.pnlGuyClassification.PerformLayout()
        Me.tcGuyLugDetail.ResumeLayout(False)
        Me.tpSingleGuyLug.ResumeLayout(False)
        Me.tpSingleGuyLug.PerformLayout()
        Me.tpDoubleGuyLug.ResumeLayout(False)
        Me.tpDoubleGuyLug.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vpGuyLug, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
