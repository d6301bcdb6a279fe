<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportBug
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportBug))
      Me.Label1 = New System.Windows.Forms.Label()
      Me.txtFromMailID = New System.Windows.Forms.TextBox()
      Me.txtToMail = New System.Windows.Forms.TextBox()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.txtDescription = New System.Windows.Forms.TextBox()
      Me.Label3 = New System.Windows.Forms.Label()
      Me.btnSubmitBug = New System.Windows.Forms.Button()
      Me.btnCancel = New System.Windows.Forms.Button()
      Me.txtSubject = New System.Windows.Forms.TextBox()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.lnkValretroLog = New System.Windows.Forms.LinkLabel()
      Me.lnkInputFile = New System.Windows.Forms.LinkLabel()
      Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
      Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
      Me.Label5 = New System.Windows.Forms.Label()
      Me.Label6 = New System.Windows.Forms.Label()
      Me.ContextMenuStrip1.SuspendLayout()
      Me.SuspendLayout()
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Location = New System.Drawing.Point(13, 20)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(58, 13)
      Me.Label1.TabIndex = 0
      Me.Label1.Text = "From Email"
      '
      'txtFromMailID
      '
      Me.txtFromMailID.Location = New System.Drawing.Point(131, 10)
      Me.txtFromMailID.Name = "txtFromMailID"
      Me.txtFromMailID.Size = New System.Drawing.Size(201, 20)
      Me.txtFromMailID.TabIndex = 1
      '
      'txtToMail
      '
      Me.txtToMail.Location = New System.Drawing.Point(131, 42)
      Me.txtToMail.Name = "txtToMail"
      Me.txtToMail.Size = New System.Drawing.Size(201, 20)
      Me.txtToMail.TabIndex = 3
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Location = New System.Drawing.Point(13, 52)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(48, 13)
      Me.Label2.TabIndex = 2
      Me.Label2.Text = "To Email"
      '
      'txtDescription
      '
      Me.txtDescription.Location = New System.Drawing.Point(129, 123)
      Me.txtDescription.Multiline = True
      Me.txtDescription.Name = "txtDescription"
      Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
      Me.txtDescription.Size = New System.Drawing.Size(311, 64)
      Me.txtDescription.TabIndex = 7
      '
      'Label3
      '
      Me.Label3.Location = New System.Drawing.Point(11, 123)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(112, 43)
      Me.Label3.TabIndex = 6
      Me.Label3.Text = "Please give detailed explanation of the problem."
      Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
      '
      'btnSubmitBug
      '
      Me.btnSubmitBug.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.btnSubmitBug.Location = New System.Drawing.Point(344, 206)
      Me.btnSubmitBug.Name = "btnSubmitBug"
      Me.btnSubmitBug.Size = New System.Drawing.Size(75, 23)
      Me.btnSubmitBug.TabIndex = 8
      Me.btnSubmitBug.Text = "Send Email"
      Me.btnSubmitBug.UseVisualStyleBackColor = True
      '
      'btnCancel
      '
      Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnCancel.Location = New System.Drawing.Point(254, 206)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(75, 23)
      Me.btnCancel.TabIndex = 9
      Me.btnCancel.Text = "Cancel"
      Me.btnCancel.UseVisualStyleBackColor = True
      '
      'txtSubject
      '
      Me.txtSubject.Location = New System.Drawing.Point(129, 91)
      Me.txtSubject.Name = "txtSubject"
      Me.txtSubject.Size = New System.Drawing.Size(311, 20)
      Me.txtSubject.TabIndex = 5
      '
      'Label4
      '
      Me.Label4.AutoSize = True
      Me.Label4.Location = New System.Drawing.Point(11, 93)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(43, 13)
      Me.Label4.TabIndex = 4
      Me.Label4.Text = "Subject"
      '
      'lnkValretroLog
      '
      Me.lnkValretroLog.AutoSize = True
      Me.lnkValretroLog.Location = New System.Drawing.Point(77, 211)
      Me.lnkValretroLog.Name = "lnkValretroLog"
      Me.lnkValretroLog.Size = New System.Drawing.Size(66, 13)
      Me.lnkValretroLog.TabIndex = 10
      Me.lnkValretroLog.TabStop = True
      Me.lnkValretroLog.Text = "ValretroLog.txt"
      Me.ToolTip1.SetToolTip(Me.lnkValretroLog, "The ValretroLog.txt file is compulsorily required to submit a bug report.")
      '
      'lnkInputFile
      '
      Me.lnkInputFile.AutoSize = True
      Me.lnkInputFile.ContextMenuStrip = Me.ContextMenuStrip1
      Me.lnkInputFile.Location = New System.Drawing.Point(158, 211)
      Me.lnkInputFile.Name = "lnkInputFile"
      Me.lnkInputFile.Size = New System.Drawing.Size(50, 13)
      Me.lnkInputFile.TabIndex = 11
      Me.lnkInputFile.TabStop = True
      Me.lnkInputFile.Text = "Input File"
      Me.ToolTip1.SetToolTip(Me.lnkInputFile, "Input file is the current stk file. To remove this file right click on it.")
      '
      'ContextMenuStrip1
      '
      Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveToolStripMenuItem})
      Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
      Me.ContextMenuStrip1.Size = New System.Drawing.Size(118, 26)
      '
      'RemoveToolStripMenuItem
      '
      Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
      Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
      Me.RemoveToolStripMenuItem.Text = "Remove"
      '
      'ToolTip1
      '
      Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
      '
      'Label5
      '
      Me.Label5.AutoSize = True
      Me.Label5.Location = New System.Drawing.Point(11, 211)
      Me.Label5.Name = "Label5"
      Me.Label5.Size = New System.Drawing.Size(66, 13)
      Me.Label5.TabIndex = 13
      Me.Label5.Text = "Attachments"
      '
      'Label6
      '
      Me.Label6.AutoSize = True
      Me.Label6.Location = New System.Drawing.Point(128, 65)
      Me.Label6.Name = "Label6"
      Me.Label6.Size = New System.Drawing.Size(196, 13)
      Me.Label6.TabIndex = 14
      Me.Label6.Text = "(Default support@vendor.example)"
      '
      'frmReportBug
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(454, 241)
      Me.Controls.Add(Me.Label6)
      Me.Controls.Add(Me.btnSubmitBug)
      Me.Controls.Add(Me.lnkInputFile)
      Me.Controls.Add(Me.Label5)
      Me.Controls.Add(Me.lnkValretroLog)
      Me.Controls.Add(Me.Label4)
      Me.Controls.Add(Me.txtSubject)
      Me.Controls.Add(Me.btnCancel)
      Me.Controls.Add(Me.Label2)
      Me.Controls.Add(Me.txtDescription)
      Me.Controls.Add(Me.Label3)
      Me.Controls.Add(Me.txtToMail)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.txtFromMailID)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmReportBug"
      Me.Text = "Report a Bug"
      Me.ContextMenuStrip1.ResumeLayout(False)
      Me.ResumeLayout(False)
      Me.PerformLayout()

  End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtFromMailID As TextBox
    Friend WithEvents txtToMail As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtDescription As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents btnSubmitBug As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents txtSubject As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lnkValretroLog As LinkLabel
    Friend WithEvents lnkInputFile As LinkLabel
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents RemoveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
End Class
