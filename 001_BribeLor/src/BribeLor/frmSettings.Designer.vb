Namespace BribeLor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents comboMode As System.Windows.Forms.ComboBox
    Public WithEvents txtNFMan As System.Windows.Forms.TextBox
    Public WithEvents cmbMode As System.Windows.Forms.ComboBox
    Public WithEvents Steps As System.Windows.Forms.TextBox
    Public WithEvents InstTemp As System.Windows.Forms.TextBox
    Public WithEvents ES As System.Windows.Forms.TextBox
    Public WithEvents _Check1_3 As System.Windows.Forms.CheckBox
    Public WithEvents _Check1_2 As System.Windows.Forms.CheckBox
    Public WithEvents _Check1_1 As System.Windows.Forms.CheckBox
    Public WithEvents _Check1_0 As System.Windows.Forms.CheckBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents OK As System.Windows.Forms.Button
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents StepLbl1 As System.Windows.Forms.Label
    Public WithEvents StepLbl As System.Windows.Forms.Label
    Public WithEvents tmplbl As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Check1 As Global.Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents DirLbl As System.Windows.Forms.Label
    Public WithEvents DirLbl1 As System.Windows.Forms.Label
    Public WithEvents DirCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents groupAnalysis As System.Windows.Forms.GroupBox
    Friend WithEvents optPDelta As System.Windows.Forms.RadioButton
    Friend WithEvents optLinear As System.Windows.Forms.RadioButton
    Public WithEvents txtNFMan1 As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkStaadPro As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkStaadPro = New System.Windows.Forms.CheckBox()
        Me.comboMode = New System.Windows.Forms.ComboBox()
        Me.txtNFMan = New System.Windows.Forms.TextBox()
        Me.cmbMode = New System.Windows.Forms.ComboBox()
        Me.Steps = New System.Windows.Forms.TextBox()
        Me.InstTemp = New System.Windows.Forms.TextBox()
        Me.ES = New System.Windows.Forms.TextBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me._Check1_3 = New System.Windows.Forms.CheckBox()
        Me._Check1_2 = New System.Windows.Forms.CheckBox()
        Me._Check1_1 = New System.Windows.Forms.CheckBox()
        Me._Check1_0 = New System.Windows.Forms.CheckBox()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StepLbl1 = New System.Windows.Forms.Label()
        Me.StepLbl = New System.Windows.Forms.Label()
        Me.tmplbl = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Check1 = New Global.Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.DirLbl = New System.Windows.Forms.Label()
        Me.DirLbl1 = New System.Windows.Forms.Label()
        Me.DirCombo = New System.Windows.Forms.ComboBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.groupAnalysis = New System.Windows.Forms.GroupBox()
        Me.optPDelta = New System.Windows.Forms.RadioButton()
        Me.optLinear = New System.Windows.Forms.RadioButton()
        Me.txtNFMan1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Frame1.SuspendLayout()
        CType(Me.Check1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupAnalysis.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkStaadPro
        '
        Me.chkStaadPro.AutoSize = True
        Me.chkStaadPro.Location = New System.Drawing.Point(16, 322)
        Me.chkStaadPro.Name = "chkStaadPro"
        Me.chkStaadPro.Size = New System.Drawing.Size(212, 18)
        Me.chkStaadPro.TabIndex = 51
        Me.chkStaadPro.Text = Resources2.StringTable.GetString(83096)
        Me.ToolTip1.SetToolTip(Me.chkStaadPro, Resources2.StringTable.GetString(83166))
        Me.chkStaadPro.UseVisualStyleBackColor = True
        '
        'comboMode
        '
        Me.comboMode.BackColor = System.Drawing.SystemColors.Window
        Me.comboMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMode.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboMode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMode.Location = New System.Drawing.Point(589, 594)
        Me.comboMode.Name = "comboMode"
        Me.comboMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMode.Size = New System.Drawing.Size(49, 22)
        Me.comboMode.TabIndex = 30
        Me.comboMode.Text = Resources2.StringTable.GetString(83404)
        Me.comboMode.Visible = False
        '
        'txtNFMan
        '
        Me.txtNFMan.AcceptsReturn = True
        Me.txtNFMan.BackColor = System.Drawing.SystemColors.Window
        Me.txtNFMan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNFMan.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNFMan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNFMan.Location = New System.Drawing.Point(575, 568)
        Me.txtNFMan.MaxLength = 0
        Me.txtNFMan.Name = "txtNFMan"
        Me.txtNFMan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNFMan.Size = New System.Drawing.Size(49, 20)
        Me.txtNFMan.TabIndex = 27
        Me.txtNFMan.Text = Resources2.StringTable.GetString(23932)
        Me.txtNFMan.Visible = False
        '
        'cmbMode
        '
        Me.cmbMode.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMode.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMode.Location = New System.Drawing.Point(255, 259)
        Me.cmbMode.Name = "cmbMode"
        Me.cmbMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMode.Size = New System.Drawing.Size(51, 22)
        Me.cmbMode.TabIndex = 4
        Me.cmbMode.Text = Resources2.StringTable.GetString(83404)
        Me.cmbMode.Visible = False
        '
        'Steps
        '
        Me.Steps.AcceptsReturn = True
        Me.Steps.BackColor = System.Drawing.SystemColors.Window
        Me.Steps.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Steps.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Steps.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Steps.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Steps.Location = New System.Drawing.Point(228, 81)
        Me.Steps.MaxLength = 0
        Me.Steps.Name = "Steps"
        Me.Steps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Steps.Size = New System.Drawing.Size(49, 20)
        Me.Steps.TabIndex = 3
        '
        'InstTemp
        '
        Me.InstTemp.AcceptsReturn = True
        Me.InstTemp.BackColor = System.Drawing.SystemColors.Window
        Me.InstTemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InstTemp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.InstTemp.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstTemp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.InstTemp.Location = New System.Drawing.Point(228, 44)
        Me.InstTemp.MaxLength = 0
        Me.InstTemp.Name = "InstTemp"
        Me.InstTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InstTemp.Size = New System.Drawing.Size(49, 20)
        Me.InstTemp.TabIndex = 2
        '
        'ES
        '
        Me.ES.AcceptsReturn = True
        Me.ES.BackColor = System.Drawing.SystemColors.Window
        Me.ES.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ES.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ES.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ES.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ES.Location = New System.Drawing.Point(228, 9)
        Me.ES.MaxLength = 0
        Me.ES.Name = "ES"
        Me.ES.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ES.Size = New System.Drawing.Size(49, 20)
        Me.ES.TabIndex = 1
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Frame1.Controls.Add(Me._Check1_3)
        Me.Frame1.Controls.Add(Me._Check1_2)
        Me.Frame1.Controls.Add(Me._Check1_1)
        Me.Frame1.Controls.Add(Me._Check1_0)
        Me.Frame1.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(61, 547)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(225, 113)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Text = Resources2.StringTable.GetString(83516)
        Me.Frame1.Visible = False
        '
        '_Check1_3
        '
        Me._Check1_3.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me._Check1_3.Checked = True
        Me._Check1_3.CheckState = System.Windows.Forms.CheckState.Checked
        Me._Check1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check1_3.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Check1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.SetIndex(Me._Check1_3, CType(3, Short))
        Me._Check1_3.Location = New System.Drawing.Point(8, 88)
        Me._Check1_3.Name = "_Check1_3"
        Me._Check1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check1_3.Size = New System.Drawing.Size(145, 17)
        Me._Check1_3.TabIndex = 6
        Me._Check1_3.Text = Resources2.StringTable.GetString(83584)
        Me._Check1_3.UseVisualStyleBackColor = False
        '
        '_Check1_2
        '
        Me._Check1_2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me._Check1_2.Checked = True
        Me._Check1_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me._Check1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check1_2.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Check1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.SetIndex(Me._Check1_2, CType(2, Short))
        Me._Check1_2.Location = New System.Drawing.Point(8, 64)
        Me._Check1_2.Name = "_Check1_2"
        Me._Check1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check1_2.Size = New System.Drawing.Size(145, 17)
        Me._Check1_2.TabIndex = 5
        Me._Check1_2.Text = Resources2.StringTable.GetString(83648)
        Me._Check1_2.UseVisualStyleBackColor = False
        '
        '_Check1_1
        '
        Me._Check1_1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me._Check1_1.Checked = True
        Me._Check1_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me._Check1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check1_1.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Check1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.SetIndex(Me._Check1_1, CType(1, Short))
        Me._Check1_1.Location = New System.Drawing.Point(8, 40)
        Me._Check1_1.Name = "_Check1_1"
        Me._Check1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check1_1.Size = New System.Drawing.Size(145, 17)
        Me._Check1_1.TabIndex = 4
        Me._Check1_1.Text = Resources2.StringTable.GetString(83708)
        Me._Check1_1.UseVisualStyleBackColor = False
        '
        '_Check1_0
        '
        Me._Check1_0.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me._Check1_0.Checked = True
        Me._Check1_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me._Check1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check1_0.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Check1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.SetIndex(Me._Check1_0, CType(0, Short))
        Me._Check1_0.Location = New System.Drawing.Point(8, 16)
        Me._Check1_0.Name = "_Check1_0"
        Me._Check1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check1_0.Size = New System.Drawing.Size(129, 17)
        Me._Check1_0.TabIndex = 3
        Me._Check1_0.Text = Resources2.StringTable.GetString(83770)
        Me._Check1_0.UseVisualStyleBackColor = False
        '
        'Cancel
        '
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(228, 361)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel.Size = New System.Drawing.Size(81, 27)
        Me.Cancel.TabIndex = 9
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = False
        '
        'OK
        '
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.OK.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK.Location = New System.Drawing.Point(14, 361)
        Me.OK.Name = "OK"
        Me.OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OK.Size = New System.Drawing.Size(81, 29)
        Me.OK.TabIndex = 0
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(128, 0, 0)
        Me.Label5.Location = New System.Drawing.Point(377, 563)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(261, 17)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = Resources2.StringTable.GetString(83806)
        Me.Label5.Visible = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(361, 580)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(208, 17)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = Resources2.StringTable.GetString(83914)
        Me.Label9.Visible = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(346, 597)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(201, 17)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = Resources2.StringTable.GetString(83982)
        Me.Label11.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(41, 263)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(208, 38)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = Resources2.StringTable.GetString(84048)
        Me.Label2.Visible = False
        '
        'StepLbl1
        '
        Me.StepLbl1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.StepLbl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.StepLbl1.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StepLbl1.ForeColor = System.Drawing.Color.FromArgb(128, 0, 0)
        Me.StepLbl1.Location = New System.Drawing.Point(12, 98)
        Me.StepLbl1.Name = "StepLbl1"
        Me.StepLbl1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StepLbl1.Size = New System.Drawing.Size(190, 18)
        Me.StepLbl1.TabIndex = 16
        Me.StepLbl1.Text = Resources2.StringTable.GetString(84136)
        '
        'StepLbl
        '
        Me.StepLbl.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.StepLbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.StepLbl.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StepLbl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StepLbl.Location = New System.Drawing.Point(12, 81)
        Me.StepLbl.Name = "StepLbl"
        Me.StepLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StepLbl.Size = New System.Drawing.Size(177, 17)
        Me.StepLbl.TabIndex = 14
        Me.StepLbl.Text = Resources2.StringTable.GetString(84222)
        '
        'tmplbl
        '
        Me.tmplbl.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.tmplbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.tmplbl.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmplbl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tmplbl.Location = New System.Drawing.Point(283, 47)
        Me.tmplbl.Name = "tmplbl"
        Me.tmplbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tmplbl.Size = New System.Drawing.Size(41, 23)
        Me.tmplbl.TabIndex = 12
        Me.tmplbl.Text = Resources2.StringTable.GetString(84266)
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(12, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(208, 20)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = Resources2.StringTable.GetString(84282)
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(128, 0, 0)
        Me.Label4.Location = New System.Drawing.Point(12, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(249, 25)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Direct Attachment Spacing   (feet)"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(210, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = Resources2.StringTable.GetString(26190)
        '
        'DirLbl
        '
        Me.DirLbl.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.DirLbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.DirLbl.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DirLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DirLbl.Location = New System.Drawing.Point(12, 208)
        Me.DirLbl.Name = "DirLbl"
        Me.DirLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DirLbl.Size = New System.Drawing.Size(208, 17)
        Me.DirLbl.TabIndex = 19
        Me.DirLbl.Text = Resources2.StringTable.GetString(84350)
        '
        'DirLbl1
        '
        Me.DirLbl1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.DirLbl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.DirLbl1.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DirLbl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DirLbl1.Location = New System.Drawing.Point(11, 235)
        Me.DirLbl1.Name = "DirLbl1"
        Me.DirLbl1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DirLbl1.Size = New System.Drawing.Size(302, 46)
        Me.DirLbl1.TabIndex = 23
        Me.DirLbl1.Text = Resources2.StringTable.GetString(84422)
        '
        'DirCombo
        '
        Me.DirCombo.BackColor = System.Drawing.SystemColors.Window
        Me.DirCombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.DirCombo.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DirCombo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DirCombo.Location = New System.Drawing.Point(246, 199)
        Me.DirCombo.Name = "DirCombo"
        Me.DirCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DirCombo.Size = New System.Drawing.Size(60, 22)
        Me.DirCombo.TabIndex = 7
        Me.DirCombo.Text = "DirCombo"
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(372, 320)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(187, 163)
        Me.ListView1.TabIndex = 32
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'groupAnalysis
        '
        Me.groupAnalysis.Controls.Add(Me.optPDelta)
        Me.groupAnalysis.Controls.Add(Me.optLinear)
        Me.groupAnalysis.Location = New System.Drawing.Point(16, 129)
        Me.groupAnalysis.Name = "groupAnalysis"
        Me.groupAnalysis.Size = New System.Drawing.Size(273, 68)
        Me.groupAnalysis.TabIndex = 33
        Me.groupAnalysis.TabStop = False
        Me.groupAnalysis.Text = Resources2.StringTable.GetString(84646)
        '
        'optPDelta
        '
        Me.optPDelta.AutoSize = True
        Me.optPDelta.Location = New System.Drawing.Point(10, 42)
        Me.optPDelta.Name = "optPDelta"
        Me.optPDelta.Size = New System.Drawing.Size(176, 18)
        Me.optPDelta.TabIndex = 6
        Me.optPDelta.TabStop = True
        Me.optPDelta.Text = Resources2.StringTable.GetString(84704)
        Me.optPDelta.UseVisualStyleBackColor = True
        '
        'optLinear
        '
        Me.optLinear.AutoSize = True
        Me.optLinear.Location = New System.Drawing.Point(10, 17)
        Me.optLinear.Name = "optLinear"
        Me.optLinear.Size = New System.Drawing.Size(110, 18)
        Me.optLinear.TabIndex = 5
        Me.optLinear.TabStop = True
        Me.optLinear.Text = Resources2.StringTable.GetString(84784)
        Me.optLinear.UseVisualStyleBackColor = True
        '
        'txtNFMan1
        '
        Me.txtNFMan1.AcceptsReturn = True
        Me.txtNFMan1.BackColor = System.Drawing.SystemColors.Window
        Me.txtNFMan1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNFMan1.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNFMan1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNFMan1.Location = New System.Drawing.Point(219, 497)
        Me.txtNFMan1.MaxLength = 0
        Me.txtNFMan1.Name = "txtNFMan1"
        Me.txtNFMan1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNFMan1.Size = New System.Drawing.Size(73, 20)
        Me.txtNFMan1.TabIndex = 48
        Me.txtNFMan1.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(-14, 497)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(215, 40)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = Resources2.StringTable.GetString(84840)
        Me.Label3.Visible = False
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ClientSize = New System.Drawing.Size(334, 401)
        Me.Controls.Add(Me.chkStaadPro)
        Me.Controls.Add(Me.txtNFMan1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.groupAnalysis)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.comboMode)
        Me.Controls.Add(Me.txtNFMan)
        Me.Controls.Add(Me.cmbMode)
        Me.Controls.Add(Me.DirCombo)
        Me.Controls.Add(Me.DirLbl1)
        Me.Controls.Add(Me.Steps)
        Me.Controls.Add(Me.DirLbl)
        Me.Controls.Add(Me.InstTemp)
        Me.Controls.Add(Me.ES)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.StepLbl1)
        Me.Controls.Add(Me.StepLbl)
        Me.Controls.Add(Me.tmplbl)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font(Resources2.StringTable.GetString(23904), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(247, 89)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(350, 440)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(350, 440)
        Me.Name = "frmSettings"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = Resources2.StringTable.GetString(85014)
        Me.Frame1.ResumeLayout(False)
        CType(Me.Check1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupAnalysis.ResumeLayout(False)
        Me.groupAnalysis.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
