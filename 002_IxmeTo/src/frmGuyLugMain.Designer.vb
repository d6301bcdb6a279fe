<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmGuyLugMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGuyLugMain))
        Me.dgvGuyLugList = New System.Windows.Forms.DataGridView()
        Me.LaunchGuyLug = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.GuySetNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Elevation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuyWireDia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuyWireType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuyLugDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.chbDisableGuyLugAnalysis = New System.Windows.Forms.CheckBox()
        Me.btnDuplicate = New System.Windows.Forms.Button()
        CType(Me.dgvGuyLugList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvGuyLugList
        '
        Me.dgvGuyLugList.AllowUserToAddRows = False
        Me.dgvGuyLugList.AllowUserToDeleteRows = False
        Me.dgvGuyLugList.AllowUserToOrderColumns = True
        Me.dgvGuyLugList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvGuyLugList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGuyLugList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvGuyLugList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGuyLugList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LaunchGuyLug, Me.GuySetNumber, Me.Elevation, Me.GuyWireDia, Me.GuyWireType, Me.GuyLugDescription})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGuyLugList.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvGuyLugList.Location = New System.Drawing.Point(5, 5)
        Me.dgvGuyLugList.MultiSelect = False
        Me.dgvGuyLugList.Name = "dgvGuyLugList"
        Me.dgvGuyLugList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGuyLugList.Size = New System.Drawing.Size(685, 177)
        Me.dgvGuyLugList.TabIndex = 0
        '
        'LaunchGuyLug
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LaunchGuyLug.DefaultCellStyle = DataGridViewCellStyle3
        Me.LaunchGuyLug.HeaderText = "Launch GuyLug"
        Me.LaunchGuyLug.Name = "LaunchGuyLug"
        '
        'GuySetNumber
        '
        Me.GuySetNumber.DataPropertyName = "GuySetNumber"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GuySetNumber.DefaultCellStyle = DataGridViewCellStyle4
        Me.GuySetNumber.HeaderText = "Guy Set #"
        Me.GuySetNumber.Name = "GuySetNumber"
        Me.GuySetNumber.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GuySetNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Elevation
        '
        Me.Elevation.DataPropertyName = "Elevation"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Elevation.DefaultCellStyle = DataGridViewCellStyle5
        Me.Elevation.HeaderText = "Elevation"
        Me.Elevation.Name = "Elevation"
        Me.Elevation.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Elevation.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GuyWireDia
        '
        Me.GuyWireDia.DataPropertyName = "GuyWireDia"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GuyWireDia.DefaultCellStyle = DataGridViewCellStyle6
        Me.GuyWireDia.HeaderText = "Guy Wire Dia"
        Me.GuyWireDia.Name = "GuyWireDia"
        Me.GuyWireDia.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GuyWireDia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GuyWireType
        '
        Me.GuyWireType.DataPropertyName = "GuyWireType"
        Me.GuyWireType.HeaderText = "Guy Wire Type"
        Me.GuyWireType.Name = "GuyWireType"
        '
        'GuyLugDescription
        '
        Me.GuyLugDescription.DataPropertyName = "GuyLugDescription"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GuyLugDescription.DefaultCellStyle = DataGridViewCellStyle7
        Me.GuyLugDescription.HeaderText = "Guy Lug Description"
        Me.GuyLugDescription.Name = "GuyLugDescription"
        Me.GuyLugDescription.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GuyLugDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(15, 213)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(671, 20)
        Me.lblElAdj.TabIndex = 5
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
        Me.btnCancel.Location = New System.Drawing.Point(586, 237)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(100, 34)
        Me.btnCancel.TabIndex = 4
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
        Me.btnOk.Location = New System.Drawing.Point(474, 237)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(100, 34)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'chbDisableGuyLugAnalysis
        '
        Me.chbDisableGuyLugAnalysis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbDisableGuyLugAnalysis.AutoSize = True
        Me.chbDisableGuyLugAnalysis.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chbDisableGuyLugAnalysis.Location = New System.Drawing.Point(475, 191)
        Me.chbDisableGuyLugAnalysis.Name = "chbDisableGuyLugAnalysis"
        Me.chbDisableGuyLugAnalysis.Size = New System.Drawing.Size(165, 19)
        Me.chbDisableGuyLugAnalysis.TabIndex = 1
        Me.chbDisableGuyLugAnalysis.Text = "Disable Guy Lug Analysis"
        Me.chbDisableGuyLugAnalysis.UseVisualStyleBackColor = True
        '
        'btnDuplicate
        '
        Me.btnDuplicate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDuplicate.BackColor = System.Drawing.SystemColors.Control
        Me.btnDuplicate.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDuplicate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDuplicate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDuplicate.Location = New System.Drawing.Point(361, 237)
        Me.btnDuplicate.Name = "btnDuplicate"
        Me.btnDuplicate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDuplicate.Size = New System.Drawing.Size(100, 34)
        Me.btnDuplicate.TabIndex = 2
        Me.btnDuplicate.Text = "&Copy GuyLug/s"
        Me.btnDuplicate.UseVisualStyleBackColor = False
        Me.btnDuplicate.Visible = False
        '
        'frmGuyLugMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(693, 283)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDuplicate)
        Me.Controls.Add(Me.chbDisableGuyLugAnalysis)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.dgvGuyLugList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(709, 240)
        Me.Name = "frmGuyLugMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GuyLug Menu"
        CType(Me.dgvGuyLugList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvGuyLugList As DataGridView
    Friend WithEvents lblElAdj As Label
    Public WithEvents btnCancel As Button
    Public WithEvents btnOk As Button
    Friend WithEvents chbDisableGuyLugAnalysis As CheckBox
    Public WithEvents btnDuplicate As Button
    Friend WithEvents LaunchGuyLug As DataGridViewButtonColumn
    Friend WithEvents GuySetNumber As DataGridViewTextBoxColumn
    Friend WithEvents Elevation As DataGridViewTextBoxColumn
    Friend WithEvents GuyWireDia As DataGridViewTextBoxColumn
    Friend WithEvents GuyWireType As DataGridViewTextBoxColumn
    Friend WithEvents GuyLugDescription As DataGridViewTextBoxColumn
End Class
