<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStrucFlgStandard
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtElev1 As System.Windows.Forms.TextBox
    Public WithEvents txtDbolt1 As System.Windows.Forms.TextBox
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents OK As System.Windows.Forms.Button
    Public WithEvents lblHeight As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblLen As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtElev1 = New System.Windows.Forms.TextBox()
        Me.txtDbolt1 = New System.Windows.Forms.TextBox()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblLen = New System.Windows.Forms.Label()
        Me.lblStandard = New System.Windows.Forms.Label()
        Me.cmbStandard = New System.Windows.Forms.ComboBox()
        Me.cmbNominalPipeSize = New System.Windows.Forms.ComboBox()
        Me.lblNPaperSize = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDO = New System.Windows.Forms.TextBox()
        Me.txtTF = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtN = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDBC = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDBOLT = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtElev1
        '
        Me.txtElev1.AcceptsReturn = True
        Me.txtElev1.BackColor = System.Drawing.SystemColors.Window
        Me.txtElev1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtElev1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElev1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtElev1.Location = New System.Drawing.Point(151, 81)
        Me.txtElev1.MaxLength = 0
        Me.txtElev1.Name = "txtElev1"
        Me.txtElev1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtElev1.Size = New System.Drawing.Size(212, 20)
        Me.txtElev1.TabIndex = 6
        '
        'txtDbolt1
        '
        Me.txtDbolt1.AcceptsReturn = True
        Me.txtDbolt1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDbolt1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDbolt1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDbolt1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDbolt1.Location = New System.Drawing.Point(151, 50)
        Me.txtDbolt1.MaxLength = 0
        Me.txtDbolt1.Name = "txtDbolt1"
        Me.txtDbolt1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDbolt1.Size = New System.Drawing.Size(212, 20)
        Me.txtDbolt1.TabIndex = 2
        '
        'Cancel
        '
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(332, 114)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel.Size = New System.Drawing.Size(80, 34)
        Me.Cancel.TabIndex = 1
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = False
        '
        'OK
        '
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.OK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK.Location = New System.Drawing.Point(236, 114)
        Me.OK.Name = "OK"
        Me.OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OK.Size = New System.Drawing.Size(80, 34)
        Me.OK.TabIndex = 0
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = False
        '
        'lblHeight
        '
        Me.lblHeight.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeight.Location = New System.Drawing.Point(369, 83)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeight.Size = New System.Drawing.Size(41, 17)
        Me.lblHeight.TabIndex = 7
        Me.lblHeight.Text = "Label3"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(17, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(128, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Flange Elevation"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(17, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(128, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Nominal Bolt Diameter"
        '
        'lblLen
        '
        Me.lblLen.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLen.Location = New System.Drawing.Point(369, 56)
        Me.lblLen.Name = "lblLen"
        Me.lblLen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLen.Size = New System.Drawing.Size(41, 17)
        Me.lblLen.TabIndex = 3
        Me.lblLen.Text = "Label3"
        '
        'lblStandard
        '
        Me.lblStandard.AutoSize = True
        Me.lblStandard.Location = New System.Drawing.Point(17, 22)
        Me.lblStandard.Name = "lblStandard"
        Me.lblStandard.Size = New System.Drawing.Size(51, 14)
        Me.lblStandard.TabIndex = 8
        Me.lblStandard.Text = "Standard"
        '
        'cmbStandard
        '
        Me.cmbStandard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStandard.FormattingEnabled = True
        Me.cmbStandard.Location = New System.Drawing.Point(151, 20)
        Me.cmbStandard.Name = "cmbStandard"
        Me.cmbStandard.Size = New System.Drawing.Size(212, 22)
        Me.cmbStandard.TabIndex = 9
        '
        'cmbNominalPipeSize
        '
        Me.cmbNominalPipeSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNominalPipeSize.FormattingEnabled = True
        Me.cmbNominalPipeSize.Location = New System.Drawing.Point(151, 51)
        Me.cmbNominalPipeSize.Name = "cmbNominalPipeSize"
        Me.cmbNominalPipeSize.Size = New System.Drawing.Size(212, 22)
        Me.cmbNominalPipeSize.TabIndex = 11
        '
        'lblNPaperSize
        '
        Me.lblNPaperSize.AutoSize = True
        Me.lblNPaperSize.Location = New System.Drawing.Point(17, 54)
        Me.lblNPaperSize.Name = "lblNPaperSize"
        Me.lblNPaperSize.Size = New System.Drawing.Size(124, 14)
        Me.lblNPaperSize.TabIndex = 10
        Me.lblNPaperSize.Text = "Nominal Pipe Size           "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 178)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 14)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "DO"
        Me.Label3.Visible = False
        '
        'txtDO
        '
        Me.txtDO.Location = New System.Drawing.Point(72, 172)
        Me.txtDO.Name = "txtDO"
        Me.txtDO.ReadOnly = True
        Me.txtDO.Size = New System.Drawing.Size(100, 20)
        Me.txtDO.TabIndex = 13
        Me.txtDO.Visible = False
        '
        'txtTF
        '
        Me.txtTF.Location = New System.Drawing.Point(72, 207)
        Me.txtTF.Name = "txtTF"
        Me.txtTF.ReadOnly = True
        Me.txtTF.Size = New System.Drawing.Size(100, 20)
        Me.txtTF.TabIndex = 15
        Me.txtTF.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 213)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 14)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "TF"
        Me.Label4.Visible = False
        '
        'txtN
        '
        Me.txtN.Location = New System.Drawing.Point(72, 242)
        Me.txtN.Name = "txtN"
        Me.txtN.ReadOnly = True
        Me.txtN.Size = New System.Drawing.Size(100, 20)
        Me.txtN.TabIndex = 17
        Me.txtN.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(27, 248)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 14)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "N"
        Me.Label5.Visible = False
        '
        'txtDBC
        '
        Me.txtDBC.Location = New System.Drawing.Point(72, 274)
        Me.txtDBC.Name = "txtDBC"
        Me.txtDBC.ReadOnly = True
        Me.txtDBC.Size = New System.Drawing.Size(100, 20)
        Me.txtDBC.TabIndex = 19
        Me.txtDBC.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(27, 280)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 14)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "DBC"
        Me.Label6.Visible = False
        '
        'txtDBOLT
        '
        Me.txtDBOLT.Location = New System.Drawing.Point(72, 308)
        Me.txtDBOLT.Name = "txtDBOLT"
        Me.txtDBOLT.ReadOnly = True
        Me.txtDBOLT.Size = New System.Drawing.Size(100, 20)
        Me.txtDBOLT.TabIndex = 21
        Me.txtDBOLT.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(27, 314)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 14)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "DBOLT"
        Me.Label7.Visible = False
        '
        'frmStrucFlgStandard
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(424, 160)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtDBOLT)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtDBC)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtN)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtTF)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDO)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbNominalPipeSize)
        Me.Controls.Add(Me.lblNPaperSize)
        Me.Controls.Add(Me.cmbStandard)
        Me.Controls.Add(Me.lblStandard)
        Me.Controls.Add(Me.txtElev1)
        Me.Controls.Add(Me.txtDbolt1)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.lblHeight)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblLen)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStrucFlgStandard"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Standard Flange Dimensions"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStandard As Label
    Friend WithEvents cmbStandard As ComboBox
    Friend WithEvents cmbNominalPipeSize As ComboBox
    Friend WithEvents lblNPaperSize As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtDO As TextBox
    Friend WithEvents txtTF As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtN As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtDBC As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtDBOLT As TextBox
    Friend WithEvents Label7 As Label
End Class
