' Runs the startup license check and the calls around it. MainStartup sets process-wide networking
' and culture, reads the local license file through LicenseRead, then asks the license server
' through SoloStatus, DownloadUntil and ActivationsLeft. From the product ID, the days until
' expiry and the option ID in GlobalState.PageCount, it picks the startup, floating-network or
' online-activation dialog. The members share state through GlobalState fields rather than
' parameters, so LicenseRead must run before SetupModules, FloatNetwork or the server lookups,
' which read the values it copies out of the license manager. LicenseWrite copies those fields
' back into the file, ProgramExit closes a floating session or posts a status report, and
' CheckForUpdates may launch an updater.
Imports com.softwarekey.Client
Imports com.softwarekey.Client.Web
Imports System.Threading
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Reflection
Imports com.softwarekey.Client.WebService.XmlActivationService
Imports com.softwarekey.Client.WebService.XmlLicenseService
Imports com.softwarekey.Client.WebService
Imports System.Net
Imports MecaLibrary
Imports com.softwarekey.Client.Licensing
Imports System.Text
Imports System.Text.RegularExpressions
Imports com.softwarekey.Client.Licensing.Network
Imports com.softwarekey.Client.Utils
Imports BribeLor.UnmanagedLicense
Imports BribeLor.FloatingNetwork
Imports AppState
Imports Resources2

Namespace BribeLor
Public Module SecuritySoftware

    Public m_activate As ActivateInstallation

    ''' <summary>
    ''' Network session that SecurityCheck hands to NetworkSessionValidation; it starts as Nothing.
    ''' </summary>
    Private FloatSession As NetworkSession = Nothing
    ''' <summary>
    ''' Built once when the module is first used, from the app-data folder plus a file name from the
    ''' string table.
    ''' </summary>
    Dim LicenseFilePath As String = IO.Path.Combine(AppDataSetup.AppDataFileSetup.GetAppDataPath(), StringTable.GetString(14198))
    ''' <summary>
    ''' Set by CheckForUpdates when the license service cannot be created, then logged and shown by
    ''' MainStartup when CheckForUpdates returns False.
    ''' </summary>
    Dim ValidationFailureReason As String

    ''' <summary>
    ''' A single shared form instance: MainStartup shows it as a dialog, and ProgramExit closes its
    ''' network session and disposes it, so it cannot be shown again after ProgramExit.
    ''' </summary>
    Public frmFloatNet As New BribeLor.FloatingNetwork.frmFloatingNetwork

    ''' <summary>
    ''' The whole body sits in one Try, so an exception from license reading, server lookups, file
    ''' deletion or any dialog ends startup with a message box holding the exception text instead of
    ''' propagating.
    ''' </summary>
    Public Sub MainStartup()

        ' ServicePointManager settings are process-wide, so this must run before the first
        ' HttpWebRequest made by InternetConnection, PostSingleData and the server lookups.
        Try
            'Use TLS 1.2 for security connection with server via web services (this is needed for windows 7)
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11

            'Setting Thread Culture to get correct formatting and numeric output
            'https://stackoverflow.com/questions/2641442/set-current-threads-culture-in-code-but-on-new-threads-dont-change-it
            Application.CurrentCulture = New System.Globalization.CultureInfo(StringTable.GetString(3848))

            ' The version set here is read later by the log lines, PostSingleData and
            ' CheckForUpdates through Meca_Version.Ver, so it must be set before any of them run.
            Meca_Version.Ver.SetVer(5, 4, 8, 6, DateSerial(2019, 7, 31))


            'Set up mecacalc special options
            Routines.uCalcSetup()


            GlobalState.Priority = 2
            GlobalState.ShowErrors = True

            'Setting log file to log information
            mecalogappend(StringTable.GetString(14224))

            ' NECESSARY only for testing using the DEBUG mode
            ' -----------------------------------------------
            GlobalState.IsDirty = True
            ' -----------------------------------------------

            GlobalState.IsSaved = MecaFileIO.IsValretroMasterUser()
            ' Because IsDirty is set to True just above, this test is False and IsSaved keeps the
            ' value returned by IsValretroMasterUser.
            If GlobalState.IsDirty = False Then
                GlobalState.IsSaved = True
            End If



            ' When IsDirty is True the Else branch runs the full license flow; the Then branch
            ' only sets limited mode with ProjectType 3 and shows a message.
            If GlobalState.IsDirty = False Then
                'No network connection.  Allow basic digitizing only

                GlobalState.IsDirty = False
                GlobalState.IsLicensed = False
                GlobalState.ProjectType = 3
                MsgBox(StringTable.GetString(14290))
            Else

                ' In this module True marks the restricted state. SetupModules and FloatNetwork
                ' set it True for unrecognized option IDs, UpdateMenu hides the license menus when
                ' it is True, and the final check shows frmStartup when it is True. Only the
                ' floating branch without server status and the valid standalone branch below set
                ' it to False.
                GlobalState.IsLicensed = True

                mecalogappend(StringTable.GetString(14562))
                mecalogappend(StringTable.GetString(14638) & Meca_Version.Ver.VerNum.ToString)

                ' InternetConnection returns True only for an HTTP 200 reply; any exception or
                ' other status gives False.
                GlobalState.IsConnected = InternetConnection()
                mecalogappend(StringTable.GetString(14690) & Convert.ToString(GlobalState.IsConnected))
                ' An offline result is logged and then overridden to True. The server lookups and
                ' PostSingleData below therefore still try their requests and depend on their own
                ' Nothing and exception handling.
                If GlobalState.IsConnected = False Then
                    GlobalState.IsConnected = True
                    mecalogappend(StringTable.GetString(14764))

                End If
                ' LicenseRead returns True only when the file loads and holds a nonzero license
                ' ID; in that case it has already filled the GlobalState identity fields used
                ' below.
                If LicenseRead() = True Then
                    mecalogappend(StringTable.GetString(14934))
                    ' SoloStatus returns the server status string, or Nothing when offline, when
                    ' the license ID is zero or when the lookup returns nothing. Later checks
                    ' treat Nothing as having no server confirmation. SoloStatus also overwrites
                    ' ProductOption.ProdOptionID from the lookup.
                    GlobalState.ConfigFilePath = SoloStatus()
                    'Path 1. The license file exists and appears to be valid.
                    'Calculating the number of days until the current effective end date
                    GlobalState.LicenseManager.EffectiveEndDate = DownloadUntil()
                    ' ActivationsLeft returns -1 when the lookup returns nothing and 0 on a server
                    ' error code or in the offline case. Otherwise it returns the remaining count,
                    ' which LicenseWrite later stores in UserDefinedNumber1.
                    GlobalState.RetryCount = ActivationsLeft()

                    GlobalState.LicenseManager.RefreshLicense()

                    ' A whole-day difference from now to the end date, positive for the future and
                    ' negative for the past. For example, an end date 10 days ahead gives 10, and
                    ' 40 days ahead gives 40, which skips the warning below.
                    GlobalState.ErrorCount = CInt(DateDiff(DateInterval.Day, Now(), GlobalState.LicenseManager.EffectiveEndDate))
                    mecalogappend(StringTable.GetString(15002) & Str(GlobalState.ErrorCount))

                    ' After either message for a mismatched product ID, execution still continues
                    ' to the floating/standalone session checks below.
                    If GlobalState.LicenseManager.ThisProductID <> 5968 Then
                        'User has an incorrect license
                        'Potential switching software packages

                        'Deny access
                        GlobalState.IsLicensed = True    'To prevent 6months standard
                        If GlobalState.LicenseManager.ThisProductID = 5512 Then
                            MsgBox(StringTable.GetString(15030))
                        Else
                            MsgBox(StringTable.GetString(15258))
                        End If
                    Else
                        ' True when ErrorCount is 30 or less. Values from 1 to 30 show the expiry
                        ' warning, and 0 or less goes to the expired handling; 31 or more skips
                        ' both.
                        If (GlobalState.ErrorCount > 30) = False Then
                            If GlobalState.ErrorCount > 0 Then
                                'License within 30 days of expiration
                                System.Windows.Forms.MessageBox.Show(StringTable.GetString(15492) & Format(GlobalState.LicenseManager.EffectiveEndDate, StringTable.GetString(15538)))
                                mecalogappend(StringTable.GetString(15568) & GlobalState.LicenseManager.EffectiveEndDate)
                            Else

                                ' Expired case. A floating license (option 1081 or 1082) shows a
                                ' message and leaves MainStartup at once, and a standalone one
                                ' shows the error and falls into the restricted state.
                                If FloatNetwork() Then

                                    mecalogappend(StringTable.GetString(15670))
                                    System.Windows.Forms.MessageBox.Show(StringTable.GetString(15906))
                                    ' An end date more than 5000 days in the past. If
                                    ' DownloadUntil returned Nothing, the date is
                                    ' DateTime.MinValue, so the difference is hundreds of
                                    ' thousands of days negative and this branch runs.
                                    If GlobalState.ErrorCount < -5000 Then
                                        'Delete SnS and SnU and restart program
                                        System.Windows.Forms.MessageBox.Show(StringTable.GetString(16456))

                                        ' Kill raises an error when no file matches, and the outer
                                        ' Catch turns that into the startup error message box.
                                        Kill(IO.Path.Combine(AppDataSetup.AppDataFileSetup.GetAppDataPath(), StringTable.GetString(10260)))
                                        Kill(IO.Path.Combine(AppDataSetup.AppDataFileSetup.GetAppDataPath(), StringTable.GetString(10286)))

                                    End If

                                    ' Returns before the floating/standalone session checks, the
                                    ' final frmStartup and the update check below.
                                    Exit Sub
                                Else
                                    'No type of license is available
                                    System.Windows.Forms.MessageBox.Show(StringTable.GetString(16810) & GlobalState.LastErrorCode.ToString & StringTable.GetString(16862) & Format(GlobalState.LicenseManager.EffectiveEndDate, StringTable.GetString(15538)))

                                    mecalogappend(StringTable.GetString(16892) & GlobalState.LicenseManager.EffectiveEndDate)
                                    GlobalState.IsLicensed = True

                                End If

                            End If

                        End If

                        ' User has the correct product

                    End If

                    'Checking to see if a Floating network session exists

                    If FloatNetwork() Then
                        mecalogappend(StringTable.GetString(16966))
                        ' Any missing identity value from LicenseRead (a zero license ID or an
                        ' empty status, server or machine ID) sends the user to frmStartup instead
                        ' of setting up a session.
                        If GlobalState.LastErrorCode = 0 Or GlobalState.LicenseStatus = "" Or GlobalState.LicenseServer = "" Or GlobalState.MachineId = "" Then
                            mecalogappend(StringTable.GetString(17008))
                            frmStartup.ShowDialog()
                        Else
                            ' In this branch PageCount is 1081 or 1082, so SetupModules returns 1
                            ' or 3 respectively.
                            GlobalState.ProjectType = SetupModules()
                            mecalogappend(StringTable.GetString(17054) & Str(GlobalState.ProjectType) & StringTable.GetString(17080))


                            'It appears that the Expiration Frame has been mucked with.  Setting to limited level
                            If GlobalState.ConfigFilePath = Nothing And Now <= CDate(StringTable.GetString(17124)) Then
                                ' Reached only when no server status was obtained and the current
                                ' time is not past the date held in the string table; the session
                                ' dialog is skipped and the menus are set from local data.
                                GlobalState.IsLicensed = False
                                GlobalState.ProjectType = SetupModules()
                                mecalogappend(StringTable.GetString(17054) & Str(GlobalState.ProjectType))
                                UpdateMenu()
                            Else
                                ' Otherwise the floating session is handled through the shared
                                ' frmFloatNet dialog.
                                frmFloatNet.ShowDialog()


                            End If

                        End If


                    Else
                        'No Floating Network Session.  So must be a standalone session. 
                        mecalogappend(StringTable.GetString(17146))
                        ' Standalone path: the license manager's own validity check decides
                        ' between unlocking the modules and the online activation dialog.
                        If GlobalState.LicenseManager.IsValid Then
                            mecalogappend(StringTable.GetString(17190))
                            GlobalState.IsLicensed = False
                            GlobalState.ProjectType = SetupModules()
                            mecalogappend(StringTable.GetString(17054) & Str(GlobalState.ProjectType))
                            UpdateMenu()
                            ' LicenseWrite copies the GlobalState fields back and rewrites the
                            ' file, and it may query the server again through DownloadUntil for
                            ' the end date.
                            If LicenseWrite() Then
                                mecalogappend(StringTable.GetString(17222))
                                'License successfully checked out from the server.
                                If GlobalState.ConfigFilePath <> Nothing And GlobalState.IsConnected = True Then
                                    With GlobalState.LicenseManager
                                        PostSingleData(StringTable.GetString(17264))
                                        mecalogappend(StringTable.GetString(17276))
                                    End With
                                End If
                            Else
                                ' A failed write is logged with the data folder path and shown to
                                ' the user; startup still continues.
                                mecalogappend(StringTable.GetString(17308) & GlobalState.DataFolderPath)
                                MsgBox(StringTable.GetString(17370) & GlobalState.DataFolderPath & StringTable.GetString(17430))
                            End If
                        Else
                            'User could not checkout the license.  Shows an invalid license message.

                            'This will prompt for action
                            mecalogappend(StringTable.GetString(17730))
                            frmActivateOnline.ShowDialog()
                        End If
                    End If

                    ' The restricted state shows frmStartup. Otherwise the update check runs only
                    ' with server confirmation, and its False result is explained using
                    ' ValidationFailureReason.
                    If GlobalState.IsLicensed = True Then
                        frmStartup.ShowDialog()
                    Else

                        If GlobalState.IsConnected = True And GlobalState.ConfigFilePath <> Nothing Then
                            If CheckForUpdates() = False Then
                                mecalogappend(StringTable.GetString(17806) & ValidationFailureReason)
                                MsgBox(StringTable.GetString(17860) & Environment.NewLine & ValidationFailureReason)
                            End If
                        End If
                        mecalogappend(StringTable.GetString(17958))
                    End If

                Else
                    'Path 2 License file doesn't exist, then activate the Standalone license file.
                    mecalogappend(StringTable.GetString(17996))

                    ' Path with no usable license file. The license data is loaded again when
                    ' IsLocked is set, and frmStartup appears only if comment, notes and remarks
                    ' are all blank and CreatedTicks is zero.
                    ViewSettings.ViewSettings2.LoadLicenseData()
                    If GlobalState.IsLocked = True Then
                        ViewSettings.ViewSettings2.LoadLicenseData()

                        ' Trim is called on each text field, so a Nothing value raises an
                        ' exception that ends in the outer Catch; AndAlso stops at the first
                        ' non-empty field.
                        If String.IsNullOrEmpty(GlobalState.Comment.Trim) AndAlso String.IsNullOrEmpty(GlobalState.Notes.Trim) AndAlso String.IsNullOrEmpty(GlobalState.Remarks.Trim) AndAlso GlobalState.CreatedTicks = 0 Then
                            frmStartup.ShowDialog()
                        End If

                    Else
                        If String.IsNullOrEmpty(GlobalState.Comment.Trim) AndAlso String.IsNullOrEmpty(GlobalState.Notes.Trim) AndAlso String.IsNullOrEmpty(GlobalState.Remarks.Trim) AndAlso GlobalState.CreatedTicks = 0 Then
                            ' With all local fields blank, the key file is loaded next, and
                            ' frmStartup is shown only if that leaves BackupName blank.
                            ViewSettings.ViewSettings2.LoadKeyFile()

                            If String.IsNullOrEmpty(GlobalState.BackupName.Trim) = True Then
                                frmStartup.ShowDialog()
                            End If
                        Else
                            ' When any local field has content, BackupName is set from the string
                            ' table and the key file is saved.
                            GlobalState.BackupName = StringTable.GetString(18068)
                            ViewSettings.ViewSettings2.SaveKeyFile()
                        End If
                    End If


                End If  'License file read

            End If

        Catch ex As Exception
            ' The full exception text, including the stack trace, is appended to the table
            ' message.
            MessageBox.Show(StringTable.GetString(18080) & ex.ToString)
        End Try

    End Sub

#Region "MS Manage License Functions"
    ''' <summary>
    ''' Loads the license file. On success with a nonzero license ID it copies identity, option and
    ''' product values into GlobalState, logs them and writes the file back. On failure it clears
    ''' the identity fields and PageCount so later checks see an unrecognized option.
    ''' </summary>
    Public Function LicenseRead() As Boolean

        If GlobalState.LicenseManager.LoadFile Then

            mecalogappend(StringTable.GetString(18128))

            ' For the numeric license ID, comparing against Nothing tests for zero.
            If GlobalState.LicenseManager.LicenseID <> Nothing Then

                With GlobalState.LicenseManager
                    ' LastErrorCode holds the license ID from here on; the server lookups and
                    ' PostSingleData read it as the license ID.
                    GlobalState.LastErrorCode = .LicenseID
                    GlobalState.LicenseStatus = .UserDefinedString1
                    GlobalState.LicenseServer = .UserDefinedString2
                    GlobalState.MachineId = .UserDefinedString3
                    GlobalState.SelectedFileName = .UserDefinedString5
                    GlobalState.CurrentFileName = .UserDefinedString6
                    GlobalState.ImageCount = .UserDefinedNumber2
                    ' PageCount holds the product option ID that SetupModules and FloatNetwork map
                    ' to module level and session type.
                    GlobalState.PageCount = .ProductOption.ProdOptionID
                    GlobalState.ItemCount = .Product.ProductID
                    GlobalState.EndTime = .EffectiveEndDate

                    mecalogappend(StringTable.GetString(18214) & Convert.ToString(GlobalState.LastErrorCode))
                    ' The status value is masked in the log: eight asterisks when present and
                    ' empty text when blank.
                    mecalogappend(StringTable.GetString(18312) & If(String.IsNullOrEmpty(GlobalState.LicenseStatus), "", "********"))
                    mecalogappend(StringTable.GetString(18410) & Convert.ToString(GlobalState.LicenseServer))
                    mecalogappend(StringTable.GetString(18508) & Convert.ToString(GlobalState.MachineId))
                    mecalogappend(StringTable.GetString(18606) & Convert.ToString(GlobalState.SelectedFileName))
                    mecalogappend(StringTable.GetString(18704) & Convert.ToString(GlobalState.ImageCount))
                    mecalogappend(StringTable.GetString(18802) & Convert.ToString(GlobalState.PageCount))
                    mecalogappend(StringTable.GetString(18900) & Convert.ToString(GlobalState.ItemCount))
                    mecalogappend(StringTable.GetString(18998) & Convert.ToString(GlobalState.EndTime))
                End With

                ' The result of writing the file back is ignored; the function returns True
                ' whenever the loaded license has an ID.
                GlobalState.LicenseManager.WriteLicenseFile(GlobalState.DataFolderPath)
                Return (True)
            Else
                mecalogappend(StringTable.GetString(19096))
                GlobalState.LastErrorCode = 0
                GlobalState.LicenseStatus = ""
                GlobalState.LicenseServer = ""
                GlobalState.MachineId = ""
                ' With PageCount at 0, a later FloatNetwork call returns False and sets IsLicensed
                ' to True.
                GlobalState.PageCount = 0
                Return (False)
            End If
        Else
            mecalogappend(StringTable.GetString(19248))
            GlobalState.LastErrorCode = 0
            GlobalState.LicenseStatus = ""
            GlobalState.LicenseServer = ""
            GlobalState.MachineId = ""
            GlobalState.PageCount = 0
            Return (False)
        End If


    End Function

    ''' <summary>
    ''' Reverses LicenseRead: it copies the GlobalState identity fields into the license manager and
    ''' rewrites the file. The result reflects only whether WriteLicenseFile succeeded. PageCount
    ''' and ItemCount are not written back.
    ''' </summary>
    Public Function LicenseWrite() As Boolean

        LicenseWrite = True

        'Updating the existing Valretro License File

        With GlobalState.LicenseManager

            'Updating Local License File
            With GlobalState.LicenseManager
                .LicenseID = GlobalState.LastErrorCode
                .UserDefinedString1 = GlobalState.LicenseStatus
                .UserDefinedString2 = GlobalState.LicenseServer
                .UserDefinedString3 = GlobalState.MachineId
                ' The fourth user string is taken from the manager's own session code, not from
                ' GlobalState.
                .UserDefinedString4 = .CurrentSessionCode
                .UserDefinedString5 = GlobalState.SelectedFileName
                .UserDefinedString6 = GlobalState.CurrentFileName
                .UserDefinedNumber1 = GlobalState.RetryCount
                .UserDefinedNumber2 = GlobalState.ImageCount

                ' When the lookup succeeds, DownloadUntil also stores the new date in
                ' EffectiveEndDate and EndTime itself. Offline or without server status it returns
                ' the stored EndTime.
                .EffectiveEndDate = DownloadUntil()
            End With

            If GlobalState.LicenseManager.WriteLicenseFile(GlobalState.DataFolderPath) Then
                LicenseWrite = True
            Else
                LicenseWrite = False

            End If

        End With

    End Function

    ''' <summary>
    ''' Maps the option ID to a module level: 1080 and 1082 give 3, 1079 and 1081 give 1. Any other
    ''' value sets the restricted state and returns 0, so PageCount 0 after a failed LicenseRead
    ''' gives 0.
    ''' </summary>
    Public Function SetupModules() As Integer
        If GlobalState.PageCount = 1080 Or GlobalState.PageCount = 1082 Then

            Return 3

        ElseIf GlobalState.PageCount = 1079 Or GlobalState.PageCount = 1081 Then

            Return 1

        Else
            'Product License is not Recognized
            GlobalState.IsLicensed = True
            Return 0
        End If


    End Function

    ''' <summary>
    ''' Maps the option ID to the session type: 1081 and 1082 are floating, 1079 and 1080 are
    ''' standalone. Combined with SetupModules, 1081 means floating with level 1 and 1080 means
    ''' standalone with level 3. Each call with an unrecognized ID sets IsLicensed to True again.
    ''' </summary>
    Public Function FloatNetwork() As Boolean

        Select Case GlobalState.PageCount

            Case 1081, 1082
                'Floating Network Activation
                Return True
            Case 1079, 1080
                'Stand Alone Activation. Network possible
                Return (False)

            Case Else
                ' Assigning the function name instead of using Return lets Select finish, then
                ' returns False after the side effect below.
                FloatNetwork = False
                GlobalState.IsLicensed = True
        End Select

    End Function

    ''' <summary>
    ''' For a floating option ID it validates FloatSession through NetworkSessionValidation and
    ''' shows the library's error text when validation fails.
    ''' </summary>
    Public Function SecurityCheck() As Boolean

        If FloatNetwork() Then
            ' A Network session was allocated.  Validates that it's still valid.
            Dim networkValidation As New NetworkSessionValidation(FloatSession)
            If Not networkValidation.Validate Then

                MessageBox.Show(StringTable.GetString(19314) & networkValidation.LastError.ErrorString)
                SecurityCheck = False

            End If

        Else



        End If

    End Function

    ''' <summary>
    ''' Logs the exit, then closes and disposes the shared floating-session form for a floating,
    ''' unrestricted license. Otherwise it posts an exit status report, which PostSingleData skips
    ''' when offline.
    ''' </summary>
    Public Sub ProgramExit()
        mecalogappend(StringTable.GetString(19402))
        If FloatNetwork() And (GlobalState.IsLicensed = False) Then
            'This code seems to close the network session...
            frmFloatNet.CloseNetworkSession()
            frmFloatNet.Dispose()
        Else
            With GlobalState.LicenseManager
                PostSingleData(StringTable.GetString(12762))
            End With

        End If
    End Sub

    ''' <summary>
    ''' Returns the license end date. Offline or without server status it returns the stored
    ''' EndTime. With a zero license ID or an empty lookup it returns Nothing, which for DateTime is
    ''' MinValue. Otherwise it returns the server's download expiration and also stores it in the
    ''' manager and EndTime.
    ''' </summary>
    Public Function DownloadUntil() As DateTime
        'Internet is available, checking to make sure license is the productin version.

        Dim LookupResult As InfoCheckOutput

        Dim LicenseServer As New InfoCheck

        If GlobalState.IsConnected = False Or GlobalState.ConfigFilePath = Nothing Then

            ' EndTime is compared with the string table values by implicit conversion. When it
            ' equals the first value and the current time is before the second, it is moved to the
            ' second.
            If GlobalState.EndTime = StringTable.GetString(19464) And Now < StringTable.GetString(17124) Then
                GlobalState.EndTime = StringTable.GetString(17124)
            End If
            Return GlobalState.EndTime
        End If

        If GlobalState.LastErrorCode = Nothing Then

            Return Nothing
        End If

        ' This lookup passes the manager's product ID, while the other lookups pass ItemCount,
        ' which LicenseRead copied from that same product ID.
        LookupResult = LicenseServer.CheckForInfo(GlobalState.LastErrorCode, GlobalState.LicenseStatus, GlobalState.LicenseManager.Product.ProductID)

        If LookupResult Is Nothing Then

            Return Nothing
        End If
        DownloadUntil = LookupResult.DownloadExpiration
        GlobalState.LicenseManager.EffectiveEndDate = DownloadUntil
        GlobalState.EndTime = DownloadUntil

    End Function

    ''' <summary>
    ''' Offline, without server status or with a zero license ID, it only logs and returns the
    ''' Integer default 0. Otherwise it returns -1 for an empty lookup, 0 after showing a server
    ''' error code, or the remaining activation count.
    ''' </summary>
    Public Function ActivationsLeft() As Integer

        Dim LookupResult As InfoCheckOutput
        Dim LicenseServer As New InfoCheck

        If GlobalState.IsConnected = False Or GlobalState.ConfigFilePath = Nothing Then

            mecalogappend(StringTable.GetString(19494) & Convert.ToString(GlobalState.IsConnected) & StringTable.GetString(19554))

        Else

            If GlobalState.LastErrorCode = Nothing Then
                mecalogappend(StringTable.GetString(19590) & GlobalState.LastErrorCode.ToString & StringTable.GetString(19554))
            Else


                LookupResult = LicenseServer.CheckForInfo(GlobalState.LastErrorCode, GlobalState.LicenseStatus, GlobalState.ItemCount)


                If LookupResult Is Nothing Then
                    Return -1
                End If

                If LookupResult.ResultCode <> 0 Then
                    MessageBox.Show(StringTable.GetString(19656) & LookupResult.ResultCode.ToString & StringTable.GetString(19674))
                    Return 0
                Else
                    Return LookupResult.RemainingActivations
                End If

            End If

        End If

    End Function

    ''' <summary>
    ''' Returns the server's status string for the current license ID and password, or Nothing when
    ''' offline, when the ID is zero or when the lookup returns nothing.
    ''' </summary>
    Public Function SoloStatus() As String

        Dim LookupResult As InfoCheckOutput
        Dim LicenseServer As New InfoCheck

        If GlobalState.IsConnected = False Then
            mecalogappend(StringTable.GetString(19738) & Convert.ToString(GlobalState.IsConnected) & StringTable.GetString(19554))
            Return Nothing
        End If


        If GlobalState.LastErrorCode = Nothing Then
            mecalogappend(StringTable.GetString(19788) & GlobalState.LastErrorCode.ToString & StringTable.GetString(19554))
            Return Nothing
        End If

        LookupResult = LicenseServer.CheckForInfo(GlobalState.LastErrorCode, GlobalState.LicenseStatus, GlobalState.ItemCount)

        If LookupResult Is Nothing Then
            Return Nothing
        End If

        With GlobalState.LicenseManager
            ' The option ID is replaced from the lookup before the result code is checked, so it
            ' changes even when an error code follows.
            .ProductOption.ProdOptionID = LookupResult.ProdOptionID
        End With
        If LookupResult.ResultCode <> 0 Then
            MessageBox.Show(StringTable.GetString(19844) & LookupResult.ResultCode.ToString & StringTable.GetString(19674))
            Return (False)
        End If

        Return LookupResult.Status

    End Function

    ''' <summary>
    ''' Returns the lookup result only when the server reports code 0; every other case returns
    ''' Nothing. Code 100 copies a string-table text to the clipboard before its message, and other
    ''' codes show the numeric code.
    ''' </summary>
    Public Function GetLicenseInfo() As InfoCheckOutput
        Dim LookupResult As InfoCheckOutput
        Dim LicenseServer As New InfoCheck

        If GlobalState.IsConnected = False Then
            Return Nothing
        End If

        If GlobalState.LastErrorCode = Nothing Then
            Return Nothing
        Else
            LookupResult = LicenseServer.CheckForInfo(GlobalState.LastErrorCode, GlobalState.LicenseStatus, GlobalState.ItemCount)

            If LookupResult Is Nothing Then
                Return Nothing
            Else
                If LookupResult.ResultCode <> 0 Then
                    If LookupResult.ResultCode = 100 Then
                        Clipboard.SetText(StringTable.GetString(19888))
                        MessageBox.Show(StringTable.GetString(20016))
                    Else
                        MessageBox.Show(StringTable.GetString(19844) & LookupResult.ResultCode.ToString & StringTable.GetString(19674))
                    End If


                    Return Nothing
                End If

                Return LookupResult
            End If
        End If

    End Function

    ''' <summary>
    ''' With IsLicensed True only the activation menu shows. Otherwise UserDefinedNumber2 equal to 1
    ''' shows the floating-network and activation menus, and any other value shows activation,
    ''' deactivation and license. The title is refreshed in every case.
    ''' </summary>
    Public Sub UpdateMenu()

        If GlobalState.IsLicensed = True Then

            Mainmenu.mnuFloatingNetwork.Visible = False
            Mainmenu.mnuActivation.Visible = True
            Mainmenu.mnuDeactivation.Visible = False
            Mainmenu.mnuLicense.Visible = False

        Else

            If GlobalState.LicenseManager.UserDefinedNumber2 = 1 Then


                Mainmenu.mnuFloatingNetwork.Visible = True
                Mainmenu.mnuActivation.Visible = True
                Mainmenu.mnuDeactivation.Visible = False
                Mainmenu.mnuLicense.Visible = False

            Else

                Mainmenu.mnuActivation.Visible = True
                Mainmenu.mnuDeactivation.Visible = True

                Mainmenu.mnuFloatingNetwork.Visible = False

                Mainmenu.mnuLicense.Visible = True

            End If

        End If

        Mainmenu.UpdateMainMenuTitle()

    End Sub

#End Region

    ''' <summary>
    ''' Sends one status report built from the license ID, installation ID, server, machine ID,
    ''' version and the given status. It does nothing when offline, and any failure is swallowed, so
    ''' callers never see whether the report arrived.
    ''' </summary>
    Public Sub PostSingleData(ByVal Status As String)

        If GlobalState.IsConnected = False Then Exit Sub

        Dim HTTPReq As HttpWebRequest = Nothing
        Dim HTTPResp As HttpWebResponse = Nothing
        Dim HTTPStream As IO.Stream = Nothing

        Dim responseValue As String = String.Empty

        Try

            Dim requestUrl As String = StringTable.GetString(20780)

            ' Str puts a leading space before positive numbers, so ID 1234 is appended as " 1234".
            requestUrl &= Str(GlobalState.LicenseManager.LicenseID)

            ' Only the first 11 characters of the installation ID are sent; a shorter ID is sent
            ' whole.
            requestUrl &= StringTable.GetString(20930) & Left(GlobalState.LicenseManager.InstallationID, 11)

            requestUrl &= StringTable.GetString(20952) & GlobalState.LicenseServer

            requestUrl &= StringTable.GetString(20974) & GlobalState.MachineId

            requestUrl &= StringTable.GetString(20996) & Meca_Version.Ver.VerNum.ToString

            requestUrl &= StringTable.GetString(21018) & Status

            Dim myUri As New Uri(requestUrl)

            HTTPReq = DirectCast(HttpWebRequest.Create(myUri), HttpWebRequest)


            HTTPReq.Method = StringTable.GetString(21040)

            ' The proxy is borrowed from the ReportBuilder connection so this request goes through
            ' the same route as the license service.
            HTTPReq.Proxy = GlobalState.ReportBuilder.GetConnection().Proxy

            HTTPResp = DirectCast(HTTPReq.GetResponse(), HttpWebResponse)

            HTTPStream = HTTPResp.GetResponseStream()

            Dim reader As New IO.StreamReader(HTTPStream, Text.Encoding.UTF8)
            ' The response body is read but not used; reaching this line only means the request
            ' did not throw.
            responseValue = reader.ReadToEnd

            Status = ""
            requestUrl = ""

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Probes a fixed address and returns True only for a 200 OK reply. GetResponse raises
    ''' WebException for error statuses and network failures, so those reach the Catch. The start
    ''' time is logged on both paths.
    ''' </summary>
    Public Function InternetConnection() As Boolean


        Dim starttime = DateTime.Now
        Try
        'Creating the HTTPWebrequest
        Dim myUri As New Uri(StringTable.GetString(21050))


        Dim responseValue As New Text.StringBuilder

        Dim HTTPReq As HttpWebRequest
        HTTPReq = DirectCast(HttpWebRequest.Create(myUri), HttpWebRequest)

        HTTPReq.Method = StringTable.GetString(21040)

        Dim HTTPResp As HttpWebResponse
            HTTPResp = DirectCast(HTTPReq.GetResponse(), HttpWebResponse)
            mecalogappend(StringTable.GetString(21096) & Convert.ToString(starttime))
            mecalogappend(StringTable.GetString(21178) & Convert.ToString(CInt(HTTPResp.StatusCode)) & StringTable.GetString(2250) & HTTPResp.StatusDescription)


            If HTTPResp.StatusCode = HttpStatusCode.OK Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            mecalogappend(StringTable.GetString(21266) & ex.ToString)
            mecalogappend(StringTable.GetString(21096) & Convert.ToString(starttime))
            Return (False)
        End Try

    End Function

    ''' <summary>
    ''' Returns False on every path: with a zero license ID it exits at once, and otherwise it asks
    ''' the user and, on Yes, opens the update location with Process.Start.
    ''' </summary>
    Public Function CheckForUpdates1() As Boolean

        Dim SVer As String

        Dim UC As New UpdateCheck
        Dim UpdateLocation As String


        If GlobalState.LastErrorCode = Nothing Then
            'Unregistered version
            Exit Function
        End If

        SVer = LTrim(Meca_Version.Ver.VerNum.ToString)

        If MsgBox(StringTable.GetString(21350), vbYesNo, StringTable.GetString(21746)) = vbYes Then
            UpdateLocation = ""
            UpdateLocation = StringTable.GetString(21796)
            Process.Start(UpdateLocation)

            CheckForUpdates1 = False
            Exit Function

        Else

            CheckForUpdates1 = False
            Exit Function

        End If

    End Function

    ''' <summary>
    ''' Runs an update check with fixed string-table credentials and version. It returns False only
    ''' when the web service call fails; any successful call returns True whatever action the
    ''' service suggests.
    ''' </summary>
    Public Function CheckForUpdates2() As Boolean

        Dim UC As New UpdateCheck

        UC.LicenseID = StringTable.GetString(21952)

        UC.Password = StringTable.GetString(21968)
        UC.CurrentVersion = StringTable.GetString(21986)
        UC.ProductUpdateName = StringTable.GetString(152)

        UC.WebServiceClient.Url = StringTable.GetString(22004)

        If Not UC.CallWebService() Then
            Return False
        End If

        Select Case UC.ActionToTake

            Case UpdateCheck.UpdateAction.NoUpdate

            Case Else


        End Select

        Return True
    End Function

    ''' <summary>
    ''' Checks for a newer version through the license service and offers it through frmUpdate. It
    ''' returns False only when the service cannot be created, after recording the reason in
    ''' ValidationFailureReason. Every other path returns True, including after the user starts the
    ''' updater.
    ''' </summary>
    Public Function CheckForUpdates() As Boolean
        Dim ResultCheck As Integer = 0
        Dim UpdateLocation As String

        Dim svc As Global.com.softwarekey.Client.WebService.XmlLicenseService.XmlLicenseService = GlobalState.ReportBuilder.CreateLicenseService()

        If svc Is Nothing Then
            ValidationFailureReason = GlobalState.ReportBuilder.LastError.ToString
            ' The connection cannot be made to the activation server.  Could be an offline activation
            Return False
        End If

        ' Run again so the license ID and password passed to the update check come fresh from the
        ' file.
        LicenseRead()

        Dim updateCheck1 As New UpdateCheck()
        updateCheck1.WebServiceClient = svc
        updateCheck1.LicenseID = GlobalState.LastErrorCode
        updateCheck1.Password = GlobalState.LicenseStatus
        updateCheck1.CurrentVersion = Meca_Version.Ver.VerNum_String
        updateCheck1.ProductUpdateName = StringTable.GetString(152)

        updateCheck1.WebServiceClient.Url = StringTable.GetString(22004)

        updateCheck1.CallWebService()

        ' A nonzero result code only shows a warning; the action check below still runs on
        ' whatever the call returned.
        If updateCheck1.ResultCode <> 0 Then
            MessageBox.Show(StringTable.GetString(22156) & updateCheck1.LastError.ErrorString, StringTable.GetString(22244), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' GetTempFileName creates an empty file on disk; the name is then rebuilt with a
        ' string-table extension in the same folder.
        Dim outputFile As String = IO.Path.GetTempFileName()
        outputFile = IO.Path.Combine(IO.Path.GetDirectoryName(outputFile), IO.Path.GetFileNameWithoutExtension(outputFile) + StringTable.GetString(22258))

        ' The "no update" message appears only for a check flagged by UpdateCheckedText, and the
        ' flag is cleared after it is shown.
        If updateCheck1.ActionToTake = UpdateCheck.UpdateAction.NoUpdate Then

            If GlobalState.UpdateCheckedText Then
                MessageBox.Show(StringTable.GetString(22272), StringTable.GetString(22346), MessageBoxButtons.OK, MessageBoxIcon.Information)
                GlobalState.UpdateCheckedText = False

                Return True
            End If


        ElseIf updateCheck1.ActionToTake = UpdateCheck.UpdateAction.UpdateRecommended And LTrim(Meca_Version.Ver.VerNum_String) < updateCheck1.LatestVersion Then

            'User may not switch to the current version (the version check isn't exact here.  Allow time in the future to fix the update check above).

            Dim y As String
            y = HTMLToText(updateCheck1.ShortMessage)

            Dim x As String = StringTable.GetString(22374) & Meca_Version.Ver.VerNum_String & StringTable.GetString(22394) & updateCheck1.LatestVersion & StringTable.GetString(22522) & y & StringTable.GetString(22626)

            Dim dat1 As Date

            ' For a check not flagged by UpdateCheckedText, an update is suppressed when the
            ' stored update-version date is 15 days old or less. For example, 10 days returns True
            ' without a prompt, while 16 days shows the form.
            If GlobalState.UpdateCheckedText Then

            Else
                dat1 = Date.Now


                MecaFunctions.LoadValretroUpdateVersionDate(StringTable.GetString(152))

                If MecaFunctions.ValretroNewUpdateVersion = Nothing Then

                Else
                    If dat1.Subtract(MecaFunctions.ValretroNewUpdateVersion).TotalDays <= 15 Then
                        ' Skip this one
                        Return True
                    Else
                        'ok, show it. Exit this section.

                    End If

                End If

            End If

            IxmeTo.Module_Main.ValretroProjectName = StringTable.GetString(152)
            Dim F As New frmUpdate
            ' The last argument is passed as False; IsYes reports the user's choice after the form
            ' closes.
            F.LaunchForm(x, updateCheck1.CurrentVersion.ToString, updateCheck1.LatestVersion.ToString, False)
            If F.IsYes Then

                ' Need to start the update software here.  Close this software then open the update software.
                UpdateLocation = StringTable.GetString(22634)
                Process.Start(UpdateLocation)

                ' ProgramExit only closes the floating session or posts the exit report; the
                ' process keeps running after it returns.
                ProgramExit()

            Else
                'Don't update. Just go about your business

            End If

        End If
        Return True

    End Function

    ''' <summary>
    ''' Converts an HTML message to plain text in a fixed order. Line breaks and tabs are replaced
    ''' and whitespace runs collapsed, then head and script blocks are removed, then entities and
    ''' break or paragraph markers are replaced. All remaining tags are stripped last, so the marker
    ''' replacements must come before that final regex.
    ''' </summary>
    Public Function HTMLToText(ByVal HTMLCode As String) As String

        ' Remove new lines since they are not visible in HTML
        HTMLCode = HTMLCode.Replace(StringTable.GetString(22778), StringTable.GetString(2250))

        ' Remove tab spaces
        HTMLCode = HTMLCode.Replace(StringTable.GetString(22786), StringTable.GetString(2250))

        ' Remove multiple white spaces from HTML

        HTMLCode = Regex.Replace(HTMLCode, StringTable.GetString(22794), StringTable.GetString(2490))

        ' Remove HEAD tag

        HTMLCode = Regex.Replace(HTMLCode, StringTable.GetString(22806), "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        ' Remove any JavaScript

        HTMLCode = Regex.Replace(HTMLCode, StringTable.GetString(22840), "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        ' Replace special characters like &, <, >, " etc.

        Dim sbHTML As New StringBuilder(HTMLCode)

        ' Note: There are many more special characters, these are just

        ' most common. You can add new characters in this arrays if needed

        Dim OldWords() As String = {StringTable.GetString(22882), StringTable.GetString(22898), StringTable.GetString(22912), StringTable.GetString(22928), StringTable.GetString(22940), StringTable.GetString(22952), StringTable.GetString(22966), StringTable.GetString(22982), StringTable.GetString(22998)}

        ' NewWords is matched to OldWords by index, so both arrays must keep the same length and
        ' order; each holds nine entries.
        Dim NewWords() As String = {StringTable.GetString(2250), StringTable.GetString(23016), StringTable.GetString(3404), StringTable.GetString(23022), StringTable.GetString(23028), StringTable.GetString(23034), StringTable.GetString(23042), StringTable.GetString(23050), StringTable.GetString(23060)}

        For i As Integer = 0 To OldWords.Length - 1

            ' StringBuilder.Replace replaces every occurrence, not just the first.
            sbHTML.Replace(OldWords(i), NewWords(i))

        Next

        ' Check if there are line breaks (<br>) or paragraph (<p>)

        sbHTML.Replace(StringTable.GetString(23070), StringTable.GetString(23082))

        ' These marker replacements must run before the final tag strip, or those tags would be
        ' removed without leaving their text.
        sbHTML.Replace(StringTable.GetString(23098), StringTable.GetString(23110))

        sbHTML.Replace(StringTable.GetString(23126), StringTable.GetString(23136))

        ' Finally, remove all HTML tags and return plain text

        Return Regex.Replace(sbHTML.ToString, StringTable.GetString(23150), "")
    End Function

    ''' <summary>
    ''' Returns 260 when Units equals the string-table value; any other value gives 80 times the
    ''' unit conversion factor from MecaUnits.
    ''' </summary>
    Public Function Demo_Stack_Ht(Units As String) As Double

        If Units = StringTable.GetString(2008) Then
            Return 260
        Else
            Return 80 * MecaUnits.Unit_Elev.English_Per_Metric

        End If
    End Function


End Module
End Namespace
