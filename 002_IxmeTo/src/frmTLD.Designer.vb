<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTLD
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTLD))
        Me.lblNote3 = New System.Windows.Forms.Label()
        Me.btnEstimate = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.chbPlat = New System.Windows.Forms.CheckBox()
        Me.txtWt = New System.Windows.Forms.TextBox()
        Me.txtWidth1 = New System.Windows.Forms.TextBox()
        Me.txtBot1 = New System.Windows.Forms.TextBox()
        Me.txtTop1 = New System.Windows.Forms.TextBox()
        Me.lblNote2 = New System.Windows.Forms.Label()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.lblNote1 = New System.Windows.Forms.Label()
        Me.WtUnit = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.WidthUnit = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BotUnit = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TopUnit = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SteelWtUnit = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FluidWtUnit = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSteelWeight = New System.Windows.Forms.TextBox()
        Me.txtFluidWeight = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblNote3
        '
        Me.lblNote3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNote3.Location = New System.Drawing.Point(17, 323)
        Me.lblNote3.Name = "lblNote3"
        Me.lblNote3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote3.Size = New System.Drawing.Size(395, 31)
        Me.lblNote3.TabIndex = 39
        Me.lblNote3.Text = "3) Valretro is a damper supplier, please email support@vendor.example and attach" &
    " your input file for a free consultation."
        '
        'btnEstimate
        '
        Me.btnEstimate.BackColor = System.Drawing.SystemColors.Control
        Me.btnEstimate.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEstimate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEstimate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEstimate.Location = New System.Drawing.Point(16, 404)
        Me.btnEstimate.Name = "btnEstimate"
        Me.btnEstimate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEstimate.Size = New System.Drawing.Size(353, 33)
        Me.btnEstimate.TabIndex = 35
        Me.btnEstimate.Text = "Estimate Size based upon Multitech Damper (1)"
        Me.btnEstimate.UseVisualStyleBackColor = False
        Me.btnEstimate.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(341, 362)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(73, 34)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(244, 362)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(73, 34)
        Me.btnOk.TabIndex = 33
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'chbPlat
        '
        Me.chbPlat.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chbPlat.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbPlat.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chbPlat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbPlat.Location = New System.Drawing.Point(16, 162)
        Me.chbPlat.Name = "chbPlat"
        Me.chbPlat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbPlat.Size = New System.Drawing.Size(405, 36)
        Me.chbPlat.TabIndex = 32
        Me.chbPlat.Text = "Damper to be used as a platform (Checking will add weight and area to top of dampe" &
    "r)"
        Me.chbPlat.UseVisualStyleBackColor = False
        '
        'txtWt
        '
        Me.txtWt.AcceptsReturn = True
        Me.txtWt.BackColor = System.Drawing.Color.White
        Me.txtWt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWt.Location = New System.Drawing.Point(325, 131)
        Me.txtWt.MaxLength = 0
        Me.txtWt.Name = "txtWt"
        Me.txtWt.ReadOnly = True
        Me.txtWt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWt.Size = New System.Drawing.Size(68, 21)
        Me.txtWt.TabIndex = 30
        '
        'txtWidth1
        '
        Me.txtWidth1.AcceptsReturn = True
        Me.txtWidth1.BackColor = System.Drawing.Color.White
        Me.txtWidth1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWidth1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidth1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWidth1.Location = New System.Drawing.Point(325, 55)
        Me.txtWidth1.MaxLength = 0
        Me.txtWidth1.Name = "txtWidth1"
        Me.txtWidth1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWidth1.Size = New System.Drawing.Size(68, 21)
        Me.txtWidth1.TabIndex = 27
        '
        'txtBot1
        '
        Me.txtBot1.AcceptsReturn = True
        Me.txtBot1.BackColor = System.Drawing.Color.White
        Me.txtBot1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBot1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBot1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBot1.Location = New System.Drawing.Point(325, 30)
        Me.txtBot1.MaxLength = 0
        Me.txtBot1.Name = "txtBot1"
        Me.txtBot1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBot1.Size = New System.Drawing.Size(68, 21)
        Me.txtBot1.TabIndex = 24
        '
        'txtTop1
        '
        Me.txtTop1.AcceptsReturn = True
        Me.txtTop1.BackColor = System.Drawing.Color.White
        Me.txtTop1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTop1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTop1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTop1.Location = New System.Drawing.Point(325, 6)
        Me.txtTop1.MaxLength = 0
        Me.txtTop1.Name = "txtTop1"
        Me.txtTop1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTop1.Size = New System.Drawing.Size(68, 21)
        Me.txtTop1.TabIndex = 21
        '
        'lblNote2
        '
        Me.lblNote2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNote2.Location = New System.Drawing.Point(16, 274)
        Me.lblNote2.Name = "lblNote2"
        Me.lblNote2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote2.Size = New System.Drawing.Size(396, 46)
        Me.lblNote2.TabIndex = 38
        Me.lblNote2.Text = "2) Contact the Damper vendor to determine the structural damping that is to be ex" &
    "pected for each mode, and then enter those values on the previous screen by selec" &
    "ting ""Manual"" entry."
        '
        'lblNotes
        '
        Me.lblNotes.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNotes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNotes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNotes.Location = New System.Drawing.Point(16, 205)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNotes.Size = New System.Drawing.Size(39, 13)
        Me.lblNotes.TabIndex = 37
        Me.lblNotes.Text = "Notes:"
        '
        'lblNote1
        '
        Me.lblNote1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNote1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNote1.Location = New System.Drawing.Point(17, 227)
        Me.lblNote1.Name = "lblNote1"
        Me.lblNote1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote1.Size = New System.Drawing.Size(395, 45)
        Me.lblNote1.TabIndex = 36
        Me.lblNote1.Text = "1) These dimensions are provided by the Damping Vendor.  Entering values here does" &
    " NOT design the damper, it is only used to consider the additional wind and weig" &
    "ht that is applied to the stack."
        '
        'WtUnit
        '
        Me.WtUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WtUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.WtUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WtUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WtUnit.Location = New System.Drawing.Point(399, 134)
        Me.WtUnit.Name = "WtUnit"
        Me.WtUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WtUnit.Size = New System.Drawing.Size(21, 17)
        Me.WtUnit.TabIndex = 31
        Me.WtUnit.Text = "Label2"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(17, 134)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(246, 17)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Total Damper Weight (Steel + Fluid)"
        '
        'WidthUnit
        '
        Me.WidthUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WidthUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.WidthUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WidthUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WidthUnit.Location = New System.Drawing.Point(399, 56)
        Me.WidthUnit.Name = "WidthUnit"
        Me.WidthUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WidthUnit.Size = New System.Drawing.Size(21, 17)
        Me.WidthUnit.TabIndex = 28
        Me.WidthUnit.Text = "Label2"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(17, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(282, 17)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Width of Damper (OD of Shell to OD of Damper)"
        '
        'BotUnit
        '
        Me.BotUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BotUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.BotUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BotUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BotUnit.Location = New System.Drawing.Point(397, 33)
        Me.BotUnit.Name = "BotUnit"
        Me.BotUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BotUnit.Size = New System.Drawing.Size(21, 17)
        Me.BotUnit.TabIndex = 25
        Me.BotUnit.Text = "Label2"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(17, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(219, 15)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Bottom of Damper Elevation"
        '
        'TopUnit
        '
        Me.TopUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TopUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.TopUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TopUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TopUnit.Location = New System.Drawing.Point(397, 9)
        Me.TopUnit.Name = "TopUnit"
        Me.TopUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TopUnit.Size = New System.Drawing.Size(21, 17)
        Me.TopUnit.TabIndex = 22
        Me.TopUnit.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(17, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(197, 17)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Top of Damper Elevation"
        '
        'SteelWtUnit
        '
        Me.SteelWtUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SteelWtUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.SteelWtUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SteelWtUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SteelWtUnit.Location = New System.Drawing.Point(399, 81)
        Me.SteelWtUnit.Name = "SteelWtUnit"
        Me.SteelWtUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SteelWtUnit.Size = New System.Drawing.Size(21, 17)
        Me.SteelWtUnit.TabIndex = 42
        Me.SteelWtUnit.Text = "Label2"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(17, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(246, 17)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Steel Weight of Damper"
        '
        'FluidWtUnit
        '
        Me.FluidWtUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FluidWtUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.FluidWtUnit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FluidWtUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FluidWtUnit.Location = New System.Drawing.Point(399, 107)
        Me.FluidWtUnit.Name = "FluidWtUnit"
        Me.FluidWtUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FluidWtUnit.Size = New System.Drawing.Size(21, 17)
        Me.FluidWtUnit.TabIndex = 45
        Me.FluidWtUnit.Text = "Label2"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(17, 107)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(246, 17)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "Fluid Weight of Damper "
        '
        'txtSteelWeight
        '
        Me.txtSteelWeight.Location = New System.Drawing.Point(325, 79)
        Me.txtSteelWeight.Name = "txtSteelWeight"
        Me.txtSteelWeight.Size = New System.Drawing.Size(68, 21)
        Me.txtSteelWeight.TabIndex = 46
        '
        'txtFluidWeight
        '
        Me.txtFluidWeight.Location = New System.Drawing.Point(325, 105)
        Me.txtFluidWeight.Name = "txtFluidWeight"
        Me.txtFluidWeight.Size = New System.Drawing.Size(68, 21)
        Me.txtFluidWeight.TabIndex = 47
        '
        'frmTLD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(437, 441)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtFluidWeight)
        Me.Controls.Add(Me.txtSteelWeight)
        Me.Controls.Add(Me.FluidWtUnit)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.SteelWtUnit)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblNote3)
        Me.Controls.Add(Me.btnEstimate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.chbPlat)
        Me.Controls.Add(Me.txtWt)
        Me.Controls.Add(Me.txtWidth1)
        Me.Controls.Add(Me.txtBot1)
        Me.Controls.Add(Me.txtTop1)
        Me.Controls.Add(Me.lblNote2)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.lblNote1)
        Me.Controls.Add(Me.WtUnit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.WidthUnit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.BotUnit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TopUnit)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTLD"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tuned Liquid Damper Menu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblNote3 As System.Windows.Forms.Label
    Public WithEvents btnEstimate As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents chbPlat As System.Windows.Forms.CheckBox
    Public WithEvents txtWt As System.Windows.Forms.TextBox
    Public WithEvents txtWidth1 As System.Windows.Forms.TextBox
    Public WithEvents txtBot1 As System.Windows.Forms.TextBox
    Public WithEvents txtTop1 As System.Windows.Forms.TextBox
    Public WithEvents lblNote2 As System.Windows.Forms.Label
    Public WithEvents lblNotes As System.Windows.Forms.Label
    Public WithEvents lblNote1 As System.Windows.Forms.Label
    Public WithEvents WtUnit As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents WidthUnit As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BotUnit As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents TopUnit As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents SteelWtUnit As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents FluidWtUnit As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSteelWeight As System.Windows.Forms.TextBox
    Friend WithEvents txtFluidWeight As System.Windows.Forms.TextBox
End Class
