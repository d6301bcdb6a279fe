Namespace BribeLor.FloatingNetwork
Partial Class frmFloatingNetwork
    Inherits System.Windows.Forms.Form

    'NOTE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFloatingNetwork))
        Me.groupBoxContainer = New System.Windows.Forms.GroupBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCompDesc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtLicenseID = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblLicenseID = New System.Windows.Forms.Label()
        Me.btnCloseSession = New System.Windows.Forms.Button()
        Me.btnOpenSession = New System.Windows.Forms.Button()
        Me.grpCheckInOut = New System.Windows.Forms.GroupBox()
        Me.btnCheckIn = New System.Windows.Forms.Button()
        Me.btnCheckout = New System.Windows.Forms.Button()
        Me.lblCheckoutStatus = New System.Windows.Forms.Label()
        Me.txtCheckoutDuration = New System.Windows.Forms.TextBox()
        Me.lblCheckoutMinMax = New System.Windows.Forms.Label()
        Me.lblCheckoutDuration = New System.Windows.Forms.Label()
        Me.btnHelpCheckOut = New System.Windows.Forms.Button()
        Me.tmrPoll = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCheckoutExpired = New System.Windows.Forms.Timer(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnLeaseExp = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtExpiration = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTotalSeats = New System.Windows.Forms.TextBox()
        Me.lblTotalSeats = New System.Windows.Forms.Label()
        Me.txtSeatsAvailable = New System.Windows.Forms.TextBox()
        Me.lblSeatsRemaining = New System.Windows.Forms.Label()
        Me.chkUsePollTimer = New System.Windows.Forms.CheckBox()
        Me.txtAllocatedUntilDate = New System.Windows.Forms.TextBox()
        Me.lblAllocatedUntilDate = New System.Windows.Forms.Label()
        Me.txtSessionID = New System.Windows.Forms.TextBox()
        Me.lblSessionID = New System.Windows.Forms.Label()
        Me.btnPollSession = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.groupBoxContainer.SuspendLayout()
        Me.grpCheckInOut.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'groupBoxContainer
        '
        Me.groupBoxContainer.Controls.Add(Me.LinkLabel1)
        Me.groupBoxContainer.Controls.Add(Me.Label3)
        Me.groupBoxContainer.Controls.Add(Me.txtEmail)
        Me.groupBoxContainer.Controls.Add(Me.Label2)
        Me.groupBoxContainer.Controls.Add(Me.txtCompDesc)
        Me.groupBoxContainer.Controls.Add(Me.Label1)
        Me.groupBoxContainer.Controls.Add(Me.txtPassword)
        Me.groupBoxContainer.Controls.Add(Me.txtLicenseID)
        Me.groupBoxContainer.Controls.Add(Me.lblPassword)
        Me.groupBoxContainer.Controls.Add(Me.lblLicenseID)
        Me.groupBoxContainer.Location = New System.Drawing.Point(12, 12)
        Me.groupBoxContainer.Name = "groupBoxContainer"
        Me.groupBoxContainer.Size = New System.Drawing.Size(356, 166)
        Me.groupBoxContainer.TabIndex = 24
        Me.groupBoxContainer.TabStop = False
        Me.groupBoxContainer.Text = "User Information"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(238, 140)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(81, 13)
        Me.LinkLabel1.TabIndex = 26
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Setup Firewall"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(287, 20)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "This may be the same as static IP or GUID string"
        '
        'txtEmail
        '
        Me.txtEmail.AcceptsTab = True
        Me.txtEmail.Location = New System.Drawing.Point(147, 79)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(176, 20)
        Me.txtEmail.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(86, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Email"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCompDesc
        '
        Me.txtCompDesc.AcceptsTab = True
        Me.txtCompDesc.Location = New System.Drawing.Point(147, 105)
        Me.txtCompDesc.Name = "txtCompDesc"
        Me.txtCompDesc.Size = New System.Drawing.Size(176, 20)
        Me.txtCompDesc.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 17)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Computer Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsTab = True
        Me.txtPassword.Location = New System.Drawing.Point(147, 49)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(176, 20)
        Me.txtPassword.TabIndex = 1
        '
        'txtLicenseID
        '
        Me.txtLicenseID.AcceptsTab = True
        Me.txtLicenseID.Location = New System.Drawing.Point(147, 23)
        Me.txtLicenseID.Name = "txtLicenseID"
        Me.txtLicenseID.Size = New System.Drawing.Size(176, 20)
        Me.txtLicenseID.TabIndex = 0
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(62, 52)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(56, 13)
        Me.lblPassword.TabIndex = 14
        Me.lblPassword.Text = "Password"
        Me.lblPassword.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLicenseID
        '
        Me.lblLicenseID.AutoSize = True
        Me.lblLicenseID.Location = New System.Drawing.Point(62, 26)
        Me.lblLicenseID.Name = "lblLicenseID"
        Me.lblLicenseID.Size = New System.Drawing.Size(61, 13)
        Me.lblLicenseID.TabIndex = 13
        Me.lblLicenseID.Text = "License ID"
        Me.lblLicenseID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnCloseSession
        '
        Me.btnCloseSession.Enabled = False
        Me.btnCloseSession.Font = New System.Drawing.Font("Arial", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloseSession.Location = New System.Drawing.Point(318, 340)
        Me.btnCloseSession.Name = "btnCloseSession"
        Me.btnCloseSession.Size = New System.Drawing.Size(189, 24)
        Me.btnCloseSession.TabIndex = 6
        Me.btnCloseSession.Text = "CLOSE SESSION"
        Me.btnCloseSession.UseVisualStyleBackColor = True
        '
        'btnOpenSession
        '
        Me.btnOpenSession.Font = New System.Drawing.Font("Arial", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpenSession.Location = New System.Drawing.Point(47, 340)
        Me.btnOpenSession.Name = "btnOpenSession"
        Me.btnOpenSession.Size = New System.Drawing.Size(162, 24)
        Me.btnOpenSession.TabIndex = 5
        Me.btnOpenSession.Text = "OPEN NEW SESSION"
        Me.btnOpenSession.UseVisualStyleBackColor = True
        '
        'grpCheckInOut
        '
        Me.grpCheckInOut.Controls.Add(Me.btnCheckIn)
        Me.grpCheckInOut.Controls.Add(Me.btnCheckout)
        Me.grpCheckInOut.Controls.Add(Me.lblCheckoutStatus)
        Me.grpCheckInOut.Controls.Add(Me.txtCheckoutDuration)
        Me.grpCheckInOut.Controls.Add(Me.lblCheckoutMinMax)
        Me.grpCheckInOut.Controls.Add(Me.lblCheckoutDuration)
        Me.grpCheckInOut.Location = New System.Drawing.Point(869, 55)
        Me.grpCheckInOut.Name = "grpCheckInOut"
        Me.grpCheckInOut.Size = New System.Drawing.Size(334, 114)
        Me.grpCheckInOut.TabIndex = 25
        Me.grpCheckInOut.TabStop = False
        Me.grpCheckInOut.Text = "Check In/Check Out"
        '
        'btnCheckIn
        '
        Me.btnCheckIn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCheckIn.Enabled = False
        Me.btnCheckIn.Location = New System.Drawing.Point(231, 79)
        Me.btnCheckIn.Name = "btnCheckIn"
        Me.btnCheckIn.Size = New System.Drawing.Size(92, 23)
        Me.btnCheckIn.TabIndex = 9
        Me.btnCheckIn.Text = "CHECK IN"
        Me.btnCheckIn.UseVisualStyleBackColor = True
        '
        'btnCheckout
        '
        Me.btnCheckout.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCheckout.Enabled = False
        Me.btnCheckout.Location = New System.Drawing.Point(133, 79)
        Me.btnCheckout.Name = "btnCheckout"
        Me.btnCheckout.Size = New System.Drawing.Size(92, 23)
        Me.btnCheckout.TabIndex = 8
        Me.btnCheckout.Text = "CHECKOUT"
        Me.btnCheckout.UseVisualStyleBackColor = True
        '
        'lblCheckoutStatus
        '
        Me.lblCheckoutStatus.AutoSize = True
        Me.lblCheckoutStatus.Location = New System.Drawing.Point(6, 16)
        Me.lblCheckoutStatus.Name = "lblCheckoutStatus"
        Me.lblCheckoutStatus.Size = New System.Drawing.Size(89, 13)
        Me.lblCheckoutStatus.TabIndex = 20
        Me.lblCheckoutStatus.Text = "Checkout Status:"
        '
        'txtCheckoutDuration
        '
        Me.txtCheckoutDuration.Enabled = False
        Me.txtCheckoutDuration.Location = New System.Drawing.Point(146, 40)
        Me.txtCheckoutDuration.Name = "txtCheckoutDuration"
        Me.txtCheckoutDuration.Size = New System.Drawing.Size(177, 20)
        Me.txtCheckoutDuration.TabIndex = 7
        '
        'lblCheckoutMinMax
        '
        Me.lblCheckoutMinMax.AutoSize = True
        Me.lblCheckoutMinMax.Location = New System.Drawing.Point(143, 63)
        Me.lblCheckoutMinMax.Name = "lblCheckoutMinMax"
        Me.lblCheckoutMinMax.Size = New System.Drawing.Size(157, 13)
        Me.lblCheckoutMinMax.TabIndex = 22
        Me.lblCheckoutMinMax.Text = "(Minimum: 3, Maximum: 500)"
        Me.lblCheckoutMinMax.Visible = False
        '
        'lblCheckoutDuration
        '
        Me.lblCheckoutDuration.AutoSize = True
        Me.lblCheckoutDuration.Location = New System.Drawing.Point(6, 43)
        Me.lblCheckoutDuration.Name = "lblCheckoutDuration"
        Me.lblCheckoutDuration.Size = New System.Drawing.Size(134, 13)
        Me.lblCheckoutDuration.TabIndex = 21
        Me.lblCheckoutDuration.Text = "Checkout duration (in hours)"
        '
        'btnHelpCheckOut
        '
        Me.btnHelpCheckOut.Location = New System.Drawing.Point(869, 26)
        Me.btnHelpCheckOut.Name = "btnHelpCheckOut"
        Me.btnHelpCheckOut.Size = New System.Drawing.Size(314, 23)
        Me.btnHelpCheckOut.TabIndex = 23
        Me.btnHelpCheckOut.Text = "ValreTro Help on Check In / Check Out"
        Me.btnHelpCheckOut.UseVisualStyleBackColor = True
        '
        'tmrPoll
        '
        '
        'tmrCheckoutExpired
        '
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Arial", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(649, 340)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(146, 24)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "CLOSE LICENSE"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnLeaseExp)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.txtExpiration)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtTotalSeats)
        Me.GroupBox1.Controls.Add(Me.lblTotalSeats)
        Me.GroupBox1.Controls.Add(Me.txtSeatsAvailable)
        Me.GroupBox1.Controls.Add(Me.lblSeatsRemaining)
        Me.GroupBox1.Controls.Add(Me.chkUsePollTimer)
        Me.GroupBox1.Controls.Add(Me.txtAllocatedUntilDate)
        Me.GroupBox1.Controls.Add(Me.lblAllocatedUntilDate)
        Me.GroupBox1.Controls.Add(Me.txtSessionID)
        Me.GroupBox1.Controls.Add(Me.lblSessionID)
        Me.GroupBox1.Controls.Add(Me.btnPollSession)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 185)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(796, 135)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Session Information"
        '
        'btnLeaseExp
        '
        Me.btnLeaseExp.Font = New System.Drawing.Font("Arial", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLeaseExp.Location = New System.Drawing.Point(303, 74)
        Me.btnLeaseExp.Name = "btnLeaseExp"
        Me.btnLeaseExp.Size = New System.Drawing.Size(66, 23)
        Me.btnLeaseExp.TabIndex = 42
        Me.btnLeaseExp.Text = "Lease"
        Me.btnLeaseExp.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(687, 49)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 25)
        Me.Button1.TabIndex = 41
        Me.Button1.Text = "Lease"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtExpiration
        '
        Me.txtExpiration.AcceptsTab = True
        Me.txtExpiration.Location = New System.Drawing.Point(170, 75)
        Me.txtExpiration.Name = "txtExpiration"
        Me.txtExpiration.ReadOnly = True
        Me.txtExpiration.Size = New System.Drawing.Size(127, 20)
        Me.txtExpiration.TabIndex = 39
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 13)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "Current Lease Expiration"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTotalSeats
        '
        Me.txtTotalSeats.AcceptsTab = True
        Me.txtTotalSeats.Location = New System.Drawing.Point(170, 47)
        Me.txtTotalSeats.Name = "txtTotalSeats"
        Me.txtTotalSeats.ReadOnly = True
        Me.txtTotalSeats.Size = New System.Drawing.Size(190, 20)
        Me.txtTotalSeats.TabIndex = 36
        '
        'lblTotalSeats
        '
        Me.lblTotalSeats.AutoSize = True
        Me.lblTotalSeats.Location = New System.Drawing.Point(73, 49)
        Me.lblTotalSeats.Name = "lblTotalSeats"
        Me.lblTotalSeats.Size = New System.Drawing.Size(61, 13)
        Me.lblTotalSeats.TabIndex = 38
        Me.lblTotalSeats.Text = "Total Seats"
        Me.lblTotalSeats.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSeatsAvailable
        '
        Me.txtSeatsAvailable.AcceptsTab = True
        Me.txtSeatsAvailable.Location = New System.Drawing.Point(170, 23)
        Me.txtSeatsAvailable.Name = "txtSeatsAvailable"
        Me.txtSeatsAvailable.ReadOnly = True
        Me.txtSeatsAvailable.Size = New System.Drawing.Size(190, 20)
        Me.txtSeatsAvailable.TabIndex = 35
        '
        'lblSeatsRemaining
        '
        Me.lblSeatsRemaining.AutoSize = True
        Me.lblSeatsRemaining.Location = New System.Drawing.Point(48, 26)
        Me.lblSeatsRemaining.Name = "lblSeatsRemaining"
        Me.lblSeatsRemaining.Size = New System.Drawing.Size(80, 13)
        Me.lblSeatsRemaining.TabIndex = 37
        Me.lblSeatsRemaining.Text = "Seats Remaining"
        Me.lblSeatsRemaining.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkUsePollTimer
        '
        Me.chkUsePollTimer.AutoSize = True
        Me.chkUsePollTimer.Checked = True
        Me.chkUsePollTimer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUsePollTimer.Location = New System.Drawing.Point(600, 105)
        Me.chkUsePollTimer.Name = "chkUsePollTimer"
        Me.chkUsePollTimer.Size = New System.Drawing.Size(94, 17)
        Me.chkUsePollTimer.TabIndex = 19
        Me.chkUsePollTimer.Text = "Use Pol&l Timer"
        Me.chkUsePollTimer.UseVisualStyleBackColor = True
        Me.chkUsePollTimer.Visible = False
        '
        'txtAllocatedUntilDate
        '
        Me.txtAllocatedUntilDate.AcceptsTab = True
        Me.txtAllocatedUntilDate.Location = New System.Drawing.Point(507, 52)
        Me.txtAllocatedUntilDate.Name = "txtAllocatedUntilDate"
        Me.txtAllocatedUntilDate.ReadOnly = True
        Me.txtAllocatedUntilDate.Size = New System.Drawing.Size(174, 20)
        Me.txtAllocatedUntilDate.TabIndex = 21
        '
        'lblAllocatedUntilDate
        '
        Me.lblAllocatedUntilDate.AutoSize = True
        Me.lblAllocatedUntilDate.Location = New System.Drawing.Point(375, 52)
        Me.lblAllocatedUntilDate.Name = "lblAllocatedUntilDate"
        Me.lblAllocatedUntilDate.Size = New System.Drawing.Size(101, 13)
        Me.lblAllocatedUntilDate.TabIndex = 26
        Me.lblAllocatedUntilDate.Text = "Allocated Until Date"
        Me.lblAllocatedUntilDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSessionID
        '
        Me.txtSessionID.AcceptsTab = True
        Me.txtSessionID.Location = New System.Drawing.Point(507, 26)
        Me.txtSessionID.Name = "txtSessionID"
        Me.txtSessionID.ReadOnly = True
        Me.txtSessionID.Size = New System.Drawing.Size(274, 20)
        Me.txtSessionID.TabIndex = 20
        '
        'lblSessionID
        '
        Me.lblSessionID.AutoSize = True
        Me.lblSessionID.Location = New System.Drawing.Point(418, 26)
        Me.lblSessionID.Name = "lblSessionID"
        Me.lblSessionID.Size = New System.Drawing.Size(58, 13)
        Me.lblSessionID.TabIndex = 25
        Me.lblSessionID.Text = "Session ID"
        Me.lblSessionID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnPollSession
        '
        Me.btnPollSession.Enabled = False
        Me.btnPollSession.Font = New System.Drawing.Font("Arial", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPollSession.Location = New System.Drawing.Point(318, 101)
        Me.btnPollSession.Name = "btnPollSession"
        Me.btnPollSession.Size = New System.Drawing.Size(212, 25)
        Me.btnPollSession.TabIndex = 24
        Me.btnPollSession.Text = "REFRESH LEASE"
        Me.btnPollSession.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(649, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(161, 167)
        Me.PictureBox1.TabIndex = 28
        Me.PictureBox1.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(372, 12)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(92, 18)
        Me.lblTitle.TabIndex = 29
        Me.lblTitle.Text = "FileOpē Floating"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(374, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 40)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Network (Floating) Licensing" &
    ": End-User client using Web Service to check license data and instantiate / cons" &
    "ume a Floating Seat"
        '
        'frmFloatingNetwork
        '
        Me.ClientSize = New System.Drawing.Size(827, 371)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnHelpCheckOut)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.groupBoxContainer)
        Me.Controls.Add(Me.grpCheckInOut)
        Me.Controls.Add(Me.btnOpenSession)
        Me.Controls.Add(Me.btnCloseSession)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1154, 414)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(754, 358)
        Me.Name = "frmFloatingNetwork"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Floating Network License"
        Me.groupBoxContainer.ResumeLayout(False)
        Me.groupBoxContainer.PerformLayout()
        Me.grpCheckInOut.ResumeLayout(False)
        Me.grpCheckInOut.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents groupBoxContainer As System.Windows.Forms.GroupBox
    Private WithEvents btnCloseSession As System.Windows.Forms.Button
    Private WithEvents btnOpenSession As System.Windows.Forms.Button
    Private WithEvents txtPassword As System.Windows.Forms.TextBox
    Private WithEvents txtLicenseID As System.Windows.Forms.TextBox
    Private WithEvents lblPassword As System.Windows.Forms.Label
    Private WithEvents lblLicenseID As System.Windows.Forms.Label
    Private WithEvents grpCheckInOut As System.Windows.Forms.GroupBox
    Private WithEvents btnCheckIn As System.Windows.Forms.Button
    Private WithEvents btnCheckout As System.Windows.Forms.Button
    Private WithEvents lblCheckoutStatus As System.Windows.Forms.Label
    Private WithEvents txtCheckoutDuration As System.Windows.Forms.TextBox
    Private WithEvents lblCheckoutMinMax As System.Windows.Forms.Label
    Private WithEvents lblCheckoutDuration As System.Windows.Forms.Label
    Friend WithEvents tmrPoll As System.Windows.Forms.Timer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents tmrCheckoutExpired As System.Windows.Forms.Timer
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents txtEmail As System.Windows.Forms.TextBox
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents txtCompDesc As System.Windows.Forms.TextBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents chkUsePollTimer As System.Windows.Forms.CheckBox
    Private WithEvents txtAllocatedUntilDate As System.Windows.Forms.TextBox
    Private WithEvents lblAllocatedUntilDate As System.Windows.Forms.Label
    Private WithEvents txtSessionID As System.Windows.Forms.TextBox
    Private WithEvents lblSessionID As System.Windows.Forms.Label
    Private WithEvents btnPollSession As System.Windows.Forms.Button
    Private WithEvents txtExpiration As System.Windows.Forms.TextBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents txtTotalSeats As System.Windows.Forms.TextBox
    Private WithEvents lblTotalSeats As System.Windows.Forms.Label
    Private WithEvents txtSeatsAvailable As System.Windows.Forms.TextBox
    Private WithEvents lblSeatsRemaining As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnLeaseExp As System.Windows.Forms.Button
    Friend WithEvents btnHelpCheckOut As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label6 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
End Class
End Namespace
