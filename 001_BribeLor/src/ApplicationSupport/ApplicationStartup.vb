' Prepares the application before its main form runs. OnInitialize, which runs before the Startup
' event, records the first command-line argument when it is not an integer. The Startup handler
' then sets the invariant culture as the thread default, prepares the app-data folder and files,
' and starts the security elements. Finally, it creates two ClassesRoot registry keys if they do
' not already exist.
Namespace ApplicationSupport
Partial Friend Class ApplicationStartup
    Inherits Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase

    Private Sub IniApp() Handles Me.Startup

        Try
            'set current culture  to invariant (overwrite the current thread culture)
            System.Globalization.CultureInfo.DefaultThreadCurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = System.Globalization.CultureInfo.InvariantCulture
            ' The folder is ensured before the data files are initialized. A failure in either
            ' step only shows a message, and startup continues.
            AppDataSetup.AppDataFileSetup.EnsureAppDataFolder()
            AppDataSetup.AppDataFileSetup.InitializeDataFiles()

        Catch ex As Exception
            MessageBox.Show(Resources2.StringTable.GetString(0) + ex.ToString)
        End Try

        'Initialize security software elements
        BribeLor.SecuritySoftware.MainStartup()

        ' Register the BribeLor file extension
        Dim CheckKeyCreation As Boolean = True
        Try

            ' Each key has its own Try, so a failure on the first key still lets the second key be
            ' attempted.
            Try

                'Check if the key already Exist
                If (My.Computer.Registry.ClassesRoot.OpenSubKey(Resources2.StringTable.GetString(140), False) Is Nothing) Then

                    ' Add Keys to classes root
                    My.Computer.Registry.ClassesRoot.CreateSubKey(Resources2.StringTable.GetString(140)).SetValue("", Resources2.StringTable.GetString(152), Microsoft.Win32.RegistryValueKind.String)

                End If
            Catch ex As Exception

                CheckKeyCreation = False
            End Try
            ' This key's default value is the application's directory path followed by a
            ' string-table suffix.
            Try

                'Check if the key already Exist
                If (My.Computer.Registry.ClassesRoot.OpenSubKey(Resources2.StringTable.GetString(174), False) Is Nothing) Then

                    ' Add Keys to classes root
                    My.Computer.Registry.ClassesRoot.CreateSubKey(Resources2.StringTable.GetString(174)).SetValue("", My.Application.Info.DirectoryPath & Resources2.StringTable.GetString(234), Microsoft.Win32.RegistryValueKind.String)

                End If
            Catch ex As Exception

                CheckKeyCreation = False
            End Try

        Catch ex As Exception
            MessageBox.Show(Resources2.StringTable.GetString(250) + ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' With args {"42"}, PendingValue stays unset. With args {"report"}, PendingValue becomes
    ''' "report".
    ''' </summary>
    Protected Overrides Function OnInitialize(commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean

        ' Passing Nothing discards the parsed number, so TryParse only tests whether the argument
        ' is an integer.
        If commandLineArgs.Count > 0 AndAlso Not Int32.TryParse(commandLineArgs(0), Nothing) Then
            ViewSettings.ViewSettings2.PendingValue = commandLineArgs.Item(0)
        End If

        Return MyBase.OnInitialize(commandLineArgs)
    End Function
End Class
End Namespace
