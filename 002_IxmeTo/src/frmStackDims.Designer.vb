<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStackDims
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStackDims))
        Me.btnDeleteRow = New System.Windows.Forms.Button()
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.btnInsertRow = New System.Windows.Forms.Button()
        Me.dgvDiaList = New System.Windows.Forms.DataGridView()
        Me.Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.txtConeElem = New System.Windows.Forms.TextBox()
        Me.lblConeElem = New System.Windows.Forms.Label()
        Me.txtStackHt = New System.Windows.Forms.TextBox()
        Me.lblStackHt = New System.Windows.Forms.Label()
        Me.btnThkDeleteRow = New System.Windows.Forms.Button()
        Me.btnThkAddRow = New System.Windows.Forms.Button()
        Me.btnThkInsertRow = New System.Windows.Forms.Button()
        Me.dgvThkList = New System.Windows.Forms.DataGridView()
        Me.ThkElev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Thk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnCorDeleteRow = New System.Windows.Forms.Button()
        Me.btnCorAddRow = New System.Windows.Forms.Button()
        Me.btnCorInsertRow = New System.Windows.Forms.Button()
        Me.dgvCorList = New System.Windows.Forms.DataGridView()
        Me.CorElev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cor_All = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gpDiameter = New System.Windows.Forms.GroupBox()
        Me.rdID = New System.Windows.Forms.RadioButton()
        Me.rdOD = New System.Windows.Forms.RadioButton()
        Me.btnAddPipe = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdDiaUnitSmall = New System.Windows.Forms.RadioButton()
        Me.rdDiaUnitBig = New System.Windows.Forms.RadioButton()
        CType(Me.dgvDiaList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvThkList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCorList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpDiameter.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDeleteRow
        '
        Me.btnDeleteRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteRow.Location = New System.Drawing.Point(180, 342)
        Me.btnDeleteRow.Name = "btnDeleteRow"
        Me.btnDeleteRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteRow.Size = New System.Drawing.Size(82, 25)
        Me.btnDeleteRow.TabIndex = 5
        Me.btnDeleteRow.Text = "Delete Row"
        Me.btnDeleteRow.UseVisualStyleBackColor = False
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddRow.Location = New System.Drawing.Point(9, 342)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddRow.Size = New System.Drawing.Size(76, 25)
        Me.btnAddRow.TabIndex = 3
        Me.btnAddRow.Text = "Add Row"
        Me.btnAddRow.UseVisualStyleBackColor = False
        '
        'btnInsertRow
        '
        Me.btnInsertRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnInsertRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsertRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnInsertRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsertRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnInsertRow.Location = New System.Drawing.Point(93, 342)
        Me.btnInsertRow.Name = "btnInsertRow"
        Me.btnInsertRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInsertRow.Size = New System.Drawing.Size(80, 25)
        Me.btnInsertRow.TabIndex = 4
        Me.btnInsertRow.Text = "Insert Row"
        Me.btnInsertRow.UseVisualStyleBackColor = False
        '
        'dgvDiaList
        '
        Me.dgvDiaList.AllowUserToAddRows = False
        Me.dgvDiaList.AllowUserToResizeColumns = False
        Me.dgvDiaList.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDiaList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDiaList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDiaList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDiaList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvDiaList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDiaList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Elev, Me.Dia})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDiaList.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvDiaList.Location = New System.Drawing.Point(9, 38)
        Me.dgvDiaList.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDiaList.Name = "dgvDiaList"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDiaList.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvDiaList.RowHeadersWidth = 30
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDiaList.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvDiaList.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvDiaList.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDiaList.Size = New System.Drawing.Size(262, 291)
        Me.dgvDiaList.TabIndex = 2
        '
        'Elev
        '
        Me.Elev.DataPropertyName = "Elev"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Elev.DefaultCellStyle = DataGridViewCellStyle10
        Me.Elev.FillWeight = 65.98985!
        Me.Elev.HeaderText = "Elev"
        Me.Elev.Name = "Elev"
        Me.Elev.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Elev.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Dia
        '
        Me.Dia.DataPropertyName = "Dia"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dia.DefaultCellStyle = DataGridViewCellStyle5
        Me.Dia.FillWeight = 134.0102!
        Me.Dia.HeaderText = "Outer Dia"
        Me.Dia.Name = "Dia"
        Me.Dia.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Dia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(10, 417)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(562, 18)
        Me.lblElAdj.TabIndex = 18
        Me.lblElAdj.Text = "Any Text Here"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(721, 413)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 29)
        Me.btnCancel.TabIndex = 17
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
        Me.btnOk.Location = New System.Drawing.Point(615, 413)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 29)
        Me.btnOk.TabIndex = 16
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'txtConeElem
        '
        Me.txtConeElem.Location = New System.Drawing.Point(371, 6)
        Me.txtConeElem.Name = "txtConeElem"
        Me.txtConeElem.Size = New System.Drawing.Size(72, 22)
        Me.txtConeElem.TabIndex = 1
        '
        'lblConeElem
        '
        Me.lblConeElem.AutoSize = True
        Me.lblConeElem.Location = New System.Drawing.Point(205, 9)
        Me.lblConeElem.Name = "lblConeElem"
        Me.lblConeElem.Size = New System.Drawing.Size(160, 16)
        Me.lblConeElem.TabIndex = 20
        Me.lblConeElem.Text = "Number of Cone Elements"
        '
        'txtStackHt
        '
        Me.txtStackHt.Location = New System.Drawing.Point(115, 6)
        Me.txtStackHt.Name = "txtStackHt"
        Me.txtStackHt.Size = New System.Drawing.Size(84, 22)
        Me.txtStackHt.TabIndex = 0
        '
        'lblStackHt
        '
        Me.lblStackHt.AutoSize = True
        Me.lblStackHt.Location = New System.Drawing.Point(6, 9)
        Me.lblStackHt.Name = "lblStackHt"
        Me.lblStackHt.Size = New System.Drawing.Size(102, 16)
        Me.lblStackHt.TabIndex = 19
        Me.lblStackHt.Text = "Stack Height (ft)"
        '
        'btnThkDeleteRow
        '
        Me.btnThkDeleteRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThkDeleteRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnThkDeleteRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnThkDeleteRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThkDeleteRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnThkDeleteRow.Location = New System.Drawing.Point(452, 342)
        Me.btnThkDeleteRow.Name = "btnThkDeleteRow"
        Me.btnThkDeleteRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnThkDeleteRow.Size = New System.Drawing.Size(82, 25)
        Me.btnThkDeleteRow.TabIndex = 9
        Me.btnThkDeleteRow.Text = "Delete Row"
        Me.btnThkDeleteRow.UseVisualStyleBackColor = False
        '
        'btnThkAddRow
        '
        Me.btnThkAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThkAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnThkAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnThkAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThkAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnThkAddRow.Location = New System.Drawing.Point(282, 342)
        Me.btnThkAddRow.Name = "btnThkAddRow"
        Me.btnThkAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnThkAddRow.Size = New System.Drawing.Size(76, 25)
        Me.btnThkAddRow.TabIndex = 7
        Me.btnThkAddRow.Text = "Add Row"
        Me.btnThkAddRow.UseVisualStyleBackColor = False
        '
        'btnThkInsertRow
        '
        Me.btnThkInsertRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThkInsertRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnThkInsertRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnThkInsertRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThkInsertRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnThkInsertRow.Location = New System.Drawing.Point(364, 342)
        Me.btnThkInsertRow.Name = "btnThkInsertRow"
        Me.btnThkInsertRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnThkInsertRow.Size = New System.Drawing.Size(80, 25)
        Me.btnThkInsertRow.TabIndex = 8
        Me.btnThkInsertRow.Text = "Insert Row"
        Me.btnThkInsertRow.UseVisualStyleBackColor = False
        '
        'dgvThkList
        '
        Me.dgvThkList.AllowUserToAddRows = False
        Me.dgvThkList.AllowUserToResizeColumns = False
        Me.dgvThkList.AllowUserToResizeRows = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvThkList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvThkList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvThkList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvThkList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvThkList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvThkList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ThkElev, Me.Thk})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvThkList.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvThkList.Location = New System.Drawing.Point(277, 38)
        Me.dgvThkList.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvThkList.Name = "dgvThkList"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvThkList.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvThkList.RowHeadersWidth = 30
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvThkList.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.dgvThkList.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvThkList.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvThkList.Size = New System.Drawing.Size(262, 291)
        Me.dgvThkList.TabIndex = 6
        '
        'ThkElev
        '
        Me.ThkElev.DataPropertyName = "Elev"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThkElev.DefaultCellStyle = DataGridViewCellStyle13
        Me.ThkElev.FillWeight = 65.98985!
        Me.ThkElev.HeaderText = "Elev"
        Me.ThkElev.Name = "ThkElev"
        Me.ThkElev.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ThkElev.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Thk
        '
        Me.Thk.DataPropertyName = "Thk"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Thk.DefaultCellStyle = DataGridViewCellStyle14
        Me.Thk.FillWeight = 134.0102!
        Me.Thk.HeaderText = "Thickness"
        Me.Thk.Name = "Thk"
        Me.Thk.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Thk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'btnCorDeleteRow
        '
        Me.btnCorDeleteRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCorDeleteRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnCorDeleteRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCorDeleteRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCorDeleteRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCorDeleteRow.Location = New System.Drawing.Point(723, 342)
        Me.btnCorDeleteRow.Name = "btnCorDeleteRow"
        Me.btnCorDeleteRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCorDeleteRow.Size = New System.Drawing.Size(82, 25)
        Me.btnCorDeleteRow.TabIndex = 13
        Me.btnCorDeleteRow.Text = "Delete Row"
        Me.btnCorDeleteRow.UseVisualStyleBackColor = False
        '
        'btnCorAddRow
        '
        Me.btnCorAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCorAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnCorAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCorAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCorAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCorAddRow.Location = New System.Drawing.Point(551, 342)
        Me.btnCorAddRow.Name = "btnCorAddRow"
        Me.btnCorAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCorAddRow.Size = New System.Drawing.Size(76, 25)
        Me.btnCorAddRow.TabIndex = 11
        Me.btnCorAddRow.Text = "Add Row"
        Me.btnCorAddRow.UseVisualStyleBackColor = False
        '
        'btnCorInsertRow
        '
        Me.btnCorInsertRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCorInsertRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnCorInsertRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCorInsertRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCorInsertRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCorInsertRow.Location = New System.Drawing.Point(634, 342)
        Me.btnCorInsertRow.Name = "btnCorInsertRow"
        Me.btnCorInsertRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCorInsertRow.Size = New System.Drawing.Size(80, 25)
        Me.btnCorInsertRow.TabIndex = 12
        Me.btnCorInsertRow.Text = "Insert Row"
        Me.btnCorInsertRow.UseVisualStyleBackColor = False
        '
        'dgvCorList
        '
        Me.dgvCorList.AllowUserToAddRows = False
        Me.dgvCorList.AllowUserToResizeColumns = False
        Me.dgvCorList.AllowUserToResizeRows = False
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvCorList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvCorList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCorList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCorList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.dgvCorList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCorList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CorElev, Me.Cor_All})
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCorList.DefaultCellStyle = DataGridViewCellStyle17
        Me.dgvCorList.Location = New System.Drawing.Point(545, 38)
        Me.dgvCorList.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvCorList.Name = "dgvCorList"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCorList.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.dgvCorList.RowHeadersWidth = 30
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvCorList.RowsDefaultCellStyle = DataGridViewCellStyle19
        Me.dgvCorList.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvCorList.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvCorList.Size = New System.Drawing.Size(262, 291)
        Me.dgvCorList.TabIndex = 10
        '
        'CorElev
        '
        Me.CorElev.DataPropertyName = "Elev"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CorElev.DefaultCellStyle = DataGridViewCellStyle20
        Me.CorElev.FillWeight = 65.98985!
        Me.CorElev.HeaderText = "Elev"
        Me.CorElev.Name = "CorElev"
        Me.CorElev.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CorElev.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Cor_All
        '
        Me.Cor_All.DataPropertyName = "Cor_All"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cor_All.DefaultCellStyle = DataGridViewCellStyle21
        Me.Cor_All.FillWeight = 134.0102!
        Me.Cor_All.HeaderText = "Cor Allowance"
        Me.Cor_All.Name = "Cor_All"
        Me.Cor_All.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Cor_All.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gpDiameter
        '
        Me.gpDiameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gpDiameter.Controls.Add(Me.rdID)
        Me.gpDiameter.Controls.Add(Me.rdOD)
        Me.gpDiameter.Location = New System.Drawing.Point(13, 369)
        Me.gpDiameter.Name = "gpDiameter"
        Me.gpDiameter.Size = New System.Drawing.Size(250, 44)
        Me.gpDiameter.TabIndex = 14
        Me.gpDiameter.TabStop = False
        '
        'rdID
        '
        Me.rdID.AutoSize = True
        Me.rdID.Location = New System.Drawing.Point(130, 15)
        Me.rdID.Name = "rdID"
        Me.rdID.Size = New System.Drawing.Size(110, 20)
        Me.rdID.TabIndex = 0
        Me.rdID.TabStop = True
        Me.rdID.Text = "Inner Diameter"
        Me.rdID.UseVisualStyleBackColor = True
        '
        'rdOD
        '
        Me.rdOD.AutoSize = True
        Me.rdOD.Location = New System.Drawing.Point(8, 14)
        Me.rdOD.Name = "rdOD"
        Me.rdOD.Size = New System.Drawing.Size(114, 20)
        Me.rdOD.TabIndex = 1
        Me.rdOD.TabStop = True
        Me.rdOD.Text = "Outer Diameter"
        Me.rdOD.UseVisualStyleBackColor = True
        '
        'btnAddPipe
        '
        Me.btnAddPipe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddPipe.Location = New System.Drawing.Point(458, 378)
        Me.btnAddPipe.Name = "btnAddPipe"
        Me.btnAddPipe.Size = New System.Drawing.Size(114, 25)
        Me.btnAddPipe.TabIndex = 21
        Me.btnAddPipe.Text = "Enter Pipe"
        Me.btnAddPipe.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.rdDiaUnitSmall)
        Me.GroupBox1.Controls.Add(Me.rdDiaUnitBig)
        Me.GroupBox1.Location = New System.Drawing.Point(277, 367)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(151, 44)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Diameter Units"
        '
        'rdDiaUnitSmall
        '
        Me.rdDiaUnitSmall.AutoSize = True
        Me.rdDiaUnitSmall.Location = New System.Drawing.Point(87, 16)
        Me.rdDiaUnitSmall.Name = "rdDiaUnitSmall"
        Me.rdDiaUnitSmall.Size = New System.Drawing.Size(36, 20)
        Me.rdDiaUnitSmall.TabIndex = 0
        Me.rdDiaUnitSmall.Text = "in"
        Me.rdDiaUnitSmall.UseVisualStyleBackColor = True
        '
        'rdDiaUnitBig
        '
        Me.rdDiaUnitBig.AutoSize = True
        Me.rdDiaUnitBig.Checked = True
        Me.rdDiaUnitBig.Location = New System.Drawing.Point(8, 14)
        Me.rdDiaUnitBig.Name = "rdDiaUnitBig"
        Me.rdDiaUnitBig.Size = New System.Drawing.Size(33, 20)
        Me.rdDiaUnitBig.TabIndex = 1
        Me.rdDiaUnitBig.TabStop = True
        Me.rdDiaUnitBig.Text = "ft"
        Me.rdDiaUnitBig.UseVisualStyleBackColor = True
        '
        'frmStackDims
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(815, 475)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnAddPipe)
        Me.Controls.Add(Me.gpDiameter)
        Me.Controls.Add(Me.btnCorDeleteRow)
        Me.Controls.Add(Me.btnCorAddRow)
        Me.Controls.Add(Me.btnCorInsertRow)
        Me.Controls.Add(Me.dgvCorList)
        Me.Controls.Add(Me.btnThkDeleteRow)
        Me.Controls.Add(Me.btnThkAddRow)
        Me.Controls.Add(Me.btnThkInsertRow)
        Me.Controls.Add(Me.dgvThkList)
        Me.Controls.Add(Me.txtConeElem)
        Me.Controls.Add(Me.lblConeElem)
        Me.Controls.Add(Me.txtStackHt)
        Me.Controls.Add(Me.lblStackHt)
        Me.Controls.Add(Me.btnDeleteRow)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.btnInsertRow)
        Me.Controls.Add(Me.dgvDiaList)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(831, 491)
        Me.Name = "frmStackDims"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stack Geometry"
        CType(Me.dgvDiaList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvThkList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCorList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpDiameter.ResumeLayout(False)
        Me.gpDiameter.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents btnDeleteRow As System.Windows.Forms.Button
    Public WithEvents btnAddRow As System.Windows.Forms.Button
    Public WithEvents btnInsertRow As System.Windows.Forms.Button
    Friend WithEvents dgvDiaList As System.Windows.Forms.DataGridView
    Friend WithEvents lblElAdj As System.Windows.Forms.Label
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents txtConeElem As System.Windows.Forms.TextBox
    Friend WithEvents lblConeElem As System.Windows.Forms.Label
    Friend WithEvents txtStackHt As System.Windows.Forms.TextBox
    Friend WithEvents lblStackHt As System.Windows.Forms.Label
    Public WithEvents btnThkDeleteRow As System.Windows.Forms.Button
    Public WithEvents btnThkAddRow As System.Windows.Forms.Button
    Public WithEvents btnThkInsertRow As System.Windows.Forms.Button
    Friend WithEvents dgvThkList As System.Windows.Forms.DataGridView
    Public WithEvents btnCorDeleteRow As System.Windows.Forms.Button
    Public WithEvents btnCorAddRow As System.Windows.Forms.Button
    Public WithEvents btnCorInsertRow As System.Windows.Forms.Button
    Friend WithEvents dgvCorList As System.Windows.Forms.DataGridView
    Friend WithEvents gpDiameter As System.Windows.Forms.GroupBox
    Friend WithEvents rdID As System.Windows.Forms.RadioButton
    Friend WithEvents rdOD As System.Windows.Forms.RadioButton
    Friend WithEvents btnAddPipe As System.Windows.Forms.Button
    Friend WithEvents Elev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CorElev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cor_All As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ThkElev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Thk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdDiaUnitSmall As System.Windows.Forms.RadioButton
    Friend WithEvents rdDiaUnitBig As System.Windows.Forms.RadioButton
End Class
