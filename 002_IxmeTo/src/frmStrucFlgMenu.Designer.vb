<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStrucFlgMenu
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStrucFlgMenu))
        Me.dgvFlangType = New System.Windows.Forms.DataGridView()
        Me.Header = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMaterialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddNewFlangetoEndToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertFlangeAfterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFlangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrawingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandardDimensionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialLookupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAddFlange = New System.Windows.Forms.Button()
        Me.dgvFlangData1 = New System.Windows.Forms.DataGridView()
        Me.FHeader = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnInsertFlange = New System.Windows.Forms.Button()
        Me.btnDeleteFlange = New System.Windows.Forms.Button()
        Me.btnStandardValues = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnPrintForm = New System.Windows.Forms.Button()
        Me.btnDrawing = New System.Windows.Forms.Button()
        Me.lblElAdj = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.Pic2Gus1 = New System.Windows.Forms.PictureBox()
        Me.Pic1No = New System.Windows.Forms.PictureBox()
        Me.PicGus = New System.Windows.Forms.PictureBox()
        Me.Pic2No = New System.Windows.Forms.PictureBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        CType(Me.dgvFlangType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.dgvFlangData1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic2Gus1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1No, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicGus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic2No, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvFlangType
        '
        Me.dgvFlangType.AllowUserToAddRows = False
        Me.dgvFlangType.AllowUserToDeleteRows = False
        Me.dgvFlangType.AllowUserToResizeColumns = False
        Me.dgvFlangType.AllowUserToResizeRows = False
        Me.dgvFlangType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFlangType.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFlangType.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvFlangType.ColumnHeadersHeight = 30
        Me.dgvFlangType.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvFlangType.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Header})
        Me.dgvFlangType.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvFlangType.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvFlangType.Location = New System.Drawing.Point(12, 16)
        Me.dgvFlangType.Name = "dgvFlangType"
        Me.dgvFlangType.RowHeadersVisible = False
        Me.dgvFlangType.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvFlangType.Size = New System.Drawing.Size(558, 51)
        Me.dgvFlangType.TabIndex = 0
        '
        'Header
        '
        Me.Header.Frozen = True
        Me.Header.HeaderText = " "
        Me.Header.Name = "Header"
        Me.Header.ReadOnly = True
        Me.Header.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Header.Width = 280
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMaterialToolStripMenuItem, Me.PasteToolStripMenuItem, Me.AddNewFlangetoEndToolStripMenuItem, Me.InsertFlangeAfterToolStripMenuItem, Me.DeleteFlangeToolStripMenuItem, Me.DrawingToolStripMenuItem, Me.StandardDimensionsToolStripMenuItem, Me.MaterialLookupToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(207, 180)
        '
        'CopyMaterialToolStripMenuItem
        '
        Me.CopyMaterialToolStripMenuItem.Name = "CopyMaterialToolStripMenuItem"
        Me.CopyMaterialToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.CopyMaterialToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'AddNewFlangetoEndToolStripMenuItem
        '
        Me.AddNewFlangetoEndToolStripMenuItem.Name = "AddNewFlangetoEndToolStripMenuItem"
        Me.AddNewFlangetoEndToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.AddNewFlangetoEndToolStripMenuItem.Text = "Add New Flange (to End)"
        '
        'InsertFlangeAfterToolStripMenuItem
        '
        Me.InsertFlangeAfterToolStripMenuItem.Name = "InsertFlangeAfterToolStripMenuItem"
        Me.InsertFlangeAfterToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.InsertFlangeAfterToolStripMenuItem.Text = "Insert Flange (After)"
        '
        'DeleteFlangeToolStripMenuItem
        '
        Me.DeleteFlangeToolStripMenuItem.Name = "DeleteFlangeToolStripMenuItem"
        Me.DeleteFlangeToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.DeleteFlangeToolStripMenuItem.Text = "Delete Flange"
        '
        'DrawingToolStripMenuItem
        '
        Me.DrawingToolStripMenuItem.Name = "DrawingToolStripMenuItem"
        Me.DrawingToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.DrawingToolStripMenuItem.Text = "Drawing"
        '
        'StandardDimensionsToolStripMenuItem
        '
        Me.StandardDimensionsToolStripMenuItem.Name = "StandardDimensionsToolStripMenuItem"
        Me.StandardDimensionsToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.StandardDimensionsToolStripMenuItem.Text = "Standard Dimensions"
        '
        'MaterialLookupToolStripMenuItem
        '
        Me.MaterialLookupToolStripMenuItem.Name = "MaterialLookupToolStripMenuItem"
        Me.MaterialLookupToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.MaterialLookupToolStripMenuItem.Text = "Material Lookup"
        '
        'btnAddFlange
        '
        Me.btnAddFlange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddFlange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddFlange.Location = New System.Drawing.Point(797, 17)
        Me.btnAddFlange.Name = "btnAddFlange"
        Me.btnAddFlange.Size = New System.Drawing.Size(94, 50)
        Me.btnAddFlange.TabIndex = 1
        Me.btnAddFlange.Text = "Add Flange"
        Me.btnAddFlange.UseVisualStyleBackColor = True
        '
        'dgvFlangData1
        '
        Me.dgvFlangData1.AllowUserToAddRows = False
        Me.dgvFlangData1.AllowUserToDeleteRows = False
        Me.dgvFlangData1.AllowUserToResizeColumns = False
        Me.dgvFlangData1.AllowUserToResizeRows = False
        Me.dgvFlangData1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFlangData1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvFlangData1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFlangData1.ColumnHeadersVisible = False
        Me.dgvFlangData1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FHeader})
        Me.dgvFlangData1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvFlangData1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvFlangData1.Location = New System.Drawing.Point(12, 68)
        Me.dgvFlangData1.Name = "dgvFlangData1"
        Me.dgvFlangData1.RowHeadersVisible = False
        Me.dgvFlangData1.Size = New System.Drawing.Size(558, 382)
        Me.dgvFlangData1.TabIndex = 2
        '
        'FHeader
        '
        Me.FHeader.ContextMenuStrip = Me.ContextMenuStrip1
        Me.FHeader.Frozen = True
        Me.FHeader.HeaderText = "FHeader"
        Me.FHeader.Name = "FHeader"
        Me.FHeader.ReadOnly = True
        Me.FHeader.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FHeader.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.FHeader.Width = 280
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(12, 454)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(476, 14)
        Me.Label2.TabIndex = 78
        Me.Label2.Text = "* Enter the allowable stress based upon LRFD or ASD as defined on Load Combination" & _
    " Screen."
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(802, 459)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 32)
        Me.btnCancel.TabIndex = 79
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(710, 459)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 32)
        Me.btnOk.TabIndex = 80
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnInsertFlange
        '
        Me.btnInsertFlange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInsertFlange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnInsertFlange.Location = New System.Drawing.Point(797, 199)
        Me.btnInsertFlange.Name = "btnInsertFlange"
        Me.btnInsertFlange.Size = New System.Drawing.Size(94, 50)
        Me.btnInsertFlange.TabIndex = 81
        Me.btnInsertFlange.Text = "Insert Flange (After Selected)"
        Me.btnInsertFlange.UseVisualStyleBackColor = True
        '
        'btnDeleteFlange
        '
        Me.btnDeleteFlange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteFlange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDeleteFlange.Location = New System.Drawing.Point(797, 262)
        Me.btnDeleteFlange.Name = "btnDeleteFlange"
        Me.btnDeleteFlange.Size = New System.Drawing.Size(94, 50)
        Me.btnDeleteFlange.TabIndex = 82
        Me.btnDeleteFlange.Text = "Delete Flange"
        Me.btnDeleteFlange.UseVisualStyleBackColor = True
        '
        'btnStandardValues
        '
        Me.btnStandardValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStandardValues.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnStandardValues.Location = New System.Drawing.Point(797, 141)
        Me.btnStandardValues.Name = "btnStandardValues"
        Me.btnStandardValues.Size = New System.Drawing.Size(94, 50)
        Me.btnStandardValues.TabIndex = 84
        Me.btnStandardValues.Text = "Standard Values"
        Me.btnStandardValues.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Label1.Location = New System.Drawing.Point(796, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 45)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "Select a column " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "before clicking " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "buttons below."
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(12, 470)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(233, 14)
        Me.Label4.TabIndex = 89
        Me.Label4.Text = "** Enter the number of bolts as a multiple of 4."
        '
        'btnPrintForm
        '
        Me.btnPrintForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintForm.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintForm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPrintForm.Location = New System.Drawing.Point(616, 460)
        Me.btnPrintForm.Name = "btnPrintForm"
        Me.btnPrintForm.Size = New System.Drawing.Size(80, 32)
        Me.btnPrintForm.TabIndex = 91
        Me.btnPrintForm.Text = "Print Form"
        Me.btnPrintForm.UseVisualStyleBackColor = False
        '
        'btnDrawing
        '
        Me.btnDrawing.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDrawing.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDrawing.Location = New System.Drawing.Point(797, 324)
        Me.btnDrawing.Name = "btnDrawing"
        Me.btnDrawing.Size = New System.Drawing.Size(94, 50)
        Me.btnDrawing.TabIndex = 90
        Me.btnDrawing.Text = "Drawing"
        Me.btnDrawing.UseVisualStyleBackColor = True
        Me.btnDrawing.Visible = False
        '
        'lblElAdj
        '
        Me.lblElAdj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblElAdj.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElAdj.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.lblElAdj.Location = New System.Drawing.Point(12, 486)
        Me.lblElAdj.Name = "lblElAdj"
        Me.lblElAdj.Size = New System.Drawing.Size(514, 19)
        Me.lblElAdj.TabIndex = 92
        Me.lblElAdj.Text = "Label2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(292, -1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(276, 15)
        Me.Label3.TabIndex = 177
        Me.Label3.Text = "(Right-click column header for additional options)"
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'Pic2Gus1
        '
        Me.Pic2Gus1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic2Gus1.BackColor = System.Drawing.Color.White
        Me.Pic2Gus1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pic2Gus1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic2Gus1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pic2Gus1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pic2Gus1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Pic2Gus1.Location = New System.Drawing.Point(581, 17)
        Me.Pic2Gus1.Name = "Pic2Gus1"
        Me.Pic2Gus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Pic2Gus1.Size = New System.Drawing.Size(208, 213)
        Me.Pic2Gus1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic2Gus1.TabIndex = 62
        Me.Pic2Gus1.TabStop = False
        '
        'Pic1No
        '
        Me.Pic1No.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic1No.BackColor = System.Drawing.Color.White
        Me.Pic1No.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pic1No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic1No.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pic1No.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pic1No.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Pic1No.Location = New System.Drawing.Point(581, 233)
        Me.Pic1No.Name = "Pic1No"
        Me.Pic1No.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Pic1No.Size = New System.Drawing.Size(208, 215)
        Me.Pic1No.TabIndex = 87
        Me.Pic1No.TabStop = False
        '
        'PicGus
        '
        Me.PicGus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicGus.BackColor = System.Drawing.Color.White
        Me.PicGus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicGus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicGus.Cursor = System.Windows.Forms.Cursors.Default
        Me.PicGus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PicGus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PicGus.Location = New System.Drawing.Point(582, 233)
        Me.PicGus.Name = "PicGus"
        Me.PicGus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PicGus.Size = New System.Drawing.Size(206, 212)
        Me.PicGus.TabIndex = 61
        Me.PicGus.TabStop = False
        '
        'Pic2No
        '
        Me.Pic2No.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic2No.BackColor = System.Drawing.Color.White
        Me.Pic2No.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pic2No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic2No.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pic2No.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pic2No.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Pic2No.Location = New System.Drawing.Point(581, 17)
        Me.Pic2No.Name = "Pic2No"
        Me.Pic2No.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Pic2No.Size = New System.Drawing.Size(208, 215)
        Me.Pic2No.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic2No.TabIndex = 88
        Me.Pic2No.TabStop = False
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'frmStrucFlgMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(895, 508)
        Me.Controls.Add(Me.lblElAdj)
        Me.Controls.Add(Me.btnPrintForm)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnDrawing)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnStandardValues)
        Me.Controls.Add(Me.btnDeleteFlange)
        Me.Controls.Add(Me.btnInsertFlange)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dgvFlangData1)
        Me.Controls.Add(Me.btnAddFlange)
        Me.Controls.Add(Me.dgvFlangType)
        Me.Controls.Add(Me.Pic2No)
        Me.Controls.Add(Me.PicGus)
        Me.Controls.Add(Me.Pic1No)
        Me.Controls.Add(Me.Pic2Gus1)
        Me.MinimumSize = New System.Drawing.Size(911, 546)
        Me.Name = "frmStrucFlgMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Struc Flg Menu"
        CType(Me.dgvFlangType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.dgvFlangData1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic2Gus1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1No, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicGus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic2No, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents btnAddFlange As System.Windows.Forms.Button
    Public WithEvents PicGus As System.Windows.Forms.PictureBox
    Public WithEvents Pic2Gus1 As System.Windows.Forms.PictureBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents btnInsertFlange As System.Windows.Forms.Button
    Public WithEvents btnDeleteFlange As System.Windows.Forms.Button
    Public WithEvents btnStandardValues As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents dgvFlangType As System.Windows.Forms.DataGridView
    Public WithEvents dgvFlangData1 As System.Windows.Forms.DataGridView
    Public WithEvents Pic1No As System.Windows.Forms.PictureBox
    Public WithEvents Pic2No As System.Windows.Forms.PictureBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents btnPrintForm As System.Windows.Forms.Button
    Public WithEvents btnDrawing As System.Windows.Forms.Button
    Public WithEvents lblElAdj As System.Windows.Forms.Label
    Public WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Public WithEvents CopyMaterialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents InsertFlangeAfterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DeleteFlangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DrawingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents StandardDimensionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents AddNewFlangetoEndToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MaterialLookupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Public WithEvents Header As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents FHeader As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
