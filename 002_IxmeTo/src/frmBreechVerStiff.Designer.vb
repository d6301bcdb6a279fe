<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBreechVerStiff
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBreechVerStiff))
        Dim CancelToolBarButton1 As devDept.Eyeshot.CancelToolBarButton = New devDept.Eyeshot.CancelToolBarButton("Cancel", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, true, true)
        Dim ProgressBar1 As devDept.Eyeshot.ProgressBar = New devDept.Eyeshot.ProgressBar(devDept.Eyeshot.ProgressBar.styleType.Circular, 0, "Idle", Global.System.Drawing.Color.Black, System.Drawing.Color.Transparent, Global.System.Drawing.Color.Green, 1.0R, true, CancelToolBarButton1, false)
        Dim BackgroundSettings1 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(devDept.Graphics.backgroundStyleType.Solid, Global.System.Drawing.Color.FromArgb(CType(CType(231,Byte),Integer), CType(CType(231,Byte),Integer), CType(CType(231,Byte),Integer)), Global.System.Drawing.Color.DodgerBlue, Global.System.Drawing.Color.FromArgb(CType(CType(231,Byte),Integer), CType(CType(231,Byte),Integer), CType(CType(231,Byte),Integer)), 0.75R, Nothing, devDept.Graphics.colorThemeType.Light, 0.3R)
        Dim Camera1 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(0R, 0R, 50R), 600R, New devDept.Geometry.Quaternion(0.08682408883346517R, 0.15038373318043533R, 0.492403876506104R, 0.8528685319524434R), devDept.Graphics.projectionType.Orthographic, 50R, 3.2659575032013284R, false, 0.001R)
        Dim HomeToolBarButton1 As devDept.Eyeshot.HomeToolBarButton = New devDept.Eyeshot.HomeToolBarButton("Home", devDept.Eyeshot.ToolBarButton.styleType.PushButton, true, true)
        Dim MagnifyingGlassToolBarButton1 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton("Magnifying Glass", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, true, true)
        Dim ZoomWindowToolBarButton1 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton("Zoom Window", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, true, true)
        Dim ZoomToolBarButton1 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton("Zoom", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, true, true)
        Dim PanToolBarButton1 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton("Pan", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, true, true)
        Dim RotateToolBarButton1 As devDept.Eyeshot.RotateToolBarButton = New devDept.Eyeshot.RotateToolBarButton("Rotate", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, true, true)
        Dim ZoomFitToolBarButton1 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton("Zoom Fit", devDept.Eyeshot.ToolBarButton.styleType.PushButton, true, true)
        Dim ToolBar1 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(devDept.Eyeshot.ToolBar.positionType.TopRight, true, New devDept.Eyeshot.ToolBarButton() {HomeToolBarButton1, MagnifyingGlassToolBarButton1, ZoomWindowToolBarButton1, ZoomToolBarButton1, PanToolBarButton1, RotateToolBarButton1, ZoomFitToolBarButton1})
        Dim Point2D1 As devDept.Geometry.Point2D = New devDept.Geometry.Point3D(-100R, -100R, 0R)
        Dim Point2D2 As devDept.Geometry.Point2D = New devDept.Geometry.Point3D(100R, 100R, 0R)
        Dim Plane1 As devDept.Geometry.Plane = New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0R, 0R, 0R), New devDept.Geometry.Vector3D(0R, 0R, 1R))
        Dim Grid1 As devDept.Eyeshot.Grid = New devDept.Eyeshot.Grid(Point2D1, Point2D2, 5R, Plane1, Global.System.Drawing.Color.FromArgb(CType(CType(127,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer)), Global.System.Drawing.Color.FromArgb(CType(CType(127,Byte),Integer), CType(CType(32,Byte),Integer), CType(CType(32,Byte),Integer), CType(CType(32,Byte),Integer)), Global.System.Drawing.Color.FromArgb(CType(CType(127,Byte),Integer), CType(CType(32,Byte),Integer), CType(CType(32,Byte),Integer), CType(CType(32,Byte),Integer)), false, true, false, false, 10, 100, 5, Global.System.Drawing.Color.FromArgb(CType(CType(127,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(90,Byte),Integer), CType(CType(90,Byte),Integer)), Global.System.Drawing.Color.Transparent, false)
        Dim RotateSettings1 As devDept.Eyeshot.RotateSettings = New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.None), 10R, true, 1R, devDept.Eyeshot.rotationType.TrackBall, devDept.Eyeshot.rotationCenterType.CameraTargetPointAtStart, New devDept.Geometry.Point3D(0R, 0R, 0R), false)
        Dim ZoomSettings1 As devDept.Eyeshot.ZoomSettings = New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 25, true, devDept.Eyeshot.zoomStyleType.Position, false, 1R, Global.System.Drawing.Color.Empty, devDept.Eyeshot.Camera.perspectiveFitType.BoundingSphere, true, 10, true)
        Dim PanSettings1 As devDept.Eyeshot.PanSettings = New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Ctrl), 25, true)
        Dim NavigationSettings1 As devDept.Eyeshot.NavigationSettings = New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Zooming, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000R, -1000R, -1000R), New devDept.Geometry.Point3D(1000R, 1000R, 1000R), 8R, 50R, 50R)
        Dim SavedViewsManager1 As devDept.Eyeshot.Viewport.SavedViewsManager = New devDept.Eyeshot.Viewport.SavedViewsManager(8)
        Dim Viewport1 As devDept.Eyeshot.Viewport = New devDept.Eyeshot.Viewport(New Global.System.Drawing.Point(0, 0), New Global.System.Drawing.Size(437, 307), BackgroundSettings1, Camera1, New devDept.Eyeshot.ToolBar() {ToolBar1}, devDept.Eyeshot.displayType.Rendered, true, false, false, false, New devDept.Eyeshot.Grid() {Grid1}, false, RotateSettings1, ZoomSettings1, PanSettings1, NavigationSettings1, SavedViewsManager1, devDept.Eyeshot.viewType.Trimetric)
        Dim CoordinateSystemIcon1 As devDept.Eyeshot.CoordinateSystemIcon = New devDept.Eyeshot.CoordinateSystemIcon(Global.System.Drawing.Color.Black, Global.System.Drawing.Color.FromArgb(CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer)), Global.System.Drawing.Color.FromArgb(CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer), CType(CType(80,Byte),Integer)), Global.System.Drawing.Color.OrangeRed, "Origin", "X", "Y", "Z", true, devDept.Eyeshot.coordinateSystemPositionType.BottomLeft, 37R, false)
        Dim OriginSymbol1 As devDept.Eyeshot.OriginSymbol = New devDept.Eyeshot.OriginSymbol(10R, devDept.Eyeshot.originSymbolStyleType.Sphere, Global.System.Drawing.Color.Black, Global.System.Drawing.Color.Red, Global.System.Drawing.Color.Green, Global.System.Drawing.Color.Blue, "Origin", "X", "Y", "Z", true, Nothing, false)
        Dim ViewCubeIcon1 As devDept.Eyeshot.ViewCubeIcon = New devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, true, Global.System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(20,Byte),Integer), CType(CType(147,Byte),Integer)), true, "FRONT", "BACK", "LEFT", "RIGHT", "TOP", "BOTTOM", Global.System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(77,Byte),Integer)), Global.System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(77,Byte),Integer)), Global.System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(77,Byte),Integer)), Global.System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(77,Byte),Integer)), Global.System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(77,Byte),Integer)), Global.System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(77,Byte),Integer)), Global.Microsoft.VisualBasic.ChrW(83), Global.Microsoft.VisualBasic.ChrW(78), Global.Microsoft.VisualBasic.ChrW(87), Global.Microsoft.VisualBasic.ChrW(69), true, Global.System.Drawing.Color.White, Global.System.Drawing.Color.Black, 120R, true, true, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, false)
        Me.pdocForm = New System.Drawing.Printing.PrintDocument()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.btnMaterialDatabase = New System.Windows.Forms.Button()
        Me.cbMaterialSpecification = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pDialogForm = New System.Windows.Forms.PrintDialog()
        Me.txtShellWidthOverrideValue = New System.Windows.Forms.TextBox()
        Me.chkShellWidthOverride = New System.Windows.Forms.CheckBox()
        Me.btnResetGraphics = New System.Windows.Forms.Button()
        Me.btnPrintForm = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgCustom = New System.Windows.Forms.DataGridView()
        Me.txtFlatThk = New System.Windows.Forms.TextBox()
        Me.txtFlatDepth = New System.Windows.Forms.TextBox()
        Me.lblFlatThk = New System.Windows.Forms.Label()
        Me.lblFlatDepth = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbConfig = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbSize = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbCountry = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbShape = New System.Windows.Forms.ComboBox()
        Me.chkInsideOfTheStack = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbMatl = New System.Windows.Forms.ComboBox()
        Me.lblExAboveOpening = New System.Windows.Forms.Label()
        Me.txtExAboveOpening = New System.Windows.Forms.TextBox()
        Me.txtExBelowOpening = New System.Windows.Forms.TextBox()
        Me.lblExBelowOpening = New System.Windows.Forms.Label()
        Me.txtOpeningBothSide = New System.Windows.Forms.TextBox()
        Me.lblOpeningBoth = New System.Windows.Forms.Label()
        Me.lbldistBothSide = New System.Windows.Forms.Label()
        Me.vpBreech = New devDept.Eyeshot.ViewportLayout()
        CType(Me.dgCustom,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.vpBreech,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"),System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'btnMaterialDatabase
        '
        Me.btnMaterialDatabase.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnMaterialDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.btnMaterialDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMaterialDatabase.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnMaterialDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMaterialDatabase.Location = New System.Drawing.Point(830, 134)
        Me.btnMaterialDatabase.Name = "btnMaterialDatabase"
        Me.btnMaterialDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMaterialDatabase.Size = New System.Drawing.Size(89, 25)
        Me.btnMaterialDatabase.TabIndex = 89
        Me.btnMaterialDatabase.Text = "Material Database"
        Me.btnMaterialDatabase.UseVisualStyleBackColor = false
        '
        'cbMaterialSpecification
        '
        Me.cbMaterialSpecification.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbMaterialSpecification.BackColor = System.Drawing.Color.White
        Me.cbMaterialSpecification.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbMaterialSpecification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMaterialSpecification.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbMaterialSpecification.ForeColor = System.Drawing.Color.Black
        Me.cbMaterialSpecification.Location = New System.Drawing.Point(657, 133)
        Me.cbMaterialSpecification.Name = "cbMaterialSpecification"
        Me.cbMaterialSpecification.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbMaterialSpecification.Size = New System.Drawing.Size(155, 23)
        Me.cbMaterialSpecification.TabIndex = 87
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(489, 139)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(74, 21)
        Me.Label9.TabIndex = 88
        Me.Label9.Text = "Material"
        '
        'pDialogForm
        '
        Me.pDialogForm.UseEXDialog = true
        '
        'txtShellWidthOverrideValue
        '
        Me.txtShellWidthOverrideValue.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtShellWidthOverrideValue.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtShellWidthOverrideValue.Location = New System.Drawing.Point(736, 231)
        Me.txtShellWidthOverrideValue.Name = "txtShellWidthOverrideValue"
        Me.txtShellWidthOverrideValue.Size = New System.Drawing.Size(181, 21)
        Me.txtShellWidthOverrideValue.TabIndex = 84
        Me.txtShellWidthOverrideValue.Visible = false
        '
        'chkShellWidthOverride
        '
        Me.chkShellWidthOverride.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkShellWidthOverride.AutoSize = true
        Me.chkShellWidthOverride.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkShellWidthOverride.Location = New System.Drawing.Point(485, 227)
        Me.chkShellWidthOverride.Name = "chkShellWidthOverride"
        Me.chkShellWidthOverride.Size = New System.Drawing.Size(171, 19)
        Me.chkShellWidthOverride.TabIndex = 83
        Me.chkShellWidthOverride.Text = "Manually Enter Shell Width"
        Me.chkShellWidthOverride.UseVisualStyleBackColor = true
        Me.chkShellWidthOverride.Visible = false
        '
        'btnResetGraphics
        '
        Me.btnResetGraphics.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnResetGraphics.BackColor = System.Drawing.SystemColors.Control
        Me.btnResetGraphics.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnResetGraphics.Location = New System.Drawing.Point(379, 479)
        Me.btnResetGraphics.Name = "btnResetGraphics"
        Me.btnResetGraphics.Size = New System.Drawing.Size(131, 32)
        Me.btnResetGraphics.TabIndex = 82
        Me.btnResetGraphics.Text = "Reset Graphics"
        Me.btnResetGraphics.UseVisualStyleBackColor = false
        '
        'btnPrintForm
        '
        Me.btnPrintForm.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrintForm.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintForm.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnPrintForm.Location = New System.Drawing.Point(540, 479)
        Me.btnPrintForm.Name = "btnPrintForm"
        Me.btnPrintForm.Size = New System.Drawing.Size(117, 32)
        Me.btnPrintForm.TabIndex = 81
        Me.btnPrintForm.Text = "Print Form"
        Me.btnPrintForm.UseVisualStyleBackColor = false
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblElAdj.AutoSize = true
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblElAdj.Location = New System.Drawing.Point(486, 255)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(45, 15)
        Me.lblElAdj.TabIndex = 80
        Me.lblElAdj.Text = "Label8"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label7.Location = New System.Drawing.Point(486, 447)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(330, 15)
        Me.Label7.TabIndex = 79
        Me.Label7.Text = "Dx = X Width,  Dy = Y Width, Xc = X Centroid, Yc = Y Centroid"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Location = New System.Drawing.Point(12, 425)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(460, 20)
        Me.Label6.TabIndex = 78
        Me.Label6.Text = "Origin symbol represents intersection of reference elevation and OD of stack shel"& _ 
    "l."
        '
        'dgCustom
        '
        Me.dgCustom.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.dgCustom.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgCustom.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCustom.Location = New System.Drawing.Point(485, 274)
        Me.dgCustom.Name = "dgCustom"
        Me.dgCustom.Size = New System.Drawing.Size(434, 171)
        Me.dgCustom.TabIndex = 77
        '
        'txtFlatThk
        '
        Me.txtFlatThk.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFlatThk.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtFlatThk.Location = New System.Drawing.Point(841, 167)
        Me.txtFlatThk.Name = "txtFlatThk"
        Me.txtFlatThk.Size = New System.Drawing.Size(76, 21)
        Me.txtFlatThk.TabIndex = 75
        '
        'txtFlatDepth
        '
        Me.txtFlatDepth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFlatDepth.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtFlatDepth.Location = New System.Drawing.Point(645, 166)
        Me.txtFlatDepth.Name = "txtFlatDepth"
        Me.txtFlatDepth.Size = New System.Drawing.Size(75, 21)
        Me.txtFlatDepth.TabIndex = 74
        '
        'lblFlatThk
        '
        Me.lblFlatThk.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblFlatThk.AutoSize = true
        Me.lblFlatThk.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblFlatThk.Location = New System.Drawing.Point(733, 173)
        Me.lblFlatThk.Name = "lblFlatThk"
        Me.lblFlatThk.Size = New System.Drawing.Size(88, 15)
        Me.lblFlatThk.TabIndex = 73
        Me.lblFlatThk.Text = "Thickness (in):"
        '
        'lblFlatDepth
        '
        Me.lblFlatDepth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblFlatDepth.AutoSize = true
        Me.lblFlatDepth.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblFlatDepth.Location = New System.Drawing.Point(484, 169)
        Me.lblFlatDepth.Name = "lblFlatDepth"
        Me.lblFlatDepth.Size = New System.Drawing.Size(115, 15)
        Me.lblFlatDepth.TabIndex = 72
        Me.lblFlatDepth.Text = "Flat Bar:  Depth (in):"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnCancel.Location = New System.Drawing.Point(809, 479)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 32)
        Me.btnCancel.TabIndex = 71
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = false
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnOK.Location = New System.Drawing.Point(687, 479)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(93, 32)
        Me.btnOK.TabIndex = 70
        Me.btnOK.Text = "Ok"
        Me.btnOK.UseVisualStyleBackColor = false
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(489, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 15)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "Configuration"
        '
        'cbConfig
        '
        Me.cbConfig.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbConfig.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbConfig.FormattingEnabled = true
        Me.cbConfig.Location = New System.Drawing.Point(650, 7)
        Me.cbConfig.Name = "cbConfig"
        Me.cbConfig.Size = New System.Drawing.Size(273, 23)
        Me.cbConfig.TabIndex = 66
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 15)
        Me.Label3.TabIndex = 65
        Me.Label3.Text = "Member Size"
        '
        'cbSize
        '
        Me.cbSize.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbSize.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbSize.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbSize.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbSize.FormattingEnabled = true
        Me.cbSize.Location = New System.Drawing.Point(193, 67)
        Me.cbSize.Name = "cbSize"
        Me.cbSize.Size = New System.Drawing.Size(260, 23)
        Me.cbSize.TabIndex = 64
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 15)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "Country Profiles"
        '
        'cbCountry
        '
        Me.cbCountry.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbCountry.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbCountry.FormattingEnabled = true
        Me.cbCountry.Location = New System.Drawing.Point(193, 9)
        Me.cbCountry.Name = "cbCountry"
        Me.cbCountry.Size = New System.Drawing.Size(260, 23)
        Me.cbCountry.TabIndex = 62
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 15)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "Structural Shape"
        '
        'cbShape
        '
        Me.cbShape.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbShape.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbShape.FormattingEnabled = true
        Me.cbShape.Location = New System.Drawing.Point(193, 38)
        Me.cbShape.Name = "cbShape"
        Me.cbShape.Size = New System.Drawing.Size(260, 23)
        Me.cbShape.TabIndex = 60
        '
        'chkInsideOfTheStack
        '
        Me.chkInsideOfTheStack.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkInsideOfTheStack.AutoSize = true
        Me.chkInsideOfTheStack.Location = New System.Drawing.Point(18, 447)
        Me.chkInsideOfTheStack.Name = "chkInsideOfTheStack"
        Me.chkInsideOfTheStack.Size = New System.Drawing.Size(301, 19)
        Me.chkInsideOfTheStack.TabIndex = 90
        Me.chkInsideOfTheStack.Text = "Stiffening Ring is located on the Inside of the stack"
        Me.chkInsideOfTheStack.UseVisualStyleBackColor = true
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(16, 105)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(437, 307)
        Me.PictureBox1.TabIndex = 86
        Me.PictureBox1.TabStop = false
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = true
        Me.Label5.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.Location = New System.Drawing.Point(485, 199)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(222, 15)
        Me.Label5.TabIndex = 92
        Me.Label5.Text = "Material (Hidden, using base matl now)"
        Me.Label5.Visible = false
        '
        'cbMatl
        '
        Me.cbMatl.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbMatl.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cbMatl.FormattingEnabled = true
        Me.cbMatl.Location = New System.Drawing.Point(736, 198)
        Me.cbMatl.Name = "cbMatl"
        Me.cbMatl.Size = New System.Drawing.Size(183, 23)
        Me.cbMatl.TabIndex = 91
        Me.cbMatl.Visible = false
        '
        'lblExAboveOpening
        '
        Me.lblExAboveOpening.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExAboveOpening.AutoSize = true
        Me.lblExAboveOpening.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblExAboveOpening.Location = New System.Drawing.Point(489, 42)
        Me.lblExAboveOpening.Name = "lblExAboveOpening"
        Me.lblExAboveOpening.Size = New System.Drawing.Size(198, 15)
        Me.lblExAboveOpening.TabIndex = 93
        Me.lblExAboveOpening.Text = "Distance Extended Above Opening" & Global.Microsoft.VisualBasic.ChrW(160)
        '
        'txtExAboveOpening
        '
        Me.txtExAboveOpening.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtExAboveOpening.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtExAboveOpening.Location = New System.Drawing.Point(738, 39)
        Me.txtExAboveOpening.Name = "txtExAboveOpening"
        Me.txtExAboveOpening.Size = New System.Drawing.Size(181, 21)
        Me.txtExAboveOpening.TabIndex = 94
        '
        'txtExBelowOpening
        '
        Me.txtExBelowOpening.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtExBelowOpening.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtExBelowOpening.Location = New System.Drawing.Point(738, 69)
        Me.txtExBelowOpening.Name = "txtExBelowOpening"
        Me.txtExBelowOpening.Size = New System.Drawing.Size(181, 21)
        Me.txtExBelowOpening.TabIndex = 96
        '
        'lblExBelowOpening
        '
        Me.lblExBelowOpening.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExBelowOpening.AutoSize = true
        Me.lblExBelowOpening.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblExBelowOpening.Location = New System.Drawing.Point(489, 71)
        Me.lblExBelowOpening.Name = "lblExBelowOpening"
        Me.lblExBelowOpening.Size = New System.Drawing.Size(197, 15)
        Me.lblExBelowOpening.TabIndex = 95
        Me.lblExBelowOpening.Text = "Distance Extended Below Opening"
        '
        'txtOpeningBothSide
        '
        Me.txtOpeningBothSide.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtOpeningBothSide.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtOpeningBothSide.Location = New System.Drawing.Point(738, 100)
        Me.txtOpeningBothSide.Name = "txtOpeningBothSide"
        Me.txtOpeningBothSide.Size = New System.Drawing.Size(181, 21)
        Me.txtOpeningBothSide.TabIndex = 98
        '
        'lblOpeningBoth
        '
        Me.lblOpeningBoth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblOpeningBoth.AutoSize = true
        Me.lblOpeningBoth.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblOpeningBoth.Location = New System.Drawing.Point(489, 98)
        Me.lblOpeningBoth.Name = "lblOpeningBoth"
        Me.lblOpeningBoth.Size = New System.Drawing.Size(224, 15)
        Me.lblOpeningBoth.TabIndex = 97
        Me.lblOpeningBoth.Text = "Stiffener distance from Side of Opening "
        '
        'lbldistBothSide
        '
        Me.lbldistBothSide.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbldistBothSide.AutoSize = true
        Me.lbldistBothSide.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbldistBothSide.Location = New System.Drawing.Point(489, 113)
        Me.lbldistBothSide.Name = "lbldistBothSide"
        Me.lbldistBothSide.Size = New System.Drawing.Size(74, 15)
        Me.lbldistBothSide.TabIndex = 99
        Me.lbldistBothSide.Text = "(Both sides)"
        '
        'vpBreech
        '
        Me.vpBreech.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.vpBreech.Cursor = System.Windows.Forms.Cursors.Default
        Me.vpBreech.Location = New System.Drawing.Point(16, 105)
        Me.vpBreech.Name = "vpBreech"
        Me.vpBreech.ProgressBar = ProgressBar1
        Me.vpBreech.Size = New System.Drawing.Size(437, 307)
        Me.vpBreech.TabIndex = 100
        Me.vpBreech.Text = "ViewportLayout1"
        CoordinateSystemIcon1.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Viewport1.CoordinateSystemIcon = CoordinateSystemIcon1
        Viewport1.Legends = New devDept.Eyeshot.Legend(-1) {}
        OriginSymbol1.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Viewport1.OriginSymbol = OriginSymbol1
        ViewCubeIcon1.Font = Nothing
        ViewCubeIcon1.InitialRotation = New devDept.Geometry.Quaternion(0R, 0R, 0R, 1R)
        Viewport1.ViewCubeIcon = ViewCubeIcon1
        Me.vpBreech.Viewports.Add(Viewport1)
        '
        'frmBreechVerStiff
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 15!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(931, 519)
        Me.ControlBox = false
        Me.Controls.Add(Me.vpBreech)
        Me.Controls.Add(Me.lbldistBothSide)
        Me.Controls.Add(Me.txtOpeningBothSide)
        Me.Controls.Add(Me.lblOpeningBoth)
        Me.Controls.Add(Me.txtExBelowOpening)
        Me.Controls.Add(Me.lblExBelowOpening)
        Me.Controls.Add(Me.txtExAboveOpening)
        Me.Controls.Add(Me.lblExAboveOpening)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbMatl)
        Me.Controls.Add(Me.btnMaterialDatabase)
        Me.Controls.Add(Me.cbMaterialSpecification)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtShellWidthOverrideValue)
        Me.Controls.Add(Me.chkShellWidthOverride)
        Me.Controls.Add(Me.btnResetGraphics)
        Me.Controls.Add(Me.btnPrintForm)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.dgCustom)
        Me.Controls.Add(Me.txtFlatThk)
        Me.Controls.Add(Me.txtFlatDepth)
        Me.Controls.Add(Me.lblFlatThk)
        Me.Controls.Add(Me.lblFlatDepth)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbConfig)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbSize)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbCountry)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbShape)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.chkInsideOfTheStack)
        Me.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.MinimumSize = New System.Drawing.Size(951, 562)
        Me.Name = "frmBreechVerStiff"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Breech Selection"
        CType(Me.dgCustom,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.vpBreech,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents pdocForm As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Public WithEvents btnMaterialDatabase As Button
    Public WithEvents cbMaterialSpecification As ComboBox
    Public WithEvents Label9 As Label
    Friend WithEvents txtShellWidthOverrideValue As TextBox
    Friend WithEvents chkShellWidthOverride As CheckBox
    Friend WithEvents btnResetGraphics As Button
    Friend WithEvents btnPrintForm As Button
    Friend WithEvents lblElAdj As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents dgCustom As DataGridView
    Friend WithEvents txtFlatThk As TextBox
    Friend WithEvents txtFlatDepth As TextBox
    Friend WithEvents lblFlatThk As Label
    Friend WithEvents lblFlatDepth As Label
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents cbConfig As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cbSize As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cbCountry As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cbShape As ComboBox
    Friend WithEvents PictureBox1 As PictureBox
    Public WithEvents chkInsideOfTheStack As CheckBox
    Friend WithEvents pDialogForm As PrintDialog
    Friend WithEvents Label5 As Label
    Friend WithEvents cbMatl As ComboBox
    Friend WithEvents txtExBelowOpening As TextBox
    Friend WithEvents lblExBelowOpening As Label
    Friend WithEvents txtExAboveOpening As TextBox
    Friend WithEvents lblExAboveOpening As Label
    Friend WithEvents txtOpeningBothSide As TextBox
    Friend WithEvents lblOpeningBoth As Label
    Friend WithEvents lbldistBothSide As Label
    Private WithEvents vpBreech As devDept.Eyeshot.ViewportLayout
End Class
