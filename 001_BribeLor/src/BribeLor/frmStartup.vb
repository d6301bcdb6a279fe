' Routes the startup choice into one of three paths (demo, network, or online activation), picked
' by which option button is checked when Continue is pressed. Each path deletes the files at
' GlobalState.DataFolderPath and GlobalState.TempFolderPath and removes both registry aliases
' under CurrentUser. The demo path does this only once fLicense is True. Before that, the demo
' path reads GlobalState to decide whether to show frmDemo, ask for a password, or accept the
' stored state as licensed. Any exception in the flow is reported through frmCustomMessage instead
' of propagating.
Imports AppState
Imports com.softwarekey.Client.Licensing
Imports com.softwarekey.Client.Utils
Imports IxmeTo


Namespace BribeLor
Public Class frmStartup

    ''' <summary>
    ''' Cancel disposes the form directly, so none of the cleanup or follow-up dialogs run.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' The branches are exclusive: demo is tested first, then network, and any other state falls
    ''' through to online activation.
    ''' </summary>
    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        Try
            '   Closes this form and moves to actual application form
            '   
            If optDemo.Checked Then
                Classes_FileMgmt.mecalogappend("Mecaplex Application is being launched in Demo")
                '   run checks before invoking the Mecaplex form
                ViewSettings.ViewSettings2.LoadLicenseData()
                ' fLicense decides whether the cleanup block at the end of the demo branch runs;
                ' both flags start False and are read back after the dialogs below.
                Dim fOk As Boolean = False
                Dim fLicense As Boolean = False
                ' When locked, frmDemo appears only if Comment, Notes and Remarks all trim to
                ' empty and CreatedTicks is 0; for example, a Comment of "x" sets fLicense True
                ' with no dialog.
                If GlobalState.IsLocked = True Then
                    If String.IsNullOrEmpty(GlobalState.Comment.Trim) = True AndAlso String.IsNullOrEmpty(GlobalState.Notes.Trim) = True AndAlso String.IsNullOrEmpty(GlobalState.Remarks.Trim) = True AndAlso GlobalState.CreatedTicks = 0 Then
                        Dim frm = New frmDemo
                        frm.LaunchForm(fOk, fLicense)

                    Else
                        fLicense = True
                    End If
                Else
                    ViewSettings.ViewSettings2.LoadKeyFile()
                    ' A BackupName that trims to empty triggers the password prompt; any other
                    ' value counts as licensed immediately.
                    If String.IsNullOrEmpty(GlobalState.BackupName.Trim) Then
                        Dim frm As New frmInputPassword()
                        Dim sTitleName As String = "Mecaplex"
                        frm.LaunchForm(fOk, fLicense, sTitleName, frm.Name)
                        ' fOk True exits; fOk False with fLicense True stores BackupName and saves
                        ' the key file; both False exits with an error.
                        If fOk = True Then
                            MessageBox.Show("Exiting Application", "Mecaplex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Application.Exit returns to this method, so execution reaches the
                            ' fLicense check, which skips cleanup here because fLicense is still
                            ' False.
                            Application.Exit()
                        Else
                            If fLicense = True Then
                                ' Saving a non-empty BackupName makes the test above false on the
                                ' next launch, so the prompt is skipped.
                                GlobalState.BackupName = "ENCODED_PASSWORD_PLACEHOLDER"
                                ViewSettings.ViewSettings2.SaveKeyFile()
                                MessageBox.Show("Starting Application", "Mecaplex", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Close does not end this method, so the cleanup block below still
                                ' runs with fLicense True, followed by Dispose.
                                Me.Close()
                            Else
                                MessageBox.Show("Password is incorrect. Exiting Application", "Mecaplex", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Application.Exit()
                            End If
                        End If
                    Else
                        fLicense = True
                    End If
                End If
                If fLicense Then
                    GlobalState.IsLicensed = True
                    'delete the sentinel files
                    IO.File.Delete(GlobalState.DataFolderPath)
                    ' File.Delete does not throw for an absent file, but a missing folder or
                    ' locked file throws into the Catch and skips both alias deletions.
                    IO.File.Delete(GlobalState.TempFolderPath)
                    '   Instantiate License object
                    Dim lic As New LicenseWindowsRegistryAlias(GlobalState.LogFolderPath,
                                                                    New AuthorEncryptionKey("AUTHOR_KEY_PLACEHOLDER_1", "AUTHOR_KEY_PLACEHOLDER_2"),
                                                                    GlobalState.IsUpdateAvailable,
                                                                    Microsoft.Win32.RegistryHive.CurrentUser,
                                                                    "SK_PROT_JSLIB-EVAL_KEY")

                    '   Deletes the Alias
                    lic.DeleteAlias()

                    '   Instantiate floating License object
                    Dim licNet As New LicenseWindowsRegistryAlias(GlobalState.RemanenceFilePath,
                                                                    New AuthorEncryptionKey("AUTHOR_KEY_PLACEHOLDER_1", "AUTHOR_KEY_PLACEHOLDER_2"),
                                                                    GlobalState.IsUpdateAvailable,
                                                                    Microsoft.Win32.RegistryHive.CurrentUser,
                                                                    "SK_PROT_JSLIB-EVAL_KEY_NETWORK")

                    '   Deletes the Alias
                    licNet.DeleteAlias()
                End If

                ' Reached whether or not a license was confirmed.
                Me.Dispose()


            ElseIf optNetwork.Checked Then
                ' Network mode performs the same cleanup unconditionally, without the demo checks.
                Classes_FileMgmt.mecalogappend("Mecaplex Activation is being launched in Network mode")
                '' Delete the sentinel token files floating and non-floating
                IO.File.Delete(GlobalState.DataFolderPath)
                IO.File.Delete(GlobalState.TempFolderPath)
                '   Instantiate License object
                Dim lic As New LicenseWindowsRegistryAlias(GlobalState.LogFolderPath,
                                                                New AuthorEncryptionKey("AUTHOR_KEY_PLACEHOLDER_1", "AUTHOR_KEY_PLACEHOLDER_2"),
                                                                GlobalState.IsUpdateAvailable,
                                                                Microsoft.Win32.RegistryHive.CurrentUser,
                                                                "SK_PROT_JSLIB-EVAL_KEY")

                '   Deletes the Alias
                lic.DeleteAlias()

                '   Instantiate floating License object
                Dim licNet As New LicenseWindowsRegistryAlias(GlobalState.RemanenceFilePath,
                                                                New AuthorEncryptionKey("AUTHOR_KEY_PLACEHOLDER_1", "AUTHOR_KEY_PLACEHOLDER_2"),
                                                                GlobalState.IsUpdateAvailable,
                                                                Microsoft.Win32.RegistryHive.CurrentUser,
                                                                "SK_PROT_JSLIB-EVAL_KEY_NETWORK")

                '   Deletes the Alias
                licNet.DeleteAlias()

                ' This form is disposed before frmFloatNet opens modally, so it is gone while that
                ' dialog runs.
                Me.Dispose()
                SecuritySoftware.frmFloatNet.ShowDialog()
            Else
                ' Any selection other than demo or network lands here.
                Classes_FileMgmt.mecalogappend("Mecaplex Activation is being launched in activte mode")
                '' Delete the sentinel token files floating and non-floating
                IO.File.Delete(GlobalState.DataFolderPath)
                IO.File.Delete(GlobalState.TempFolderPath)
                '   Instantiate License object
                Dim lic As New LicenseWindowsRegistryAlias(GlobalState.LogFolderPath,
                                                                New AuthorEncryptionKey("AUTHOR_KEY_PLACEHOLDER_1", "AUTHOR_KEY_PLACEHOLDER_2"),
                                                                GlobalState.IsUpdateAvailable,
                                                                Microsoft.Win32.RegistryHive.CurrentUser,
                                                                "SK_PROT_JSLIB-EVAL_KEY")

                '   Deletes the Alias
                lic.DeleteAlias()

                '   Instantiate floating License object
                Dim licNet As New LicenseWindowsRegistryAlias(GlobalState.RemanenceFilePath,
                                                                New AuthorEncryptionKey("AUTHOR_KEY_PLACEHOLDER_1", "AUTHOR_KEY_PLACEHOLDER_2"),
                                                                GlobalState.IsUpdateAvailable,
                                                                Microsoft.Win32.RegistryHive.CurrentUser,
                                                                "SK_PROT_JSLIB-EVAL_KEY_NETWORK")

                '   Deletes the Alias
                licNet.DeleteAlias()
                Me.Dispose()
                ' Opened modally through the My.Forms default instance after this form is
                ' disposed.
                My.Forms.frmActivateOnline.ShowDialog()
            End If

        Catch ex As Exception
            ' Failures in any branch end here, and steps completed before the failure, such as
            ' deleted files, are not undone.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try


    End Sub
    ''' <summary>
    ''' Only builds the designer controls; no license state is read until Continue is pressed.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

End Class
End Namespace
