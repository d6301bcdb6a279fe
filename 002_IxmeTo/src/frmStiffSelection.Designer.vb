<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStiffSelection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim CancelToolBarButton1 As devDept.Eyeshot.CancelToolBarButton = New devDept.Eyeshot.CancelToolBarButton("Cancel", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ProgressBar2 As devDept.Eyeshot.ProgressBar = New devDept.Eyeshot.ProgressBar(devDept.Eyeshot.ProgressBar.styleType.TextOnly, 0, "Idle", System.Drawing.Color.Black, System.Drawing.Color.Transparent, System.Drawing.Color.Green, 1.0R, True, CancelToolBarButton1, False)
        Dim DisplayModeSettingsRendered1 As devDept.Eyeshot.DisplayModeSettingsRendered = New devDept.Eyeshot.DisplayModeSettingsRendered(True, devDept.Eyeshot.edgeColorMethodType.MonochromeBlackWithShading, System.Drawing.Color.Black, 1.0!, 2.0!, devDept.Eyeshot.silhouettesDrawingType.None, False, devDept.Graphics.shadowType.None, Nothing, False, True, 0.3!, devDept.Graphics.realisticShadowQualityType.Better)
        Dim BackgroundSettings1 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(devDept.Graphics.backgroundStyleType.Solid, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.White, System.Drawing.Color.White, 0.75R, Nothing, devDept.Graphics.colorThemeType.None, 0.3R)
        Dim Camera1 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(1.4210854715202E-14R, -4.2632564145606E-14R, 72.2203R), 147.1138R, New devDept.Geometry.Quaternion(0.5R, 0.5R, 0.5R, 0.5R), devDept.Graphics.projectionType.Orthographic, 50.0R, 0.8454941751333481R, False, 0.001R)
        Dim MagnifyingGlassToolBarButton1 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton("Magnifying Glass", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomWindowToolBarButton1 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton("Zoom Window", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomToolBarButton1 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton("Zoom", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim PanToolBarButton1 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton("Pan", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomFitToolBarButton1 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton("Zoom Fit", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim ToolBar1 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(devDept.Eyeshot.ToolBar.positionType.VerticalRight, True, New devDept.Eyeshot.ToolBarButton() {MagnifyingGlassToolBarButton1, ZoomWindowToolBarButton1, ZoomToolBarButton1, PanToolBarButton1, ZoomFitToolBarButton1})
        Dim Grid1 As devDept.Eyeshot.Grid = New devDept.Eyeshot.Grid(New devDept.Geometry.Point2D(-100.0R, -100.0R), New devDept.Geometry.Point2D(100.0R, 100.0R), 1.0R, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), New devDept.Geometry.Vector3D(0.0R, 0.0R, 1.0R)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer)), False, False, False, False, 10, 100, 10, System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer)), System.Drawing.Color.Transparent, False)
        Dim RotateSettings1 As devDept.Eyeshot.RotateSettings = New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.None), 10.0R, False, 1.0R, devDept.Eyeshot.rotationType.Turntable, devDept.Eyeshot.rotationCenterType.Viewport, New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), False)
        Dim ZoomSettings1 As devDept.Eyeshot.ZoomSettings = New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 25, True, devDept.Eyeshot.zoomStyleType.MouseScroll, False, 1.0R, System.Drawing.Color.DeepSkyBlue, devDept.Eyeshot.Camera.perspectiveFitType.Minimum, True, 10, True)
        Dim PanSettings1 As devDept.Eyeshot.PanSettings = New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Ctrl), 25, True)
        Dim NavigationSettings1 As devDept.Eyeshot.NavigationSettings = New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Examine, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000.0R, -1000.0R, -1000.0R), New devDept.Geometry.Point3D(1000.0R, 1000.0R, 1000.0R), 8.0R, 50.0R, 50.0R)
        Dim SavedViewsManager1 As devDept.Eyeshot.Viewport.SavedViewsManager = New devDept.Eyeshot.Viewport.SavedViewsManager(8)
        Dim Viewport1 As devDept.Eyeshot.Viewport = New devDept.Eyeshot.Viewport(New System.Drawing.Point(0, 0), New System.Drawing.Size(376, 222), BackgroundSettings1, Camera1, New devDept.Eyeshot.ToolBar() {ToolBar1}, devDept.Eyeshot.displayType.Rendered, True, False, False, False, New devDept.Eyeshot.Grid() {Grid1}, False, RotateSettings1, ZoomSettings1, PanSettings1, NavigationSettings1, SavedViewsManager1, devDept.Eyeshot.viewType.Isometric)
        Dim CoordinateSystemIcon1 As devDept.Eyeshot.CoordinateSystemIcon = New devDept.Eyeshot.CoordinateSystemIcon(System.Drawing.Color.Black, System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.OrangeRed, "Origin", "X", "Y", "Z", True, devDept.Eyeshot.coordinateSystemPositionType.TopLeft, 37, True)
        Dim OriginSymbol1 As devDept.Eyeshot.OriginSymbol = New devDept.Eyeshot.OriginSymbol(6, devDept.Eyeshot.originSymbolStyleType.SimpleLabel, System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, "Ref Elev", "X", "Y", "Z", True, Nothing, False)
        Dim ViewCubeIcon1 As devDept.Eyeshot.ViewCubeIcon = New devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, False, System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(43, Byte), Integer), CType(CType(226, Byte), Integer)), True, "FRONT", "BACK", "LEFT", "RIGHT", "TOP", "BOTTOM", System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), "S"c, "N"c, "W"c, "E"c, True, System.Drawing.Color.White, System.Drawing.Color.Black, 120, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStiffSelection))
        Me.vpStiff = New devDept.Eyeshot.ViewportLayout()
        Me.btnAutoRingSpacing = New System.Windows.Forms.Button()
        Me.txtShellWidthOverrideValue = New System.Windows.Forms.TextBox()
        Me.chkShellWidthOverride = New System.Windows.Forms.CheckBox()
        Me.btnResetGraphics = New System.Windows.Forms.Button()
        Me.btnPrintForm = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgCustom = New System.Windows.Forms.DataGridView()
        Me.dgElevs = New System.Windows.Forms.DataGridView()
        Me.txtFlatThk = New System.Windows.Forms.TextBox()
        Me.txtFlatDepth = New System.Windows.Forms.TextBox()
        Me.lblFlatThk = New System.Windows.Forms.Label()
        Me.lblFlatDepth = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbMatl = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbConfig = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbSize = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbCountry = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbShape = New System.Windows.Forms.ComboBox()
        Me.pdocForm = New System.Drawing.Printing.PrintDocument()
        Me.pDialogForm = New System.Windows.Forms.PrintDialog()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cbMaterialSpecification = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnMaterialDatabase = New System.Windows.Forms.Button()
        Me.chkInsideOfTheStack = New System.Windows.Forms.CheckBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.vpStiff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgCustom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgElevs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'vpStiff
        '
        Me.vpStiff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.vpStiff.Cursor = System.Windows.Forms.Cursors.Default
        Me.vpStiff.Location = New System.Drawing.Point(12, 116)
        Me.vpStiff.Name = "vpStiff"
        ProgressBar2.Color = System.Drawing.Color.Green
        ProgressBar2.TextColor = System.Drawing.Color.Black
        Me.vpStiff.ProgressBar = ProgressBar2
        Me.vpStiff.Rendered = DisplayModeSettingsRendered1
        Me.vpStiff.Size = New System.Drawing.Size(376, 222)
        Me.vpStiff.TabIndex = 54
        Me.vpStiff.Text = "ViewportLayout1"
        CoordinateSystemIcon1.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport1.CoordinateSystemIcon = CoordinateSystemIcon1
        Viewport1.Legends = New devDept.Eyeshot.Legend(-1) {}
        OriginSymbol1.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport1.OriginSymbol = OriginSymbol1
        ViewCubeIcon1.Font = Nothing
        ViewCubeIcon1.InitialRotation = New devDept.Geometry.Quaternion(0.0R, 0.0R, 0.0R, 1.0R)
        Viewport1.ViewCubeIcon = ViewCubeIcon1
        Me.vpStiff.Viewports.Add(Viewport1)
        '
        'btnAutoRingSpacing
        '
        Me.btnAutoRingSpacing.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAutoRingSpacing.Location = New System.Drawing.Point(577, 246)
        Me.btnAutoRingSpacing.Name = "btnAutoRingSpacing"
        Me.btnAutoRingSpacing.Size = New System.Drawing.Size(120, 24)
        Me.btnAutoRingSpacing.TabIndex = 53
        Me.btnAutoRingSpacing.Text = "Auto Ring Spacing"
        Me.btnAutoRingSpacing.UseVisualStyleBackColor = True
        '
        'txtShellWidthOverrideValue
        '
        Me.txtShellWidthOverrideValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShellWidthOverrideValue.Location = New System.Drawing.Point(668, 90)
        Me.txtShellWidthOverrideValue.Name = "txtShellWidthOverrideValue"
        Me.txtShellWidthOverrideValue.Size = New System.Drawing.Size(113, 20)
        Me.txtShellWidthOverrideValue.TabIndex = 52
        '
        'chkShellWidthOverride
        '
        Me.chkShellWidthOverride.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShellWidthOverride.AutoSize = True
        Me.chkShellWidthOverride.Location = New System.Drawing.Point(410, 92)
        Me.chkShellWidthOverride.Name = "chkShellWidthOverride"
        Me.chkShellWidthOverride.Size = New System.Drawing.Size(192, 17)
        Me.chkShellWidthOverride.TabIndex = 51
        Me.chkShellWidthOverride.Text = "Manually Enter Shell Width             "
        Me.chkShellWidthOverride.UseVisualStyleBackColor = True
        '
        'btnResetGraphics
        '
        Me.btnResetGraphics.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResetGraphics.BackColor = System.Drawing.SystemColors.Control
        Me.btnResetGraphics.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetGraphics.Location = New System.Drawing.Point(311, 425)
        Me.btnResetGraphics.Name = "btnResetGraphics"
        Me.btnResetGraphics.Size = New System.Drawing.Size(112, 34)
        Me.btnResetGraphics.TabIndex = 50
        Me.btnResetGraphics.Text = "Reset Graphics"
        Me.btnResetGraphics.UseVisualStyleBackColor = False
        '
        'btnPrintForm
        '
        Me.btnPrintForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintForm.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintForm.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintForm.Location = New System.Drawing.Point(455, 425)
        Me.btnPrintForm.Name = "btnPrintForm"
        Me.btnPrintForm.Size = New System.Drawing.Size(100, 34)
        Me.btnPrintForm.TabIndex = 49
        Me.btnPrintForm.Text = "Print Form"
        Me.btnPrintForm.UseVisualStyleBackColor = False
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblElAdj.AutoSize = True
        Me.lblElAdj.Location = New System.Drawing.Point(410, 280)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(39, 13)
        Me.lblElAdj.TabIndex = 48
        Me.lblElAdj.Text = "Label8"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(410, 396)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(302, 13)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Dx = X Width,  Dy = Y Width, Xc = X Centroid, Yc = Y Centroid"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Location = New System.Drawing.Point(8, 351)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(394, 17)
        Me.Label6.TabIndex = 46
        Me.Label6.Text = "Origin symbol represents intersection of reference elevation and OD of stack shel" & _
    "l."
        '
        'dgCustom
        '
        Me.dgCustom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgCustom.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgCustom.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCustom.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgCustom.Location = New System.Drawing.Point(410, 295)
        Me.dgCustom.Name = "dgCustom"
        Me.dgCustom.Size = New System.Drawing.Size(378, 96)
        Me.dgCustom.TabIndex = 45
        '
        'dgElevs
        '
        Me.dgElevs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgElevs.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgElevs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgElevs.Location = New System.Drawing.Point(409, 116)
        Me.dgElevs.Name = "dgElevs"
        Me.dgElevs.Size = New System.Drawing.Size(153, 161)
        Me.dgElevs.TabIndex = 44
        '
        'txtFlatThk
        '
        Me.txtFlatThk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFlatThk.Location = New System.Drawing.Point(711, 63)
        Me.txtFlatThk.Name = "txtFlatThk"
        Me.txtFlatThk.Size = New System.Drawing.Size(69, 20)
        Me.txtFlatThk.TabIndex = 43
        '
        'txtFlatDepth
        '
        Me.txtFlatDepth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFlatDepth.Location = New System.Drawing.Point(532, 63)
        Me.txtFlatDepth.Name = "txtFlatDepth"
        Me.txtFlatDepth.Size = New System.Drawing.Size(72, 20)
        Me.txtFlatDepth.TabIndex = 42
        '
        'lblFlatThk
        '
        Me.lblFlatThk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFlatThk.AutoSize = True
        Me.lblFlatThk.Location = New System.Drawing.Point(629, 66)
        Me.lblFlatThk.Name = "lblFlatThk"
        Me.lblFlatThk.Size = New System.Drawing.Size(76, 13)
        Me.lblFlatThk.TabIndex = 41
        Me.lblFlatThk.Text = "Thickness (in):"
        '
        'lblFlatDepth
        '
        Me.lblFlatDepth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFlatDepth.AutoSize = True
        Me.lblFlatDepth.Location = New System.Drawing.Point(407, 66)
        Me.lblFlatDepth.Name = "lblFlatDepth"
        Me.lblFlatDepth.Size = New System.Drawing.Size(101, 13)
        Me.lblFlatDepth.TabIndex = 40
        Me.lblFlatDepth.Text = "Flat Bar:  Depth (in):"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(703, 425)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnCancel.TabIndex = 39
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(588, 425)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 34)
        Me.btnOK.TabIndex = 38
        Me.btnOK.Text = "Ok"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(407, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(189, 13)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Material (Hidden, using base matl now)"
        Me.Label5.Visible = False
        '
        'cbMatl
        '
        Me.cbMatl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMatl.FormattingEnabled = True
        Me.cbMatl.Location = New System.Drawing.Point(601, 36)
        Me.cbMatl.Name = "cbMatl"
        Me.cbMatl.Size = New System.Drawing.Size(179, 21)
        Me.cbMatl.TabIndex = 36
        Me.cbMatl.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(407, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Configuration"
        '
        'cbConfig
        '
        Me.cbConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbConfig.FormattingEnabled = True
        Me.cbConfig.Location = New System.Drawing.Point(532, 10)
        Me.cbConfig.Name = "cbConfig"
        Me.cbConfig.Size = New System.Drawing.Size(249, 21)
        Me.cbConfig.TabIndex = 34
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Member Size"
        '
        'cbSize
        '
        Me.cbSize.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbSize.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbSize.FormattingEnabled = True
        Me.cbSize.Location = New System.Drawing.Point(167, 82)
        Me.cbSize.Name = "cbSize"
        Me.cbSize.Size = New System.Drawing.Size(186, 21)
        Me.cbSize.TabIndex = 32
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Country Profiles"
        '
        'cbCountry
        '
        Me.cbCountry.FormattingEnabled = True
        Me.cbCountry.Location = New System.Drawing.Point(167, 13)
        Me.cbCountry.Name = "cbCountry"
        Me.cbCountry.Size = New System.Drawing.Size(186, 21)
        Me.cbCountry.TabIndex = 30
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Structural Shape"
        '
        'cbShape
        '
        Me.cbShape.FormattingEnabled = True
        Me.cbShape.Location = New System.Drawing.Point(167, 46)
        Me.cbShape.Name = "cbShape"
        Me.cbShape.Size = New System.Drawing.Size(186, 21)
        Me.cbShape.TabIndex = 28
        '
        'pDialogForm
        '
        Me.pDialogForm.UseEXDialog = True
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(11, 116)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(376, 222)
        Me.PictureBox1.TabIndex = 55
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'cbMaterialSpecification
        '
        Me.cbMaterialSpecification.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMaterialSpecification.BackColor = System.Drawing.Color.White
        Me.cbMaterialSpecification.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbMaterialSpecification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMaterialSpecification.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMaterialSpecification.ForeColor = System.Drawing.Color.Black
        Me.cbMaterialSpecification.Location = New System.Drawing.Point(631, 116)
        Me.cbMaterialSpecification.Name = "cbMaterialSpecification"
        Me.cbMaterialSpecification.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbMaterialSpecification.Size = New System.Drawing.Size(149, 22)
        Me.cbMaterialSpecification.TabIndex = 56
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(577, 119)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(48, 18)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "Material:"
        '
        'btnMaterialDatabase
        '
        Me.btnMaterialDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaterialDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.btnMaterialDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMaterialDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnMaterialDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMaterialDatabase.Location = New System.Drawing.Point(577, 159)
        Me.btnMaterialDatabase.Name = "btnMaterialDatabase"
        Me.btnMaterialDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMaterialDatabase.Size = New System.Drawing.Size(100, 39)
        Me.btnMaterialDatabase.TabIndex = 58
        Me.btnMaterialDatabase.Text = "Material Database"
        Me.btnMaterialDatabase.UseVisualStyleBackColor = False
        '
        'chkInsideOfTheStack
        '
        Me.chkInsideOfTheStack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInsideOfTheStack.AutoSize = True
        Me.chkInsideOfTheStack.Location = New System.Drawing.Point(12, 374)
        Me.chkInsideOfTheStack.Name = "chkInsideOfTheStack"
        Me.chkInsideOfTheStack.Size = New System.Drawing.Size(266, 17)
        Me.chkInsideOfTheStack.TabIndex = 59
        Me.chkInsideOfTheStack.Text = "Stiffening Ring is located on the Inside of the stack"
        Me.chkInsideOfTheStack.UseVisualStyleBackColor = True
        Me.chkInsideOfTheStack.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(184, 48)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete Custom Value"
        '
        'frmStiffSelection
        '
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(795, 471)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnMaterialDatabase)
        Me.Controls.Add(Me.cbMaterialSpecification)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnAutoRingSpacing)
        Me.Controls.Add(Me.txtShellWidthOverrideValue)
        Me.Controls.Add(Me.chkShellWidthOverride)
        Me.Controls.Add(Me.btnResetGraphics)
        Me.Controls.Add(Me.btnPrintForm)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.dgCustom)
        Me.Controls.Add(Me.dgElevs)
        Me.Controls.Add(Me.txtFlatThk)
        Me.Controls.Add(Me.txtFlatDepth)
        Me.Controls.Add(Me.lblFlatThk)
        Me.Controls.Add(Me.lblFlatDepth)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbMatl)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbConfig)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbSize)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbCountry)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbShape)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.vpStiff)
        Me.Controls.Add(Me.chkInsideOfTheStack)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(811, 449)
        Me.Name = "frmStiffSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stiffener Definition"
        CType(Me.vpStiff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgCustom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgElevs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAutoRingSpacing As System.Windows.Forms.Button
    Friend WithEvents txtShellWidthOverrideValue As System.Windows.Forms.TextBox
    Friend WithEvents chkShellWidthOverride As System.Windows.Forms.CheckBox
    Friend WithEvents btnResetGraphics As System.Windows.Forms.Button
    Friend WithEvents btnPrintForm As System.Windows.Forms.Button
    Friend WithEvents lblElAdj As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dgCustom As System.Windows.Forms.DataGridView
    Friend WithEvents dgElevs As System.Windows.Forms.DataGridView
    Friend WithEvents txtFlatThk As System.Windows.Forms.TextBox
    Friend WithEvents txtFlatDepth As System.Windows.Forms.TextBox
    Friend WithEvents lblFlatThk As System.Windows.Forms.Label
    Friend WithEvents lblFlatDepth As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbMatl As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbConfig As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbShape As System.Windows.Forms.ComboBox
    Friend WithEvents pdocForm As System.Drawing.Printing.PrintDocument
    Friend WithEvents pDialogForm As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents cbMaterialSpecification As System.Windows.Forms.ComboBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents btnMaterialDatabase As System.Windows.Forms.Button
    Public WithEvents chkInsideOfTheStack As System.Windows.Forms.CheckBox
    Private WithEvents vpStiff As devDept.Eyeshot.ViewportLayout
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
