' Runs the online license deactivation dialog. The deactivate button asks the shared license
' manager to deactivate online. On success it deletes local files and two registry aliases,
' rewrites the license file with ID zero and today's end date, reloads it and refreshes the main
' menu title; on failure it reports the error. Exceptions in each handler go to a custom message
' form.
Imports com.softwarekey.Client.Licensing
Imports com.softwarekey.Client.Utils
Imports System.Windows
Imports System.IO

Namespace BribeLor
Public Class frmDeactivateOnline

    Private Sub btnDeactivate_Click(sender As Object, e As EventArgs) Handles btnDeactivate.Click
        Try
            Dim sLicenseID As String
            ' The Boolean result picks the branch; LastError is read only when deactivation fails.
            If AppState.GlobalState.LicenseManager.DeactivateOnline() Then
                AppState.GlobalState.IsLicensed = True
                SecuritySoftware.UpdateMenu()
                System.IO.File.Delete(AppState.GlobalState.DataFolderPath)
                System.IO.File.Delete(AppState.GlobalState.TempFolderPath)
                ' Both aliases use the same key pair and hive but different paths and suffixes, so
                ' the two deletions target separate registry entries.
                Dim LicenseWindowsRegistryAlias1 As LicenseWindowsRegistryAlias = New LicenseWindowsRegistryAlias(AppState.GlobalState.LogFolderPath, New AuthorEncryptionKey("YOUR_ENCRYPTION_KEY_ID", "YOUR_ENCRYPTION_KEY"), AppState.GlobalState.IsUpdateAvailable, Microsoft.Win32.RegistryHive.CurrentUser, "_Activation")
                LicenseWindowsRegistryAlias1.DeleteAlias()
                Dim LicenseWindowsRegistryAlias2 As LicenseWindowsRegistryAlias = New LicenseWindowsRegistryAlias(AppState.GlobalState.RemanenceFilePath, New AuthorEncryptionKey("YOUR_ENCRYPTION_KEY_ID", "YOUR_ENCRYPTION_KEY"), AppState.GlobalState.IsUpdateAvailable, Microsoft.Win32.RegistryHive.CurrentUser, "_Update")
                LicenseWindowsRegistryAlias2.DeleteAlias()
                ' The end date and ID are set before WriteLicenseFile so the file written to
                ' DataFolderPath holds them, and LoadFile then reads that file back.
                AppState.GlobalState.LicenseManager.EffectiveEndDate = Today
                AppState.GlobalState.LicenseManager.LicenseID = 0
                AppState.GlobalState.LicenseManager.WriteLicenseFile(AppState.GlobalState.DataFolderPath)
                SecuritySoftware.PostSingleData("License is deactivated")
                AppState.GlobalState.LicenseManager.LoadFile()
                My.Forms.Mainmenu.UpdateMainMenuTitle()
                MessageBox.Show("License deactivated successfully. Restarting the program is required to reinstate limitations.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                SecuritySoftware.PostSingleData("Response Deactivate online -->" + AppState.GlobalState.LicenseManager.LastError.ExtendedErrorNumber.ToString)
                ' Only extended error 5018 appends the license number, giving for example " Your
                ' number is #123."; any other error leaves the suffix empty.
                If AppState.GlobalState.LicenseManager.LastError.ExtendedErrorNumber = 5018 Then
                    sLicenseID = " Your number is #" & AppState.GlobalState.LicenseManager.LicenseID.ToString & "."
                Else
                    sLicenseID = ""
                End If
                MessageBox.Show("Failure to deactivate the license : " & AppState.GlobalState.LicenseManager.LastError.ErrorString + "." + sLicenseID, "Information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            ' Reached after either branch, but skipped when an exception jumps to the Catch.
            Me.Close()
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnManual_Click(sender As Object, e As EventArgs) Handles btnManual.Click
        Try
            Dim frmdeactivemanual As UnmanagedLicenseSample.frmDeActivateManually = New UnmanagedLicenseSample.frmDeActivateManually(My.Forms.frmStartup, AppState.GlobalState.LicenseManager)
            ' This form is disposed before the manual dialog opens modally; that dialog already
            ' holds its own references to the startup form and license manager.
            dispose()
            frmdeactivemanual.ShowDialog()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

End Class
End Namespace
