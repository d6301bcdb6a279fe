<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWindConversion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWindConversion))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtOrigRec = New System.Windows.Forms.TextBox()
        Me.txtOrigGust = New System.Windows.Forms.TextBox()
        Me.txtOrigSpeed = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtNewRec = New System.Windows.Forms.TextBox()
        Me.txtNewGust = New System.Windows.Forms.TextBox()
        Me.txtNewSpeed = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnPrintForm = New System.Windows.Forms.Button()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbFrom = New System.Windows.Forms.ComboBox()
        Me.cmbTo = New System.Windows.Forms.ComboBox()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.rdStandards = New System.Windows.Forms.RadioButton()
        Me.rdCustom = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtOrigRec)
        Me.GroupBox1.Controls.Add(Me.txtOrigGust)
        Me.GroupBox1.Controls.Add(Me.txtOrigSpeed)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(324, 111)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "From Wind Criteria"
        '
        'txtOrigRec
        '
        Me.txtOrigRec.Location = New System.Drawing.Point(213, 77)
        Me.txtOrigRec.Name = "txtOrigRec"
        Me.txtOrigRec.Size = New System.Drawing.Size(79, 20)
        Me.txtOrigRec.TabIndex = 5
        '
        'txtOrigGust
        '
        Me.txtOrigGust.Location = New System.Drawing.Point(213, 47)
        Me.txtOrigGust.Name = "txtOrigGust"
        Me.txtOrigGust.Size = New System.Drawing.Size(79, 20)
        Me.txtOrigGust.TabIndex = 4
        '
        'txtOrigSpeed
        '
        Me.txtOrigSpeed.Location = New System.Drawing.Point(213, 16)
        Me.txtOrigSpeed.Name = "txtOrigSpeed"
        Me.txtOrigSpeed.Size = New System.Drawing.Size(79, 20)
        Me.txtOrigSpeed.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Recurrence Period (Years)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Gust Duration (Seconds)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Wind Velocity (Any Units)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtNewRec)
        Me.GroupBox2.Controls.Add(Me.txtNewGust)
        Me.GroupBox2.Controls.Add(Me.txtNewSpeed)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(363, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(324, 111)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "To Wind Criteria"
        '
        'txtNewRec
        '
        Me.txtNewRec.Location = New System.Drawing.Point(213, 77)
        Me.txtNewRec.Name = "txtNewRec"
        Me.txtNewRec.Size = New System.Drawing.Size(79, 20)
        Me.txtNewRec.TabIndex = 5
        '
        'txtNewGust
        '
        Me.txtNewGust.Location = New System.Drawing.Point(213, 47)
        Me.txtNewGust.Name = "txtNewGust"
        Me.txtNewGust.Size = New System.Drawing.Size(79, 20)
        Me.txtNewGust.TabIndex = 4
        '
        'txtNewSpeed
        '
        Me.txtNewSpeed.Enabled = False
        Me.txtNewSpeed.Location = New System.Drawing.Point(213, 16)
        Me.txtNewSpeed.Name = "txtNewSpeed"
        Me.txtNewSpeed.Size = New System.Drawing.Size(79, 20)
        Me.txtNewSpeed.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Recurrence Period (Years)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Gust Duration (Seconds)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Wind Velocity"
        '
        'btnPrintForm
        '
        Me.btnPrintForm.Location = New System.Drawing.Point(73, 247)
        Me.btnPrintForm.Name = "btnPrintForm"
        Me.btnPrintForm.Size = New System.Drawing.Size(89, 23)
        Me.btnPrintForm.TabIndex = 2
        Me.btnPrintForm.Text = "Print Form"
        Me.btnPrintForm.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPreview
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(504, 247)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(89, 23)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Maroon
        Me.Label7.Location = New System.Drawing.Point(12, 202)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(625, 21)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "This is a stand-alone utlity that converts wind speed basis, using the criteria i" & _
    "n ASCE 7-10 Fig C26.5-1"
        '
        'cmbFrom
        '
        Me.cmbFrom.FormattingEnabled = True
        Me.cmbFrom.Location = New System.Drawing.Point(98, 38)
        Me.cmbFrom.Name = "cmbFrom"
        Me.cmbFrom.Size = New System.Drawing.Size(238, 21)
        Me.cmbFrom.TabIndex = 5
        '
        'cmbTo
        '
        Me.cmbTo.FormattingEnabled = True
        Me.cmbTo.Location = New System.Drawing.Point(447, 38)
        Me.cmbTo.Name = "cmbTo"
        Me.cmbTo.Size = New System.Drawing.Size(240, 21)
        Me.cmbTo.TabIndex = 6
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(12, 41)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(67, 13)
        Me.lblFrom.TabIndex = 7
        Me.lblFrom.Text = "Convert from"
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(369, 38)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(60, 13)
        Me.lblTo.TabIndex = 8
        Me.lblTo.Text = "Convert To"
        '
        'rdStandards
        '
        Me.rdStandards.AutoSize = True
        Me.rdStandards.Location = New System.Drawing.Point(15, 12)
        Me.rdStandards.Name = "rdStandards"
        Me.rdStandards.Size = New System.Drawing.Size(218, 17)
        Me.rdStandards.TabIndex = 9
        Me.rdStandards.TabStop = True
        Me.rdStandards.Text = "Convert between Standards Wind Codes"
        Me.rdStandards.UseVisualStyleBackColor = True
        '
        'rdCustom
        '
        Me.rdCustom.AutoSize = True
        Me.rdCustom.Location = New System.Drawing.Point(372, 12)
        Me.rdCustom.Name = "rdCustom"
        Me.rdCustom.Size = New System.Drawing.Size(173, 17)
        Me.rdCustom.TabIndex = 10
        Me.rdCustom.TabStop = True
        Me.rdCustom.Text = "Manually enter conversion data"
        Me.rdCustom.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Maroon
        Me.Label10.Location = New System.Drawing.Point(12, 223)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(625, 21)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Enter the ""From"" wind velocity in any units and the ""To"" wind velocity will be in " & _
    "the same units."
        '
        'frmWindConversion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(699, 289)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.rdCustom)
        Me.Controls.Add(Me.rdStandards)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.cmbTo)
        Me.Controls.Add(Me.cmbFrom)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrintForm)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmWindConversion"
        Me.Text = "Wind Speed Conversion"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOrigRec As System.Windows.Forms.TextBox
    Friend WithEvents txtOrigGust As System.Windows.Forms.TextBox
    Friend WithEvents txtOrigSpeed As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNewRec As System.Windows.Forms.TextBox
    Friend WithEvents txtNewGust As System.Windows.Forms.TextBox
    Friend WithEvents txtNewSpeed As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnPrintForm As System.Windows.Forms.Button
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents rdCustom As System.Windows.Forms.RadioButton
    Friend WithEvents rdStandards As System.Windows.Forms.RadioButton
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents cmbTo As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFrom As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
