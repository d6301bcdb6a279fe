<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDampingMenu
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDampingMenu))
        Me.Command1 = New System.Windows.Forms.Button()
        Me.rdDampingPad = New System.Windows.Forms.RadioButton()
        Me.rdMassDamper = New System.Windows.Forms.RadioButton()
        Me.cmdDamping = New System.Windows.Forms.Button()
        Me.optStrake = New System.Windows.Forms.RadioButton()
        Me.SupportBox = New System.Windows.Forms.GroupBox()
        Me.Sup2 = New System.Windows.Forms.RadioButton()
        Me.Sup1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TypeBox = New System.Windows.Forms.GroupBox()
        Me.Type3 = New System.Windows.Forms.RadioButton()
        Me.Type2 = New System.Windows.Forms.RadioButton()
        Me.Type1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkManualNF = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRho = New System.Windows.Forms.TextBox()
        Me.lblRho = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblBaNote = New System.Windows.Forms.Label()
        Me.BetaNote = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Rho = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rdLiquidDamper = New System.Windows.Forms.RadioButton()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.lblBa = New System.Windows.Forms.Label()
        Me.txtBa = New System.Windows.Forms.TextBox()
        Me.aSTS = New System.Windows.Forms.RadioButton()
        Me.aManual = New System.Windows.Forms.RadioButton()
        Me.aCICIND = New System.Windows.Forms.RadioButton()
        Me.FrameCicind = New System.Windows.Forms.GroupBox()
        Me.CICINDOpt8 = New System.Windows.Forms.RadioButton()
        Me.CICINDOpt7 = New System.Windows.Forms.RadioButton()
        Me.CICINDOpt6 = New System.Windows.Forms.RadioButton()
        Me.CICINDOpt5 = New System.Windows.Forms.RadioButton()
        Me.CICINDOpt4 = New System.Windows.Forms.RadioButton()
        Me.CICINDOpt3 = New System.Windows.Forms.RadioButton()
        Me.CICINDOpt2 = New System.Windows.Forms.RadioButton()
        Me.CICINDopt1 = New System.Windows.Forms.RadioButton()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Cicind = New System.Windows.Forms.RadioButton()
        Me.Manual = New System.Windows.Forms.RadioButton()
        Me.STS = New System.Windows.Forms.RadioButton()
        Me.cmdDamp = New System.Windows.Forms.GroupBox()
        Me.optNone = New System.Windows.Forms.RadioButton()
        Me.cmbMode = New System.Windows.Forms.ComboBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.dgDamping = New System.Windows.Forms.DataGridView()
        Me.Bot_Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Top_Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SupportBox.SuspendLayout()
        Me.TypeBox.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.FrameCicind.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.cmdDamp.SuspendLayout()
        CType(Me.dgDamping, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Command1
        '
        Me.Command1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(35, 499)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(277, 34)
        Me.Command1.TabIndex = 65
        Me.Command1.Text = "Click for more Info on Structural Damping"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'rdDampingPad
        '
        Me.rdDampingPad.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rdDampingPad.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdDampingPad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdDampingPad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdDampingPad.Location = New System.Drawing.Point(10, 30)
        Me.rdDampingPad.Name = "rdDampingPad"
        Me.rdDampingPad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rdDampingPad.Size = New System.Drawing.Size(153, 20)
        Me.rdDampingPad.TabIndex = 54
        Me.rdDampingPad.Text = "Damping Pad"
        Me.rdDampingPad.UseVisualStyleBackColor = False
        '
        'rdMassDamper
        '
        Me.rdMassDamper.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rdMassDamper.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdMassDamper.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdMassDamper.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdMassDamper.Location = New System.Drawing.Point(10, 70)
        Me.rdMassDamper.Name = "rdMassDamper"
        Me.rdMassDamper.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rdMassDamper.Size = New System.Drawing.Size(194, 16)
        Me.rdMassDamper.TabIndex = 54
        Me.rdMassDamper.Text = "Tuned Mass Damper"
        Me.rdMassDamper.UseVisualStyleBackColor = False
        '
        'cmdDamping
        '
        Me.cmdDamping.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDamping.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDamping.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDamping.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDamping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDamping.Location = New System.Drawing.Point(283, 39)
        Me.cmdDamping.Name = "cmdDamping"
        Me.cmdDamping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDamping.Size = New System.Drawing.Size(102, 38)
        Me.cmdDamping.TabIndex = 22
        Me.cmdDamping.Text = "Damping Device Menu"
        Me.cmdDamping.UseVisualStyleBackColor = False
        '
        'optStrake
        '
        Me.optStrake.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.optStrake.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStrake.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStrake.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStrake.Location = New System.Drawing.Point(10, 89)
        Me.optStrake.Name = "optStrake"
        Me.optStrake.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStrake.Size = New System.Drawing.Size(194, 16)
        Me.optStrake.TabIndex = 21
        Me.optStrake.Text = "Helical Strakes"
        Me.optStrake.UseVisualStyleBackColor = False
        '
        'SupportBox
        '
        Me.SupportBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SupportBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupportBox.Controls.Add(Me.Sup2)
        Me.SupportBox.Controls.Add(Me.Sup1)
        Me.SupportBox.Controls.Add(Me.Label2)
        Me.SupportBox.Controls.Add(Me.Label3)
        Me.SupportBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SupportBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SupportBox.Location = New System.Drawing.Point(2, 265)
        Me.SupportBox.Name = "SupportBox"
        Me.SupportBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SupportBox.Size = New System.Drawing.Size(391, 93)
        Me.SupportBox.TabIndex = 61
        Me.SupportBox.TabStop = False
        Me.SupportBox.Text = "Type of Support"
        '
        'Sup2
        '
        Me.Sup2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Sup2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Sup2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sup2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Sup2.Location = New System.Drawing.Point(8, 51)
        Me.Sup2.Name = "Sup2"
        Me.Sup2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Sup2.Size = New System.Drawing.Size(276, 17)
        Me.Sup2.TabIndex = 7
        Me.Sup2.Text = "Elastic Support"
        Me.Sup2.UseVisualStyleBackColor = False
        '
        'Sup1
        '
        Me.Sup1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Sup1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Sup1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sup1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Sup1.Location = New System.Drawing.Point(8, 15)
        Me.Sup1.Name = "Sup1"
        Me.Sup1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Sup1.Size = New System.Drawing.Size(177, 17)
        Me.Sup1.TabIndex = 4
        Me.Sup1.Text = "Rigid Support "
        Me.Sup1.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(15, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(349, 15)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "(Friction piles or mat foundations on soil or other elastic base support.)"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(15, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(337, 18)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "(Bedrock, end-bearing piles or other rigid base support conditions.)"
        '
        'TypeBox
        '
        Me.TypeBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TypeBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TypeBox.Controls.Add(Me.Type3)
        Me.TypeBox.Controls.Add(Me.Type2)
        Me.TypeBox.Controls.Add(Me.Type1)
        Me.TypeBox.Controls.Add(Me.Label1)
        Me.TypeBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TypeBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TypeBox.Location = New System.Drawing.Point(2, 191)
        Me.TypeBox.Name = "TypeBox"
        Me.TypeBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TypeBox.Size = New System.Drawing.Size(391, 73)
        Me.TypeBox.TabIndex = 60
        Me.TypeBox.TabStop = False
        Me.TypeBox.Text = "Type of Welded Stack"
        '
        'Type3
        '
        Me.Type3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Type3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Type3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Type3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Type3.Location = New System.Drawing.Point(8, 51)
        Me.Type3.Name = "Type3"
        Me.Type3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Type3.Size = New System.Drawing.Size(152, 16)
        Me.Type3.TabIndex = 49
        Me.Type3.Text = "Guy Wire Supported"
        Me.Type3.UseVisualStyleBackColor = False
        '
        'Type2
        '
        Me.Type2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Type2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Type2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Type2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Type2.Location = New System.Drawing.Point(8, 33)
        Me.Type2.Name = "Type2"
        Me.Type2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Type2.Size = New System.Drawing.Size(130, 16)
        Me.Type2.TabIndex = 5
        Me.Type2.Text = "Lined*"
        Me.Type2.UseVisualStyleBackColor = False
        '
        'Type1
        '
        Me.Type1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Type1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Type1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Type1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Type1.Location = New System.Drawing.Point(8, 15)
        Me.Type1.Name = "Type1"
        Me.Type1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Type1.Size = New System.Drawing.Size(120, 15)
        Me.Type1.TabIndex = 1
        Me.Type1.Text = "Unlined*"
        Me.Type1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(178, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(207, 32)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "* Recommend Min. 2"" of 100 lb/ft^3 density liner to be considered lined"
        '
        'chkManualNF
        '
        Me.chkManualNF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkManualNF.AutoSize = True
        Me.chkManualNF.Location = New System.Drawing.Point(405, 476)
        Me.chkManualNF.Name = "chkManualNF"
        Me.chkManualNF.Size = New System.Drawing.Size(225, 17)
        Me.chkManualNF.TabIndex = 78
        Me.chkManualNF.Text = "Manually Override Calculated Frequencies"
        Me.chkManualNF.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.Silver
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Location = New System.Drawing.Point(405, 456)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(208, 20)
        Me.Label9.TabIndex = 77
        Me.Label9.Text = "Number of Modes to be Calculated"
        '
        'txtRho
        '
        Me.txtRho.AcceptsReturn = True
        Me.txtRho.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRho.BackColor = System.Drawing.SystemColors.Window
        Me.txtRho.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRho.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRho.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRho.Location = New System.Drawing.Point(607, 77)
        Me.txtRho.MaxLength = 0
        Me.txtRho.Name = "txtRho"
        Me.txtRho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRho.Size = New System.Drawing.Size(89, 20)
        Me.txtRho.TabIndex = 62
        Me.txtRho.Text = "Text1"
        '
        'lblRho
        '
        Me.lblRho.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRho.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRho.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRho.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRho.Location = New System.Drawing.Point(702, 80)
        Me.lblRho.Name = "lblRho"
        Me.lblRho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRho.Size = New System.Drawing.Size(49, 16)
        Me.lblRho.TabIndex = 75
        Me.lblRho.Text = "Label11"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(405, 195)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(430, 18)
        Me.Label8.TabIndex = 74
        Me.Label8.Text = "Along Wind Vibration:   Total Damping = Structural Damping + Aerodynamic Damping"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(404, 166)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(443, 31)
        Me.Label4.TabIndex = 73
        Me.Label4.Text = "Across Wind Vibration:  Total Damping = Structural Damping (Aerodynamic Damping " & _
    "not included)"
        '
        'lblBaNote
        '
        Me.lblBaNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBaNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBaNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBaNote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBaNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBaNote.Location = New System.Drawing.Point(404, 136)
        Me.lblBaNote.Name = "lblBaNote"
        Me.lblBaNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBaNote.Size = New System.Drawing.Size(436, 32)
        Me.lblBaNote.TabIndex = 72
        Me.lblBaNote.Text = "Note: The aerodynamic damping will be calculated based upon the criteria selected" & _
    ".  This is dependent upon the natural frequency of the structure as well as othe" & _
    "r parameters."
        '
        'BetaNote
        '
        Me.BetaNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BetaNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BetaNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.BetaNote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BetaNote.ForeColor = System.Drawing.Color.Red
        Me.BetaNote.Location = New System.Drawing.Point(398, 403)
        Me.BetaNote.Name = "BetaNote"
        Me.BetaNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BetaNote.Size = New System.Drawing.Size(443, 46)
        Me.BetaNote.TabIndex = 68
        Me.BetaNote.Text = "Label9"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(407, 121)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(443, 15)
        Me.Label7.TabIndex = 66
        Me.Label7.Text = "(Elevation used to calculate density of air)"
        Me.Label7.Visible = False
        '
        'Rho
        '
        Me.Rho.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Rho.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Rho.Cursor = System.Windows.Forms.Cursors.Default
        Me.Rho.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Rho.Location = New System.Drawing.Point(399, 100)
        Me.Rho.Name = "Rho"
        Me.Rho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Rho.Size = New System.Drawing.Size(365, 15)
        Me.Rho.TabIndex = 64
        Me.Rho.Text = "Label6"
        Me.Rho.Visible = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(397, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(189, 18)
        Me.Label5.TabIndex = 63
        Me.Label5.Text = "Density of Air"
        '
        'rdLiquidDamper
        '
        Me.rdLiquidDamper.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rdLiquidDamper.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdLiquidDamper.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdLiquidDamper.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdLiquidDamper.Location = New System.Drawing.Point(10, 50)
        Me.rdLiquidDamper.Name = "rdLiquidDamper"
        Me.rdLiquidDamper.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rdLiquidDamper.Size = New System.Drawing.Size(194, 16)
        Me.rdLiquidDamper.TabIndex = 20
        Me.rdLiquidDamper.Text = "Tuned Liquid Damper"
        Me.rdLiquidDamper.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame2.Controls.Add(Me.lblBa)
        Me.Frame2.Controls.Add(Me.txtBa)
        Me.Frame2.Controls.Add(Me.aSTS)
        Me.Frame2.Controls.Add(Me.aManual)
        Me.Frame2.Controls.Add(Me.aCICIND)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(399, 1)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(443, 74)
        Me.Frame2.TabIndex = 71
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Aerodynamic Damping Criteria"
        '
        'lblBa
        '
        Me.lblBa.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBa.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBa.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBa.Location = New System.Drawing.Point(142, 45)
        Me.lblBa.Name = "lblBa"
        Me.lblBa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBa.Size = New System.Drawing.Size(154, 19)
        Me.lblBa.TabIndex = 43
        Me.lblBa.Text = "Aerodynamic Damping (Ba):"
        '
        'txtBa
        '
        Me.txtBa.AcceptsReturn = True
        Me.txtBa.BackColor = System.Drawing.SystemColors.Window
        Me.txtBa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBa.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBa.Location = New System.Drawing.Point(298, 45)
        Me.txtBa.MaxLength = 0
        Me.txtBa.Name = "txtBa"
        Me.txtBa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBa.Size = New System.Drawing.Size(65, 20)
        Me.txtBa.TabIndex = 42
        '
        'aSTS
        '
        Me.aSTS.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.aSTS.Cursor = System.Windows.Forms.Cursors.Default
        Me.aSTS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aSTS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.aSTS.Location = New System.Drawing.Point(16, 15)
        Me.aSTS.Name = "aSTS"
        Me.aSTS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.aSTS.Size = New System.Drawing.Size(126, 18)
        Me.aSTS.TabIndex = 39
        Me.aSTS.TabStop = True
        Me.aSTS.Text = "ASME STS-1-2016"
        Me.aSTS.UseVisualStyleBackColor = False
        '
        'aManual
        '
        Me.aManual.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.aManual.Checked = True
        Me.aManual.Cursor = System.Windows.Forms.Cursors.Default
        Me.aManual.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aManual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.aManual.Location = New System.Drawing.Point(16, 50)
        Me.aManual.Name = "aManual"
        Me.aManual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.aManual.Size = New System.Drawing.Size(94, 19)
        Me.aManual.TabIndex = 38
        Me.aManual.TabStop = True
        Me.aManual.Text = "Manual Input"
        Me.aManual.UseVisualStyleBackColor = False
        '
        'aCICIND
        '
        Me.aCICIND.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.aCICIND.Cursor = System.Windows.Forms.Cursors.Default
        Me.aCICIND.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aCICIND.ForeColor = System.Drawing.SystemColors.ControlText
        Me.aCICIND.Location = New System.Drawing.Point(16, 33)
        Me.aCICIND.Name = "aCICIND"
        Me.aCICIND.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.aCICIND.Size = New System.Drawing.Size(121, 18)
        Me.aCICIND.TabIndex = 37
        Me.aCICIND.TabStop = True
        Me.aCICIND.Text = "CICIND"
        Me.aCICIND.UseVisualStyleBackColor = False
        '
        'FrameCicind
        '
        Me.FrameCicind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrameCicind.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FrameCicind.Controls.Add(Me.CICINDOpt8)
        Me.FrameCicind.Controls.Add(Me.CICINDOpt7)
        Me.FrameCicind.Controls.Add(Me.CICINDOpt6)
        Me.FrameCicind.Controls.Add(Me.CICINDOpt5)
        Me.FrameCicind.Controls.Add(Me.CICINDOpt4)
        Me.FrameCicind.Controls.Add(Me.CICINDOpt3)
        Me.FrameCicind.Controls.Add(Me.CICINDOpt2)
        Me.FrameCicind.Controls.Add(Me.CICINDopt1)
        Me.FrameCicind.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameCicind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameCicind.Location = New System.Drawing.Point(399, 213)
        Me.FrameCicind.Name = "FrameCicind"
        Me.FrameCicind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameCicind.Size = New System.Drawing.Size(443, 186)
        Me.FrameCicind.TabIndex = 70
        Me.FrameCicind.TabStop = False
        Me.FrameCicind.Text = "CICIND Criteria"
        '
        'CICINDOpt8
        '
        Me.CICINDOpt8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CICINDOpt8.Cursor = System.Windows.Forms.Cursors.Default
        Me.CICINDOpt8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CICINDOpt8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CICINDOpt8.Location = New System.Drawing.Point(9, 163)
        Me.CICINDOpt8.Name = "CICINDOpt8"
        Me.CICINDOpt8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CICINDOpt8.Size = New System.Drawing.Size(211, 15)
        Me.CICINDOpt8.TabIndex = 50
        Me.CICINDOpt8.Text = "Guy Wire Supported"
        Me.CICINDOpt8.UseVisualStyleBackColor = False
        '
        'CICINDOpt7
        '
        Me.CICINDOpt7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CICINDOpt7.Cursor = System.Windows.Forms.Cursors.Default
        Me.CICINDOpt7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CICINDOpt7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CICINDOpt7.Location = New System.Drawing.Point(9, 143)
        Me.CICINDOpt7.Name = "CICINDOpt7"
        Me.CICINDOpt7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CICINDOpt7.Size = New System.Drawing.Size(211, 16)
        Me.CICINDOpt7.TabIndex = 35
        Me.CICINDOpt7.Text = "Coupled Group (0.004)"
        Me.CICINDOpt7.UseVisualStyleBackColor = False
        '
        'CICINDOpt6
        '
        Me.CICINDOpt6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CICINDOpt6.Cursor = System.Windows.Forms.Cursors.Default
        Me.CICINDOpt6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CICINDOpt6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CICINDOpt6.Location = New System.Drawing.Point(9, 123)
        Me.CICINDOpt6.Name = "CICINDOpt6"
        Me.CICINDOpt6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CICINDOpt6.Size = New System.Drawing.Size(211, 17)
        Me.CICINDOpt6.TabIndex = 34
        Me.CICINDOpt6.Text = "Steel Liner Length/Dia > 28 (0.002)"
        Me.CICINDOpt6.UseVisualStyleBackColor = False
        '
        'CICINDOpt5
        '
        Me.CICINDOpt5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CICINDOpt5.Cursor = System.Windows.Forms.Cursors.Default
        Me.CICINDOpt5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CICINDOpt5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CICINDOpt5.Location = New System.Drawing.Point(9, 101)
        Me.CICINDOpt5.Name = "CICINDOpt5"
        Me.CICINDOpt5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CICINDOpt5.Size = New System.Drawing.Size(211, 17)
        Me.CICINDOpt5.TabIndex = 33
        Me.CICINDOpt5.Text = "Steel Liner Length/Dia < 26 (0.006)"
        Me.CICINDOpt5.UseVisualStyleBackColor = False
        '
        'CICINDOpt4
        '
        Me.CICINDOpt4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CICINDOpt4.Cursor = System.Windows.Forms.Cursors.Default
        Me.CICINDOpt4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CICINDOpt4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CICINDOpt4.Location = New System.Drawing.Point(9, 80)
        Me.CICINDOpt4.Name = "CICINDOpt4"
        Me.CICINDOpt4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CICINDOpt4.Size = New System.Drawing.Size(211, 17)
        Me.CICINDOpt4.TabIndex = 32
        Me.CICINDOpt4.Text = "Lined w/ Brickwork (0.015)"
        Me.CICINDOpt4.UseVisualStyleBackColor = False
        '
        'CICINDOpt3
        '
        Me.CICINDOpt3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CICINDOpt3.Cursor = System.Windows.Forms.Cursors.Default
        Me.CICINDOpt3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CICINDOpt3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CICINDOpt3.Location = New System.Drawing.Point(9, 59)
        Me.CICINDOpt3.Name = "CICINDOpt3"
        Me.CICINDOpt3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CICINDOpt3.Size = New System.Drawing.Size(211, 17)
        Me.CICINDOpt3.TabIndex = 31
        Me.CICINDOpt3.Text = "Lined w/ Refractory Concrete (0.005)"
        Me.CICINDOpt3.UseVisualStyleBackColor = False
        '
        'CICINDOpt2
        '
        Me.CICINDOpt2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CICINDOpt2.Cursor = System.Windows.Forms.Cursors.Default
        Me.CICINDOpt2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CICINDOpt2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CICINDOpt2.Location = New System.Drawing.Point(9, 39)
        Me.CICINDOpt2.Name = "CICINDOpt2"
        Me.CICINDOpt2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CICINDOpt2.Size = New System.Drawing.Size(211, 16)
        Me.CICINDOpt2.TabIndex = 30
        Me.CICINDOpt2.Text = "Unlined, Externally Insulated (0.003)"
        Me.CICINDOpt2.UseVisualStyleBackColor = False
        '
        'CICINDopt1
        '
        Me.CICINDopt1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CICINDopt1.Cursor = System.Windows.Forms.Cursors.Default
        Me.CICINDopt1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CICINDopt1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CICINDopt1.Location = New System.Drawing.Point(9, 18)
        Me.CICINDopt1.Name = "CICINDopt1"
        Me.CICINDopt1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CICINDopt1.Size = New System.Drawing.Size(211, 18)
        Me.CICINDopt1.TabIndex = 29
        Me.CICINDopt1.Text = "Unlined, Uninsulated (0.002)"
        Me.CICINDopt1.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame1.Controls.Add(Me.Cicind)
        Me.Frame1.Controls.Add(Me.Manual)
        Me.Frame1.Controls.Add(Me.STS)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(2, 1)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(391, 75)
        Me.Frame1.TabIndex = 69
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Structural Damping Criteria"
        '
        'Cicind
        '
        Me.Cicind.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cicind.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cicind.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cicind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cicind.Location = New System.Drawing.Point(10, 34)
        Me.Cicind.Name = "Cicind"
        Me.Cicind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cicind.Size = New System.Drawing.Size(153, 16)
        Me.Cicind.TabIndex = 27
        Me.Cicind.TabStop = True
        Me.Cicind.Text = "CICIND"
        Me.Cicind.UseVisualStyleBackColor = False
        '
        'Manual
        '
        Me.Manual.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Manual.Cursor = System.Windows.Forms.Cursors.Default
        Me.Manual.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Manual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Manual.Location = New System.Drawing.Point(10, 48)
        Me.Manual.Name = "Manual"
        Me.Manual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Manual.Size = New System.Drawing.Size(326, 25)
        Me.Manual.TabIndex = 26
        Me.Manual.TabStop = True
        Me.Manual.Text = "Manual Input (Enter values at the bottom of this screen)"
        Me.Manual.UseVisualStyleBackColor = False
        '
        'STS
        '
        Me.STS.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.STS.Cursor = System.Windows.Forms.Cursors.Default
        Me.STS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.STS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.STS.Location = New System.Drawing.Point(10, 16)
        Me.STS.Name = "STS"
        Me.STS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.STS.Size = New System.Drawing.Size(194, 17)
        Me.STS.TabIndex = 25
        Me.STS.TabStop = True
        Me.STS.Text = "ASME STS-1-2016"
        Me.STS.UseVisualStyleBackColor = False
        '
        'cmdDamp
        '
        Me.cmdDamp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDamp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdDamp.Controls.Add(Me.rdDampingPad)
        Me.cmdDamp.Controls.Add(Me.rdMassDamper)
        Me.cmdDamp.Controls.Add(Me.cmdDamping)
        Me.cmdDamp.Controls.Add(Me.optStrake)
        Me.cmdDamp.Controls.Add(Me.rdLiquidDamper)
        Me.cmdDamp.Controls.Add(Me.optNone)
        Me.cmdDamp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDamp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDamp.Location = New System.Drawing.Point(2, 78)
        Me.cmdDamp.Name = "cmdDamp"
        Me.cmdDamp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDamp.Size = New System.Drawing.Size(391, 110)
        Me.cmdDamp.TabIndex = 67
        Me.cmdDamp.TabStop = False
        Me.cmdDamp.Text = "Type of Damping Device"
        '
        'optNone
        '
        Me.optNone.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.optNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNone.Location = New System.Drawing.Point(10, 14)
        Me.optNone.Name = "optNone"
        Me.optNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNone.Size = New System.Drawing.Size(194, 16)
        Me.optNone.TabIndex = 19
        Me.optNone.Text = "NONE"
        Me.optNone.UseVisualStyleBackColor = False
        '
        'cmbMode
        '
        Me.cmbMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMode.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMode.Location = New System.Drawing.Point(673, 456)
        Me.cmbMode.Name = "cmbMode"
        Me.cmbMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMode.Size = New System.Drawing.Size(61, 22)
        Me.cmbMode.TabIndex = 76
        Me.cmbMode.Text = "Combo1"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(743, 502)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(82, 31)
        Me.btnCancel.TabIndex = 80
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(636, 502)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(82, 31)
        Me.btnOk.TabIndex = 79
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'dgDamping
        '
        Me.dgDamping.AllowUserToAddRows = False
        Me.dgDamping.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgDamping.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgDamping.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDamping.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDamping.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgDamping.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDamping.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Bot_Elev, Me.Top_Elev})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDamping.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgDamping.Location = New System.Drawing.Point(2, 363)
        Me.dgDamping.Margin = New System.Windows.Forms.Padding(0)
        Me.dgDamping.Name = "dgDamping"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDamping.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgDamping.RowHeadersWidth = 10
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgDamping.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgDamping.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgDamping.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgDamping.Size = New System.Drawing.Size(391, 130)
        Me.dgDamping.TabIndex = 81
        '
        'Bot_Elev
        '
        Me.Bot_Elev.DataPropertyName = "Bot_Elev"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_Elev.DefaultCellStyle = DataGridViewCellStyle6
        Me.Bot_Elev.HeaderText = "Bot Elev"
        Me.Bot_Elev.Name = "Bot_Elev"
        Me.Bot_Elev.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bot_Elev.Visible = False
        '
        'Top_Elev
        '
        Me.Top_Elev.DataPropertyName = "Top_Elev"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Top_Elev.DefaultCellStyle = DataGridViewCellStyle7
        Me.Top_Elev.HeaderText = "Top Elev"
        Me.Top_Elev.Name = "Top_Elev"
        Me.Top_Elev.Visible = False
        '
        'frmDampingMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(849, 538)
        Me.ControlBox = False
        Me.Controls.Add(Me.dgDamping)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.SupportBox)
        Me.Controls.Add(Me.TypeBox)
        Me.Controls.Add(Me.chkManualNF)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtRho)
        Me.Controls.Add(Me.lblRho)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblBaNote)
        Me.Controls.Add(Me.BetaNote)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Rho)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.FrameCicind)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdDamp)
        Me.Controls.Add(Me.cmbMode)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(865, 577)
        Me.Name = "frmDampingMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Structural Damping Menu"
        Me.SupportBox.ResumeLayout(False)
        Me.TypeBox.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.FrameCicind.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.cmdDamp.ResumeLayout(False)
        CType(Me.dgDamping, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents rdDampingPad As System.Windows.Forms.RadioButton
    Public WithEvents rdMassDamper As System.Windows.Forms.RadioButton
    Public WithEvents cmdDamping As System.Windows.Forms.Button
    Public WithEvents optStrake As System.Windows.Forms.RadioButton
    Public WithEvents SupportBox As System.Windows.Forms.GroupBox
    Public WithEvents Sup2 As System.Windows.Forms.RadioButton
    Public WithEvents Sup1 As System.Windows.Forms.RadioButton
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents TypeBox As System.Windows.Forms.GroupBox
    Public WithEvents Type3 As System.Windows.Forms.RadioButton
    Public WithEvents Type2 As System.Windows.Forms.RadioButton
    Public WithEvents Type1 As System.Windows.Forms.RadioButton
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkManualNF As System.Windows.Forms.CheckBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtRho As System.Windows.Forms.TextBox
    Public WithEvents lblRho As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents lblBaNote As System.Windows.Forms.Label
    Public WithEvents BetaNote As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Rho As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents rdLiquidDamper As System.Windows.Forms.RadioButton
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents lblBa As System.Windows.Forms.Label
    Public WithEvents txtBa As System.Windows.Forms.TextBox
    Public WithEvents aSTS As System.Windows.Forms.RadioButton
    Public WithEvents aManual As System.Windows.Forms.RadioButton
    Public WithEvents aCICIND As System.Windows.Forms.RadioButton
    Public WithEvents FrameCicind As System.Windows.Forms.GroupBox
    Public WithEvents CICINDOpt8 As System.Windows.Forms.RadioButton
    Public WithEvents CICINDOpt7 As System.Windows.Forms.RadioButton
    Public WithEvents CICINDOpt6 As System.Windows.Forms.RadioButton
    Public WithEvents CICINDOpt5 As System.Windows.Forms.RadioButton
    Public WithEvents CICINDOpt4 As System.Windows.Forms.RadioButton
    Public WithEvents CICINDOpt3 As System.Windows.Forms.RadioButton
    Public WithEvents CICINDOpt2 As System.Windows.Forms.RadioButton
    Public WithEvents CICINDopt1 As System.Windows.Forms.RadioButton
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Cicind As System.Windows.Forms.RadioButton
    Public WithEvents Manual As System.Windows.Forms.RadioButton
    Public WithEvents STS As System.Windows.Forms.RadioButton
    Public WithEvents cmdDamp As System.Windows.Forms.GroupBox
    Public WithEvents optNone As System.Windows.Forms.RadioButton
    Public WithEvents cmbMode As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents dgDamping As System.Windows.Forms.DataGridView
    Friend WithEvents Bot_Elev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Top_Elev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
