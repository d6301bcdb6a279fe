<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBreech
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBreech))
        Me.lblNote1 = New System.Windows.Forms.Label()
        Me.dgvBreechList = New System.Windows.Forms.DataGridView()
        Me.Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ht = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Wid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Area = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Qty = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Orien = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tilt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Proj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Thk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblStackOD = New System.Windows.Forms.Label()
        Me.txtStackOD = New System.Windows.Forms.TextBox()
        Me.btnPnlCancel = New System.Windows.Forms.Button()
        Me.btnPnlOk = New System.Windows.Forms.Button()
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.btnDeleteRow = New System.Windows.Forms.Button()
        Me.btnInsertRow = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.lblNote8 = New System.Windows.Forms.Label()
        Me.lblNote7 = New System.Windows.Forms.Label()
        Me.lblNote0 = New System.Windows.Forms.Label()
        Me.lblNote2 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblNote3 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lblNote4 = New System.Windows.Forms.Label()
        Me.lblNote6 = New System.Windows.Forms.Label()
        Me.lblNote5 = New System.Windows.Forms.Label()
        Me.pnlStackOD = New System.Windows.Forms.Panel()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.pnlHelp = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtHelpInfo = New System.Windows.Forms.TextBox()
        Me.PicBoxBreech = New System.Windows.Forms.PictureBox()
        Me.btnHelpCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        CType(Me.dgvBreechList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStackOD.SuspendLayout()
        Me.pnlHelp.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxBreech, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNote1
        '
        Me.lblNote1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote1.Location = New System.Drawing.Point(21, 255)
        Me.lblNote1.Name = "lblNote1"
        Me.lblNote1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote1.Size = New System.Drawing.Size(354, 14)
        Me.lblNote1.TabIndex = 9
        Me.lblNote1.Text = "1) Elevation is the elevation from base of stack to centerline of nozzle."
        '
        'dgvBreechList
        '
        Me.dgvBreechList.AllowDrop = True
        Me.dgvBreechList.AllowUserToAddRows = False
        Me.dgvBreechList.AllowUserToDeleteRows = False
        Me.dgvBreechList.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvBreechList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvBreechList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvBreechList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBreechList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvBreechList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBreechList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Elev, Me.Ht, Me.Wid, Me.Area, Me.Qty, Me.Orien, Me.Tilt, Me.Proj, Me.Thk})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvBreechList.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvBreechList.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvBreechList.Location = New System.Drawing.Point(8, 21)
        Me.dgvBreechList.Name = "dgvBreechList"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBreechList.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvBreechList.Size = New System.Drawing.Size(787, 182)
        Me.dgvBreechList.TabIndex = 6
        '
        'Elev
        '
        Me.Elev.DataPropertyName = "Elev"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Elev.DefaultCellStyle = DataGridViewCellStyle7
        Me.Elev.HeaderText = "Elevation"
        Me.Elev.Name = "Elev"
        '
        'Ht
        '
        Me.Ht.DataPropertyName = "Ht"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Ht.DefaultCellStyle = DataGridViewCellStyle8
        Me.Ht.HeaderText = "Breech Height"
        Me.Ht.Name = "Ht"
        '
        'Wid
        '
        Me.Wid.DataPropertyName = "Wid"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Wid.DefaultCellStyle = DataGridViewCellStyle9
        Me.Wid.HeaderText = "Breech Width"
        Me.Wid.Name = "Wid"
        '
        'Area
        '
        Me.Area.DataPropertyName = "Area"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Area.DefaultCellStyle = DataGridViewCellStyle10
        Me.Area.HeaderText = "Stiffener Area"
        Me.Area.Name = "Area"
        '
        'Qty
        '
        Me.Qty.DataPropertyName = "Qty"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Qty.DefaultCellStyle = DataGridViewCellStyle13
        Me.Qty.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.Qty.HeaderText = "Quantity"
        Me.Qty.Items.AddRange(New Object() {"1", "2"})
        Me.Qty.Name = "Qty"
        Me.Qty.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Qty.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Orien
        '
        Me.Orien.DataPropertyName = "Orien"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Orien.DefaultCellStyle = DataGridViewCellStyle4
        Me.Orien.HeaderText = "Orientation"
        Me.Orien.Name = "Orien"
        '
        'Tilt
        '
        Me.Tilt.DataPropertyName = "Tilt"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Tilt.DefaultCellStyle = DataGridViewCellStyle5
        Me.Tilt.HeaderText = "Tilt"
        Me.Tilt.Name = "Tilt"
        '
        'Proj
        '
        Me.Proj.DataPropertyName = "Proj"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Proj.DefaultCellStyle = DataGridViewCellStyle11
        Me.Proj.HeaderText = "Projection"
        Me.Proj.Name = "Proj"
        '
        'Thk
        '
        Me.Thk.DataPropertyName = "Thk"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Thk.DefaultCellStyle = DataGridViewCellStyle12
        Me.Thk.HeaderText = "Thickness"
        Me.Thk.Name = "Thk"
        '
        'lblStackOD
        '
        Me.lblStackOD.AutoSize = True
        Me.lblStackOD.Location = New System.Drawing.Point(9, 17)
        Me.lblStackOD.Name = "lblStackOD"
        Me.lblStackOD.Size = New System.Drawing.Size(51, 13)
        Me.lblStackOD.TabIndex = 3
        Me.lblStackOD.Text = "StackOD"
        '
        'txtStackOD
        '
        Me.txtStackOD.Location = New System.Drawing.Point(74, 14)
        Me.txtStackOD.Name = "txtStackOD"
        Me.txtStackOD.Size = New System.Drawing.Size(82, 20)
        Me.txtStackOD.TabIndex = 0
        '
        'btnPnlCancel
        '
        Me.btnPnlCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnPnlCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPnlCancel.Location = New System.Drawing.Point(108, 49)
        Me.btnPnlCancel.Name = "btnPnlCancel"
        Me.btnPnlCancel.Size = New System.Drawing.Size(48, 23)
        Me.btnPnlCancel.TabIndex = 2
        Me.btnPnlCancel.Text = "&Cancel"
        Me.btnPnlCancel.UseVisualStyleBackColor = False
        '
        'btnPnlOk
        '
        Me.btnPnlOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnPnlOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPnlOk.Location = New System.Drawing.Point(48, 49)
        Me.btnPnlOk.Name = "btnPnlOk"
        Me.btnPnlOk.Size = New System.Drawing.Size(48, 23)
        Me.btnPnlOk.TabIndex = 1
        Me.btnPnlOk.Text = "&Ok"
        Me.btnPnlOk.UseVisualStyleBackColor = False
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddRow.Location = New System.Drawing.Point(10, 209)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddRow.Size = New System.Drawing.Size(82, 25)
        Me.btnAddRow.TabIndex = 0
        Me.btnAddRow.Text = "Add Row"
        Me.btnAddRow.UseVisualStyleBackColor = False
        '
        'btnDeleteRow
        '
        Me.btnDeleteRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteRow.Location = New System.Drawing.Point(216, 209)
        Me.btnDeleteRow.Name = "btnDeleteRow"
        Me.btnDeleteRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteRow.Size = New System.Drawing.Size(82, 25)
        Me.btnDeleteRow.TabIndex = 2
        Me.btnDeleteRow.Text = "Delete Row"
        Me.btnDeleteRow.UseVisualStyleBackColor = False
        '
        'btnInsertRow
        '
        Me.btnInsertRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnInsertRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsertRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnInsertRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsertRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnInsertRow.Location = New System.Drawing.Point(110, 209)
        Me.btnInsertRow.Name = "btnInsertRow"
        Me.btnInsertRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInsertRow.Size = New System.Drawing.Size(82, 25)
        Me.btnInsertRow.TabIndex = 1
        Me.btnInsertRow.Text = "Insert Row"
        Me.btnInsertRow.UseVisualStyleBackColor = False
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(21, 406)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(771, 17)
        Me.lblElAdj.TabIndex = 17
        Me.lblElAdj.Text = "Any Text Here"
        '
        'lblNote8
        '
        Me.lblNote8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote8.Location = New System.Drawing.Point(21, 385)
        Me.lblNote8.Name = "lblNote8"
        Me.lblNote8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote8.Size = New System.Drawing.Size(408, 14)
        Me.lblNote8.TabIndex = 16
        Me.lblNote8.Text = "8) Projection = The distance from OD of stack to end of nozzle (Along Centerline)"
        '
        'lblNote7
        '
        Me.lblNote7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote7.Location = New System.Drawing.Point(21, 366)
        Me.lblNote7.Name = "lblNote7"
        Me.lblNote7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote7.Size = New System.Drawing.Size(593, 14)
        Me.lblNote7.TabIndex = 15
        Me.lblNote7.Text = "7) Tilt is relative to horizontal (0 is horizontal).  If tilt is entered, then th" & _
    "e height is adjusted accordinglyy in the calculations."
        '
        'lblNote0
        '
        Me.lblNote0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote0.ForeColor = System.Drawing.Color.Red
        Me.lblNote0.Location = New System.Drawing.Point(13, 5)
        Me.lblNote0.Name = "lblNote0"
        Me.lblNote0.Size = New System.Drawing.Size(750, 18)
        Me.lblNote0.TabIndex = 7
        Me.lblNote0.Text = "* These Items Are for Graphics Only, no impact on the Calcs."
        '
        'lblNote2
        '
        Me.lblNote2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote2.Location = New System.Drawing.Point(21, 273)
        Me.lblNote2.Name = "lblNote2"
        Me.lblNote2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote2.Size = New System.Drawing.Size(493, 14)
        Me.lblNote2.TabIndex = 10
        Me.lblNote2.Text = "2) Analysis assumes Rectangular opening, for a circular opening enter Diameter in" & _
    " Height and Width."
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(681, 426)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblNote3
        '
        Me.lblNote3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote3.Location = New System.Drawing.Point(21, 290)
        Me.lblNote3.Name = "lblNote3"
        Me.lblNote3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote3.Size = New System.Drawing.Size(441, 14)
        Me.lblNote3.TabIndex = 11
        Me.lblNote3.Text = "3) Analysis assumes breech cutouts are at least two stack diameters apart longitud" & _
    "inally."
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(578, 426)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 34)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'lblNote4
        '
        Me.lblNote4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote4.Location = New System.Drawing.Point(21, 308)
        Me.lblNote4.Name = "lblNote4"
        Me.lblNote4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote4.Size = New System.Drawing.Size(364, 14)
        Me.lblNote4.TabIndex = 12
        Me.lblNote4.Text = "4) For more complicated inlets, a finite element analysis is recommended."
        '
        'lblNote6
        '
        Me.lblNote6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote6.Location = New System.Drawing.Point(21, 345)
        Me.lblNote6.Name = "lblNote6"
        Me.lblNote6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote6.Size = New System.Drawing.Size(517, 14)
        Me.lblNote6.TabIndex = 14
        Me.lblNote6.Text = "6) The height of the opening can not be greater than 2 x width, otherwise a stabi" & _
    "lity analysis is required"
        '
        'lblNote5
        '
        Me.lblNote5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote5.Location = New System.Drawing.Point(21, 325)
        Me.lblNote5.Name = "lblNote5"
        Me.lblNote5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote5.Size = New System.Drawing.Size(394, 14)
        Me.lblNote5.TabIndex = 13
        Me.lblNote5.Text = "5) When 2 openings are specified, they are assumed to be 180 Degrees apart"
        '
        'pnlStackOD
        '
        Me.pnlStackOD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStackOD.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlStackOD.Controls.Add(Me.lblStackOD)
        Me.pnlStackOD.Controls.Add(Me.txtStackOD)
        Me.pnlStackOD.Controls.Add(Me.btnPnlCancel)
        Me.pnlStackOD.Controls.Add(Me.btnPnlOk)
        Me.pnlStackOD.Location = New System.Drawing.Point(341, 81)
        Me.pnlStackOD.Name = "pnlStackOD"
        Me.pnlStackOD.Size = New System.Drawing.Size(186, 98)
        Me.pnlStackOD.TabIndex = 4
        Me.pnlStackOD.Visible = False
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Location = New System.Drawing.Point(21, 238)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote.Size = New System.Drawing.Size(42, 14)
        Me.lblNote.TabIndex = 8
        Me.lblNote.Text = "Notes:"
        '
        'pnlHelp
        '
        Me.pnlHelp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHelp.BackColor = System.Drawing.Color.Silver
        Me.pnlHelp.Controls.Add(Me.PictureBox1)
        Me.pnlHelp.Controls.Add(Me.txtHelpInfo)
        Me.pnlHelp.Controls.Add(Me.PicBoxBreech)
        Me.pnlHelp.Controls.Add(Me.btnHelpCancel)
        Me.pnlHelp.Location = New System.Drawing.Point(3, 3)
        Me.pnlHelp.Name = "pnlHelp"
        Me.pnlHelp.Size = New System.Drawing.Size(792, 457)
        Me.pnlHelp.TabIndex = 19
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Silver
        Me.PictureBox1.Image = My.Resources.Resources.Breech_Stiffener
        Me.PictureBox1.Location = New System.Drawing.Point(400, 124)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(362, 287)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'txtHelpInfo
        '
        Me.txtHelpInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHelpInfo.BackColor = System.Drawing.Color.Silver
        Me.txtHelpInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHelpInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHelpInfo.Location = New System.Drawing.Point(11, 10)
        Me.txtHelpInfo.Multiline = True
        Me.txtHelpInfo.Name = "txtHelpInfo"
        Me.txtHelpInfo.Size = New System.Drawing.Size(772, 105)
        Me.txtHelpInfo.TabIndex = 4
        Me.txtHelpInfo.Text = resources.GetString("txtHelpInfo.Text")
        '
        'PicBoxBreech
        '
        Me.PicBoxBreech.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicBoxBreech.BackColor = System.Drawing.Color.Silver
        Me.PicBoxBreech.Image = My.Resources.Resources.Breech_Repad
        Me.PicBoxBreech.Location = New System.Drawing.Point(17, 124)
        Me.PicBoxBreech.Name = "PicBoxBreech"
        Me.PicBoxBreech.Size = New System.Drawing.Size(381, 287)
        Me.PicBoxBreech.TabIndex = 3
        Me.PicBoxBreech.TabStop = False
        '
        'btnHelpCancel
        '
        Me.btnHelpCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelpCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelpCancel.Location = New System.Drawing.Point(659, 417)
        Me.btnHelpCancel.Name = "btnHelpCancel"
        Me.btnHelpCancel.Size = New System.Drawing.Size(97, 31)
        Me.btnHelpCancel.TabIndex = 1
        Me.btnHelpCancel.Text = "Cancel"
        Me.btnHelpCancel.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnHelp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHelp.Location = New System.Drawing.Point(471, 426)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnHelp.Size = New System.Drawing.Size(80, 34)
        Me.btnHelp.TabIndex = 20
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'frmBreech
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(799, 463)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.lblNote1)
        Me.Controls.Add(Me.pnlStackOD)
        Me.Controls.Add(Me.dgvBreechList)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.btnDeleteRow)
        Me.Controls.Add(Me.btnInsertRow)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.lblNote8)
        Me.Controls.Add(Me.lblNote7)
        Me.Controls.Add(Me.lblNote0)
        Me.Controls.Add(Me.lblNote2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblNote3)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblNote4)
        Me.Controls.Add(Me.lblNote6)
        Me.Controls.Add(Me.lblNote5)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.btnHelp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(815, 425)
        Me.Name = "frmBreech"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Breech"
        CType(Me.dgvBreechList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStackOD.ResumeLayout(False)
        Me.pnlStackOD.PerformLayout()
        Me.pnlHelp.ResumeLayout(False)
        Me.pnlHelp.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxBreech, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNote1 As System.Windows.Forms.Label
    Friend WithEvents dgvBreechList As System.Windows.Forms.DataGridView
    Friend WithEvents lblStackOD As System.Windows.Forms.Label
    Friend WithEvents txtStackOD As System.Windows.Forms.TextBox
    Friend WithEvents btnPnlCancel As System.Windows.Forms.Button
    Friend WithEvents btnPnlOk As System.Windows.Forms.Button
    Public WithEvents btnAddRow As System.Windows.Forms.Button
    Public WithEvents btnDeleteRow As System.Windows.Forms.Button
    Public WithEvents btnInsertRow As System.Windows.Forms.Button
    Friend WithEvents lblElAdj As System.Windows.Forms.Label
    Friend WithEvents lblNote8 As System.Windows.Forms.Label
    Friend WithEvents lblNote7 As System.Windows.Forms.Label
    Friend WithEvents lblNote0 As System.Windows.Forms.Label
    Friend WithEvents lblNote2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblNote3 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblNote4 As System.Windows.Forms.Label
    Friend WithEvents lblNote6 As System.Windows.Forms.Label
    Friend WithEvents lblNote5 As System.Windows.Forms.Label
    Friend WithEvents pnlStackOD As System.Windows.Forms.Panel
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents Elev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ht As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Wid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Area As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Qty As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Orien As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tilt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Proj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Thk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents txtHelpInfo As System.Windows.Forms.TextBox
    Friend WithEvents PicBoxBreech As System.Windows.Forms.PictureBox
    Friend WithEvents btnHelpCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
