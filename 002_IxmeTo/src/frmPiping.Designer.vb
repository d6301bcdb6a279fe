<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPiping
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
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPiping))
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.btnDeleteRow = New System.Windows.Forms.Button()
        Me.btnInsertRow = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.dgvPipingList = New System.Windows.Forms.DataGridView()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Desc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bot_Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Top_Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Qty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nom_Dia = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Schedule = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Insul_Thk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Insul_Dens = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Actual_Outer_Dia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Thk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Shape_Fac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Override_Shape_Fac = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Wt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Wind_Area = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvPipingList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnAddRow
        '
        Me.btnAddRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddRow.Location = New System.Drawing.Point(10, 320)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddRow.Size = New System.Drawing.Size(82, 25)
        Me.btnAddRow.TabIndex = 1
        Me.btnAddRow.Text = "Add Row"
        Me.btnAddRow.UseVisualStyleBackColor = False
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(17, 371)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(564, 17)
        Me.lblElAdj.TabIndex = 6
        Me.lblElAdj.Text = "Any Text Here"
        '
        'btnDeleteRow
        '
        Me.btnDeleteRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteRow.Location = New System.Drawing.Point(220, 320)
        Me.btnDeleteRow.Name = "btnDeleteRow"
        Me.btnDeleteRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteRow.Size = New System.Drawing.Size(82, 25)
        Me.btnDeleteRow.TabIndex = 3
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
        Me.btnInsertRow.Location = New System.Drawing.Point(114, 320)
        Me.btnInsertRow.Name = "btnInsertRow"
        Me.btnInsertRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInsertRow.Size = New System.Drawing.Size(82, 25)
        Me.btnInsertRow.TabIndex = 2
        Me.btnInsertRow.Text = "Insert Row"
        Me.btnInsertRow.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(780, 358)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnCancel.TabIndex = 5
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
        Me.btnOk.Location = New System.Drawing.Point(682, 358)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 34)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'dgvPipingList
        '
        Me.dgvPipingList.AllowDrop = True
        Me.dgvPipingList.AllowUserToAddRows = False
        Me.dgvPipingList.AllowUserToOrderColumns = True
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvPipingList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvPipingList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPipingList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPipingList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvPipingList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPipingList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Desc, Me.Bot_Elev, Me.Top_Elev, Me.Qty, Me.Nom_Dia, Me.Schedule, Me.Insul_Thk, Me.Insul_Dens, Me.Actual_Outer_Dia, Me.Thk, Me.Shape_Fac, Me.Override_Shape_Fac, Me.Wt, Me.Wind_Area})
        Me.dgvPipingList.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvPipingList.Location = New System.Drawing.Point(6, 0)
        Me.dgvPipingList.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvPipingList.Name = "dgvPipingList"
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPipingList.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvPipingList.RowHeadersWidth = 15
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvPipingList.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.dgvPipingList.Size = New System.Drawing.Size(869, 311)
        Me.dgvPipingList.TabIndex = 0
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Location = New System.Drawing.Point(17, 352)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote.Size = New System.Drawing.Size(521, 17)
        Me.lblNote.TabIndex = 7
        Me.lblNote.Text = "Note: When Shape factor is 'Auto' then it is automatically calculated based upon " & _
    "the wind code selected."
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Desc
        '
        Me.Desc.DataPropertyName = "Desc"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Desc.DefaultCellStyle = DataGridViewCellStyle1
        Me.Desc.HeaderText = "Desc"
        Me.Desc.Name = "Desc"
        '
        'Bot_Elev
        '
        Me.Bot_Elev.DataPropertyName = "Bot_Elev"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_Elev.DefaultCellStyle = DataGridViewCellStyle2
        Me.Bot_Elev.HeaderText = "Bot Elev"
        Me.Bot_Elev.Name = "Bot_Elev"
        '
        'Top_Elev
        '
        Me.Top_Elev.DataPropertyName = "Top_Elev"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Top_Elev.DefaultCellStyle = DataGridViewCellStyle3
        Me.Top_Elev.HeaderText = "Top Elev"
        Me.Top_Elev.Name = "Top_Elev"
        '
        'Qty
        '
        Me.Qty.DataPropertyName = "Qty"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Qty.DefaultCellStyle = DataGridViewCellStyle4
        Me.Qty.HeaderText = "Qty"
        Me.Qty.Name = "Qty"
        '
        'Nom_Dia
        '
        Me.Nom_Dia.DataPropertyName = "Nom_Dia"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Nom_Dia.DefaultCellStyle = DataGridViewCellStyle5
        Me.Nom_Dia.HeaderText = "Nominal Dia"
        Me.Nom_Dia.MaxDropDownItems = 25
        Me.Nom_Dia.Name = "Nom_Dia"
        Me.Nom_Dia.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Nom_Dia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Schedule
        '
        Me.Schedule.DataPropertyName = "Schedule"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Schedule.DefaultCellStyle = DataGridViewCellStyle6
        Me.Schedule.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.Schedule.HeaderText = "Schedule"
        Me.Schedule.MaxDropDownItems = 25
        Me.Schedule.Name = "Schedule"
        Me.Schedule.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Schedule.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Insul_Thk
        '
        Me.Insul_Thk.DataPropertyName = "Insul_Thk"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Insul_Thk.DefaultCellStyle = DataGridViewCellStyle7
        Me.Insul_Thk.HeaderText = "Insul Thk"
        Me.Insul_Thk.Name = "Insul_Thk"
        '
        'Insul_Dens
        '
        Me.Insul_Dens.DataPropertyName = "Insul_Dens"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Insul_Dens.DefaultCellStyle = DataGridViewCellStyle8
        Me.Insul_Dens.HeaderText = "Insul Dens"
        Me.Insul_Dens.Name = "Insul_Dens"
        '
        'Actual_Outer_Dia
        '
        Me.Actual_Outer_Dia.DataPropertyName = "Actual_Outer_Dia"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Actual_Outer_Dia.DefaultCellStyle = DataGridViewCellStyle13
        Me.Actual_Outer_Dia.HeaderText = "Actual Outer Dia"
        Me.Actual_Outer_Dia.Name = "Actual_Outer_Dia"
        '
        'Thk
        '
        Me.Thk.DataPropertyName = "Thk"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Thk.DefaultCellStyle = DataGridViewCellStyle14
        Me.Thk.HeaderText = "Pipe Thk"
        Me.Thk.Name = "Thk"
        '
        'Shape_Fac
        '
        Me.Shape_Fac.DataPropertyName = "Shape_Fac"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape_Fac.DefaultCellStyle = DataGridViewCellStyle15
        Me.Shape_Fac.HeaderText = "Shape Fac"
        Me.Shape_Fac.Name = "Shape_Fac"
        Me.Shape_Fac.ReadOnly = True
        '
        'Override_Shape_Fac
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.NullValue = False
        Me.Override_Shape_Fac.DefaultCellStyle = DataGridViewCellStyle16
        Me.Override_Shape_Fac.HeaderText = "Override Shape Fac"
        Me.Override_Shape_Fac.Name = "Override_Shape_Fac"
        '
        'Wt
        '
        Me.Wt.DataPropertyName = "Wt"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wt.DefaultCellStyle = DataGridViewCellStyle17
        Me.Wt.HeaderText = "Weight"
        Me.Wt.Name = "Wt"
        Me.Wt.ReadOnly = True
        '
        'Wind_Area
        '
        Me.Wind_Area.DataPropertyName = "Wind_Area"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wind_Area.DefaultCellStyle = DataGridViewCellStyle18
        Me.Wind_Area.HeaderText = "Wind Area"
        Me.Wind_Area.Name = "Wind_Area"
        Me.Wind_Area.ReadOnly = True
        '
        'frmPiping
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(882, 426)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.btnDeleteRow)
        Me.Controls.Add(Me.btnInsertRow)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.dgvPipingList)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(884, 442)
        Me.Name = "frmPiping"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Piping"
        CType(Me.dgvPipingList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnAddRow As System.Windows.Forms.Button
    Friend WithEvents lblElAdj As System.Windows.Forms.Label
    Public WithEvents btnDeleteRow As System.Windows.Forms.Button
    Public WithEvents btnInsertRow As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents dgvPipingList As System.Windows.Forms.DataGridView
    Public WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Desc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Bot_Elev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Top_Elev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Qty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nom_Dia As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Schedule As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Insul_Thk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Insul_Dens As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Actual_Outer_Dia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Thk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Shape_Fac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Override_Shape_Fac As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Wt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Wind_Area As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
