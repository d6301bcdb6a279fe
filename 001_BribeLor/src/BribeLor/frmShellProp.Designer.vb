Namespace BribeLor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShellProp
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
        Dim CancelToolBarButton1 As devDept.Eyeshot.CancelToolBarButton = New devDept.Eyeshot.CancelToolBarButton(Resources2.StringTable.GetString(12218), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ProgressBar1 As devDept.Eyeshot.ProgressBar = New devDept.Eyeshot.ProgressBar(CType(2, devDept.Eyeshot.ProgressBar.styleType), 0, Resources2.StringTable.GetString(29118), System.Drawing.Color.Black, System.Drawing.Color.Transparent, System.Drawing.Color.Green, 1.0R, True, CancelToolBarButton1, False)
        Dim BackgroundSettings1 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(devDept.Graphics.backgroundStyleType.LinearGradient, System.Drawing.Color.DeepSkyBlue, System.Drawing.Color.DodgerBlue, System.Drawing.Color.White, 0.75R, CType(Nothing, System.Drawing.Image), devDept.Graphics.colorThemeType.Auto, 0.3R)
        Dim Camera1 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(-1127.63114494309R, 2247.3420352384974R, -454.4004439816051R), 147.1138R, New devDept.Geometry.Quaternion(0.7071067811865475R, 0.7071067811865475R, 5.551115123125783E-17R, 5.551115123125783E-17R), devDept.Graphics.projectionType.Perspective, 50.0R, 1.5273248691176557R, False, 0.001R)
        Dim MagnifyingGlassToolBarButton1 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton(Resources2.StringTable.GetString(29142), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomWindowToolBarButton1 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton(Resources2.StringTable.GetString(29178), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomToolBarButton1 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton(Resources2.StringTable.GetString(29204), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim PanToolBarButton1 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton(Resources2.StringTable.GetString(29216), devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomFitToolBarButton1 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton(Resources2.StringTable.GetString(29242), devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim ToolBar1 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(CType(4, devDept.Eyeshot.ToolBar.positionType), True, New devDept.Eyeshot.ToolBarButton() {MagnifyingGlassToolBarButton1, ZoomWindowToolBarButton1, ZoomToolBarButton1, PanToolBarButton1, ZoomFitToolBarButton1})
        Dim Grid1 As devDept.Eyeshot.Grid = New devDept.Eyeshot.Grid(New devDept.Geometry.Point3D(-100.0R, -100.0R, 0.0R), New devDept.Geometry.Point3D(100.0R, 100.0R, 0.0R), 1.0R, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), New devDept.Geometry.Vector3D(0.0R, 0.0R, 1.0R)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer)), False, False, False, False, 10, 100, 10, System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer)), System.Drawing.Color.Transparent, False)
        Dim RotateSettings1 As devDept.Eyeshot.RotateSettings = New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.None), 10.0R, False, 1.0R, devDept.Eyeshot.rotationType.Trackball, CType(1, devDept.Eyeshot.rotationCenterType), New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), False)
        Dim ZoomSettings1 As devDept.Eyeshot.ZoomSettings = New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 25, True, CType(1, devDept.Eyeshot.zoomStyleType), False, 1.0R, System.Drawing.Color.Empty, CType(1, devDept.Eyeshot.Camera.perspectiveFitType), True, 10, True)
        Dim PanSettings1 As devDept.Eyeshot.PanSettings = New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Ctrl), 25, True)
        Dim NavigationSettings1 As devDept.Eyeshot.NavigationSettings = New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Examine, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000.0R, -1000.0R, -1000.0R), New devDept.Geometry.Point3D(1000.0R, 1000.0R, 1000.0R), 8.0R, 50.0R, 50.0R)
        Dim SavedViewsManager1 As devDept.Eyeshot.Viewport.SavedViewsManager = New devDept.Eyeshot.Viewport.SavedViewsManager(8)
        Dim Viewport1 As devDept.Eyeshot.Viewport = New devDept.Eyeshot.Viewport(New System.Drawing.Point(0, 0), New System.Drawing.Size(423, 428), BackgroundSettings1, Camera1, New devDept.Eyeshot.ToolBar() {ToolBar1}, devDept.Eyeshot.displayType.Wireframe, True, False, False, False, New devDept.Eyeshot.Grid() {Grid1}, False, RotateSettings1, ZoomSettings1, PanSettings1, NavigationSettings1, SavedViewsManager1, CType(4, devDept.Eyeshot.viewType))
        Dim CoordinateSystemIcon1 As devDept.Eyeshot.CoordinateSystemIcon = New devDept.Eyeshot.CoordinateSystemIcon(System.Drawing.Color.Black, System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.OrangeRed, Resources2.StringTable.GetString(29262), Resources2.StringTable.GetString(2026), Resources2.StringTable.GetString(2032), Resources2.StringTable.GetString(2038), True, CType(1, devDept.Eyeshot.coordinateSystemPositionType), 37, False)
        Dim OriginSymbol1 As devDept.Eyeshot.OriginSymbol = New devDept.Eyeshot.OriginSymbol(10, CType(0, devDept.Eyeshot.originSymbolStyleType), System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, Resources2.StringTable.GetString(29262), Resources2.StringTable.GetString(2026), Resources2.StringTable.GetString(2032), Resources2.StringTable.GetString(2038), True, Nothing, False)
        Dim ViewCubeIcon1 As devDept.Eyeshot.ViewCubeIcon = New devDept.Eyeshot.ViewCubeIcon(CType(1, devDept.Eyeshot.coordinateSystemPositionType), False, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(147, Byte), Integer)), True, Resources2.StringTable.GetString(29278), Resources2.StringTable.GetString(29292), Resources2.StringTable.GetString(29304), Resources2.StringTable.GetString(29316), Resources2.StringTable.GetString(29330), Resources2.StringTable.GetString(29340), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), "S"c, "N"c, "W"c, "E"c, True, System.Drawing.Color.White, System.Drawing.Color.Black, 120, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShellProp))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ViewportLayout1 = New devDept.Eyeshot.ViewportLayout()
        Me.VP = New devDept.Eyeshot.ViewportLayout()
        Me.lblElev = New System.Windows.Forms.Label()
        Me.btnElev = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.rdCorroded = New System.Windows.Forms.RadioButton()
        Me.rdUncorroded = New System.Windows.Forms.RadioButton()
        Me.btnPrintForm = New System.Windows.Forms.Button()
        Me.pdocForm = New System.Drawing.Printing.PrintDocument()
        Me.pDialogForm = New System.Windows.Forms.PrintDialog()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Parameter = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ratio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.ViewportLayout1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(748, 492)
        Me.btnClose.Name = Resources2.StringTable.GetString(12742)
        Me.btnClose.Size = New System.Drawing.Size(97, 28)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = Resources2.StringTable.GetString(12762)
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'ViewportLayout1
        '
        Me.ViewportLayout1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ViewportLayout1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ViewportLayout1.LayoutMode = devDept.Eyeshot.viewportLayoutType.SingleViewport
        Me.ViewportLayout1.Location = New System.Drawing.Point(0, 0)
        Me.ViewportLayout1.Name = Resources2.StringTable.GetString(31818)
        Me.ViewportLayout1.Size = New System.Drawing.Size(200, 200)
        Me.ViewportLayout1.TabIndex = 0
        '
        'VP
        '
        Me.VP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.VP.Cursor = System.Windows.Forms.Cursors.Default
        Me.VP.Font = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VP.Location = New System.Drawing.Point(12, 60)
        Me.VP.Name = Resources2.StringTable.GetString(35562)
        Me.VP.OrientationMode = CType(0, devDept.Graphics.orientationType)
        Me.VP.ProgressBar = ProgressBar1
        Me.VP.Size = New System.Drawing.Size(423, 428)
        Me.VP.TabIndex = 2
        Me.VP.Text = Resources2.StringTable.GetString(35570)
        Me.VP.Units = devDept.Geometry.linearUnitsType.Millimeters
        CoordinateSystemIcon1.LabelFont = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport1.CoordinateSystemIcon = CoordinateSystemIcon1
        Viewport1.Legends = New devDept.Eyeshot.Legend(-1) {}
        OriginSymbol1.LabelFont = New System.Drawing.Font(Resources2.StringTable.GetString(27362), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport1.OriginSymbol = OriginSymbol1
        ViewCubeIcon1.Font = Nothing
        ViewCubeIcon1.InitialRotation = New devDept.Geometry.Quaternion(0.0R, 0.0R, 0.0R, 1.0R)
        Viewport1.ViewCubeIcon = ViewCubeIcon1
        Me.VP.Viewports.Add(Viewport1)
        '
        'lblElev
        '
        Me.lblElev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblElev.AutoSize = True
        Me.lblElev.Location = New System.Drawing.Point(586, 85)
        Me.lblElev.Name = Resources2.StringTable.GetString(35604)
        Me.lblElev.Size = New System.Drawing.Size(51, 13)
        Me.lblElev.TabIndex = 3
        Me.lblElev.Text = Resources2.StringTable.GetString(35622)
        '
        'btnElev
        '
        Me.btnElev.Location = New System.Drawing.Point(465, 80)
        Me.btnElev.Name = Resources2.StringTable.GetString(35644)
        Me.btnElev.Size = New System.Drawing.Size(95, 23)
        Me.btnElev.TabIndex = 4
        Me.btnElev.Text = Resources2.StringTable.GetString(35662)
        Me.btnElev.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = Resources2.StringTable.GetString(12354)
        Me.Label1.Size = New System.Drawing.Size(840, 45)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = resources.GetString(Resources2.StringTable.GetString(35696))
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgv.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Parameter, Me.Value, Me.Ratio})
        Me.dgv.Location = New System.Drawing.Point(466, 108)
        Me.dgv.Name = Resources2.StringTable.GetString(35722)
        Me.dgv.ReadOnly = True
        Me.dgv.Size = New System.Drawing.Size(387, 377)
        Me.dgv.TabIndex = 6
        '
        'rdCorroded
        '
        Me.rdCorroded.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdCorroded.AutoSize = True
        Me.rdCorroded.Checked = True
        Me.rdCorroded.Location = New System.Drawing.Point(670, 83)
        Me.rdCorroded.Name = Resources2.StringTable.GetString(35732)
        Me.rdCorroded.Size = New System.Drawing.Size(68, 17)
        Me.rdCorroded.TabIndex = 7
        Me.rdCorroded.TabStop = True
        Me.rdCorroded.Text = Resources2.StringTable.GetString(35756)
        Me.rdCorroded.UseVisualStyleBackColor = True
        '
        'rdUncorroded
        '
        Me.rdUncorroded.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdUncorroded.AutoSize = True
        Me.rdUncorroded.Location = New System.Drawing.Point(747, 83)
        Me.rdUncorroded.Name = Resources2.StringTable.GetString(35776)
        Me.rdUncorroded.Size = New System.Drawing.Size(81, 17)
        Me.rdUncorroded.TabIndex = 8
        Me.rdUncorroded.Text = Resources2.StringTable.GetString(35804)
        Me.rdUncorroded.UseVisualStyleBackColor = True
        '
        'btnPrintForm
        '
        Me.btnPrintForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintForm.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintForm.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintForm.Location = New System.Drawing.Point(627, 490)
        Me.btnPrintForm.Name = Resources2.StringTable.GetString(35828)
        Me.btnPrintForm.Size = New System.Drawing.Size(99, 30)
        Me.btnPrintForm.TabIndex = 50
        Me.btnPrintForm.Text = Resources2.StringTable.GetString(35856)
        Me.btnPrintForm.UseVisualStyleBackColor = False
        '
        'pdocForm
        '
        '
        'pDialogForm
        '
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = Resources2.StringTable.GetString(35880)
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject(Resources2.StringTable.GetString(35900)), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(12, 60)
        Me.PictureBox1.Name = Resources2.StringTable.GetString(35956)
        Me.PictureBox1.Size = New System.Drawing.Size(423, 428)
        Me.PictureBox1.TabIndex = 55
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'Parameter
        '
        Me.Parameter.FillWeight = 152.2843!
        Me.Parameter.HeaderText = Resources2.StringTable.GetString(35982)
        Me.Parameter.Name = Resources2.StringTable.GetString(35982)
        Me.Parameter.ReadOnly = True
        '
        'Value
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Value.DefaultCellStyle = DataGridViewCellStyle3
        Me.Value.FillWeight = 73.85786!
        Me.Value.HeaderText = Resources2.StringTable.GetString(36004)
        Me.Value.Name = Resources2.StringTable.GetString(36004)
        Me.Value.ReadOnly = True
        '
        'Ratio
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Ratio.DefaultCellStyle = DataGridViewCellStyle4
        Me.Ratio.FillWeight = 73.85786!
        Me.Ratio.HeaderText = Resources2.StringTable.GetString(36018)
        Me.Ratio.Name = Resources2.StringTable.GetString(36046)
        Me.Ratio.ReadOnly = True
        '
        'frmShellProp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(865, 529)
        Me.Controls.Add(Me.btnPrintForm)
        Me.Controls.Add(Me.rdUncorroded)
        Me.Controls.Add(Me.rdCorroded)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnElev)
        Me.Controls.Add(Me.lblElev)
        Me.Controls.Add(Me.VP)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = Resources2.StringTable.GetString(36060)
        Me.Text = Resources2.StringTable.GetString(36088)
        CType(Me.ViewportLayout1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblElev As System.Windows.Forms.Label
    Friend WithEvents btnElev As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents rdCorroded As System.Windows.Forms.RadioButton
    Friend WithEvents rdUncorroded As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrintForm As Button
    Friend WithEvents pdocForm As Printing.PrintDocument
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents pDialogForm As PrintDialog
    Friend WithEvents PrintForm1 As PowerPacks.Printing.PrintForm
    Private WithEvents ViewportLayout1 As devDept.Eyeshot.ViewportLayout
    Private WithEvents VP As devDept.Eyeshot.ViewportLayout
    Friend WithEvents Parameter As DataGridViewTextBoxColumn
    Friend WithEvents Value As DataGridViewTextBoxColumn
    Friend WithEvents Ratio As DataGridViewTextBoxColumn
End Class
End Namespace
