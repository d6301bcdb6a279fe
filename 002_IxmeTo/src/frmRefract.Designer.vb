<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRefract
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRefract))
        Me.lblNote1 = New System.Windows.Forms.Label()
        Me.dgvRefactoryList = New System.Windows.Forms.DataGridView()
        Me.Desc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bot_Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Top_Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Thickness = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Density = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Location1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Support = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Support_Level = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.btnDeleteRow = New System.Windows.Forms.Button()
        Me.btnInsertRow = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.lblNote7 = New System.Windows.Forms.Label()
        Me.lblNote2 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblNote3 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lblNote4 = New System.Windows.Forms.Label()
        Me.lblNote6 = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.lblNote5 = New System.Windows.Forms.Label()
        CType(Me.dgvRefactoryList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNote1
        '
        Me.lblNote1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote1.ForeColor = System.Drawing.Color.Green
        Me.lblNote1.Location = New System.Drawing.Point(10, 281)
        Me.lblNote1.Name = "lblNote1"
        Me.lblNote1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote1.Size = New System.Drawing.Size(288, 14)
        Me.lblNote1.TabIndex = 7
        Me.lblNote1.Text = "1) Internal - Adds weight only to stack, but no wind loads"
        '
        'dgvRefactoryList
        '
        Me.dgvRefactoryList.AllowDrop = True
        Me.dgvRefactoryList.AllowUserToAddRows = False
        Me.dgvRefactoryList.AllowUserToDeleteRows = False
        Me.dgvRefactoryList.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvRefactoryList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvRefactoryList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvRefactoryList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvRefactoryList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRefactoryList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Desc, Me.Bot_Elev, Me.Top_Elev, Me.Thickness, Me.Density, Me.Location1, Me.Support, Me.Support_Level})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRefactoryList.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvRefactoryList.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvRefactoryList.Location = New System.Drawing.Point(6, 4)
        Me.dgvRefactoryList.Name = "dgvRefactoryList"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvRefactoryList.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvRefactoryList.Size = New System.Drawing.Size(714, 225)
        Me.dgvRefactoryList.TabIndex = 0
        '
        'Desc
        '
        Me.Desc.DataPropertyName = "Desc"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Desc.DefaultCellStyle = DataGridViewCellStyle5
        Me.Desc.HeaderText = "Description"
        Me.Desc.Name = "Desc"
        '
        'Bot_Elev
        '
        Me.Bot_Elev.DataPropertyName = "Bot_Elev"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Bot_Elev.DefaultCellStyle = DataGridViewCellStyle6
        Me.Bot_Elev.HeaderText = "Bot Elev"
        Me.Bot_Elev.Name = "Bot_Elev"
        '
        'Top_Elev
        '
        Me.Top_Elev.DataPropertyName = "Top_Elev"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Top_Elev.DefaultCellStyle = DataGridViewCellStyle7
        Me.Top_Elev.HeaderText = "Top Elev"
        Me.Top_Elev.Name = "Top_Elev"
        '
        'Thickness
        '
        Me.Thickness.DataPropertyName = "Thickness"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Thickness.DefaultCellStyle = DataGridViewCellStyle8
        Me.Thickness.HeaderText = "Thickness"
        Me.Thickness.Name = "Thickness"
        '
        'Density
        '
        Me.Density.DataPropertyName = "Density"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Density.DefaultCellStyle = DataGridViewCellStyle9
        Me.Density.HeaderText = "Density"
        Me.Density.Name = "Density"
        '
        'Location1
        '
        Me.Location1.DataPropertyName = "Location"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Location1.DefaultCellStyle = DataGridViewCellStyle10
        Me.Location1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.Location1.HeaderText = "Location (1)"
        Me.Location1.Items.AddRange(New Object() {"1", "2"})
        Me.Location1.MaxDropDownItems = 2
        Me.Location1.Name = "Location1"
        Me.Location1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Location1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Support
        '
        Me.Support.DataPropertyName = "Support_Level"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Support.DefaultCellStyle = DataGridViewCellStyle11
        Me.Support.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.Support.HeaderText = "Support (2)"
        Me.Support.MaxDropDownItems = 3
        Me.Support.Name = "Support"
        Me.Support.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Support.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Support_Level
        '
        Me.Support_Level.DataPropertyName = "Support_Level"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Support_Level.DefaultCellStyle = DataGridViewCellStyle12
        Me.Support_Level.HeaderText = "Support Level"
        Me.Support_Level.Name = "Support_Level"
        Me.Support_Level.ReadOnly = True
        '
        'btnAddRow
        '
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddRow.Location = New System.Drawing.Point(10, 235)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddRow.Size = New System.Drawing.Size(82, 25)
        Me.btnAddRow.TabIndex = 1
        Me.btnAddRow.Text = "Add Row"
        Me.btnAddRow.UseVisualStyleBackColor = False
        '
        'btnDeleteRow
        '
        Me.btnDeleteRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteRow.Location = New System.Drawing.Point(216, 235)
        Me.btnDeleteRow.Name = "btnDeleteRow"
        Me.btnDeleteRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteRow.Size = New System.Drawing.Size(82, 25)
        Me.btnDeleteRow.TabIndex = 3
        Me.btnDeleteRow.Text = "Delete Row"
        Me.btnDeleteRow.UseVisualStyleBackColor = False
        '
        'btnInsertRow
        '
        Me.btnInsertRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsertRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnInsertRow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsertRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnInsertRow.Location = New System.Drawing.Point(110, 235)
        Me.btnInsertRow.Name = "btnInsertRow"
        Me.btnInsertRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInsertRow.Size = New System.Drawing.Size(82, 25)
        Me.btnInsertRow.TabIndex = 2
        Me.btnInsertRow.Text = "Insert Row"
        Me.btnInsertRow.UseVisualStyleBackColor = False
        '
        'lblElAdj
        '
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(10, 443)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(528, 32)
        Me.lblElAdj.TabIndex = 14
        Me.lblElAdj.Text = "Any Text Here"
        '
        'lblNote7
        '
        Me.lblNote7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote7.ForeColor = System.Drawing.Color.Green
        Me.lblNote7.Location = New System.Drawing.Point(10, 416)
        Me.lblNote7.Name = "lblNote7"
        Me.lblNote7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote7.Size = New System.Drawing.Size(375, 14)
        Me.lblNote7.TabIndex = 13
        Me.lblNote7.Text = "3) Support Elevation only used if ""Other"" is selected for support location 2)"
        '
        'lblNote2
        '
        Me.lblNote2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote2.ForeColor = System.Drawing.Color.Green
        Me.lblNote2.Location = New System.Drawing.Point(35, 297)
        Me.lblNote2.Name = "lblNote2"
        Me.lblNote2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote2.Size = New System.Drawing.Size(595, 28)
        Me.lblNote2.TabIndex = 8
        Me.lblNote2.Text = " External - Adds weight and wind area to structure. (Weight is increased by 80% t" & _
    "o account for jacketing, seal, and absorbed moisture.)"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(640, 455)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 34)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblNote3
        '
        Me.lblNote3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote3.ForeColor = System.Drawing.Color.Green
        Me.lblNote3.Location = New System.Drawing.Point(10, 327)
        Me.lblNote3.Name = "lblNote3"
        Me.lblNote3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote3.Size = New System.Drawing.Size(618, 28)
        Me.lblNote3.TabIndex = 9
        Me.lblNote3.Text = "2) Three options available for application of refractory dead load (for dynamic a" & _
    "nd seismic analysis wt is always distributed linearly):"
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(549, 455)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(80, 34)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'lblNote4
        '
        Me.lblNote4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote4.ForeColor = System.Drawing.Color.Green
        Me.lblNote4.Location = New System.Drawing.Point(33, 358)
        Me.lblNote4.Name = "lblNote4"
        Me.lblNote4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote4.Size = New System.Drawing.Size(209, 14)
        Me.lblNote4.TabIndex = 10
        Me.lblNote4.Text = "Linear - Wt evenly distributed along stack"
        '
        'lblNote6
        '
        Me.lblNote6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote6.ForeColor = System.Drawing.Color.Green
        Me.lblNote6.Location = New System.Drawing.Point(33, 396)
        Me.lblNote6.Name = "lblNote6"
        Me.lblNote6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote6.Size = New System.Drawing.Size(331, 14)
        Me.lblNote6.TabIndex = 12
        Me.lblNote6.Text = "Other - Wt supported at the elevation entered in the ""Sup Elev"" field"
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.Green
        Me.lblNote.Location = New System.Drawing.Point(10, 265)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote.Size = New System.Drawing.Size(42, 14)
        Me.lblNote.TabIndex = 6
        Me.lblNote.Text = "Notes:"
        '
        'lblNote5
        '
        Me.lblNote5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote5.ForeColor = System.Drawing.Color.Green
        Me.lblNote5.Location = New System.Drawing.Point(33, 376)
        Me.lblNote5.Name = "lblNote5"
        Me.lblNote5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote5.Size = New System.Drawing.Size(275, 14)
        Me.lblNote5.TabIndex = 11
        Me.lblNote5.Text = "Bottom - Wt is supported at bottom refractory elevation"
        '
        'frmRefract
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(726, 492)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNote1)
        Me.Controls.Add(Me.dgvRefactoryList)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.btnDeleteRow)
        Me.Controls.Add(Me.btnInsertRow)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.lblNote7)
        Me.Controls.Add(Me.lblNote2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblNote3)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblNote4)
        Me.Controls.Add(Me.lblNote6)
        Me.Controls.Add(Me.lblNote5)
        Me.Controls.Add(Me.lblNote)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(741, 531)
        Me.Name = "frmRefract"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Insulation & Refractory"
        CType(Me.dgvRefactoryList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNote1 As Label
    Friend WithEvents dgvRefactoryList As DataGridView
    Public WithEvents btnAddRow As Button
    Public WithEvents btnDeleteRow As Button
    Public WithEvents btnInsertRow As Button
    Friend WithEvents lblElAdj As Label
    Friend WithEvents lblNote7 As Label
    Friend WithEvents lblNote2 As Label
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblNote3 As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents lblNote4 As Label
    Friend WithEvents lblNote6 As Label
    Friend WithEvents lblNote As Label
    Friend WithEvents lblNote5 As Label
    Friend WithEvents Desc As DataGridViewTextBoxColumn
    Friend WithEvents Bot_Elev As DataGridViewTextBoxColumn
    Friend WithEvents Top_Elev As DataGridViewTextBoxColumn
    Friend WithEvents Thickness As DataGridViewTextBoxColumn
    Friend WithEvents Density As DataGridViewTextBoxColumn
    Friend WithEvents Location1 As DataGridViewComboBoxColumn
    Friend WithEvents Support As DataGridViewComboBoxColumn
    Friend WithEvents Support_Level As DataGridViewTextBoxColumn
End Class
