' Runs a floating network license session for this workstation: it opens, polls, checks out,
' checks in and closes the session through a licensing web service, and mirrors the session
' certificate into the form's controls. Net_Session holds the certificate. Most handlers call the
' library and then RefreshSessionInformation, which resets controls and timers, writes a local
' license file from GlobalState values and re-validates the session. The credentials typed when
' opening a session are copied into GlobalState, and later license-file writes and PostSessionData
' reuse them from there. Load, Activated and btnClose decide when the session file is read and
' when the form polls again.
Imports com.softwarekey.Client
Imports com.softwarekey.Client.Licensing
Imports com.softwarekey.Client.Licensing.Network
Imports com.softwarekey.Client.Utils
Imports com.softwarekey.Client.WebService
Imports System.Net
Imports System.Text
Imports System.Web.Services
Imports AppState
Imports AppDataSetup
Imports NETWORKCHECK = com.softwarekey.Client.WebService.XmlNetworkFloatingService
Namespace BribeLor.FloatingNetwork
Public Class frmFloatingNetwork
    ''' <summary>
    ''' Identifier algorithms the session binds to. They are added in the constructor and the same
    ''' list is passed again whenever Load or Reload rebuilds Net_Session.
    ''' </summary>
    Private SysValidators As New List(Of SystemIdentifierAlgorithm)
    ''' <summary>
    ''' Holds the live certificate that every handler reads. Load and Reload replace it with a
    ''' session rebuilt from NetSessionXML when that file exists.
    ''' </summary>
    Private Net_Session As NetworkSession = Nothing
    ''' <summary>
    ''' Read only in RefreshSessionInformation, where True schedules polling at PollFrequency and
    ''' False switches to the retry schedule; it starts as True.
    ''' </summary>
    Private bLoginInfoIsValid As Boolean = True
    ''' <summary>
    ''' Compared with the certificate's PollRetryCount to stop retry polling once the count is
    ''' reached.
    ''' </summary>
    Private LocalSessionID As Integer = 0
    ''' <summary>
    ''' Session XML under the app data folder. Its existence makes Load and Reload rebuild the
    ''' session from disk, and makes CloseNetworkSession and btnCheckout_Click return early.
    ''' </summary>
    Dim NetSessionXML As String = System.IO.Path.Combine(AppDataFileSetup.GetAppDataPath(), Resources2.StringTable.GetString(14198))
    Private SessionCheck As XmlActivationService.CheckInstallationStatus
    ''' <summary>
    ''' ProductID and OptionID are cached from the certificate in RefreshSessionInformation so that
    ''' UpdateInformation can write them into the license file without reading the certificate
    ''' again.
    ''' </summary>
    Private ProductID As Integer
    Private OptionID As Integer
    ''' <summary>
    ''' Rewritten to GlobalState.DataFolderPath on every refresh and update, and assigned to
    ''' GlobalState.LicenseManager once a session opens successfully.
    ''' </summary>
    Private UnmanagedLicense As New BribeLor.UnmanagedLicense.UnmanagedLicense ''' License Keeper independent object
    ''' <summary>
    ''' Shared service used by OpenSession. btnOpenSession_Click sets its proxy, while poll, close,
    ''' checkout and check-in each build a fresh service object with only the Url set.
    ''' </summary>
    Private Net_Check As NETWORKCHECK.XmlNetworkFloatingService = GlobalState.ReportBuilder.CreateNetworkFloatingService() ''' Server network class check
    ''' <summary>
    ''' Activated runs UpdateInformation only while this is False; btnClose resets it, so each
    ''' re-show of the hidden form polls once.
    ''' </summary>
    Private AlreadyUpdated As Boolean = False ''' Main menu Title must be updated so that the session can be checked
    ''' <summary>
    ''' Only one tooltip exists at a time; NewToolTip disposes the previous one before creating a
    ''' new one.
    ''' </summary>
    Private ControlToolTip As ToolTip

    ''' <summary>
    ''' The session and the status checker use the same author key from the string table, so the
    ''' session file written here can be read back in Load and Reload.
    ''' </summary>
    Public Sub New()

        SysValidators.Add(New NicIdentifierAlgorithm())
        SysValidators.Add(New ComputerNameIdentifierAlgorithm())
        SysValidators.Add(New HardDiskVolumeSerialIdentifierAlgorithm())

        ' The last argument is False here, while Load passes True when it rebuilds from an
        ' existing session file.
        Net_Session = New NetworkSession(New AuthorEncryptionKey(Resources2.StringTable.GetString(5852), Resources2.StringTable.GetString(5984)), True, True, SysValidators, NetSessionXML, False)
        SessionCheck = New XmlActivationService.CheckInstallationStatus(New AuthorEncryptionKey(Resources2.StringTable.GetString(5852), Resources2.StringTable.GetString(5984)))

        ' The URL is copied once at construction; later changes to GlobalState.SupportUrl reach
        ' only the fresh service objects the other handlers create.
        Net_Check.Url = GlobalState.SupportUrl

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Brings the form into line with the certificate. With no session it restores the login state
    ''' and stops polling. Otherwise it fills the fields, writes the license file, validates the
    ''' session, checks the module, sets up checkout controls and timers, and schedules the next
    ''' poll.
    ''' </summary>
    Public Sub RefreshSessionInformation()


        Try

            Dim _Certificate As NetworkSessionCertificate = Net_Session.Certificate
            Classes_FileMgmt.mecalogappend("getting certificate info")

            ' An empty SessionID is handled like a missing certificate, so a cleared session also
            ' lands in the login state.
            If _Certificate Is Nothing OrElse _Certificate.SessionID = "" Then
                Classes_FileMgmt.mecalogappend("no session " & Chr(13))
                btnOpenSession.Enabled = True
                chkUsePollTimer.Enabled = True
                txtLicenseID.Enabled = True
                txtPassword.Enabled = True
                txtCompDesc.Enabled = True
                txtEmail.Enabled = True
                btnPollSession.Enabled = False
                btnCloseSession.Enabled = False

                btnCheckout.Enabled = False
                btnCheckIn.Enabled = False

                btnClose.Text = "Close License"
                txtSessionID.Text = ""
                txtAllocatedUntilDate.Text = ""
                txtSeatsAvailable.Text = ""
                txtTotalSeats.Text = ""
                txtExpiration.Text = ""
                lblCheckoutMinMax.Visible = False
                lblCheckoutStatus.Text = "Not Checked Out"
                txtCheckoutDuration.Enabled = False
                ' Polling stops here because there is no session left to poll.
                If tmrPoll.Enabled Then tmrPoll.Stop()

                Exit Sub
            Else
                btnOpenSession.Enabled = False
                chkUsePollTimer.Enabled = False
                txtLicenseID.Enabled = False
                txtPassword.Enabled = False
                txtEmail.Enabled = False
                txtCompDesc.Enabled = False
                txtExpiration.Enabled = False
                btnClose.Text = "Close Session"
                btnPollSession.Enabled = True
                btnCloseSession.Enabled = True

            End If

            ' Allocation dates are stored in UTC and shown in local time.
            txtSessionID.Text = _Certificate.SessionID

            txtAllocatedUntilDate.Text = _Certificate.AllocatedUntilDate.ToLocalTime.ToString()


            txtSeatsAvailable.Text = _Certificate.SeatsAvailable.ToString()
            txtTotalSeats.Text = _Certificate.TotalSeats.ToString()

            ProductID = _Certificate.ProductID
            OptionID = _Certificate.ProductOptionID

            ' For this one license ID, three GlobalState values are overwritten from
            ' SecuritySoftware before the license file below is built from GlobalState.
            If GlobalState.LicenseManager.LicenseID = "28894" Then 'HOTFIX to configure Server Info with FloatingNet
                Classes_FileMgmt.mecalogappend("Set license info to prevent crash")
                GlobalState.LicenseManager.EffectiveEndDate = SecuritySoftware.DownloadUntil()

                GlobalState.ConfigFilePath = SecuritySoftware.SoloStatus()
                GlobalState.RetryCount = SecuritySoftware.ActivationsLeft()

            End If

            ' The expiration text comes from SecuritySoftware.DownloadUntil and is parsed back
            ' with CDate on the next lines, so it must be a date string in the current culture or
            ' the conversion throws to the caller.
            txtExpiration.Text = SecuritySoftware.DownloadUntil()


            ' The license file is built from GlobalState values that btnOpenSession_Click set from
            ' the text boxes: LastErrorCode holds the license ID, LicenseStatus the password,
            ' LicenseServer the email and MachineId the computer description.
            With UnmanagedLicense
                .LicenseID = GlobalState.LastErrorCode
                .EffectiveEndDate = CDate(txtExpiration.Text)
                .UserDefinedString1 = GlobalState.LicenseStatus
                .UserDefinedString2 = GlobalState.LicenseServer
                .UserDefinedString3 = GlobalState.MachineId
                .Product.ProductID = ProductID
                .ProductOption.ProdOptionID = OptionID

                .UserDefinedNumber1 = GlobalState.RetryCount
                .UserDefinedNumber2 = 1
                ' CurrentSessionCode is read from the same object being filled, so it is stored
                ' alongside the other fields.
                .UserDefinedString4 = .CurrentSessionCode


                ' A failed write is reported to the user but does not stop the refresh; validation
                ' still runs.
                If .WriteLicenseFile(GlobalState.DataFolderPath) = False Then
                    Classes_FileMgmt.mecalogappend("Failed to save license file: " & AppDataFileSetup.GetAppDataPath())
                    MessageBox.Show("Failed to save license file: " & AppDataFileSetup.GetAppDataPath())
                Else
                    Classes_FileMgmt.mecalogappend("Save license file: " & AppDataFileSetup.GetAppDataPath())

                    Classes_FileMgmt.mecalogappend("-> LicenseID.. " & .LicenseID.ToString)
                    Classes_FileMgmt.mecalogappend("-> EffectiveEndDate.. " & .EffectiveEndDate.ToString)
                    Classes_FileMgmt.mecalogappend("-> .UserDefinedString1.. " & .UserDefinedString1.ToString)
                    Classes_FileMgmt.mecalogappend("-> .UserDefinedString2.. " & .UserDefinedString2.ToString)
                    Classes_FileMgmt.mecalogappend("-> .UserDefinedString3.. " & .UserDefinedString3.ToString)
                    Classes_FileMgmt.mecalogappend("-> .Product.ProductID.. " & .Product.ProductID.ToString)
                    Classes_FileMgmt.mecalogappend("-> .ProductOption.ProdOptionID.. " & .ProductOption.ProdOptionID.ToString)
                End If

            End With

            ' A failed validation sets GlobalState.IsLicensed to True and disposes the form, and a
            ' passing one sets it False. CloseNetworkSession and the module check below also set
            ' it to True when a session ends.
            Dim val As NetworkSessionValidation = New NetworkSessionValidation(Net_Session)

            If Not val.Validate Then

                Classes_FileMgmt.mecalogappend("Validation Error in RefreshLeaseInformation " & val.LastError.ErrorString)
                MessageBox.Show(Me, "Session info validation error " & val.LastError.ErrorString)
                GlobalState.IsLicensed = True
                Me.Dispose()
                Exit Sub
            Else
                GlobalState.IsLicensed = False
            End If


            ' When the floating module is not enabled, the workstation's local license state is
            ' removed before the startup dialog is shown: the session is closed, the data and temp
            ' files are deleted, two registry aliases are removed and zero seats are reported.
            If SecuritySoftware.FloatNetwork = False Then 'MODULE CHECK

                CloseNetworkSession()
                Classes_FileMgmt.mecalogappend("This module is for network licensing only." & Chr(13))
                MessageBox.Show("This module is for network licensing only.")

                System.IO.File.Delete(GlobalState.DataFolderPath)
                System.IO.File.Delete(GlobalState.TempFolderPath)


                Dim oRegEntry As New LicenseWindowsRegistryAlias(GlobalState.LogFolderPath, New AuthorEncryptionKey(Resources2.StringTable.GetString(5852), Resources2.StringTable.GetString(5984)), GlobalState.IsUpdateAvailable, Microsoft.Win32.RegistryHive.CurrentUser, "17000")
                oRegEntry.DeleteAlias()
                Dim oRegEntry2 As New LicenseWindowsRegistryAlias(GlobalState.RemanenceFilePath, New AuthorEncryptionKey(Resources2.StringTable.GetString(5852), Resources2.StringTable.GetString(5984)), GlobalState.IsUpdateAvailable, Microsoft.Win32.RegistryHive.CurrentUser, "20190")
                oRegEntry2.DeleteAlias()


                PostSessionData(0, 0, "")
                GlobalState.IsLicensed = True
                Me.Dispose()
                My.Forms.frmStartup.ShowDialog()

            End If

            GlobalState.ProjectType = SecuritySoftware.SetupModules()


            ' Checkout controls are enabled only when the certificate gives both a minimum and a
            ' maximum duration greater than zero; otherwise the else branch disables them.
            If _Certificate.CheckoutDurationMinimum > 0 AndAlso _Certificate.CheckoutDurationMaximum > 0 Then
                txtCheckoutDuration.Enabled = True
                btnCheckout.Enabled = Not _Certificate.CheckedOut
                btnCheckIn.Enabled = _Certificate.CheckedOut

                ' The expiry timer fires when the lease ends. For example, 2 hours left gives an
                ' interval of 7,200,000 ms; the 500-hour maximum named in the help text is
                ' 1,800,000,000 ms, which still fits in an Integer.
                If _Certificate.CheckedOut AndAlso _Certificate.AllocatedUntilDate.Subtract(DateTime.UtcNow).TotalMilliseconds > 0 Then
                    tmrCheckoutExpired.Interval = CInt(_Certificate.AllocatedUntilDate.Subtract(DateTime.UtcNow).TotalMilliseconds)
                    tmrCheckoutExpired.Start()
                    ' The certificate stays locked while it is checked out and is unlocked on the
                    ' other branch.
                    Net_Session.LockCertificate()

                    lblCheckoutStatus.Text = "Checked Out"
                    lblCheckoutStatus.ForeColor = System.Drawing.Color.Red
                Else

                    Net_Session.UnlockCertificate()
                    ' When the allocation has already passed, the session is cleared and the
                    ' recursive call resets the form to the login state. This call then continues
                    ' and sets the status label.
                    If _Certificate.AllocatedUntilDate.Subtract(DateTime.UtcNow).TotalMilliseconds < 0 Then
                        Classes_FileMgmt.mecalogappend("Session EXPIRED")

                        MessageBox.Show(Me, Resources2.StringTable.GetString(46966), "Session Expired", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Net_Session.ClearSession()

                        RefreshSessionInformation()

                    End If

                    lblCheckoutStatus.Text = "Not Checked Out"
                    lblCheckoutStatus.ForeColor = System.Drawing.Color.Green

                End If

                ' Equal limits mean a fixed duration. For example, min = max = 24 shows a
                ' read-only "24" and hides the range label.
                If _Certificate.CheckoutDurationMinimum = _Certificate.CheckoutDurationMaximum Then
                    lblCheckoutMinMax.Visible = False
                    txtCheckoutDuration.ReadOnly = True
                    txtCheckoutDuration.Text = _Certificate.CheckoutDurationMaximum.ToString()
                Else
                    txtCheckoutDuration.ReadOnly = False
                    lblCheckoutMinMax.Visible = True
                    ' The range text is pieced together from string-table parts around the two
                    ' limits.
                    lblCheckoutMinMax.Text = "(Minimum: " & _Certificate.CheckoutDurationMinimum.ToString() & Resources2.StringTable.GetString(47108) & _Certificate.CheckoutDurationMaximum.ToString() & Resources2.StringTable.GetString(47122)
                End If
            Else
                lblCheckoutStatus.Text = "Not Checked Out"
                txtCheckoutDuration.Enabled = False
                btnCheckout.Enabled = False
                btnCheckIn.Enabled = False
            End If


            ' Polling runs only when the box is checked and the seat is not checked out.
            ' PollFrequency is in seconds, so 300 gives an interval of 300,000 ms.
            If chkUsePollTimer.Checked AndAlso Not _Certificate.CheckedOut Then
                If bLoginInfoIsValid Then
                    tmrPoll.Stop()
                    tmrPoll.Interval = _Certificate.PollFrequency * 1000
                    tmrPoll.Start()
                Else
                    ' With invalid login info, polling retries at PollRetryFrequency until
                    ' LocalSessionID reaches PollRetryCount, and then stops.
                    If LocalSessionID < _Certificate.PollRetryCount Then
                        tmrPoll.Stop()

                        tmrPoll.Interval = _Certificate.PollRetryFrequency * 1000
                        tmrPoll.Start()
                    Else
                        tmrPoll.Stop()

                        Exit Sub
                    End If
                End If
            Else

                If tmrPoll.Enabled Then tmrPoll.Stop()
            End If
        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Polls the server and refreshes the seat and date fields, then rewrites the license file.
    ''' Unlike RefreshSessionInformation, it does not validate the session, touch timers or set the
    ''' user-defined numbers and session code.
    ''' </summary>
    Public Sub UpdateInformation()
        Try
            Dim _PollInfo As New NETWORKCHECK.XmlNetworkFloatingService
            _PollInfo.Url = GlobalState.SupportUrl

            ' The poll result is not checked; the certificate test below decides whether anything
            ' is shown.
            Net_Session.PollSession(_PollInfo)

            Dim _Certificate As NetworkSessionCertificate = Net_Session.Certificate

            If _Certificate Is Nothing OrElse _Certificate.SessionID = "" Then

                Exit Sub
            End If

            txtSeatsAvailable.Text = _Certificate.SeatsAvailable.ToString()
            txtTotalSeats.Text = _Certificate.TotalSeats.ToString()
            txtExpiration.Text = UnmanagedLicense.EffectiveEndDate.ToLocalTime.ToString

            txtSessionID.Text = _Certificate.SessionID
            txtAllocatedUntilDate.Text = _Certificate.AllocatedUntilDate.ToLocalTime.ToString()


            'Session file
            With UnmanagedLicense
                .LicenseID = GlobalState.LastErrorCode
                .EffectiveEndDate = CDate(txtExpiration.Text)
                .UserDefinedString1 = GlobalState.LicenseStatus
                .UserDefinedString2 = GlobalState.LicenseServer
                .UserDefinedString3 = GlobalState.MachineId
                .Product.ProductID = ProductID
                .ProductOption.ProdOptionID = OptionID

                If .WriteLicenseFile(GlobalState.DataFolderPath) = False Then
                    MessageBox.Show("Failed to save license file: " & AppDataFileSetup.GetAppDataPath())
                End If

            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub btnCloseLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnCloseSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Cancel routes to the same handler as closing the license.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnCloseLicense_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The timer is stopped first so that it fires once per lease. The refresh that follows sees
    ''' the expired allocation and handles it.
    ''' </summary>
    Private Sub tmrCheckoutExpired_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            tmrCheckoutExpired.Stop()
            RefreshSessionInformation()
        Catch dx As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(dx, dx.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the session-file branch of Load, but rebuilds the session with False as the last
    ''' argument and writes log entries. A missing support URL closes the form instead of hiding it.
    ''' </summary>
    Private Sub frmFloatingNetwork_Reload(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim currentCertificate As NetworkSessionCertificate = Net_Session.Certificate
        If GlobalState.SupportUrl Is Nothing OrElse GlobalState.SupportUrl = "" Then
            Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(47140))
            MessageBox.Show(Me, Resources2.StringTable.GetString(47140), Resources2.StringTable.GetString(22244), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        Else
            ' When the session file is absent nothing happens, and the form keeps its current
            ' session.
            If IO.File.Exists(NetSessionXML) Then
                Try
                    Net_Session = New NetworkSession(New AuthorEncryptionKey(Resources2.StringTable.GetString(5852), Resources2.StringTable.GetString(5984)), True, True, SysValidators, NetSessionXML, False)
                    Net_Session.LockCertificate()
                    RefreshSessionInformation()
                    Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(47366))
                    Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(47444))

                    If Not Net_Session.Certificate Is Nothing Then
                        btnCloseLicense_Click(Me, New System.EventArgs)
                    End If
                Catch dx As System.IO.IOException
                    Net_Session.ClearSession()
                    Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(47516))
                    IxmeTo.frmCustomMessage.ShowCustomMessage(dx, dx.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
                    Me.Close()
                End Try
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a session that is not checked out is ended on close, so a checked-out lease survives
    ''' the form closing.
    ''' </summary>
    Private Sub frmFloatingNetwork_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        Try
            If Not Net_Session.Certificate Is Nothing AndAlso Not Net_Session.Certificate.CheckedOut Then
                btnCloseSession_Click(Me, New System.EventArgs)
            End If
        Catch dx As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(dx, dx.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the inputs in order: license ID, password, email, computer description. Focus goes to
    ''' the first field that fails, and nothing is sent until all of them pass.
    ''' </summary>
    Private Sub btnOpenSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSession.Click
        Try
            ' TryParse writes the parsed ID into GlobalState.FileSizeBytes, which is the value
            ' later passed to OpenSession. For example, "12a" fails and "1234" stores 1234.
            If txtLicenseID.Text = "" OrElse Not Integer.TryParse(txtLicenseID.Text, GlobalState.FileSizeBytes) Then
                MessageBox.Show(Me, Resources2.StringTable.GetString(49730), Resources2.StringTable.GetString(49824), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtLicenseID.Focus()
                Exit Sub
            End If

            If txtPassword.Text = "" Then
                MessageBox.Show(Me, Resources2.StringTable.GetString(41242), Resources2.StringTable.GetString(49824), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPassword.Focus()
                Exit Sub
            End If

            ' The email must contain a separator string loaded from the string table.
            If txtEmail.Text = "" Or Not txtEmail.Text.Contains(Resources2.StringTable.GetString(49854)) Then
                MessageBox.Show(Me, Resources2.StringTable.GetString(49860), Resources2.StringTable.GetString(49824), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtEmail.Focus()
                Exit Sub
            End If

            If txtCompDesc.Text = "" Then
                MessageBox.Show(Me, Resources2.StringTable.GetString(50272), Resources2.StringTable.GetString(49824), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCompDesc.Focus()
                Exit Sub
            End If

            ' The credentials are stored in GlobalState so that RefreshSessionInformation can
            ' write them into the license file and Load can refill the text boxes from them.
            GlobalState.MachineId = txtCompDesc.Text
            GlobalState.LicenseServer = txtEmail.Text
            GlobalState.LastErrorCode = CInt(txtLicenseID.Text)
            GlobalState.LicenseStatus = txtPassword.Text

            ' The password is logged as a fixed mask; the other fields are logged as typed.
            Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(50584) & txtLicenseID.Text & Resources2.StringTable.GetString(50654) & "********" & Resources2.StringTable.GetString(50684) & txtEmail.Text & Resources2.StringTable.GetString(50708) & txtCompDesc.Text)

            ' The proxy is used only when both GlobalState values are set, and they become the
            ' proxy user name and password. In Visual Basic an empty string compares equal to
            ' Nothing, so an empty value counts as unset.
            If GlobalState.SelectedFileName <> Nothing And GlobalState.CurrentFileName <> Nothing Then
                Net_Check.Proxy = New WebProxy(Resources2.StringTable.GetString(50730), True)
                Net_Check.Proxy.Credentials = New NetworkCredential(GlobalState.SelectedFileName, GlobalState.CurrentFileName)
            Else
                Net_Check.Proxy = Nothing
            End If

            ' On failure the error number is reported, the user is told, and the session is
            ' cleared before logging. The log line reads LastError after the clear.
            If Not Net_Session.OpenSession(GlobalState.FileSizeBytes, txtPassword.Text, Net_Check) Then
                PostSessionData(0, 0, "Error: " & Str(Net_Session.LastError.ErrorNumber))
                MessageBox.Show(Me, Resources2.StringTable.GetString(50832) & Net_Session.LastError.ErrorString, Resources2.StringTable.GetString(22244), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Net_Session.ClearSession()
                Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(50940) & Net_Session.LastError.ErrorString)
            Else
                GlobalState.InfoCheckResult = SecuritySoftware.GetLicenseInfo()
                Dim sessionCertificate As NetworkSessionCertificate = Net_Session.Certificate
                ' The option ID is taken straight from the new certificate so that
                ' UnmanagedLicense carries it even before the refresh.
                GlobalState.PageCount = sessionCertificate.ProductOptionID
                UnmanagedLicense.ProductOption.ProdOptionID = GlobalState.PageCount

                ' The same module check as in RefreshSessionInformation, applied immediately after
                ' the session opens.
                If SecuritySoftware.FloatNetwork = False Then
                    CloseNetworkSession()
                    MessageBox.Show("This module is for network licensing only.")
                    Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(51030))

                    System.IO.File.Delete(GlobalState.DataFolderPath)
                    System.IO.File.Delete(GlobalState.TempFolderPath)

                    Dim oRegEntry As New LicenseWindowsRegistryAlias(GlobalState.LogFolderPath, New AuthorEncryptionKey(Resources2.StringTable.GetString(5852), Resources2.StringTable.GetString(5984)), GlobalState.IsUpdateAvailable, Microsoft.Win32.RegistryHive.CurrentUser, "17000")
                    oRegEntry.DeleteAlias()
                    Dim oRegEntry2 As New LicenseWindowsRegistryAlias(GlobalState.RemanenceFilePath, New AuthorEncryptionKey(Resources2.StringTable.GetString(5852), Resources2.StringTable.GetString(5984)), GlobalState.IsUpdateAvailable, Microsoft.Win32.RegistryHive.CurrentUser, "20190")
                    oRegEntry2.DeleteAlias()

                    PostSessionData(0, 0, "")
                    GlobalState.IsLicensed = True
                    Me.Dispose()
                    My.Forms.frmStartup.ShowDialog()
                Else
                    ' The refresh writes the license file first, and only then is that license
                    ' object published as GlobalState.LicenseManager.
                    PostSessionData(sessionCertificate.SeatsAvailable, sessionCertificate.TotalSeats, "Session open")
                    RefreshSessionInformation()
                    GlobalState.LicenseManager = UnmanagedLicense
                    Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(51218) & sessionCertificate.SeatsAvailable.ToString() & Resources2.StringTable.GetString(51352) & sessionCertificate.TotalSeats.ToString())
                End If

                ' The menu is updated on both outcomes of a successful open.
                SecuritySoftware.UpdateMenu()
            End If

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' With no support URL the form hides. If a session file exists, the session is rebuilt from it
    ''' and the fields are filled from GlobalState. Otherwise the stored license is read, an online
    ''' poll is tried, and a session is opened with the stored credentials when that poll fails.
    ''' </summary>
    Private Sub frmFloatingNetwork_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If GlobalState.SupportUrl Is Nothing OrElse GlobalState.SupportUrl = "" Then
                ''' Cannot reach the server. Abort
                MessageBox.Show(Me, Resources2.StringTable.GetString(47140), Resources2.StringTable.GetString(22244), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Hide()
                Exit Sub
            End If

            lblTitle.Text = "FileOpē Floating"

            If IO.File.Exists(NetSessionXML) Then
                Try
                    Net_Session = New NetworkSession(New AuthorEncryptionKey(Resources2.StringTable.GetString(5852), Resources2.StringTable.GetString(5984)), True, True, SysValidators, NetSessionXML, True)

                    ' The restored certificate is locked before refreshing;
                    ' RefreshSessionInformation unlocks it again unless it is checked out.
                    Net_Session.LockCertificate()

                    ' A zero license ID means GlobalState has not been loaded yet, so the stored
                    ' license is read first.
                    If GlobalState.LastErrorCode = 0 Then
                        If Not SecuritySoftware.LicenseRead() Then
                            Me.Close()
                            My.Forms.frmStartup.ShowDialog()
                        End If
                    End If


                    txtEmail.Text = GlobalState.LicenseServer

                    txtCompDesc.Text = GlobalState.MachineId

                    txtPassword.Text = GlobalState.LicenseStatus
                    ' Str adds a leading space for non-negative numbers: Str(1234) gives " 1234".
                    ' Integer.TryParse accepts leading white space by default, so the ID still
                    ' parses on the next open.
                    txtLicenseID.Text = Str(GlobalState.LastErrorCode)

                    RefreshSessionInformation()

                    If Not Net_Session.Certificate Is Nothing Then
                        btnCloseLicense_Click(Me, New System.EventArgs)
                    End If

                Catch dx As System.IO.IOException
                    Net_Session.ClearSession()

                    IxmeTo.frmCustomMessage.ShowCustomMessage(dx, dx.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
                    Me.Hide()
                End Try
            Else
                ' When the stored license cannot be read, the fields are left empty, but the
                ' refresh below still runs.
                If Not SecuritySoftware.LicenseRead() Then

                Else
                    txtEmail.Text = GlobalState.LicenseServer

                    txtCompDesc.Text = GlobalState.MachineId

                    txtPassword.Text = GlobalState.LicenseStatus
                    txtLicenseID.Text = Str(GlobalState.LastErrorCode)

                    Dim onlineCheck As New NETWORKCHECK.XmlNetworkFloatingService
                    onlineCheck.Url = GlobalState.SupportUrl
                    ' The poll doubles as an online check; a False result leads to opening a
                    ' session with the stored ID and password.
                    Dim isOnline As Boolean = Net_Session.PollSession(onlineCheck)

                    If isOnline = False Then


                        OpenNetworkSession(GlobalState.LastErrorCode, GlobalState.LicenseStatus)
                        GlobalState.InfoCheckResult = SecuritySoftware.GetLicenseInfo
                    End If
                End If

                RefreshSessionInformation()
                lblTitle.Text = MecaLibrary.Meca_Version.Ver.SoftwareTitle("FileOpē Floating", GlobalState.IsLicensed)

                ' On this path the computer description is replaced by the machine's host name,
                ' overriding the value just loaded from GlobalState.
                txtCompDesc.Text = System.Net.Dns.GetHostName
            End If

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Reports a session event to the vendor's reporting endpoint as a GET query. The query carries
    ''' the license ID, a seat string, the stored email, the machine description, the version and a
    ''' status. The response is read to the end and not used, and failures are rethrown to the
    ''' caller.
    ''' </summary>
    Public Sub PostSessionData(ByVal Avail As Integer, ByVal Total As Integer, ByVal Status As String)
        Dim webRead As String = String.Empty
        Try
            Dim NetInfo As String

            ' Str pads non-negative numbers with a space, so 3 available of 10 gives " 3/ 10/",
            ' which QueryValue escapes to "%203%2F%2010%2F".
            NetInfo = Str(Avail) & "/" & Str(Total) & "/"


            Dim inputLine As String = "https://vendor.example/fileope.php?t=" & QueryValue(Str(GlobalState.LastErrorCode))
            inputLine = inputLine & "&n=" & QueryValue(NetInfo)
            inputLine = inputLine & "&e=" & QueryValue(GlobalState.LicenseServer)
            inputLine = inputLine & "&r=" & QueryValue(GlobalState.MachineId)
            inputLine = inputLine & "&v=" & QueryValue(MecaLibrary.Meca_Version.Ver.VerString)
            inputLine = inputLine & "&c=" & QueryValue(Status)


            Dim UserMessage As String


            Dim address As New Uri(inputLine)
            Dim request As HttpWebRequest = WebRequest.Create(address)
            request.Method = "GET"

            Dim TSResponse As HttpWebResponse = request.GetResponse()
            Dim responseStream As IO.Stream = TSResponse.GetResponseStream()

            Dim reader As New IO.StreamReader(responseStream, System.Text.Encoding.UTF8)
            webRead = reader.ReadToEnd()

            Status = ""

            UserMessage = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Nothing becomes an empty string. Any other value is converted with ToString and
    ''' percent-encoded, so characters such as "&amp;" or "=" inside a value cannot split the query.
    ''' </summary>
    Private Shared Function QueryValue(ByVal value As Object) As String
        If value Is Nothing Then Return String.Empty
        Return Uri.EscapeDataString(value.ToString())
    End Function

    ''' <summary>
    ''' Opens a session through the shared Net_Check service, so any proxy set by the last
    ''' btnOpenSession_Click call is used. It returns True on success and assigns False through the
    ''' function name on failure.
    ''' </summary>
    Public Function OpenNetworkSession(ByVal licenseid As Integer, ByVal password As String) As Boolean
        Try
            If Not Net_Session.OpenSession(licenseid, password, Net_Check) Then
                PostSessionData(0, 0, "Error: " & Str(Net_Session.LastError.ErrorNumber))

                OpenNetworkSession = False

                ' Clearing resets the stored session so that the next attempt starts fresh.
                Net_Session.ClearSession() '' reset the license's session id

            Else
                Dim license_abc As NetworkSessionCertificate = Net_Session.Certificate
                PostSessionData(license_abc.SeatsAvailable, license_abc.TotalSeats, "Session open")
                Return True

            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns False at once when the session file exists. Otherwise it polls, closes the session
    ''' and reports the result; on success it clears the session, refreshes the form and sets
    ''' IsLicensed to True.
    ''' </summary>
    Public Function CloseNetworkSession() As Boolean

        Try
            If IO.File.Exists(NetSessionXML) Then

                Return False

            End If

            Dim _PollInfo As New NETWORKCHECK.XmlNetworkFloatingService()
            _PollInfo.Url = GlobalState.SupportUrl

            ' The poll refreshes the seat counts before they are captured for the report.
            Net_Session.PollSession(_PollInfo)

            Dim _Certificate As NetworkSessionCertificate = Net_Session.Certificate
            If Not _Certificate Is Nothing Then
                Dim availableSeats As Integer = _Certificate.SeatsAvailable
                Dim totalSeats As Integer = _Certificate.TotalSeats

                If Not Net_Session.CloseSession(_PollInfo) Then
                    PostSessionData(availableSeats, totalSeats, "Error: " & Str(Net_Session.LastError.ErrorNumber))
                    MessageBox.Show(Me, "Error closing session:  " & Net_Session.LastError.ToString(), Resources2.StringTable.GetString(22244), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    ' The close releases this seat, so the captured count goes up by one: 4 of 10
                    ' before the close is reported and shown as 5 of 10.
                    availableSeats = availableSeats + 1
                    PostSessionData(availableSeats, totalSeats, "Session Closed")

                    Net_Session.ClearSession()

                    RefreshSessionInformation()
                    GlobalState.IsLicensed = True

                End If
                ' These are written after the refresh, so they override the seat boxes that the
                ' refresh just cleared.
                txtSeatsAvailable.Text = availableSeats.ToString()
                txtTotalSeats.Text = totalSeats.ToString()
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' A failed poll shows the error and calls the close handler; the refresh runs on both
    ''' outcomes.
    ''' </summary>
    Private Sub btnPollSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim _pollInfo As New NETWORKCHECK.XmlNetworkFloatingService
            _pollInfo.Url = GlobalState.SupportUrl

            If Not Net_Session.PollSession(_pollInfo) Then
                MessageBox.Show(Me, "Unable to poll session:  " & Net_Session.LastError.ToString(), Resources2.StringTable.GetString(22244), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                btnCloseSession_Click(sender, e)
            End If

            RefreshSessionInformation()
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False without refreshing when the poll fails, so the form keeps its last values.
    ''' </summary>
    Public Function PollSession() As Boolean
        Try
            Dim _PollInfo As New NETWORKCHECK.XmlNetworkFloatingService
            _PollInfo.Url = GlobalState.SupportUrl

            If Not Net_Session.PollSession(_PollInfo) Then
                Return False
            End If
            RefreshSessionInformation()
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Errors from closing are shown here rather than passed on.
    ''' </summary>
    Public Sub btnCloseSession_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles btnCloseSession.Click
        Try
            CloseNetworkSession()
        Catch dx As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(dx, dx.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order: an existing checkout, the presence of the session file, a parseable
    ''' duration and the certificate's limits. The duration is a Decimal number of hours passed to
    ''' CheckoutSession. After a successful checkout the form polls, reports and refreshes, and the
    ''' refresh locks the certificate and starts the expiry timer.
    ''' </summary>
    Private Sub btnCheckout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckout.Click
        Try
            If Net_Session.Certificate.CheckedOut Then
                MessageBox.Show(Me, "Seat has already been checked out.", Resources2.StringTable.GetString(22244), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            ElseIf System.IO.File.Exists(NetSessionXML) Then
                MessageBox.Show(Me, "A session must be open before adjusting lease", Resources2.StringTable.GetString(22244), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim duration As Decimal = 0
            If txtCheckoutDuration.Text = "" OrElse Not Decimal.TryParse(txtCheckoutDuration.Text, duration) Then
                MessageBox.Show(Me, "Error parsing duration.  Please try again.", Resources2.StringTable.GetString(49824), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCheckoutDuration.Focus()
                Exit Sub
            ElseIf duration < Net_Session.Certificate.CheckoutDurationMinimum OrElse duration > Net_Session.Certificate.CheckoutDurationMaximum Then
                If Net_Session.Certificate.CheckoutDurationMinimum = Net_Session.Certificate.CheckoutDurationMaximum Then
                    MessageBox.Show(Me, "Checkout duration must be " & Net_Session.Certificate.CheckoutDurationMinimum.ToString() & Resources2.StringTable.GetString(47122), Resources2.StringTable.GetString(49824), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show(Me, "Checkout duration must be between " & Net_Session.Certificate.CheckoutDurationMinimum.ToString() & Resources2.StringTable.GetString(47108) & Net_Session.Certificate.CheckoutDurationMaximum.ToString() & Resources2.StringTable.GetString(47122), Resources2.StringTable.GetString(49824), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                txtCheckoutDuration.Focus()
                Exit Sub
            End If

            Dim _CheckoutInfo As New NETWORKCHECK.XmlNetworkFloatingService
            _CheckoutInfo.Url = GlobalState.SupportUrl

            If Not Net_Session.CheckoutSession(duration, _CheckoutInfo) Then
                MessageBox.Show(Me, "Error checking-out session:  " & Net_Session.LastError.ToString(), Resources2.StringTable.GetString(22244), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            MsgBox("Seats checked-out successfully. To re-activate, you must log out or restart ValreTro.")


            ' The poll fetches the updated seat counts before they are reported.
            Net_Session.PollSession(_CheckoutInfo)

            Dim _Certificate As NetworkSessionCertificate = Net_Session.Certificate
            PostSessionData(_Certificate.SeatsAvailable, _Certificate.TotalSeats, "Leasing time of " & duration.ToString() & "hours")


            RefreshSessionInformation()

            Me.Focus()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Refuses when nothing is checked out. Otherwise it checks the seat in, polls for the new
    ''' counts, reports them and refreshes, which unlocks the certificate and restarts polling if
    ''' enabled.
    ''' </summary>
    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        Try
            If Not Net_Session.Certificate.CheckedOut Then
                MessageBox.Show(Me, "This seat has not been checked out.", Resources2.StringTable.GetString(22244), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim _CheckinInfo As New NETWORKCHECK.XmlNetworkFloatingService
            _CheckinInfo.Url = GlobalState.SupportUrl

            If Not Net_Session.CheckinSession(_CheckinInfo) Then
                MessageBox.Show(Me, "Error checking-in session:  " & Net_Session.LastError.ToString(), Resources2.StringTable.GetString(22244), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            MsgBox("Seat checked-in successfully. Please restart ValreTro.")

            Net_Session.PollSession(_CheckinInfo)

            Dim _Certificate As NetworkSessionCertificate = Net_Session.Certificate
            PostSessionData(_Certificate.SeatsAvailable, _Certificate.TotalSeats, "Leasing time expired")

            RefreshSessionInformation()
            Me.Focus()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Activation fires on each focus change, so the flag limits the server poll to the first
    ''' activation after each btnClose.
    ''' </summary>
    Private Sub frmFloatingNetwork_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try

            'Session Config
            If AlreadyUpdated = False Then
                Call UpdateInformation()
                AlreadyUpdated = True
            End If

        Catch dx As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(dx, dx.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub frmFloatingNetwork_Click(sender As Object, e As EventArgs) Handles Me.Click

    End Sub

    ''' <summary>
    ''' The form hides rather than closes so that the session and fields survive. Resetting the flag
    ''' makes the next activation poll again.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            My.Forms.Mainmenu.UpdateMainMenuTitle()
            AlreadyUpdated = False

            Call SecuritySoftware.UpdateMenu()

            Me.Hide()
        Catch dx As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(dx, dx.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnPollSession_Click_1(sender As Object, e As EventArgs) Handles btnPollSession.Click
        Try
            UpdateInformation()
        Catch dx As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(dx, dx.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MsgBox("Setup of floating licenses requires communication with the company that provides ValreTro ONE licensing.  Contact ValreTro ONE for assistance.")

    End Sub

    Private Sub btnLeaseExp_Click(sender As Object, e As EventArgs) Handles btnLeaseExp.Click
        MsgBox("Each month a portion of your leased time will be trimmed based on time spent by all users with ValreTro installed during that month. This approach is similar to a phone card consumption model. If expired, ValreTro will not operate until the Expiration date is bypassed.  To increase this value, contact the main administrator and request a change to the LeaseLength for your network.")
    End Sub

    ''' <summary>
    ''' The 3- and 500-hour figures in this text are fixed; the limits actually enforced come from
    ''' the certificate in btnCheckout_Click.
    ''' </summary>
    Private Sub btnHelpCheckOut_Click(sender As Object, e As EventArgs) Handles btnHelpCheckOut.Click
        MsgBox("To unlock and check out the session for transport to a computer not in this network, select the " & Chr(34) & "Checkout" & Chr(34) & " option.  The number of hours must be a minimum of 3 and a maximum of 500. The session will automatically unlock after this many hours will expire. To exit the session before this time has expired, select the " & Chr(34) & "Check In" & Chr(34) & " option or log out of ValreTro.")
    End Sub

    Private Sub btnProxySettings_Click(sender As Object, e As EventArgs)
        Try
            My.Forms.ProxyCredentialsForm.Show()
        Catch dx As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(dx, dx.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the firewall setup help page in the default browser.
    ''' </summary>
    Private Sub linkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("https://vendor.example/Help/Topics/Settings/setup_firewall.html")
    End Sub

    ''' <summary>
    ''' Replaces the previous tooltip rather than adding another, so at most one is attached at a
    ''' time. It waits 500 ms before showing and stays up for 30 s.
    ''' </summary>
    Private Sub NewToolTip(ByVal objControl As Control, ByVal strMessage As String)

        Try

            'Create a new ToolTip
            If Not ControlToolTip Is Nothing Then ControlToolTip.Dispose()
            ControlToolTip = New ToolTip()
            'Set the initial delay (.5 seconds mouse hovers over control)
            ControlToolTip.InitialDelay = 500
            'Set the autopop time (30 seconds control is focused)
            ControlToolTip.AutoPopDelay = 30000

            'Associate the ToolTip to the Control
            ControlToolTip.SetToolTip(objControl, (strMessage))

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' The tooltip text is rebuilt from string-table lines on each mouse enter; the other three
    ''' fields below follow the same pattern.
    ''' </summary>
    Private Sub txtLicenseID_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLicenseID.MouseEnter
        Dim Strmsg As String = MecaLibrary.MecaFunctions.MultiLine(Resources2.StringTable.GetString(56556), Resources2.StringTable.GetString(56692), Resources2.StringTable.GetString(56852))
        NewToolTip(txtLicenseID, Strmsg)
    End Sub

    Private Sub txtPassword_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.MouseEnter
        Dim Strmsg As String = MecaLibrary.MecaFunctions.MultiLine(Resources2.StringTable.GetString(57010), Resources2.StringTable.GetString(57180), Resources2.StringTable.GetString(57370), Resources2.StringTable.GetString(57552))
        NewToolTip(txtPassword, Strmsg)
    End Sub

    Private Sub txtEmail_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.MouseEnter
        Dim Strmsg As String = MecaLibrary.MecaFunctions.MultiLine(Resources2.StringTable.GetString(57712), Resources2.StringTable.GetString(57844), Resources2.StringTable.GetString(58002))
        NewToolTip(txtEmail, Strmsg)
    End Sub

    Private Sub txtCompDesc_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompDesc.MouseEnter
        Dim strMsg As String = MecaLibrary.MecaFunctions.MultiLine(Resources2.StringTable.GetString(58148), Resources2.StringTable.GetString(58380), Resources2.StringTable.GetString(58618))
        NewToolTip(txtCompDesc, strMsg)
    End Sub
End Class
End Namespace
