' A dialog that collects a license number, password, contact email and computer name, then runs
' online activation through the shared license manager. OK_Click checks the fields and copies them
' into GlobalState. It then branches on the product option ID, and on success writes the license
' file and refreshes the menu. On failure it shows a mapped error message. FrmActivateOnline_Load
' prefills the fields from the same GlobalState values that OK_Click saves, and Cancel_Click
' clears the license number so the next load leaves that box empty. The remaining handlers open
' the proxy and manual-activation forms and set hover tooltips.
Imports System.Configuration
Imports AppState
Imports IxmeTo

Namespace BribeLor
Public Class frmActivateOnline

    ''' <summary>
    ''' Holds the single tooltip currently attached to a field; UnifiedToolTip disposes it before
    ''' creating a new one, so hovering over fields does not pile up ToolTip components.
    ''' </summary>
    Private ttUnified As ToolTip

    ''' <summary>
    ''' Runs validation, activation, license-file writing and result reporting in one pass. Each
    ''' failed check shows a message, focuses the offending box and returns before any GlobalState
    ''' value beyond the parsed license number has changed.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK.Click
        ' Stays False unless the activation call runs, so any branch that returns early never
        ' reaches the success path.
        Dim bLastResult As Boolean = False

        Try

            ' This exact text, compared case-insensitively, skips every other check and hands the
            ' shared license manager to the manual deactivation form instead.
            If UCase(txtLicense.Text) = "BULK-X-1" Then
                ' The form is disposed before the deactivation dialog opens, so nothing after this
                ' point may touch this form's controls.
                Me.Dispose()
                Dim sFrm As New UnmanagedLicenseSample.frmDeActivateManually(BribeLor.frmStartup, GlobalState.LicenseManager)
                sFrm.ShowDialog()
                Exit Sub
            End If

            ' TryParse writes into GlobalState.FileSizeBytes as a side effect; a non-numeric entry
            ' leaves it at zero, and a number such as 123456 stores 123456 there.
            If txtLicense.Text = "" OrElse Not Integer.TryParse(txtLicense.Text, GlobalState.FileSizeBytes) Then
                MessageBox.Show(Me, "Please enter your Licence Number", "Required Field", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtLicense.Focus()
                Exit Sub
            End If

            If txtPassword.Text = "" Then
                MessageBox.Show(Me, "Please enter your Password!", "Required Field", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtPassword.Focus()
                Exit Sub
            End If

            ' Only the presence of an "@" is tested, so any text containing one passes.
            If txtCompEmail.Text = "" Or txtCompEmail.Text.Contains("@") = False Then
                MessageBox.Show(Me, "Please enter your Contact Email Address!", "Required Field", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtCompEmail.Focus()
                Exit Sub
            End If

            ' An empty TextBox returns an empty string, which VB treats as equal to Nothing in
            ' this comparison, so a blank computer name is caught here.
            If txtCompDesc.Text = Nothing Then
                MsgBox("Please enter your Computer Name!")
                txtCompDesc.Focus()
                Exit Sub
            End If

            ' Trims both ends, then requires exactly six characters whose first non-space
            ' character equals Chr(66), the prefix the license tooltip describes. Only then are
            ' the number and password copied into FileSizeBytes and LatestVersion.
            If Len(RTrim(LTrim(txtLicense.Text))) = 6 And Mid(LTrim(Me.txtLicense.Text), 1, 1) = Chr(66) Then
                GlobalState.FileSizeBytes = Me.txtLicense.Text
                GlobalState.LatestVersion = txtPassword.Text
            Else
                ' The message does not return, so execution continues and the values saved so far
                ' are still used below.
                MsgBox("Invalid License!")
            End If

            ' These four globals carry the entered values into ActivateOnline, the log and the
            ' user-defined fields below, and FrmActivateOnline_Load reads them back to prefill the
            ' form next time.
            GlobalState.LastErrorCode = CType(GlobalState.FileSizeBytes, Integer)
            GlobalState.LicenseStatus = txtPassword.Text
            GlobalState.LicenseServer = txtCompEmail.Text
            GlobalState.MachineId = txtCompDesc.Text

            Classes_FileMgmt.mecalogappend("Call Activate Online - License = " + Convert.ToString(GlobalState.LastErrorCode))
            ' The password is written as a fixed mask so it never reaches the log.
            Classes_FileMgmt.mecalogappend("Call Activate Online - Password = ********")
            Classes_FileMgmt.mecalogappend("Call Activate Online - Email = " + Convert.ToString(GlobalState.LicenseServer))
            Classes_FileMgmt.mecalogappend("Call Activate Online - Desc = " + Convert.ToString(GlobalState.MachineId))
            ' The return value is discarded here; the call runs before the product option is read
            ' just below.
            SecuritySoftware.SoloStatus()

            ' Options 1081 and 1082 stop the application after the message, options 1079 and 1080
            ' are the only ones that activate, zero returns early, and any other option returns
            ' after a generic message.
            If (GlobalState.LicenseManager.ProductOption.ProdOptionID = 1081) Or (GlobalState.LicenseManager.ProductOption.ProdOptionID = 1082) Then
                ' The End statement that follows terminates the whole application, not just this
                ' dialog.
                MessageBox.Show("This License expired after Thirty Days from first use.  Perform Activity and then Repeat Operation daily.")
                End
            ElseIf (GlobalState.LicenseManager.ProductOption.ProdOptionID = 1079) Or (GlobalState.LicenseManager.ProductOption.ProdOptionID = 1080) Then
                ' Sends the parsed license number and the password; a False result leads to the
                ' error branch, which reads the manager's LastError.
                bLastResult = GlobalState.LicenseManager.ActivateOnline(GlobalState.LastErrorCode, GlobalState.LicenseStatus)
            ElseIf GlobalState.LicenseManager.ProductOption.ProdOptionID = 0 Then
                'This prevents a NULL Reference Exception from being thrown.
                MessageBox.Show("Invalid License Selected or No Internet Connection available for License Refine Operation." + _
                                 "  Please try again or Contact Valretro at<support@vendor.example> for troubleshooting, or alternative purchase procedure.")
                ' A zero option ID is handled here so that the activation call is never made with
                ' no product option selected.
                Exit Sub
            Else
                MessageBox.Show("Other Error Trapped. Call <support@vendor.example> to Report")
                Exit Sub
            End If

            ' The result and end date are logged on both the success and the failure paths.
            Classes_FileMgmt.mecalogappend("Activate Online - Result = " + Convert.ToString(bLastResult))
            Classes_FileMgmt.mecalogappend("Activate Online - Effective End Date = " + Convert.ToString(GlobalState.LicenseManager.EffectiveEndDate))

            If bLastResult = True Then
                ' From here on only GlobalState and the license manager are used, because the
                ' form's controls are gone after Dispose.
                Me.Dispose()

                ' SoloStatus is called again after activation, and its result is kept this time in
                ' ConfigFilePath.
                GlobalState.ConfigFilePath = SecuritySoftware.SoloStatus
                GlobalState.RetryCount = SecuritySoftware.ActivationsLeft()

                ' The remaining activation count is logged and then stored in UserDefinedNumber1
                ' as the seat count.
                Dim iInfinityMax As Integer = GlobalState.RetryCount
                Classes_FileMgmt.mecalogappend("Activations Left = " + Convert.ToString(iInfinityMax))

                With GlobalState.LicenseManager
                    'update number of seats available
                    .UserDefinedNumber1 = iInfinityMax
                    ' The password, email, computer name and session code fill UserDefinedString1
                    ' to UserDefinedString4, in that order.
                    .UserDefinedNumber2 = 2
                    .UserDefinedString1 = GlobalState.LicenseStatus
                    .UserDefinedString2 = GlobalState.LicenseServer
                    .UserDefinedString3 = GlobalState.MachineId
                    .UserDefinedString4 = GlobalState.LicenseManager.CurrentSessionCode
                End With

                ' Posts a marker to the server and writes the same text to the local log.
                SecuritySoftware.PostSingleData("Start Activate Online Section")
                Classes_FileMgmt.mecalogappend("Start Activate Online Section")

                'New Workstation so turn OFF Newly Installed...used in the Main to allow the Startup Screen to Activate Bribelor
                GlobalState.IsLicensed = False

                ' Stores the activated product option so that SetupModules, called next, can pick
                ' the modules; its result is kept in ProjectType.
                GlobalState.PageCount = GlobalState.LicenseManager.ProductOption.ProdOptionID
                GlobalState.ProjectType = SecuritySoftware.SetupModules()
                Classes_FileMgmt.mecalogappend("Called Setup Modules with = " + Convert.ToString(GlobalState.ProjectType))

                ' The license file goes to DataFolderPath. The menu is refreshed and success
                ' reported only when the write returns True.
                If GlobalState.LicenseManager.WriteLicenseFile(GlobalState.DataFolderPath) Then
                    SecuritySoftware.UpdateMenu()

                    Classes_FileMgmt.mecalogappend("Successfully Activated")

                    MessageBox.Show("ValretroCAD is successfully activated" + vbNewLine + _
                                    "Update Period Expires at 12:00 AM on " + CStr(GlobalState.LicenseManager.EffectiveEndDate), "Activate Online", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Activation itself succeeded here, but the license file was not written, so
                    ' the failure is posted and the user is told where the validation code was
                    ' written.
                    SecuritySoftware.PostSingleData("Failed to activate online")

                    Classes_FileMgmt.mecalogappend("Failed to activate")

                    MessageBox.Show("Your system could not be activated" + vbNewLine + _
                                       "Validation code written to: " + GlobalState.DataFolderPath + "." + vbCrLf + _
                                       "If these instructions are unclear or you have any problems successfully activating, " + _
                                       "please contact support@vendor.example for more information.")

                End If

            Else 'error during activation routine; Notify customer and customer service, post to server,
                ' The extended error number drives both the logged value and the text shown to the
                ' user.
                Dim iActivationError As Integer = GlobalState.LicenseManager.LastError.ExtendedErrorNumber
                Classes_FileMgmt.mecalogappend("Feature Activation Error = " + iActivationError.ToString)
                SecuritySoftware.PostSingleData("Feature Activation Oline Error Number = " + iActivationError.ToString)

                ' This default text is shown for any number not listed below, for example 5015 or
                ' 5018. Each number is tested once, so at most one line replaces it; 5009, for
                ' example, gives the no-network message.
                Dim sActivationError As String = "Activation Error Check Internet Connection."
                If iActivationError = 0 Then sActivationError = "No Error"
                If iActivationError = 5000 Then sActivationError = "An internal error has occurred."
                If iActivationError = 5001 Then sActivationError = "The requested session is either invalid or has been disconnected."
                If iActivationError = 5002 Then sActivationError = "In HasP - An invalid call has occurred."
                If iActivationError = 5003 Then sActivationError = "In HasP - An invalid HASP configuration file was provided."
                If iActivationError = 5004 Then sActivationError = "In HasP - No Master or Developer Key have been detected."
                If iActivationError = 5005 Then sActivationError = "There was a corrupt response within the server."
                If iActivationError = 5006 Then sActivationError = "An unexpected network error has occurred."
                If iActivationError = 5007 Then sActivationError = "The License Manager is busy."
                If iActivationError = 5008 Then sActivationError = "The requested feature could not be activated."
                If iActivationError = 5009 Then sActivationError = "No network connection could be detected."
                If iActivationError = 5010 Then sActivationError = "The User’s Hasp Key has been tampered with."
                If iActivationError = 5011 Then sActivationError = "In HasP - The Hasp Key could not be detected."
                If iActivationError = 5012 Then sActivationError = "An unexpected error occurred."
                If iActivationError = 5013 Then sActivationError = "In HasP - An unknown Hasp Driver Response has occurred."
                If iActivationError = 5014 Then sActivationError = "The licensing service on the server has not been configured for this action."
                If iActivationError = 5016 Then sActivationError = "Invalid action requested. You are not allowed to perform this operation."
                If iActivationError = 5017 Then sActivationError = "The license server could not be contacted."
                If iActivationError = 5021 Then sActivationError = "The user CD available. Please contact our vendor for support"
                If iActivationError = 5022 Then sActivationError = "In HasP - The HASP Runtime Environment is not installed."
                If iActivationError = 5024 Then sActivationError = "In HasP - The HASP Driver has been tampered with and is no longer valid."
                If iActivationError = 5025 Then sActivationError = "The session could no longer be reacquired due to lack of seats."
                If iActivationError = 5026 Then sActivationError = "The account for this license has been exhausted."
                If iActivationError = 5029 Then sActivationError = "Could not authenticate with the proxy server using the provided credentials."

                ' Shows the number and its mapped text together, for example "5006 - An unexpected
                ' network error has occurred."
                MessageBox.Show("Feature Activation Error Found on Check Internet Connection." + Environment.NewLine _
                                + Environment.NewLine + iActivationError.ToString + " - " + sActivationError, "Activate Online", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)

                ' Posts the error number as session data after the user has been told.
                SecuritySoftware.frmFloatNet.PostSessionData(0, 0, "Activation Error. Error Num= " + iActivationError.ToString)
            End If

        Catch ex As Exception
            ' Any exception in the steps above is shown through the shared custom message form
            ' instead of escaping the click handler.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
        Exit Sub

    End Sub

    ''' <summary>
    ''' Clearing FileSizeBytes makes the next FrmActivateOnline_Load skip prefilling the license
    ''' number.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        GlobalState.FileSizeBytes = 0
        Me.Close()
    End Sub

    Private Sub FrmActivateOnline_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The license box is prefilled only after a parse has stored a positive number, and it
            ' shows LastErrorCode, the value saved by the previous OK click.
            If GlobalState.FileSizeBytes > 0 Then
                txtLicense.Text = CStr(GlobalState.LastErrorCode)
            End If
            ' LatestVersion is set only when the license format check passed, so the saved
            ' password comes back only after such an entry.
            If GlobalState.LatestVersion <> "" Then
                txtPassword.Text = GlobalState.LicenseStatus
            End If
            txtCompEmail.Text = GlobalState.LicenseServer
            ' The computer-name box always starts with this machine's DNS host name, replacing
            ' anything kept in GlobalState.MachineId.
            txtCompDesc.Text = System.Net.Dns.GetHostName()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the proxy credentials form modelessly through its default instance, so this dialog
    ''' stays usable while it is open.
    ''' </summary>
    Private Sub Proxy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Proxy.Click
        Try
            My.Forms.ProxyCredentialsForm.Show()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Opens manual activation with the startup form and the shared license manager.
    ''' </summary>
    Private Sub btnManual_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnManual.Click

        Try
            ' The manual form is created before this one is disposed. The modal dialog that
            ' follows therefore opens with no live owner form.
            Dim pfrmManualActivate As New UnmanagedLicenseSample.frmActivateManually(frmStartup, GlobalState.LicenseManager)
            Me.Dispose()
            pfrmManualActivate.ShowDialog()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
        Exit Sub

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Passes a web search address to the shell, which opens it in the default browser.
        Process.Start("https://www.google.com/#q=download+acrobat+reader")
    End Sub

    '----------------------------
    Private Sub UnifiedToolTip(ctrl As Windows.Forms.Control, strMessage As String)
        ' Sets a ToolTip on the control using strMessage

        Try

            ' Disposing the previous tooltip removes its text from the control it was attached to
            ' before a new one is created.
            If Not ttUnified Is Nothing Then
                ttUnified.Dispose()
            End If

            ttUnified = New ToolTip
            ttUnified.InitialDelay = 500 ' shortest pause before showing tooltip when it will appear - 500 miliseconsd is half a second 
            ttUnified.AutoPopDelay = 30000 ' time the tooltip will appear in milliseconds (30000=30 secs)
            ' Each call attaches text to one control only, so moving the mouse to another field
            ' replaces the tooltip entirely.
            ttUnified.SetToolTip(ctrl, strMessage) ' assign message to control 

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    '----------------------------
    Private Sub txtLicense_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles txtLicense.MouseEnter
        ' Three text lines are passed, and the remaining positional parameters are filled with
        ' Nothing so the call supplies 35 arguments in all.
        Dim strToolTip As String = MecaLibrary.MecaFunctions.MultiLine("Must be Numeric", "Purchaseable versions are listed in the Order Now Area of the Website Main Page", _
                                                                        "The Prefix for the License must be uppercase B", _
                                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' The tooltip is rebuilt every time the mouse enters the box.
        UnifiedToolTip(txtLicense, strToolTip)
    End Sub
    '----------------------------

    '----------------------------
    Private Sub txtPassword_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles txtPassword.MouseEnter
        ' Four text lines here, so one fewer Nothing keeps the total at 35 arguments.
        Dim strToolTip As String = MecaLibrary.MecaFunctions.MultiLine("This is the Password Assigned to Your Valretro Software", _
                                                                       "Purchaseable versions are listed in the Order Now Area of the Website Main Page", _
                                                                       "This is Not the Login Password to access the ValretroSupport Site.", _
                                                                       "For that go to the Customer Service Tab on the Company website and select ValretroSupport", _
                                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' Replaces whichever tooltip was last attached.
        UnifiedToolTip(txtPassword, strToolTip)
    End Sub
    '----------------------------

    Private Sub txtCompEmail_MouseEnter(sender As Object, e As EventArgs) Handles txtCompEmail.MouseEnter
        ' Same pattern as the license tooltip: three lines followed by Nothing padding.
        Dim sTxt As String = MecaLibrary.MecaFunctions.MultiLine("This is the Point of Contact for Valretro", _
                                                                       "Suggested ToolTip Information", _
                                                                       "Suggested ToolTip Information", _
                                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' Replaces whichever tooltip was last attached.
        UnifiedToolTip(txtCompEmail, sTxt)
    End Sub

    Private Sub txtCompDesc_MouseEnter(sender As Object, e As EventArgs) Handles txtCompDesc.MouseEnter
        ' Describes the box that FrmActivateOnline_Load fills with the DNS host name.
        Dim sTxt As String = MecaLibrary.MecaFunctions.MultiLine("This is the Computer Name of where the ValretroCAD is being Installed", _
                                                                   "Suggested ToolTip Information", _
                                                                   "Suggested ToolTip Information", _
                                                                            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                                            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                                            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, _
                                                                            Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' Replaces whichever tooltip was last attached, leaving exactly one active ToolTip for the
        ' form.
        UnifiedToolTip(txtCompDesc, sTxt)
    End Sub


End Class
End Namespace
