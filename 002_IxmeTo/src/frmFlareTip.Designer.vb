<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFlareTip
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents OK As System.Windows.Forms.Button
    Public WithEvents txtBarrel As System.Windows.Forms.TextBox
    Public WithEvents txtWt As System.Windows.Forms.TextBox
    Public WithEvents txtMPDia As System.Windows.Forms.TextBox
    Public WithEvents txtMPNum As System.Windows.Forms.TextBox
    Public WithEvents txtOD As System.Windows.Forms.TextBox
    Public WithEvents txtPilots As System.Windows.Forms.TextBox
    Public WithEvents OptMulti As System.Windows.Forms.RadioButton
    Public WithEvents OptSingle As System.Windows.Forms.RadioButton
    Public WithEvents optNone As System.Windows.Forms.RadioButton
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents txtAddl As System.Windows.Forms.TextBox
    Public WithEvents txtLen As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblBarrel As System.Windows.Forms.Label
    Public WithEvents lblLen3 As System.Windows.Forms.Label
    Public WithEvents lblWt As System.Windows.Forms.Label
    Public WithEvents lblForce As System.Windows.Forms.Label
    Public WithEvents lblMPDia As System.Windows.Forms.Label
    Public WithEvents lblLen4 As System.Windows.Forms.Label
    Public WithEvents lblMPNum As System.Windows.Forms.Label
    Public WithEvents lblOD As System.Windows.Forms.Label
    Public WithEvents lblLen2 As System.Windows.Forms.Label
    Public WithEvents lblAddl As System.Windows.Forms.Label
    Public WithEvents lblArea As System.Windows.Forms.Label
    Public WithEvents lblPilots As System.Windows.Forms.Label
    Public WithEvents lblLen1 As System.Windows.Forms.Label
    Public WithEvents lblFlareLen As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFlareTip))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.txtBarrel = New System.Windows.Forms.TextBox()
        Me.txtWt = New System.Windows.Forms.TextBox()
        Me.txtMPDia = New System.Windows.Forms.TextBox()
        Me.txtMPNum = New System.Windows.Forms.TextBox()
        Me.txtOD = New System.Windows.Forms.TextBox()
        Me.txtPilots = New System.Windows.Forms.TextBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.OptMulti = New System.Windows.Forms.RadioButton()
        Me.OptSingle = New System.Windows.Forms.RadioButton()
        Me.optNone = New System.Windows.Forms.RadioButton()
        Me.txtAddl = New System.Windows.Forms.TextBox()
        Me.txtLen = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblBarrel = New System.Windows.Forms.Label()
        Me.lblLen3 = New System.Windows.Forms.Label()
        Me.lblWt = New System.Windows.Forms.Label()
        Me.lblForce = New System.Windows.Forms.Label()
        Me.lblMPDia = New System.Windows.Forms.Label()
        Me.lblLen4 = New System.Windows.Forms.Label()
        Me.lblMPNum = New System.Windows.Forms.Label()
        Me.lblOD = New System.Windows.Forms.Label()
        Me.lblLen2 = New System.Windows.Forms.Label()
        Me.lblAddl = New System.Windows.Forms.Label()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.lblPilots = New System.Windows.Forms.Label()
        Me.lblLen1 = New System.Windows.Forms.Label()
        Me.lblFlareLen = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Frame1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(590, 367)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(86, 31)
        Me.btnCancel.TabIndex = 27
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'OK
        '
        Me.OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.OK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK.Location = New System.Drawing.Point(461, 367)
        Me.OK.Name = "OK"
        Me.OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OK.Size = New System.Drawing.Size(86, 31)
        Me.OK.TabIndex = 26
        Me.OK.Text = "Ok"
        Me.OK.UseVisualStyleBackColor = False
        '
        'txtBarrel
        '
        Me.txtBarrel.AcceptsReturn = True
        Me.txtBarrel.BackColor = System.Drawing.SystemColors.Window
        Me.txtBarrel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBarrel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarrel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBarrel.Location = New System.Drawing.Point(229, 198)
        Me.txtBarrel.MaxLength = 0
        Me.txtBarrel.Name = "txtBarrel"
        Me.txtBarrel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBarrel.Size = New System.Drawing.Size(89, 20)
        Me.txtBarrel.TabIndex = 25
        Me.txtBarrel.Text = "0"
        '
        'txtWt
        '
        Me.txtWt.AcceptsReturn = True
        Me.txtWt.BackColor = System.Drawing.SystemColors.Window
        Me.txtWt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWt.Location = New System.Drawing.Point(229, 314)
        Me.txtWt.MaxLength = 0
        Me.txtWt.Name = "txtWt"
        Me.txtWt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWt.Size = New System.Drawing.Size(89, 20)
        Me.txtWt.TabIndex = 20
        Me.txtWt.Text = "0"
        '
        'txtMPDia
        '
        Me.txtMPDia.AcceptsReturn = True
        Me.txtMPDia.BackColor = System.Drawing.SystemColors.Window
        Me.txtMPDia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMPDia.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMPDia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMPDia.Location = New System.Drawing.Point(229, 227)
        Me.txtMPDia.MaxLength = 0
        Me.txtMPDia.Name = "txtMPDia"
        Me.txtMPDia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMPDia.Size = New System.Drawing.Size(89, 20)
        Me.txtMPDia.TabIndex = 19
        Me.txtMPDia.Text = "0"
        '
        'txtMPNum
        '
        Me.txtMPNum.AcceptsReturn = True
        Me.txtMPNum.BackColor = System.Drawing.SystemColors.Window
        Me.txtMPNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMPNum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMPNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMPNum.Location = New System.Drawing.Point(229, 257)
        Me.txtMPNum.MaxLength = 0
        Me.txtMPNum.Name = "txtMPNum"
        Me.txtMPNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMPNum.Size = New System.Drawing.Size(89, 20)
        Me.txtMPNum.TabIndex = 16
        Me.txtMPNum.Text = "0"
        '
        'txtOD
        '
        Me.txtOD.AcceptsReturn = True
        Me.txtOD.BackColor = System.Drawing.SystemColors.Window
        Me.txtOD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOD.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOD.Location = New System.Drawing.Point(229, 169)
        Me.txtOD.MaxLength = 0
        Me.txtOD.Name = "txtOD"
        Me.txtOD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOD.Size = New System.Drawing.Size(89, 20)
        Me.txtOD.TabIndex = 14
        Me.txtOD.Text = "0"
        '
        'txtPilots
        '
        Me.txtPilots.AcceptsReturn = True
        Me.txtPilots.BackColor = System.Drawing.SystemColors.Window
        Me.txtPilots.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPilots.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPilots.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPilots.Location = New System.Drawing.Point(229, 141)
        Me.txtPilots.MaxLength = 0
        Me.txtPilots.Name = "txtPilots"
        Me.txtPilots.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPilots.Size = New System.Drawing.Size(89, 20)
        Me.txtPilots.TabIndex = 9
        Me.txtPilots.Text = "0"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.OptMulti)
        Me.Frame1.Controls.Add(Me.OptSingle)
        Me.Frame1.Controls.Add(Me.optNone)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(12, 5)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(298, 103)
        Me.Frame1.TabIndex = 5
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Type of Flare Tip:"
        '
        'OptMulti
        '
        Me.OptMulti.BackColor = System.Drawing.SystemColors.Control
        Me.OptMulti.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptMulti.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptMulti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptMulti.Location = New System.Drawing.Point(16, 71)
        Me.OptMulti.Name = "OptMulti"
        Me.OptMulti.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptMulti.Size = New System.Drawing.Size(119, 20)
        Me.OptMulti.TabIndex = 8
        Me.OptMulti.TabStop = True
        Me.OptMulti.Text = "Multi-Point Tip"
        Me.OptMulti.UseVisualStyleBackColor = False
        '
        'OptSingle
        '
        Me.OptSingle.BackColor = System.Drawing.SystemColors.Control
        Me.OptSingle.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptSingle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptSingle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptSingle.Location = New System.Drawing.Point(16, 45)
        Me.OptSingle.Name = "OptSingle"
        Me.OptSingle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptSingle.Size = New System.Drawing.Size(243, 20)
        Me.OptSingle.TabIndex = 7
        Me.OptSingle.TabStop = True
        Me.OptSingle.Text = "Single Point Tip (Utility, Pipe, Air, or Steam)"
        Me.OptSingle.UseVisualStyleBackColor = False
        '
        'optNone
        '
        Me.optNone.BackColor = System.Drawing.SystemColors.Control
        Me.optNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNone.Location = New System.Drawing.Point(16, 20)
        Me.optNone.Name = "optNone"
        Me.optNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNone.Size = New System.Drawing.Size(63, 21)
        Me.optNone.TabIndex = 6
        Me.optNone.TabStop = True
        Me.optNone.Text = "NONE"
        Me.optNone.UseVisualStyleBackColor = False
        '
        'txtAddl
        '
        Me.txtAddl.AcceptsReturn = True
        Me.txtAddl.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddl.Location = New System.Drawing.Point(229, 285)
        Me.txtAddl.MaxLength = 0
        Me.txtAddl.Name = "txtAddl"
        Me.txtAddl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddl.Size = New System.Drawing.Size(89, 20)
        Me.txtAddl.TabIndex = 4
        Me.txtAddl.Text = "0"
        '
        'txtLen
        '
        Me.txtLen.AcceptsReturn = True
        Me.txtLen.BackColor = System.Drawing.SystemColors.Window
        Me.txtLen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLen.Location = New System.Drawing.Point(229, 114)
        Me.txtLen.MaxLength = 0
        Me.txtLen.Name = "txtLen"
        Me.txtLen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLen.Size = New System.Drawing.Size(89, 20)
        Me.txtLen.TabIndex = 1
        Me.txtLen.Text = "0"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(16, 347)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(329, 33)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Entering data into this screen will override all data entered on the screens Diam" &
    "eter and thickness."
        '
        'lblBarrel
        '
        Me.lblBarrel.BackColor = System.Drawing.SystemColors.Control
        Me.lblBarrel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBarrel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBarrel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBarrel.Location = New System.Drawing.Point(16, 200)
        Me.lblBarrel.Name = "lblBarrel"
        Me.lblBarrel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBarrel.Size = New System.Drawing.Size(185, 17)
        Me.lblBarrel.TabIndex = 24
        Me.lblBarrel.Text = "Length of Barrel"
        '
        'lblLen3
        '
        Me.lblLen3.BackColor = System.Drawing.SystemColors.Control
        Me.lblLen3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLen3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLen3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLen3.Location = New System.Drawing.Point(333, 198)
        Me.lblLen3.Name = "lblLen3"
        Me.lblLen3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLen3.Size = New System.Drawing.Size(49, 17)
        Me.lblLen3.TabIndex = 23
        Me.lblLen3.Text = "Label2"
        '
        'lblWt
        '
        Me.lblWt.BackColor = System.Drawing.SystemColors.Control
        Me.lblWt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWt.Location = New System.Drawing.Point(16, 313)
        Me.lblWt.Name = "lblWt"
        Me.lblWt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWt.Size = New System.Drawing.Size(185, 17)
        Me.lblWt.TabIndex = 22
        Me.lblWt.Text = "Total Wt of Flare Tip and Pilots"
        '
        'lblForce
        '
        Me.lblForce.BackColor = System.Drawing.SystemColors.Control
        Me.lblForce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblForce.Location = New System.Drawing.Point(333, 317)
        Me.lblForce.Name = "lblForce"
        Me.lblForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForce.Size = New System.Drawing.Size(49, 17)
        Me.lblForce.TabIndex = 21
        Me.lblForce.Text = "Label2"
        '
        'lblMPDia
        '
        Me.lblMPDia.BackColor = System.Drawing.SystemColors.Control
        Me.lblMPDia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMPDia.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMPDia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMPDia.Location = New System.Drawing.Point(16, 226)
        Me.lblMPDia.Name = "lblMPDia"
        Me.lblMPDia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMPDia.Size = New System.Drawing.Size(205, 21)
        Me.lblMPDia.TabIndex = 18
        Me.lblMPDia.Text = "Diameter of Multipoint Arms"
        '
        'lblLen4
        '
        Me.lblLen4.BackColor = System.Drawing.SystemColors.Control
        Me.lblLen4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLen4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLen4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLen4.Location = New System.Drawing.Point(333, 233)
        Me.lblLen4.Name = "lblLen4"
        Me.lblLen4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLen4.Size = New System.Drawing.Size(49, 17)
        Me.lblLen4.TabIndex = 17
        Me.lblLen4.Text = "Label2"
        '
        'lblMPNum
        '
        Me.lblMPNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblMPNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMPNum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMPNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMPNum.Location = New System.Drawing.Point(16, 256)
        Me.lblMPNum.Name = "lblMPNum"
        Me.lblMPNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMPNum.Size = New System.Drawing.Size(194, 18)
        Me.lblMPNum.TabIndex = 15
        Me.lblMPNum.Text = "Number of Multipoint Arms"
        '
        'lblOD
        '
        Me.lblOD.BackColor = System.Drawing.SystemColors.Control
        Me.lblOD.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOD.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOD.Location = New System.Drawing.Point(16, 174)
        Me.lblOD.Name = "lblOD"
        Me.lblOD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOD.Size = New System.Drawing.Size(185, 17)
        Me.lblOD.TabIndex = 13
        Me.lblOD.Text = "Outer Diameter of Tip "
        '
        'lblLen2
        '
        Me.lblLen2.BackColor = System.Drawing.SystemColors.Control
        Me.lblLen2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLen2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLen2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLen2.Location = New System.Drawing.Point(333, 173)
        Me.lblLen2.Name = "lblLen2"
        Me.lblLen2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLen2.Size = New System.Drawing.Size(49, 17)
        Me.lblLen2.TabIndex = 12
        Me.lblLen2.Text = "Label2"
        '
        'lblAddl
        '
        Me.lblAddl.BackColor = System.Drawing.SystemColors.Control
        Me.lblAddl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddl.Location = New System.Drawing.Point(16, 285)
        Me.lblAddl.Name = "lblAddl"
        Me.lblAddl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddl.Size = New System.Drawing.Size(185, 17)
        Me.lblAddl.TabIndex = 11
        Me.lblAddl.Text = "Additional Wind Area"
        '
        'lblArea
        '
        Me.lblArea.BackColor = System.Drawing.SystemColors.Control
        Me.lblArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblArea.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArea.Location = New System.Drawing.Point(333, 288)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArea.Size = New System.Drawing.Size(49, 17)
        Me.lblArea.TabIndex = 10
        Me.lblArea.Text = "Label2"
        '
        'lblPilots
        '
        Me.lblPilots.BackColor = System.Drawing.SystemColors.Control
        Me.lblPilots.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPilots.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPilots.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPilots.Location = New System.Drawing.Point(16, 144)
        Me.lblPilots.Name = "lblPilots"
        Me.lblPilots.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPilots.Size = New System.Drawing.Size(185, 17)
        Me.lblPilots.TabIndex = 3
        Me.lblPilots.Text = "Number of Pilots"
        '
        'lblLen1
        '
        Me.lblLen1.BackColor = System.Drawing.SystemColors.Control
        Me.lblLen1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLen1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLen1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLen1.Location = New System.Drawing.Point(333, 115)
        Me.lblLen1.Name = "lblLen1"
        Me.lblLen1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLen1.Size = New System.Drawing.Size(49, 17)
        Me.lblLen1.TabIndex = 2
        Me.lblLen1.Text = "Label2"
        '
        'lblFlareLen
        '
        Me.lblFlareLen.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlareLen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlareLen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFlareLen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlareLen.Location = New System.Drawing.Point(16, 117)
        Me.lblFlareLen.Name = "lblFlareLen"
        Me.lblFlareLen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlareLen.Size = New System.Drawing.Size(185, 17)
        Me.lblFlareLen.TabIndex = 0
        Me.lblFlareLen.Text = "Length of Flare Tip"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(396, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(294, 353)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 29
        Me.PictureBox1.TabStop = False
        '
        'frmFlareTip
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(698, 402)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.txtBarrel)
        Me.Controls.Add(Me.txtWt)
        Me.Controls.Add(Me.txtMPDia)
        Me.Controls.Add(Me.txtMPNum)
        Me.Controls.Add(Me.txtOD)
        Me.Controls.Add(Me.txtPilots)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.txtAddl)
        Me.Controls.Add(Me.txtLen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblBarrel)
        Me.Controls.Add(Me.lblLen3)
        Me.Controls.Add(Me.lblWt)
        Me.Controls.Add(Me.lblForce)
        Me.Controls.Add(Me.lblMPDia)
        Me.Controls.Add(Me.lblLen4)
        Me.Controls.Add(Me.lblMPNum)
        Me.Controls.Add(Me.lblOD)
        Me.Controls.Add(Me.lblLen2)
        Me.Controls.Add(Me.lblAddl)
        Me.Controls.Add(Me.lblArea)
        Me.Controls.Add(Me.lblPilots)
        Me.Controls.Add(Me.lblLen1)
        Me.Controls.Add(Me.lblFlareLen)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFlareTip"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Flare Tip"
        Me.Frame1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As PictureBox
End Class
