Namespace zr018ipMsOcZxYiMia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFEM_Lift
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public HelpToolTip As System.Windows.Forms.ToolTip
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents OkButton As System.Windows.Forms.Button
    Public WithEvents txtLwr As System.Windows.Forms.TextBox
    Public WithEvents txtUpr As System.Windows.Forms.TextBox
    Public WithEvents txtImpFac As System.Windows.Forms.TextBox
    Public WithEvents LowerLabel As System.Windows.Forms.Label
    Public WithEvents UpperLabel As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFEM_Lift))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSF = New System.Windows.Forms.TextBox()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.txtLwr = New System.Windows.Forms.TextBox()
        Me.txtUpr = New System.Windows.Forms.TextBox()
        Me.txtImpFac = New System.Windows.Forms.TextBox()
        Me.LowerLabel = New System.Windows.Forms.Label()
        Me.UpperLabel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtOffset = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optLift4 = New System.Windows.Forms.RadioButton()
        Me.optLift3 = New System.Windows.Forms.RadioButton()
        Me.optLift2 = New System.Windows.Forms.RadioButton()
        Me.optLift1 = New System.Windows.Forms.RadioButton()
        Me.txtDeflBeam = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDeflCant = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optImpact = New System.Windows.Forms.RadioButton()
        Me.optDead = New System.Windows.Forms.RadioButton()
        Me.ElevationAdjustLabel = New System.Windows.Forms.Label()
        Me.lblMinElemRec = New System.Windows.Forms.Label()
        Me.lblMinElem = New System.Windows.Forms.Label()
        Me.txtElemSize = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSF
        '
        Me.txtSF.AcceptsReturn = True
        Me.txtSF.BackColor = System.Drawing.SystemColors.Window
        Me.txtSF.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSF.Location = New System.Drawing.Point(684, 14)
        Me.txtSF.MaxLength = 0
        Me.txtSF.Name = "txtSF"
        Me.txtSF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSF.Size = New System.Drawing.Size(65, 20)
        Me.txtSF.TabIndex = 11
        Me.txtSF.Text = "2"
        Me.HelpToolTip.SetToolTip(Me.txtSF, "Safety Factor to apply to allowable stress of material.")
        '
        'Cancel
        '
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(549, 340)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel.Size = New System.Drawing.Size(92, 34)
        Me.Cancel.TabIndex = 9
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = False
        '
        'OkButton
        '
        Me.OkButton.BackColor = System.Drawing.SystemColors.Control
        Me.OkButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OkButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OkButton.Location = New System.Drawing.Point(129, 340)
        Me.OkButton.Name = "OK"
        Me.OkButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OkButton.Size = New System.Drawing.Size(96, 34)
        Me.OkButton.TabIndex = 8
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'txtLwr
        '
        Me.txtLwr.AcceptsReturn = True
        Me.txtLwr.BackColor = System.Drawing.SystemColors.Window
        Me.txtLwr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLwr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLwr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLwr.Location = New System.Drawing.Point(218, 93)
        Me.txtLwr.MaxLength = 0
        Me.txtLwr.Name = "txtLwr"
        Me.txtLwr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLwr.Size = New System.Drawing.Size(65, 20)
        Me.txtLwr.TabIndex = 5
        Me.txtLwr.Text = "2"
        '
        'txtUpr
        '
        Me.txtUpr.AcceptsReturn = True
        Me.txtUpr.BackColor = System.Drawing.SystemColors.Window
        Me.txtUpr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUpr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUpr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUpr.Location = New System.Drawing.Point(218, 47)
        Me.txtUpr.MaxLength = 0
        Me.txtUpr.Name = "txtUpr"
        Me.txtUpr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUpr.Size = New System.Drawing.Size(65, 20)
        Me.txtUpr.TabIndex = 3
        Me.txtUpr.Text = "2"
        '
        'txtImpFac
        '
        Me.txtImpFac.AcceptsReturn = True
        Me.txtImpFac.BackColor = System.Drawing.SystemColors.Window
        Me.txtImpFac.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtImpFac.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImpFac.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtImpFac.Location = New System.Drawing.Point(218, 13)
        Me.txtImpFac.MaxLength = 0
        Me.txtImpFac.Name = "txtImpFac"
        Me.txtImpFac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtImpFac.Size = New System.Drawing.Size(65, 20)
        Me.txtImpFac.TabIndex = 1
        Me.txtImpFac.Text = "2"
        '
        'LowerLabel
        '
        Me.LowerLabel.BackColor = System.Drawing.SystemColors.Control
        Me.LowerLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LowerLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowerLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LowerLabel.Location = New System.Drawing.Point(290, 93)
        Me.LowerLabel.Name = "lblLwr"
        Me.LowerLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LowerLabel.Size = New System.Drawing.Size(63, 25)
        Me.LowerLabel.TabIndex = 7
        Me.LowerLabel.Text = "Label4"
        '
        'UpperLabel
        '
        Me.UpperLabel.BackColor = System.Drawing.SystemColors.Control
        Me.UpperLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UpperLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpperLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UpperLabel.Location = New System.Drawing.Point(288, 50)
        Me.UpperLabel.Name = "lblUpr"
        Me.UpperLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UpperLabel.Size = New System.Drawing.Size(65, 23)
        Me.UpperLabel.TabIndex = 6
        Me.UpperLabel.Text = "Label4"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(196, 25)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Lower Limit of Shielding Lift:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(196, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Upper Limit of Shielding Lift:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(187, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Impact Factor"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(434, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(148, 25)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Safety Factor (> 1.0):"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(434, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(341, 35)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Higher allowable stress increases lifting forces." & ControlChars.CrLf & "All stresses are factored against ASME B31.4 allowe" & _
    "ble (e.g. 1.3 yield)."
        '
        'txtOffset
        '
        Me.txtOffset.AcceptsReturn = True
        Me.txtOffset.BackColor = System.Drawing.SystemColors.Window
        Me.txtOffset.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOffset.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOffset.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOffset.Location = New System.Drawing.Point(218, 118)
        Me.txtOffset.MaxLength = 0
        Me.txtOffset.Name = "txtOffset"
        Me.txtOffset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOffset.Size = New System.Drawing.Size(65, 20)
        Me.txtOffset.TabIndex = 15
        Me.txtOffset.Text = "2"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(290, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(63, 26)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Label4"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(16, 122)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(187, 25)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Offset from Rad to Lower Lift:"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(16, 147)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(265, 21)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Should be at least 1/2 Dia + dist. from rad to center"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optLift4)
        Me.GroupBox1.Controls.Add(Me.optLift3)
        Me.GroupBox1.Controls.Add(Me.optLift2)
        Me.GroupBox1.Controls.Add(Me.optLift1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 198)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 116)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Number of Lifting Angles Above Ground Level:"
        '
        'optLift4
        '
        Me.optLift4.AutoSize = True
        Me.optLift4.ForeColor = System.Drawing.Color.Black
        Me.optLift4.Location = New System.Drawing.Point(11, 91)
        Me.optLift4.Name = "optLift4"
        Me.optLift4.Size = New System.Drawing.Size(261, 18)
        Me.optLift4.TabIndex = 3
        Me.optLift4.TabStop = True
        Me.optLift4.Text = "4 Lifting Angles - Located at 1/4, 3/4, 1/8, and 7/8"
        Me.optLift4.UseVisualStyleBackColor = True
        '
        'optLift3
        '
        Me.optLift3.ForeColor = System.Drawing.Color.Black
        Me.optLift3.Location = New System.Drawing.Point(11, 67)
        Me.optLift3.Name = "optLift3"
        Me.optLift3.Size = New System.Drawing.Size(370, 28)
        Me.optLift3.TabIndex = 2
        Me.optLift3.TabStop = True
        Me.optLift3.Text = "3 Lifting Angles - Best choice.  Located evenly along circumference."
        Me.optLift3.UseVisualStyleBackColor = True
        '
        'optLift2
        '
        Me.optLift2.AutoSize = True
        Me.optLift2.ForeColor = System.Drawing.Color.Black
        Me.optLift2.Location = New System.Drawing.Point(11, 43)
        Me.optLift2.Name = "optLift2"
        Me.optLift2.Size = New System.Drawing.Size(187, 18)
        Me.optLift2.TabIndex = 1
        Me.optLift2.TabStop = True
        Me.optLift2.Text = "2 Lifting Angles - Located at 1/4 and 7/8"
        Me.optLift2.UseVisualStyleBackColor = True
        '
        'optLift1
        '
        Me.optLift1.AutoSize = True
        Me.optLift1.ForeColor = System.Drawing.Color.Black
        Me.optLift1.Location = New System.Drawing.Point(11, 19)
        Me.optLift1.Name = "optLift1"
        Me.optLift1.Size = New System.Drawing.Size(236, 18)
        Me.optLift1.TabIndex = 0
        Me.optLift1.TabStop = True
        Me.optLift1.Text = "1 Lifting Angle - Located at 1/4 of circumference"
        Me.optLift1.UseVisualStyleBackColor = True
        '
        'txtDeflBeam
        '
        Me.txtDeflBeam.AcceptsReturn = True
        Me.txtDeflBeam.BackColor = System.Drawing.SystemColors.Window
        Me.txtDeflBeam.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDeflBeam.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeflBeam.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDeflBeam.Location = New System.Drawing.Point(732, 91)
        Me.txtDeflBeam.MaxLength = 0
        Me.txtDeflBeam.Name = "txtDeflBeam"
        Me.txtDeflBeam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDeflBeam.Size = New System.Drawing.Size(65, 20)
        Me.txtDeflBeam.TabIndex = 20
        Me.txtDeflBeam.Text = "2"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(434, 95)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(292, 20)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Target Maximum Deflection per Length of Beam:"
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(436, 115)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(265, 21)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Should be 200 to 400"
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(436, 159)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(265, 21)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Should be 200 to 400"
        '
        'txtDeflCant
        '
        Me.txtDeflCant.AcceptsReturn = True
        Me.txtDeflCant.BackColor = System.Drawing.SystemColors.Window
        Me.txtDeflCant.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDeflCant.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeflCant.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDeflCant.Location = New System.Drawing.Point(732, 135)
        Me.txtDeflCant.MaxLength = 0
        Me.txtDeflCant.Name = "txtDeflCant"
        Me.txtDeflCant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDeflCant.Size = New System.Drawing.Size(65, 20)
        Me.txtDeflCant.TabIndex = 23
        Me.txtDeflCant.Text = "2"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(434, 139)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(292, 20)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Target Maximum Deflection per Length of Cantilever:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optImpact)
        Me.GroupBox2.Controls.Add(Me.optDead)
        Me.GroupBox2.Location = New System.Drawing.Point(434, 198)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(279, 72)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Basis of Calculation:"
        '
        'optImpact
        '
        Me.optImpact.AutoSize = True
        Me.optImpact.ForeColor = System.Drawing.Color.Black
        Me.optImpact.Location = New System.Drawing.Point(11, 45)
        Me.optImpact.Name = "optImpact"
        Me.optImpact.Size = New System.Drawing.Size(152, 18)
        Me.optImpact.TabIndex = 1
        Me.optImpact.TabStop = True
        Me.optImpact.Text = "Impact  (Dead + Impact)"
        Me.optImpact.UseVisualStyleBackColor = True
        '
        'optDead
        '
        Me.optDead.AutoSize = True
        Me.optDead.ForeColor = System.Drawing.Color.Black
        Me.optDead.Location = New System.Drawing.Point(11, 20)
        Me.optDead.Name = "optDead"
        Me.optDead.Size = New System.Drawing.Size(159, 18)
        Me.optDead.TabIndex = 0
        Me.optDead.TabStop = True
        Me.optDead.Text = "Dead Load  (Dead x IF)"
        Me.optDead.UseVisualStyleBackColor = True
        '
        'ElevationAdjustLabel
        '
        Me.ElevationAdjustLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElevationAdjustLabel.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.ElevationAdjustLabel.Location = New System.Drawing.Point(16, 377)
        Me.ElevationAdjustLabel.Name = "lblElAdj"
        Me.ElevationAdjustLabel.Size = New System.Drawing.Size(759, 22)
        Me.ElevationAdjustLabel.TabIndex = 32
        Me.ElevationAdjustLabel.Text = "Label2"
        '
        'lblMinElemRec
        '
        Me.lblMinElemRec.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblMinElemRec.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinElemRec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinElemRec.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMinElemRec.Location = New System.Drawing.Point(442, 293)
        Me.lblMinElemRec.Name = "lblMinElemRec"
        Me.lblMinElemRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinElemRec.Size = New System.Drawing.Size(249, 25)
        Me.lblMinElemRec.TabIndex = 34
        Me.lblMinElemRec.Text = "Recommend size equal to 10 to 20 in"
        '
        'lblMinElem
        '
        Me.lblMinElem.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblMinElem.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinElem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinElem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMinElem.Location = New System.Drawing.Point(442, 277)
        Me.lblMinElem.Name = "lblMinElem"
        Me.lblMinElem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinElem.Size = New System.Drawing.Size(210, 16)
        Me.lblMinElem.TabIndex = 33
        Me.lblMinElem.Text = "Element Size (in)"
        '
        'txtElemSize
        '
        Me.txtElemSize.AcceptsReturn = True
        Me.txtElemSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtElemSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtElemSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElemSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtElemSize.Location = New System.Drawing.Point(732, 277)
        Me.txtElemSize.MaxLength = 0
        Me.txtElemSize.Name = "txtElemSize"
        Me.txtElemSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtElemSize.Size = New System.Drawing.Size(65, 20)
        Me.txtElemSize.TabIndex = 35
        Me.txtElemSize.Text = "2"
        '
        'frmFEM_Lift
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(810, 408)
        Me.Controls.Add(Me.txtElemSize)
        Me.Controls.Add(Me.lblMinElemRec)
        Me.Controls.Add(Me.lblMinElem)
        Me.Controls.Add(Me.ElevationAdjustLabel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtDeflCant)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtDeflBeam)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtOffset)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSF)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.txtLwr)
        Me.Controls.Add(Me.txtUpr)
        Me.Controls.Add(Me.txtImpFac)
        Me.Controls.Add(Me.LowerLabel)
        Me.Controls.Add(Me.UpperLabel)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmFEM_Lift"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Lift Parameters"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtSF As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtOffset As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optLift4 As System.Windows.Forms.RadioButton
    Friend WithEvents optLift3 As System.Windows.Forms.RadioButton
    Friend WithEvents optLift2 As System.Windows.Forms.RadioButton
    Friend WithEvents optLift1 As System.Windows.Forms.RadioButton
    Public WithEvents txtDeflBeam As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents txtDeflCant As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optImpact As System.Windows.Forms.RadioButton
    Friend WithEvents optDead As System.Windows.Forms.RadioButton
    Friend WithEvents ElevationAdjustLabel As System.Windows.Forms.Label
    Public WithEvents lblMinElemRec As System.Windows.Forms.Label
    Public WithEvents lblMinElem As System.Windows.Forms.Label
    Public WithEvents txtElemSize As System.Windows.Forms.TextBox
End Class
End Namespace
