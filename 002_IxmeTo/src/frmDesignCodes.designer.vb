Partial Class frmDesignCodes
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDesignCodes))
        Me.tbCodes = New System.Windows.Forms.TabControl()
        Me.tabStandard = New System.Windows.Forms.TabPage()
        Me.chkbxCustomized = New System.Windows.Forms.CheckBox()
        Me.cbComStandards = New System.Windows.Forms.ComboBox()
        Me.lblSeismicBasis = New System.Windows.Forms.Label()
        Me.cbSeismic = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblFatigueBasis = New System.Windows.Forms.Label()
        Me.lblVortexBasis = New System.Windows.Forms.Label()
        Me.lblWindBasis = New System.Windows.Forms.Label()
        Me.lblStressBasis = New System.Windows.Forms.Label()
        Me.lblCodeHeader = New System.Windows.Forms.Label()
        Me.cbFatigue = New System.Windows.Forms.ComboBox()
        Me.cbVortex = New System.Windows.Forms.ComboBox()
        Me.cbWind = New System.Windows.Forms.ComboBox()
        Me.cbStress = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabStress = New System.Windows.Forms.TabPage()
        Me.dgStress = New System.Windows.Forms.DataGridView()
        Me.tabWind = New System.Windows.Forms.TabPage()
        Me.btnWindConversion = New System.Windows.Forms.Button()
        Me.btnShapeFac = New System.Windows.Forms.Button()
        Me.dgWind = New System.Windows.Forms.DataGridView()
        Me.tabVortex = New System.Windows.Forms.TabPage()
        Me.dgVortex = New System.Windows.Forms.DataGridView()
        Me.tabFatigue = New System.Windows.Forms.TabPage()
        Me.dgFatigue = New System.Windows.Forms.DataGridView()
        Me.tabDefl = New System.Windows.Forms.TabPage()
        Me.btnHelp_Vortex = New System.Windows.Forms.Button()
        Me.gpVortex = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDia_Vortex = New System.Windows.Forms.TextBox()
        Me.rdDia_Vortex = New System.Windows.Forms.RadioButton()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.rdValretro_Vortex = New System.Windows.Forms.RadioButton()
        Me.txtHeight_Vortex = New System.Windows.Forms.TextBox()
        Me.rdHeight_Vortex = New System.Windows.Forms.RadioButton()
        Me.rdNone_Vortex = New System.Windows.Forms.RadioButton()
        Me.btnHelp_Static = New System.Windows.Forms.Button()
        Me.gpWind = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDia_Static = New System.Windows.Forms.TextBox()
        Me.rdDia_Static = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.rdValretro_Static = New System.Windows.Forms.RadioButton()
        Me.txtHeight_Static = New System.Windows.Forms.TextBox()
        Me.rdHeight_Static = New System.Windows.Forms.RadioButton()
        Me.rdNone_Static = New System.Windows.Forms.RadioButton()
        Me.tpSeismic = New System.Windows.Forms.TabPage()
        Me.dgSeismic = New System.Windows.Forms.DataGridView()
        Me.tpLiveLoad = New System.Windows.Forms.TabPage()
        Me.dgLiveLoad = New System.Windows.Forms.DataGridView()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.tbCodes.SuspendLayout()
        Me.tabStandard.SuspendLayout()
        Me.tabStress.SuspendLayout()
        CType(Me.dgStress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabWind.SuspendLayout()
        CType(Me.dgWind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabVortex.SuspendLayout()
        CType(Me.dgVortex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFatigue.SuspendLayout()
        CType(Me.dgFatigue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDefl.SuspendLayout()
        Me.gpVortex.SuspendLayout()
        Me.gpWind.SuspendLayout()
        Me.tpSeismic.SuspendLayout()
        CType(Me.dgSeismic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpLiveLoad.SuspendLayout()
        CType(Me.dgLiveLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbCodes
        '
        Me.tbCodes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbCodes.Controls.Add(Me.tabStandard)
        Me.tbCodes.Controls.Add(Me.tabStress)
        Me.tbCodes.Controls.Add(Me.tabWind)
        Me.tbCodes.Controls.Add(Me.tabVortex)
        Me.tbCodes.Controls.Add(Me.tabFatigue)
        Me.tbCodes.Controls.Add(Me.tabDefl)
        Me.tbCodes.Controls.Add(Me.tpSeismic)
        Me.tbCodes.Controls.Add(Me.tpLiveLoad)
        Me.tbCodes.Location = New System.Drawing.Point(12, 12)
        Me.tbCodes.Name = "tbCodes"
        Me.tbCodes.SelectedIndex = 0
        Me.tbCodes.Size = New System.Drawing.Size(759, 397)
        Me.tbCodes.TabIndex = 0
        '
        'tabStandard
        '
        Me.tabStandard.Controls.Add(Me.chkbxCustomized)
        Me.tabStandard.Controls.Add(Me.cbComStandards)
        Me.tabStandard.Controls.Add(Me.lblSeismicBasis)
        Me.tabStandard.Controls.Add(Me.cbSeismic)
        Me.tabStandard.Controls.Add(Me.Label23)
        Me.tabStandard.Controls.Add(Me.lblFatigueBasis)
        Me.tabStandard.Controls.Add(Me.lblVortexBasis)
        Me.tabStandard.Controls.Add(Me.lblWindBasis)
        Me.tabStandard.Controls.Add(Me.lblStressBasis)
        Me.tabStandard.Controls.Add(Me.lblCodeHeader)
        Me.tabStandard.Controls.Add(Me.cbFatigue)
        Me.tabStandard.Controls.Add(Me.cbVortex)
        Me.tabStandard.Controls.Add(Me.cbWind)
        Me.tabStandard.Controls.Add(Me.cbStress)
        Me.tabStandard.Controls.Add(Me.Label6)
        Me.tabStandard.Controls.Add(Me.Label5)
        Me.tabStandard.Controls.Add(Me.Label4)
        Me.tabStandard.Controls.Add(Me.Label3)
        Me.tabStandard.Controls.Add(Me.Label2)
        Me.tabStandard.Controls.Add(Me.Label1)
        Me.tabStandard.Location = New System.Drawing.Point(4, 22)
        Me.tabStandard.Name = "tabStandard"
        Me.tabStandard.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStandard.Size = New System.Drawing.Size(751, 371)
        Me.tabStandard.TabIndex = 0
        Me.tabStandard.Text = "Design Standard"
        Me.tabStandard.UseVisualStyleBackColor = True
        '
        'chkbxCustomized
        '
        Me.chkbxCustomized.AutoSize = True
        Me.chkbxCustomized.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkbxCustomized.Location = New System.Drawing.Point(20, 335)
        Me.chkbxCustomized.Name = "chkbxCustomized"
        Me.chkbxCustomized.Size = New System.Drawing.Size(277, 19)
        Me.chkbxCustomized.TabIndex = 6
        Me.chkbxCustomized.Tag = "Custom"
        Me.chkbxCustomized.Text = "Customized (Recommended for Experts Only)"
        Me.chkbxCustomized.UseVisualStyleBackColor = True
        Me.chkbxCustomized.Visible = False
        '
        'cbComStandards
        '
        Me.cbComStandards.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbComStandards.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbComStandards.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbComStandards.FormattingEnabled = True
        Me.cbComStandards.Location = New System.Drawing.Point(167, 12)
        Me.cbComStandards.Name = "cbComStandards"
        Me.cbComStandards.Size = New System.Drawing.Size(361, 23)
        Me.cbComStandards.Sorted = True
        Me.cbComStandards.TabIndex = 34
        '
        'lblSeismicBasis
        '
        Me.lblSeismicBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeismicBasis.AutoSize = True
        Me.lblSeismicBasis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeismicBasis.Location = New System.Drawing.Point(297, 307)
        Me.lblSeismicBasis.Name = "lblSeismicBasis"
        Me.lblSeismicBasis.Size = New System.Drawing.Size(0, 15)
        Me.lblSeismicBasis.TabIndex = 29
        '
        'cbSeismic
        '
        Me.cbSeismic.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSeismic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSeismic.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSeismic.FormattingEnabled = True
        Me.cbSeismic.Location = New System.Drawing.Point(294, 279)
        Me.cbSeismic.Name = "cbSeismic"
        Me.cbSeismic.Size = New System.Drawing.Size(234, 23)
        Me.cbSeismic.TabIndex = 11
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(164, 282)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(95, 15)
        Me.Label23.TabIndex = 27
        Me.Label23.Text = "Seismic Criteria"
        '
        'lblFatigueBasis
        '
        Me.lblFatigueBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFatigueBasis.AutoSize = True
        Me.lblFatigueBasis.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFatigueBasis.Location = New System.Drawing.Point(294, 253)
        Me.lblFatigueBasis.Name = "lblFatigueBasis"
        Me.lblFatigueBasis.Size = New System.Drawing.Size(0, 15)
        Me.lblFatigueBasis.TabIndex = 26
        '
        'lblVortexBasis
        '
        Me.lblVortexBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVortexBasis.AutoSize = True
        Me.lblVortexBasis.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVortexBasis.Location = New System.Drawing.Point(294, 202)
        Me.lblVortexBasis.Name = "lblVortexBasis"
        Me.lblVortexBasis.Size = New System.Drawing.Size(0, 15)
        Me.lblVortexBasis.TabIndex = 25
        '
        'lblWindBasis
        '
        Me.lblWindBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWindBasis.AutoSize = True
        Me.lblWindBasis.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWindBasis.Location = New System.Drawing.Point(294, 153)
        Me.lblWindBasis.Name = "lblWindBasis"
        Me.lblWindBasis.Size = New System.Drawing.Size(0, 15)
        Me.lblWindBasis.TabIndex = 24
        '
        'lblStressBasis
        '
        Me.lblStressBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStressBasis.AutoSize = True
        Me.lblStressBasis.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStressBasis.Location = New System.Drawing.Point(294, 104)
        Me.lblStressBasis.Name = "lblStressBasis"
        Me.lblStressBasis.Size = New System.Drawing.Size(0, 15)
        Me.lblStressBasis.TabIndex = 23
        '
        'lblCodeHeader
        '
        Me.lblCodeHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCodeHeader.AutoSize = True
        Me.lblCodeHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodeHeader.Location = New System.Drawing.Point(164, 50)
        Me.lblCodeHeader.Name = "lblCodeHeader"
        Me.lblCodeHeader.Size = New System.Drawing.Size(406, 14)
        Me.lblCodeHeader.TabIndex = 22
        Me.lblCodeHeader.Text = "Since a Comprehensive Standard selected, the codes are automatically determined"
        '
        'cbFatigue
        '
        Me.cbFatigue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbFatigue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFatigue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFatigue.FormattingEnabled = True
        Me.cbFatigue.Location = New System.Drawing.Point(294, 229)
        Me.cbFatigue.Name = "cbFatigue"
        Me.cbFatigue.Size = New System.Drawing.Size(234, 23)
        Me.cbFatigue.TabIndex = 10
        '
        'cbVortex
        '
        Me.cbVortex.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbVortex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVortex.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVortex.FormattingEnabled = True
        Me.cbVortex.Location = New System.Drawing.Point(294, 178)
        Me.cbVortex.Name = "cbVortex"
        Me.cbVortex.Size = New System.Drawing.Size(234, 23)
        Me.cbVortex.TabIndex = 9
        '
        'cbWind
        '
        Me.cbWind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbWind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWind.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbWind.FormattingEnabled = True
        Me.cbWind.Location = New System.Drawing.Point(294, 127)
        Me.cbWind.Name = "cbWind"
        Me.cbWind.Size = New System.Drawing.Size(234, 23)
        Me.cbWind.TabIndex = 8
        '
        'cbStress
        '
        Me.cbStress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbStress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStress.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbStress.FormattingEnabled = True
        Me.cbStress.Location = New System.Drawing.Point(294, 79)
        Me.cbStress.Name = "cbStress"
        Me.cbStress.Size = New System.Drawing.Size(234, 23)
        Me.cbStress.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(164, 232)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 15)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Fatigue Criteria"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(164, 181)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 15)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Vortex Shedding"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(164, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 15)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Wind Loads"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(164, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 15)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Stress Criteria"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(17, 314)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 15)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "User selects each Code"
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(155, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Comprehensive Standards"
        '
        'tabStress
        '
        Me.tabStress.Controls.Add(Me.dgStress)
        Me.tabStress.Location = New System.Drawing.Point(4, 22)
        Me.tabStress.Name = "tabStress"
        Me.tabStress.Size = New System.Drawing.Size(751, 371)
        Me.tabStress.TabIndex = 5
        Me.tabStress.Text = "Stress"
        Me.tabStress.UseVisualStyleBackColor = True
        '
        'dgStress
        '
        Me.dgStress.AllowUserToAddRows = False
        Me.dgStress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgStress.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgStress.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgStress.Location = New System.Drawing.Point(4, 6)
        Me.dgStress.MultiSelect = False
        Me.dgStress.Name = "dgStress"
        Me.dgStress.ShowCellToolTips = False
        Me.dgStress.Size = New System.Drawing.Size(742, 359)
        Me.dgStress.TabIndex = 0
        '
        'tabWind
        '
        Me.tabWind.Controls.Add(Me.btnWindConversion)
        Me.tabWind.Controls.Add(Me.btnShapeFac)
        Me.tabWind.Controls.Add(Me.dgWind)
        Me.tabWind.Location = New System.Drawing.Point(4, 22)
        Me.tabWind.Name = "tabWind"
        Me.tabWind.Padding = New System.Windows.Forms.Padding(3)
        Me.tabWind.Size = New System.Drawing.Size(751, 371)
        Me.tabWind.TabIndex = 2
        Me.tabWind.Text = "Wind Loads"
        Me.tabWind.UseVisualStyleBackColor = True
        '
        'btnWindConversion
        '
        Me.btnWindConversion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWindConversion.Location = New System.Drawing.Point(557, 336)
        Me.btnWindConversion.Name = "btnWindConversion"
        Me.btnWindConversion.Size = New System.Drawing.Size(133, 25)
        Me.btnWindConversion.TabIndex = 2
        Me.btnWindConversion.Text = "Wind Conversion Utility"
        Me.btnWindConversion.UseVisualStyleBackColor = True
        '
        'btnShapeFac
        '
        Me.btnShapeFac.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShapeFac.Location = New System.Drawing.Point(314, 336)
        Me.btnShapeFac.Name = "btnShapeFac"
        Me.btnShapeFac.Size = New System.Drawing.Size(115, 25)
        Me.btnShapeFac.TabIndex = 1
        Me.btnShapeFac.Text = "Shape Factors"
        Me.btnShapeFac.UseVisualStyleBackColor = True
        '
        'dgWind
        '
        Me.dgWind.AllowUserToAddRows = False
        Me.dgWind.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgWind.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgWind.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgWind.Location = New System.Drawing.Point(3, 6)
        Me.dgWind.MultiSelect = False
        Me.dgWind.Name = "dgWind"
        Me.dgWind.ShowCellToolTips = False
        Me.dgWind.Size = New System.Drawing.Size(742, 322)
        Me.dgWind.TabIndex = 0
        '
        'tabVortex
        '
        Me.tabVortex.Controls.Add(Me.dgVortex)
        Me.tabVortex.Location = New System.Drawing.Point(4, 22)
        Me.tabVortex.Name = "tabVortex"
        Me.tabVortex.Padding = New System.Windows.Forms.Padding(3)
        Me.tabVortex.Size = New System.Drawing.Size(751, 371)
        Me.tabVortex.TabIndex = 3
        Me.tabVortex.Text = "Vortex Shedding"
        Me.tabVortex.UseVisualStyleBackColor = True
        '
        'dgVortex
        '
        Me.dgVortex.AllowUserToAddRows = False
        Me.dgVortex.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgVortex.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgVortex.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgVortex.Location = New System.Drawing.Point(4, 6)
        Me.dgVortex.MultiSelect = False
        Me.dgVortex.Name = "dgVortex"
        Me.dgVortex.ShowCellToolTips = False
        Me.dgVortex.Size = New System.Drawing.Size(742, 359)
        Me.dgVortex.TabIndex = 0
        '
        'tabFatigue
        '
        Me.tabFatigue.Controls.Add(Me.dgFatigue)
        Me.tabFatigue.Location = New System.Drawing.Point(4, 22)
        Me.tabFatigue.Name = "tabFatigue"
        Me.tabFatigue.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFatigue.Size = New System.Drawing.Size(751, 371)
        Me.tabFatigue.TabIndex = 4
        Me.tabFatigue.Text = "Fatigue Criteria"
        Me.tabFatigue.UseVisualStyleBackColor = True
        '
        'dgFatigue
        '
        Me.dgFatigue.AllowUserToAddRows = False
        Me.dgFatigue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgFatigue.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgFatigue.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgFatigue.Location = New System.Drawing.Point(4, 6)
        Me.dgFatigue.MultiSelect = False
        Me.dgFatigue.Name = "dgFatigue"
        Me.dgFatigue.ShowCellToolTips = False
        Me.dgFatigue.Size = New System.Drawing.Size(742, 359)
        Me.dgFatigue.TabIndex = 2
        '
        'tabDefl
        '
        Me.tabDefl.Controls.Add(Me.btnHelp_Vortex)
        Me.tabDefl.Controls.Add(Me.gpVortex)
        Me.tabDefl.Controls.Add(Me.btnHelp_Static)
        Me.tabDefl.Controls.Add(Me.gpWind)
        Me.tabDefl.Location = New System.Drawing.Point(4, 22)
        Me.tabDefl.Name = "tabDefl"
        Me.tabDefl.Size = New System.Drawing.Size(751, 371)
        Me.tabDefl.TabIndex = 6
        Me.tabDefl.Text = "Deflection"
        Me.tabDefl.UseVisualStyleBackColor = True
        '
        'btnHelp_Vortex
        '
        Me.btnHelp_Vortex.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp_Vortex.Location = New System.Drawing.Point(465, 327)
        Me.btnHelp_Vortex.Name = "btnHelp_Vortex"
        Me.btnHelp_Vortex.Size = New System.Drawing.Size(186, 31)
        Me.btnHelp_Vortex.TabIndex = 5
        Me.btnHelp_Vortex.Text = "Help on Vortex Shedding Deflection"
        Me.btnHelp_Vortex.UseVisualStyleBackColor = True
        '
        'gpVortex
        '
        Me.gpVortex.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpVortex.Controls.Add(Me.Label15)
        Me.gpVortex.Controls.Add(Me.Label16)
        Me.gpVortex.Controls.Add(Me.Label17)
        Me.gpVortex.Controls.Add(Me.Label18)
        Me.gpVortex.Controls.Add(Me.Label19)
        Me.gpVortex.Controls.Add(Me.Label20)
        Me.gpVortex.Controls.Add(Me.txtDia_Vortex)
        Me.gpVortex.Controls.Add(Me.rdDia_Vortex)
        Me.gpVortex.Controls.Add(Me.Label22)
        Me.gpVortex.Controls.Add(Me.rdValretro_Vortex)
        Me.gpVortex.Controls.Add(Me.txtHeight_Vortex)
        Me.gpVortex.Controls.Add(Me.rdHeight_Vortex)
        Me.gpVortex.Controls.Add(Me.rdNone_Vortex)
        Me.gpVortex.Location = New System.Drawing.Point(405, 13)
        Me.gpVortex.Name = "gpVortex"
        Me.gpVortex.Size = New System.Drawing.Size(312, 308)
        Me.gpVortex.TabIndex = 4
        Me.gpVortex.TabStop = False
        Me.gpVortex.Text = "Lateral Deflection Limit for Vortex Shedding"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label15.Location = New System.Drawing.Point(27, 281)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(258, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Low Chimney in open country side:      Top OD * 0.15"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label16.Location = New System.Drawing.Point(27, 263)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(257, 13)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "Normal Chimney at Industrial Site:        Top OD * 0.10"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label17.Location = New System.Drawing.Point(27, 244)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(260, 13)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "Critical Chimney at Strategic Location:  Top OD * 0.05"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label18.Location = New System.Drawing.Point(27, 159)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(219, 13)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "Entering a bigger value is more conservartive"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label19.Location = New System.Drawing.Point(27, 140)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(236, 13)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "Refer to 'Valretro Standard Limits' for typical values"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label20.Location = New System.Drawing.Point(27, 222)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(219, 13)
        Me.Label20.TabIndex = 9
        Me.Label20.Text = "Refer to CICIND 2010 / Eurocode 3 for basis"
        '
        'txtDia_Vortex
        '
        Me.txtDia_Vortex.Location = New System.Drawing.Point(212, 188)
        Me.txtDia_Vortex.Name = "txtDia_Vortex"
        Me.txtDia_Vortex.Size = New System.Drawing.Size(57, 20)
        Me.txtDia_Vortex.TabIndex = 8
        Me.txtDia_Vortex.Text = "0.05"
        '
        'rdDia_Vortex
        '
        Me.rdDia_Vortex.AutoSize = True
        Me.rdDia_Vortex.Location = New System.Drawing.Point(6, 191)
        Me.rdDia_Vortex.Name = "rdDia_Vortex"
        Me.rdDia_Vortex.Size = New System.Drawing.Size(200, 17)
        Me.rdDia_Vortex.TabIndex = 7
        Me.rdDia_Vortex.Text = "Percentage of Dia:  Top Stack OD x "
        Me.rdDia_Vortex.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label22.Location = New System.Drawing.Point(27, 71)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(107, 13)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "Stack Top OD * 0.05"
        '
        'rdValretro_Vortex
        '
        Me.rdValretro_Vortex.AutoSize = True
        Me.rdValretro_Vortex.Checked = True
        Me.rdValretro_Vortex.Location = New System.Drawing.Point(6, 51)
        Me.rdValretro_Vortex.Name = "rdValretro_Vortex"
        Me.rdValretro_Vortex.Size = New System.Drawing.Size(127, 17)
        Me.rdValretro_Vortex.TabIndex = 3
        Me.rdValretro_Vortex.TabStop = True
        Me.rdValretro_Vortex.Text = "Valretro Standard Limits"
        Me.rdValretro_Vortex.UseVisualStyleBackColor = True
        '
        'txtHeight_Vortex
        '
        Me.txtHeight_Vortex.Location = New System.Drawing.Point(239, 120)
        Me.txtHeight_Vortex.Name = "txtHeight_Vortex"
        Me.txtHeight_Vortex.Size = New System.Drawing.Size(57, 20)
        Me.txtHeight_Vortex.TabIndex = 2
        Me.txtHeight_Vortex.Text = "200"
        '
        'rdHeight_Vortex
        '
        Me.rdHeight_Vortex.AutoSize = True
        Me.rdHeight_Vortex.Location = New System.Drawing.Point(6, 120)
        Me.rdHeight_Vortex.Name = "rdHeight_Vortex"
        Me.rdHeight_Vortex.Size = New System.Drawing.Size(238, 17)
        Me.rdHeight_Vortex.TabIndex = 1
        Me.rdHeight_Vortex.Text = "Limitation based upon Stack Ht:   Stack Ht / "
        Me.rdHeight_Vortex.UseVisualStyleBackColor = True
        '
        'rdNone_Vortex
        '
        Me.rdNone_Vortex.AutoSize = True
        Me.rdNone_Vortex.Location = New System.Drawing.Point(6, 19)
        Me.rdNone_Vortex.Name = "rdNone_Vortex"
        Me.rdNone_Vortex.Size = New System.Drawing.Size(114, 17)
        Me.rdNone_Vortex.TabIndex = 0
        Me.rdNone_Vortex.Text = "No Deflection Limit"
        Me.rdNone_Vortex.UseVisualStyleBackColor = True
        '
        'btnHelp_Static
        '
        Me.btnHelp_Static.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp_Static.Location = New System.Drawing.Point(80, 327)
        Me.btnHelp_Static.Name = "btnHelp_Static"
        Me.btnHelp_Static.Size = New System.Drawing.Size(177, 31)
        Me.btnHelp_Static.TabIndex = 3
        Me.btnHelp_Static.Text = "Help on Static Deflection"
        Me.btnHelp_Static.UseVisualStyleBackColor = True
        '
        'gpWind
        '
        Me.gpWind.Controls.Add(Me.Label14)
        Me.gpWind.Controls.Add(Me.Label13)
        Me.gpWind.Controls.Add(Me.Label12)
        Me.gpWind.Controls.Add(Me.Label11)
        Me.gpWind.Controls.Add(Me.Label10)
        Me.gpWind.Controls.Add(Me.Label7)
        Me.gpWind.Controls.Add(Me.txtDia_Static)
        Me.gpWind.Controls.Add(Me.rdDia_Static)
        Me.gpWind.Controls.Add(Me.Label9)
        Me.gpWind.Controls.Add(Me.Label8)
        Me.gpWind.Controls.Add(Me.rdValretro_Static)
        Me.gpWind.Controls.Add(Me.txtHeight_Static)
        Me.gpWind.Controls.Add(Me.rdHeight_Static)
        Me.gpWind.Controls.Add(Me.rdNone_Static)
        Me.gpWind.Location = New System.Drawing.Point(13, 13)
        Me.gpWind.Name = "gpWind"
        Me.gpWind.Size = New System.Drawing.Size(312, 308)
        Me.gpWind.TabIndex = 2
        Me.gpWind.TabStop = False
        Me.gpWind.Text = "Lateral Deflection Limit for Static Loads (Along Wind/Seismic)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label14.Location = New System.Drawing.Point(27, 281)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(258, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Low Chimney in open country side:      Top OD * 0.15"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label13.Location = New System.Drawing.Point(27, 263)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(257, 13)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Normal Chimney at Industrial Site:        Top OD * 0.10"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label12.Location = New System.Drawing.Point(27, 244)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(260, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Critical Chimney at Strategic Location:  Top OD * 0.05"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label11.Location = New System.Drawing.Point(27, 159)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(219, 13)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Entering a bigger value is more conservartive"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label10.Location = New System.Drawing.Point(27, 140)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(236, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Refer to 'Valretro Standard Limits' for typical values"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label7.Location = New System.Drawing.Point(27, 222)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(219, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Refer to CICIND 2010 / Eurocode 3 for basis"
        '
        'txtDia_Static
        '
        Me.txtDia_Static.Location = New System.Drawing.Point(212, 188)
        Me.txtDia_Static.Name = "txtDia_Static"
        Me.txtDia_Static.Size = New System.Drawing.Size(57, 20)
        Me.txtDia_Static.TabIndex = 8
        Me.txtDia_Static.Text = "0.05"
        '
        'rdDia_Static
        '
        Me.rdDia_Static.AutoSize = True
        Me.rdDia_Static.Location = New System.Drawing.Point(6, 191)
        Me.rdDia_Static.Name = "rdDia_Static"
        Me.rdDia_Static.Size = New System.Drawing.Size(200, 17)
        Me.rdDia_Static.TabIndex = 7
        Me.rdDia_Static.Text = "Percentage of Dia:  Top Stack OD x "
        Me.rdDia_Static.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label9.Location = New System.Drawing.Point(27, 93)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(184, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Guy WIre Supported:  Stack Ht / 100"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label8.Location = New System.Drawing.Point(27, 71)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(157, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Self Supported:  Stack Ht / 133"
        '
        'rdValretro_Static
        '
        Me.rdValretro_Static.AutoSize = True
        Me.rdValretro_Static.Checked = True
        Me.rdValretro_Static.Location = New System.Drawing.Point(6, 51)
        Me.rdValretro_Static.Name = "rdValretro_Static"
        Me.rdValretro_Static.Size = New System.Drawing.Size(127, 17)
        Me.rdValretro_Static.TabIndex = 3
        Me.rdValretro_Static.TabStop = True
        Me.rdValretro_Static.Text = "Valretro Standard Limits"
        Me.rdValretro_Static.UseVisualStyleBackColor = True
        '
        'txtHeight_Static
        '
        Me.txtHeight_Static.Location = New System.Drawing.Point(239, 120)
        Me.txtHeight_Static.Name = "txtHeight_Static"
        Me.txtHeight_Static.Size = New System.Drawing.Size(57, 20)
        Me.txtHeight_Static.TabIndex = 2
        Me.txtHeight_Static.Text = "200"
        '
        'rdHeight_Static
        '
        Me.rdHeight_Static.AutoSize = True
        Me.rdHeight_Static.Location = New System.Drawing.Point(6, 120)
        Me.rdHeight_Static.Name = "rdHeight_Static"
        Me.rdHeight_Static.Size = New System.Drawing.Size(238, 17)
        Me.rdHeight_Static.TabIndex = 1
        Me.rdHeight_Static.Text = "Limitation based upon Stack Ht:   Stack Ht / "
        Me.rdHeight_Static.UseVisualStyleBackColor = True
        '
        'rdNone_Static
        '
        Me.rdNone_Static.AutoSize = True
        Me.rdNone_Static.Location = New System.Drawing.Point(6, 19)
        Me.rdNone_Static.Name = "rdNone_Static"
        Me.rdNone_Static.Size = New System.Drawing.Size(114, 17)
        Me.rdNone_Static.TabIndex = 0
        Me.rdNone_Static.Text = "No Deflection Limit"
        Me.rdNone_Static.UseVisualStyleBackColor = True
        '
        'tpSeismic
        '
        Me.tpSeismic.Controls.Add(Me.dgSeismic)
        Me.tpSeismic.Location = New System.Drawing.Point(4, 22)
        Me.tpSeismic.Name = "tpSeismic"
        Me.tpSeismic.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSeismic.Size = New System.Drawing.Size(751, 371)
        Me.tpSeismic.TabIndex = 7
        Me.tpSeismic.Text = "Seismic"
        Me.tpSeismic.UseVisualStyleBackColor = True
        '
        'dgSeismic
        '
        Me.dgSeismic.AllowUserToAddRows = False
        Me.dgSeismic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSeismic.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgSeismic.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSeismic.Location = New System.Drawing.Point(4, 6)
        Me.dgSeismic.MultiSelect = False
        Me.dgSeismic.Name = "dgSeismic"
        Me.dgSeismic.ShowCellToolTips = False
        Me.dgSeismic.Size = New System.Drawing.Size(742, 359)
        Me.dgSeismic.TabIndex = 3
        '
        'tpLiveLoad
        '
        Me.tpLiveLoad.Controls.Add(Me.dgLiveLoad)
        Me.tpLiveLoad.Location = New System.Drawing.Point(4, 22)
        Me.tpLiveLoad.Name = "tpLiveLoad"
        Me.tpLiveLoad.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLiveLoad.Size = New System.Drawing.Size(751, 371)
        Me.tpLiveLoad.TabIndex = 8
        Me.tpLiveLoad.Text = "Live Load"
        Me.tpLiveLoad.UseVisualStyleBackColor = True
        '
        'dgLiveLoad
        '
        Me.dgLiveLoad.AllowUserToAddRows = False
        Me.dgLiveLoad.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLiveLoad.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgLiveLoad.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLiveLoad.Location = New System.Drawing.Point(3, 3)
        Me.dgLiveLoad.MultiSelect = False
        Me.dgLiveLoad.Name = "dgLiveLoad"
        Me.dgLiveLoad.ShowCellToolTips = False
        Me.dgLiveLoad.Size = New System.Drawing.Size(744, 365)
        Me.dgLiveLoad.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(691, 416)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnCancel.TabIndex = 120
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(591, 416)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 34)
        Me.btnOk.TabIndex = 119
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(411, 416)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(163, 34)
        Me.btnSave.TabIndex = 121
        Me.btnSave.Text = "Export Design Code"
        Me.ToolTip1.SetToolTip(Me.btnSave, "You can retrieve codes from another stack file (*.stk) or a file in which the cod" &
                "es were saved (*.MSCODE).  This allows you to save a set of standard codes and va" &
                "lues and use them on future projects.")
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoad.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoad.Location = New System.Drawing.Point(233, 416)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(163, 34)
        Me.btnLoad.TabIndex = 122
        Me.btnLoad.Text = "Import Design Code"
        Me.ToolTip1.SetToolTip(Me.btnLoad, "You can retrieve codes from another stack file (*.stk) or a file in which the cod" &
                "es were saved (*.MSCODE).  This allows you to save a set of standard codes and va" &
                "lues and use them on future projects.")
        Me.btnLoad.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmDesignCodes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(784, 485)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.tbCodes)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 501)
        Me.Name = "frmDesignCodes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Design Codes"
        Me.tbCodes.ResumeLayout(False)
        Me.tabStandard.ResumeLayout(False)
        Me.tabStandard.PerformLayout()
        Me.tabStress.ResumeLayout(False)
        CType(Me.dgStress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabWind.ResumeLayout(False)
        CType(Me.dgWind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabVortex.ResumeLayout(False)
        CType(Me.dgVortex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFatigue.ResumeLayout(False)
        CType(Me.dgFatigue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDefl.ResumeLayout(False)
        Me.gpVortex.ResumeLayout(False)
        Me.gpVortex.PerformLayout()
        Me.gpWind.ResumeLayout(False)
        Me.gpWind.PerformLayout()
        Me.tpSeismic.ResumeLayout(False)
        CType(Me.dgSeismic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpLiveLoad.ResumeLayout(False)
        CType(Me.dgLiveLoad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
