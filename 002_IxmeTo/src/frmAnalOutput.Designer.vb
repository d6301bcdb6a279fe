<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnalOutput
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

	Public Sub New()

		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
	End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents rtb_Form As System.Windows.Forms.RichTextBox
    Friend WithEvents btnDesignTips As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnRetrieveToc As System.Windows.Forms.Button
    Friend WithEvents btnSaveToc As System.Windows.Forms.Button
    Friend WithEvents btnPrintMenu As System.Windows.Forms.Button
    Friend WithEvents btnFindFail As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdFindNext As System.Windows.Forms.Button
    Public WithEvents txtUserInput As System.Windows.Forms.TextBox
    Friend WithEvents chkPageBreak As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSummary As System.Windows.Forms.Button
    Friend WithEvents UncheckAll As System.Windows.Forms.Button
    Friend WithEvents CheckAll As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Close_Renamed As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Public WithEvents CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public WithEvents CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Public WithEvents CommonDialog1Font As System.Windows.Forms.FontDialog
    Public WithEvents CommonDialog1Color As System.Windows.Forms.ColorDialog
    Public WithEvents CommonDialog1Print As System.Windows.Forms.PrintDialog
    Friend WithEvents pdPrintPreview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents pdPrint As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GenerateOutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UncheckAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckSummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveTOCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetrieveTOCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisableSTSRingsMinThkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnableSTSRingMinThkChkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindLoadsPerSTSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindLoadsPerASCEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Process1 As System.Diagnostics.Process
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents lnkUpgradePro As System.Windows.Forms.LinkLabel
    Friend WithEvents btnMWFRSGraphic As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CheckAllToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnalOutput))
        Me.rtb_Form = New System.Windows.Forms.RichTextBox()
        Me.btnDesignTips = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnMWFRSGraphic = New System.Windows.Forms.Button()
        Me.btnRetrieveToc = New System.Windows.Forms.Button()
        Me.btnSaveToc = New System.Windows.Forms.Button()
        Me.btnPrintMenu = New System.Windows.Forms.Button()
        Me.btnFindFail = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.cmdFindNext = New System.Windows.Forms.Button()
        Me.txtUserInput = New System.Windows.Forms.TextBox()
        Me.chkPageBreak = New System.Windows.Forms.CheckBox()
        Me.CheckSummary = New System.Windows.Forms.Button()
        Me.UncheckAll = New System.Windows.Forms.Button()
        Me.CheckAll = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Close_Renamed = New System.Windows.Forms.Button()
        Me.lnkUpgradePro = New System.Windows.Forms.LinkLabel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me.CommonDialog1Font = New System.Windows.Forms.FontDialog()
        Me.CommonDialog1Color = New System.Windows.Forms.ColorDialog()
        Me.CommonDialog1Print = New System.Windows.Forms.PrintDialog()
        Me.pdPrintPreview = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.pdPrint = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GenerateOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UncheckAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveTOCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetrieveTOCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisableSTSRingsMinThkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnableSTSRingMinThkChkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindLoadsPerSTSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindLoadsPerASCEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Process1 = New System.Diagnostics.Process()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CheckAllToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'rtb_Form
        '
        Me.rtb_Form.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtb_Form.Location = New System.Drawing.Point(269, 3)
        Me.rtb_Form.Name = "rtb_Form"
        Me.rtb_Form.Size = New System.Drawing.Size(669, 367)
        Me.rtb_Form.TabIndex = 42
        Me.rtb_Form.Text = ""
        Me.rtb_Form.Visible = False
        '
        'btnDesignTips
        '
        Me.btnDesignTips.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDesignTips.BackColor = System.Drawing.SystemColors.Control
        Me.btnDesignTips.ForeColor = System.Drawing.Color.Black
        Me.btnDesignTips.Location = New System.Drawing.Point(5, 376)
        Me.btnDesignTips.Name = "btnDesignTips"
        Me.btnDesignTips.Size = New System.Drawing.Size(260, 26)
        Me.btnDesignTips.TabIndex = 41
        Me.btnDesignTips.Text = "Design Tips (to resolve Failures)"
        Me.btnDesignTips.UseVisualStyleBackColor = False
        Me.btnDesignTips.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnMWFRSGraphic)
        Me.Panel1.Controls.Add(Me.btnRetrieveToc)
        Me.Panel1.Controls.Add(Me.btnSaveToc)
        Me.Panel1.Controls.Add(Me.btnPrintMenu)
        Me.Panel1.Controls.Add(Me.btnFindFail)
        Me.Panel1.Controls.Add(Me.Frame1)
        Me.Panel1.Controls.Add(Me.chkPageBreak)
        Me.Panel1.Controls.Add(Me.CheckSummary)
        Me.Panel1.Controls.Add(Me.UncheckAll)
        Me.Panel1.Controls.Add(Me.CheckAll)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Close_Renamed)
        Me.Panel1.Controls.Add(Me.lnkUpgradePro)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(2, 409)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(940, 80)
        Me.Panel1.TabIndex = 40
        '
        'btnMWFRSGraphic
        '
        Me.btnMWFRSGraphic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMWFRSGraphic.BackColor = System.Drawing.SystemColors.Control
        Me.btnMWFRSGraphic.Location = New System.Drawing.Point(768, 49)
        Me.btnMWFRSGraphic.Name = "btnMWFRSGraphic"
        Me.btnMWFRSGraphic.Size = New System.Drawing.Size(165, 24)
        Me.btnMWFRSGraphic.TabIndex = 45
        Me.btnMWFRSGraphic.Text = "MWFRS Pressures && Reactions"
        Me.btnMWFRSGraphic.UseVisualStyleBackColor = False
        '
        'btnRetrieveToc
        '
        Me.btnRetrieveToc.BackColor = System.Drawing.SystemColors.Control
        Me.btnRetrieveToc.Location = New System.Drawing.Point(101, 50)
        Me.btnRetrieveToc.Name = "btnRetrieveToc"
        Me.btnRetrieveToc.Size = New System.Drawing.Size(92, 22)
        Me.btnRetrieveToc.TabIndex = 35
        Me.btnRetrieveToc.Text = "Retrieve TOC"
        Me.btnRetrieveToc.UseVisualStyleBackColor = False
        '
        'btnSaveToc
        '
        Me.btnSaveToc.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveToc.Location = New System.Drawing.Point(5, 50)
        Me.btnSaveToc.Name = "btnSaveToc"
        Me.btnSaveToc.Size = New System.Drawing.Size(92, 22)
        Me.btnSaveToc.TabIndex = 34
        Me.btnSaveToc.Text = "Save TOC"
        Me.btnSaveToc.UseVisualStyleBackColor = False
        '
        'btnPrintMenu
        '
        Me.btnPrintMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintMenu.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintMenu.Location = New System.Drawing.Point(798, 16)
        Me.btnPrintMenu.Name = "btnPrintMenu"
        Me.btnPrintMenu.Size = New System.Drawing.Size(135, 24)
        Me.btnPrintMenu.TabIndex = 33
        Me.btnPrintMenu.Text = "Generate Output Report"
        Me.btnPrintMenu.UseVisualStyleBackColor = False
        '
        'btnFindFail
        '
        Me.btnFindFail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindFail.BackColor = System.Drawing.SystemColors.Control
        Me.btnFindFail.ForeColor = System.Drawing.Color.Black
        Me.btnFindFail.Location = New System.Drawing.Point(824, 48)
        Me.btnFindFail.Name = "btnFindFail"
        Me.btnFindFail.Size = New System.Drawing.Size(93, 24)
        Me.btnFindFail.TabIndex = 32
        Me.btnFindFail.Text = "Find FAIL"
        Me.btnFindFail.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame1.Controls.Add(Me.cmdFindNext)
        Me.Frame1.Controls.Add(Me.txtUserInput)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(297, 3)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(498, 45)
        Me.Frame1.TabIndex = 31
        Me.Frame1.TabStop = False
        Me.Frame1.Tag = "xya"
        Me.Frame1.Text = "Search Output for Specific Text"
        '
        'cmdFindNext
        '
        Me.cmdFindNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFindNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFindNext.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFindNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFindNext.Location = New System.Drawing.Point(6, 15)
        Me.cmdFindNext.Name = "cmdFindNext"
        Me.cmdFindNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFindNext.Size = New System.Drawing.Size(89, 24)
        Me.cmdFindNext.TabIndex = 17
        Me.cmdFindNext.Tag = "y"
        Me.cmdFindNext.Text = "Find &Next"
        Me.cmdFindNext.UseVisualStyleBackColor = False
        '
        'txtUserInput
        '
        Me.txtUserInput.AcceptsReturn = True
        Me.txtUserInput.BackColor = System.Drawing.SystemColors.Window
        Me.txtUserInput.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUserInput.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserInput.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserInput.Location = New System.Drawing.Point(101, 17)
        Me.txtUserInput.MaxLength = 0
        Me.txtUserInput.Name = "txtUserInput"
        Me.txtUserInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUserInput.Size = New System.Drawing.Size(380, 20)
        Me.txtUserInput.TabIndex = 5
        Me.txtUserInput.Tag = "y"
        '
        'chkPageBreak
        '
        Me.chkPageBreak.AutoSize = True
        Me.chkPageBreak.Location = New System.Drawing.Point(297, 53)
        Me.chkPageBreak.Name = "chkPageBreak"
        Me.chkPageBreak.Size = New System.Drawing.Size(269, 17)
        Me.chkPageBreak.TabIndex = 30
        Me.chkPageBreak.Text = "Automatically include page breaks in Printed Output"
        Me.chkPageBreak.UseVisualStyleBackColor = True
        '
        'CheckSummary
        '
        Me.CheckSummary.BackColor = System.Drawing.SystemColors.Control
        Me.CheckSummary.Location = New System.Drawing.Point(197, 22)
        Me.CheckSummary.Name = "CheckSummary"
        Me.CheckSummary.Size = New System.Drawing.Size(92, 22)
        Me.CheckSummary.TabIndex = 29
        Me.CheckSummary.Text = "Check Summary"
        Me.CheckSummary.UseVisualStyleBackColor = False
        '
        'UncheckAll
        '
        Me.UncheckAll.BackColor = System.Drawing.SystemColors.Control
        Me.UncheckAll.Location = New System.Drawing.Point(101, 23)
        Me.UncheckAll.Name = "UncheckAll"
        Me.UncheckAll.Size = New System.Drawing.Size(92, 22)
        Me.UncheckAll.TabIndex = 28
        Me.UncheckAll.Text = "Uncheck ALL"
        Me.UncheckAll.UseVisualStyleBackColor = False
        '
        'CheckAll
        '
        Me.CheckAll.BackColor = System.Drawing.SystemColors.Control
        Me.CheckAll.Location = New System.Drawing.Point(5, 23)
        Me.CheckAll.Name = "CheckAll"
        Me.CheckAll.Size = New System.Drawing.Size(92, 22)
        Me.CheckAll.TabIndex = 27
        Me.CheckAll.Text = "Check ALL"
        Me.CheckAll.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.DarkRed
        Me.Label1.Location = New System.Drawing.Point(49, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Only checked Items are to be printed."
        '
        'Close_Renamed
        '
        Me.Close_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.Close_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.Close_Renamed.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_Renamed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Close_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Close_Renamed.Location = New System.Drawing.Point(197, 50)
        Me.Close_Renamed.Name = "Close_Renamed"
        Me.Close_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Close_Renamed.Size = New System.Drawing.Size(92, 22)
        Me.Close_Renamed.TabIndex = 25
        Me.Close_Renamed.Tag = "xya"
        Me.Close_Renamed.Text = "Close"
        Me.Close_Renamed.UseVisualStyleBackColor = True
        '
        'lnkUpgradePro
        '
        Me.lnkUpgradePro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkUpgradePro.Location = New System.Drawing.Point(566, 54)
        Me.lnkUpgradePro.Name = "lnkUpgradePro"
        Me.lnkUpgradePro.Size = New System.Drawing.Size(202, 20)
        Me.lnkUpgradePro.TabIndex = 44
        Me.lnkUpgradePro.TabStop = True
        Me.lnkUpgradePro.Text = "LinkLabel1"
        '
        'ListView1
        '
        Me.ListView1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ListView1.GridLines = True
        Me.ListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1})
        Me.ListView1.Location = New System.Drawing.Point(5, 5)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(175, 20)
        Me.ListView1.TabIndex = 39
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.Visible = False
        '
        'pdPrintPreview
        '
        Me.pdPrintPreview.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pdPrintPreview.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pdPrintPreview.ClientSize = New System.Drawing.Size(400, 300)
        Me.pdPrintPreview.Document = Me.PrintDocument1
        Me.pdPrintPreview.Enabled = True
        Me.pdPrintPreview.Icon = CType(resources.GetObject("pdPrintPreview.Icon"), System.Drawing.Icon)
        Me.pdPrintPreview.Name = "pdPrintPreview"
        Me.pdPrintPreview.Visible = False
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "BribeLor_Output"
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GenerateOutputToolStripMenuItem, Me.CheckAllToolStripMenuItem, Me.UncheckAllToolStripMenuItem, Me.CheckSummaryToolStripMenuItem, Me.SaveTOCToolStripMenuItem, Me.RetrieveTOCToolStripMenuItem, Me.DisableSTSRingsMinThkToolStripMenuItem, Me.EnableSTSRingMinThkChkToolStripMenuItem, Me.WindLoadsPerSTSToolStripMenuItem, Me.WindLoadsPerASCEToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(246, 224)
        '
        'GenerateOutputToolStripMenuItem
        '
        Me.GenerateOutputToolStripMenuItem.Name = "GenerateOutputToolStripMenuItem"
        Me.GenerateOutputToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.GenerateOutputToolStripMenuItem.Text = "Generate Output"
        '
        'CheckAllToolStripMenuItem
        '
        Me.CheckAllToolStripMenuItem.Name = "CheckAllToolStripMenuItem"
        Me.CheckAllToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.CheckAllToolStripMenuItem.Text = "Check All"
        '
        'UncheckAllToolStripMenuItem
        '
        Me.UncheckAllToolStripMenuItem.Name = "UncheckAllToolStripMenuItem"
        Me.UncheckAllToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.UncheckAllToolStripMenuItem.Text = "Uncheck All"
        '
        'CheckSummaryToolStripMenuItem
        '
        Me.CheckSummaryToolStripMenuItem.Name = "CheckSummaryToolStripMenuItem"
        Me.CheckSummaryToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.CheckSummaryToolStripMenuItem.Text = "Check Summary"
        '
        'SaveTOCToolStripMenuItem
        '
        Me.SaveTOCToolStripMenuItem.Name = "SaveTOCToolStripMenuItem"
        Me.SaveTOCToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.SaveTOCToolStripMenuItem.Text = "Save TOC"
        '
        'RetrieveTOCToolStripMenuItem
        '
        Me.RetrieveTOCToolStripMenuItem.Name = "RetrieveTOCToolStripMenuItem"
        Me.RetrieveTOCToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.RetrieveTOCToolStripMenuItem.Text = "Retrieve TOC"
        '
        'DisableSTSRingsMinThkToolStripMenuItem
        '
        Me.DisableSTSRingsMinThkToolStripMenuItem.Name = "DisableSTSRingsMinThkToolStripMenuItem"
        Me.DisableSTSRingsMinThkToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.DisableSTSRingsMinThkToolStripMenuItem.Text = "Disable STS Ring && Min Thk Chk"
        '
        'EnableSTSRingMinThkChkToolStripMenuItem
        '
        Me.EnableSTSRingMinThkChkToolStripMenuItem.Name = "EnableSTSRingMinThkChkToolStripMenuItem"
        Me.EnableSTSRingMinThkChkToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.EnableSTSRingMinThkChkToolStripMenuItem.Text = "Enable STS Ring && Min Thk Chk"
        '
        'WindLoadsPerSTSToolStripMenuItem
        '
        Me.WindLoadsPerSTSToolStripMenuItem.Name = "WindLoadsPerSTSToolStripMenuItem"
        Me.WindLoadsPerSTSToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.WindLoadsPerSTSToolStripMenuItem.Text = "Chg to Wind Loads per STS"
        '
        'WindLoadsPerASCEToolStripMenuItem
        '
        Me.WindLoadsPerASCEToolStripMenuItem.Name = "WindLoadsPerASCEToolStripMenuItem"
        Me.WindLoadsPerASCEToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.WindLoadsPerASCEToolStripMenuItem.Text = "Chg to Wind Loads per ASCE"
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.StartInfo.UserName = ""
        Me.Process1.SynchronizingObject = Me
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(269, 3)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(669, 400)
        Me.WebBrowser1.TabIndex = 43
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TreeView1)
        Me.Panel2.Location = New System.Drawing.Point(5, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(261, 400)
        Me.Panel2.TabIndex = 46
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 16)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Table Of Contents"
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.Location = New System.Drawing.Point(-1, 26)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(263, 374)
        Me.TreeView1.TabIndex = 45
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckAllToolStripMenuItem1})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(203, 26)
        '
        'CheckAllToolStripMenuItem1
        '
        Me.CheckAllToolStripMenuItem1.Name = "CheckAllToolStripMenuItem1"
        Me.CheckAllToolStripMenuItem1.Size = New System.Drawing.Size(202, 22)
        Me.CheckAllToolStripMenuItem1.Text = "Select Only Parent Node"
        '
        'frmAnalOutput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.Close_Renamed
        Me.ClientSize = New System.Drawing.Size(944, 491)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btnDesignTips)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.rtb_Form)
        Me.Controls.Add(Me.ListView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(950, 431)
        Me.Name = "frmAnalOutput"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Analysis Output"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
