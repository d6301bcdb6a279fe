<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerticalStiffSelection
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		vpStiff.Unlock("YOUR-EYESHOT-LICENSE-KEY")
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Private WithEvents vpStiff As devDept.Eyeshot.ViewportLayout
    Friend WithEvents btnAutoSpacing As System.Windows.Forms.Button
    Friend WithEvents txtShellWidthOverrideValue As System.Windows.Forms.TextBox
    Friend WithEvents chkShellWidthOverride As System.Windows.Forms.CheckBox
    Friend WithEvents btnResetGraphics As System.Windows.Forms.Button
    Friend WithEvents btnPrintForm As System.Windows.Forms.Button
    Friend WithEvents lblElAdj As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dgCustom As System.Windows.Forms.DataGridView
    Friend WithEvents dgvOrientation As System.Windows.Forms.DataGridView
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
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
    Public WithEvents cbMaterialSpecification As System.Windows.Forms.ComboBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents btnMaterialDatabase As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerticalStiffSelection))
        Me.vpStiff = New devDept.Eyeshot.ViewportLayout()
        Me.btnAutoSpacing = New System.Windows.Forms.Button()
        Me.txtShellWidthOverrideValue = New System.Windows.Forms.TextBox()
        Me.chkShellWidthOverride = New System.Windows.Forms.CheckBox()
        Me.btnResetGraphics = New System.Windows.Forms.Button()
        Me.btnPrintForm = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgCustom = New System.Windows.Forms.DataGridView()
        Me.dgvOrientation = New System.Windows.Forms.DataGridView()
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
        Me.pdocForm = New System.Drawing.Printing.PrintDocument()
        Me.pDialogForm = New System.Windows.Forms.PrintDialog()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.cbMaterialSpecification = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnMaterialDatabase = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.vpStiff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgCustom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvOrientation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'vpStiff
        '
        Me.vpStiff.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.vpStiff.Cursor = System.Windows.Forms.Cursors.Default
        Me.vpStiff.LayoutMode = devDept.Eyeshot.viewportLayoutType.SingleViewport
        Me.vpStiff.Location = New System.Drawing.Point(12, 104)
        Me.vpStiff.Name = "vpStiff"
        Me.vpStiff.Size = New System.Drawing.Size(419, 268)
        Me.vpStiff.TabIndex = 54
        Me.vpStiff.Text = "ViewportLayout1"
        '
        'btnAutoSpacing
        '
        Me.btnAutoSpacing.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAutoSpacing.Location = New System.Drawing.Point(614, 253)
        Me.btnAutoSpacing.Name = "btnAutoSpacing"
        Me.btnAutoSpacing.Size = New System.Drawing.Size(84, 24)
        Me.btnAutoSpacing.TabIndex = 53
        Me.btnAutoSpacing.Text = "Auto Spacing"
        Me.btnAutoSpacing.UseVisualStyleBackColor = True
        '
        'txtShellWidthOverrideValue
        '
        Me.txtShellWidthOverrideValue.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtShellWidthOverrideValue.Location = New System.Drawing.Point(697, 74)
        Me.txtShellWidthOverrideValue.Name = "txtShellWidthOverrideValue"
        Me.txtShellWidthOverrideValue.Size = New System.Drawing.Size(90, 20)
        Me.txtShellWidthOverrideValue.TabIndex = 52
        Me.txtShellWidthOverrideValue.Visible = False
        '
        'chkShellWidthOverride
        '
        Me.chkShellWidthOverride.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkShellWidthOverride.AutoSize = True
        Me.chkShellWidthOverride.Location = New System.Drawing.Point(447, 73)
        Me.chkShellWidthOverride.Name = "chkShellWidthOverride"
        Me.chkShellWidthOverride.Size = New System.Drawing.Size(153, 17)
        Me.chkShellWidthOverride.TabIndex = 51
        Me.chkShellWidthOverride.Text = "Manually Enter Shell Width"
        Me.chkShellWidthOverride.UseVisualStyleBackColor = True
        Me.chkShellWidthOverride.Visible = False
        '
        'btnResetGraphics
        '
        Me.btnResetGraphics.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnResetGraphics.BackColor = System.Drawing.SystemColors.Control
        Me.btnResetGraphics.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetGraphics.Location = New System.Drawing.Point(341, 471)
        Me.btnResetGraphics.Name = "btnResetGraphics"
        Me.btnResetGraphics.Size = New System.Drawing.Size(112, 34)
        Me.btnResetGraphics.TabIndex = 50
        Me.btnResetGraphics.Text = "Reset Graphics"
        Me.btnResetGraphics.UseVisualStyleBackColor = False
        '
        'btnPrintForm
        '
        Me.btnPrintForm.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrintForm.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintForm.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintForm.Location = New System.Drawing.Point(484, 471)
        Me.btnPrintForm.Name = "btnPrintForm"
        Me.btnPrintForm.Size = New System.Drawing.Size(100, 34)
        Me.btnPrintForm.TabIndex = 49
        Me.btnPrintForm.Text = "Print Form"
        Me.btnPrintForm.UseVisualStyleBackColor = False
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblElAdj.AutoSize = True
        Me.lblElAdj.Location = New System.Drawing.Point(444, 285)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(39, 13)
        Me.lblElAdj.TabIndex = 48
        Me.lblElAdj.Text = "Label8"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(443, 441)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(302, 13)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Dx = X Width,  Dy = Y Width, Xc = X Centroid, Yc = Y Centroid"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Location = New System.Drawing.Point(12, 397)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(394, 17)
        Me.Label6.TabIndex = 46
        Me.Label6.Text = "Origin symbol represents intersection of reference elevation and OD of stack shel" & _
            "l."
        '
        'dgCustom
        '
        Me.dgCustom.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.dgCustom.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgCustom.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCustom.Location = New System.Drawing.Point(447, 303)
        Me.dgCustom.Name = "dgCustom"
        Me.dgCustom.Size = New System.Drawing.Size(342, 133)
        Me.dgCustom.TabIndex = 45
        '
        'dgvOrientation
        '
        Me.dgvOrientation.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.dgvOrientation.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvOrientation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOrientation.Location = New System.Drawing.Point(447, 102)
        Me.dgvOrientation.Name = "dgvOrientation"
        Me.dgvOrientation.Size = New System.Drawing.Size(151, 175)
        Me.dgvOrientation.TabIndex = 44
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(732, 471)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnCancel.TabIndex = 39
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(617, 471)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 34)
        Me.btnOK.TabIndex = 38
        Me.btnOK.Text = "Ok"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(443, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Configuration"
        '
        'cbConfig
        '
        Me.cbConfig.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbConfig.FormattingEnabled = True
        Me.cbConfig.Location = New System.Drawing.Point(518, 14)
        Me.cbConfig.Name = "cbConfig"
        Me.cbConfig.Size = New System.Drawing.Size(269, 21)
        Me.cbConfig.TabIndex = 34
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Member Size"
        '
        'cbSize
        '
        Me.cbSize.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbSize.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbSize.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbSize.FormattingEnabled = True
        Me.cbSize.Location = New System.Drawing.Point(181, 73)
        Me.cbSize.Name = "cbSize"
        Me.cbSize.Size = New System.Drawing.Size(186, 21)
        Me.cbSize.TabIndex = 32
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Country Profiles"
        '
        'cbCountry
        '
        Me.cbCountry.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbCountry.FormattingEnabled = True
        Me.cbCountry.Location = New System.Drawing.Point(181, 13)
        Me.cbCountry.Name = "cbCountry"
        Me.cbCountry.Size = New System.Drawing.Size(186, 21)
        Me.cbCountry.TabIndex = 30
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Structural Shape"
        '
        'cbShape
        '
        Me.cbShape.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbShape.FormattingEnabled = True
        Me.cbShape.Location = New System.Drawing.Point(181, 43)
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
        'cbMaterialSpecification
        '
        Me.cbMaterialSpecification.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbMaterialSpecification.BackColor = System.Drawing.Color.White
        Me.cbMaterialSpecification.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbMaterialSpecification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMaterialSpecification.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMaterialSpecification.ForeColor = System.Drawing.Color.Black
        Me.cbMaterialSpecification.Location = New System.Drawing.Point(518, 41)
        Me.cbMaterialSpecification.Name = "cbMaterialSpecification"
        Me.cbMaterialSpecification.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbMaterialSpecification.Size = New System.Drawing.Size(149, 22)
        Me.cbMaterialSpecification.TabIndex = 56
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(443, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(48, 18)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "Material:"
        '
        'btnMaterialDatabase
        '
        Me.btnMaterialDatabase.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnMaterialDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.btnMaterialDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMaterialDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnMaterialDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMaterialDatabase.Location = New System.Drawing.Point(697, 40)
        Me.btnMaterialDatabase.Name = "btnMaterialDatabase"
        Me.btnMaterialDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMaterialDatabase.Size = New System.Drawing.Size(92, 26)
        Me.btnMaterialDatabase.TabIndex = 58
        Me.btnMaterialDatabase.Text = "Material Database"
        Me.btnMaterialDatabase.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(13, 104)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(417, 267)
        Me.PictureBox1.TabIndex = 55
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'frmVerticalStiffSelection
        '
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(822, 509)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnMaterialDatabase)
        Me.Controls.Add(Me.cbMaterialSpecification)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnAutoSpacing)
        Me.Controls.Add(Me.txtShellWidthOverrideValue)
        Me.Controls.Add(Me.chkShellWidthOverride)
        Me.Controls.Add(Me.btnResetGraphics)
        Me.Controls.Add(Me.btnPrintForm)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.dgCustom)
        Me.Controls.Add(Me.dgvOrientation)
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
        Me.Controls.Add(Me.vpStiff)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVerticalStiffSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vertical Stiffener Definition"
        CType(Me.vpStiff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgCustom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvOrientation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
