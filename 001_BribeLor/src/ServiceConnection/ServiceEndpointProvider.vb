Imports System.Configuration
Imports System.IO
Imports com.softwarekey
Imports com.softwarekey.Client
Imports com.softwarekey.Client.Licensing
Imports com.softwarekey.Client.Utils
Imports com.softwarekey.Client.WebService.XmlActivationService
Imports com.softwarekey.Client.WebService.XmlLicenseService
Imports com.softwarekey.Client.WebService.XmlLicenseFileService
Imports com.softwarekey.Client.WebService.XmlNetworkFloatingService
Imports System.Web.Services.Protocols
Imports System.Net
Imports System.Windows.Forms

Namespace ServiceConnection

''' <summary>
''' Builds the web service clients, taking their URLs from the configuration file. It applies the
''' proxy and its credentials when the connection needs them. Credentials are held only in memory
''' and are never read from configuration.
''' </summary>
Friend Class ServiceEndpointProvider


    Private mConnectionInformation As InternetConnectionInformation = Nothing
    Private mProxyCredentials As NetworkCredential = Nothing
    Private mLastError As LicenseError = New LicenseError(0)

#Region "Constructors"
    '
    ' Standard constructor
    '
    Public Sub New()

        ' Field initializers run before this body, so the built-in URLs are in place before
        ' configuration values override them.
        ParseAppSettings()

    End Sub
#End Region

#Region "Private Procedures and Functions"

    Private mActivationServiceUrl As String = Resources2.StringTable.GetString(11278)
    Private mLicenseFileServiceUrl As String = Resources2.StringTable.GetString(11436)
    Private mNetworkFloatingServiceUrl As String = Resources2.StringTable.GetString(11596)
    Private mLicenseServiceUrl As String = Resources2.StringTable.GetString(11764)

    ' This procedure will load the application settings from the configuration file
    Private Sub ParseAppSettings()
        ' A missing or empty setting keeps the built-in URL.
        If Not String.IsNullOrEmpty(ConfigurationManager.AppSettings(Resources2.StringTable.GetString(11908))) Then mActivationServiceUrl = ConfigurationManager.AppSettings(Resources2.StringTable.GetString(11908))
        If Not String.IsNullOrEmpty(ConfigurationManager.AppSettings(Resources2.StringTable.GetString(11958))) Then mLicenseServiceUrl = ConfigurationManager.AppSettings(Resources2.StringTable.GetString(11958))
        If Not String.IsNullOrEmpty(ConfigurationManager.AppSettings(Resources2.StringTable.GetString(12002))) Then mLicenseFileServiceUrl = ConfigurationManager.AppSettings(Resources2.StringTable.GetString(12002))
        If Not String.IsNullOrEmpty(ConfigurationManager.AppSettings(Resources2.StringTable.GetString(12054))) Then mNetworkFloatingServiceUrl = ConfigurationManager.AppSettings(Resources2.StringTable.GetString(12054))

        ' Proxy detection is based on the activation URL alone, and the result is shared by every
        ' client created here.
        mConnectionInformation = New InternetConnectionInformation(mActivationServiceUrl)
    End Sub

    Private Function CheckCredentials() As Boolean
        ' Credentials already held are reused without prompting.
        If mProxyCredentials IsNot Nothing Then Return True
        Return LoadCredentials()
    End Function

    Private Function LoadCredentials() As Boolean
        Using frm As BribeLor.UnmanagedLicense.ProxyCredentialsForm = New BribeLor.UnmanagedLicense.ProxyCredentialsForm()
            ' Credentials are kept only when the user confirms with OK. Cancelling leaves
            ' mProxyCredentials as it was.
            If DialogResult.OK = frm.ShowDialog Then
                mProxyCredentials = frm.Credentials
                Return True
            End If
        End Using
        Return False
    End Function

    ' This procedure will set the proxy information on the web service.
    ' The configuration file is designed to store the location, but not
    ' credentials. It is recommended after pulling connection information 
    ' from the configuration file that you prompt the user for credentials 
    ' when needed and then store the credentials on the web service created.
    Private Function SetWebServiceProxy(ByRef ws As SoapHttpClientProtocol) As Boolean
        If (mConnectionInformation.ProxyRequired) Then
            If (mConnectionInformation.ProxyAuthenticationRequired) Then
                ' In this case the credentials should be already set
                ' by the configuration file or they could still be EMPTY.
                ' If EMPTY then you can check the values and request manually.
                If (mProxyCredentials Is Nothing) Then
                    Dim done As Boolean = False
                    Dim doProxyLogin As Boolean = True

                    ' Repeats until a test request through the proxy succeeds or the user cancels.
                    ' Each pass clears the previous credentials first, so a cancel leaves none
                    ' held.
                    While Not done

                        ClearProxyCredentials()
                        doProxyLogin = LoadCredentials()

                        ' False here makes the Create methods return Nothing.
                        If doProxyLogin = False Then Return False ' User canceled, so do nothing
                        mConnectionInformation.Proxy.Credentials = mProxyCredentials
                        done = mConnectionInformation.RunTestRequest()
                    End While
                End If
            End If
            ' This is set only when a proxy is required. Otherwise the client keeps its default
            ' proxy settings.
            ws.Proxy = mConnectionInformation.Proxy

        End If
        Return True
    End Function

#End Region

#Region "Properties"

    Public Function GetConnection() As InternetConnectionInformation
        Return mConnectionInformation
    End Function
    Public ReadOnly Property LastError As LicenseError
        Get
            Return mLastError
        End Get
    End Property

    Public Function GetProxyCredentials() As NetworkCredential
        Return mProxyCredentials
    End Function

    Public Sub SetProxyCredentials(e As NetworkCredential)
        mProxyCredentials = e
    End Sub

#End Region

#Region "Public Subroutines"
    ' This procedure will clear the credentials.
    Public Sub ClearProxyCredentials()
        mProxyCredentials = Nothing
    End Sub

#End Region

#Region "Public Functions"

    '
    ' This function will create a new XmlActivationService.
    ' The use of a factory method is to encapsulate initialization
    ' logic in a single function that is familiar to users of 
    ' other platforms.
    '
    Public Function CreateActivationService() As XmlActivationService

        ' Nothing is returned when the proxy prompt was cancelled, and callers must check for it.
        Dim xasClient As XmlActivationService = New XmlActivationService
        xasClient.Url = mActivationServiceUrl
        If Not SetWebServiceProxy(xasClient) Then Return Nothing
        Return xasClient
    End Function

    '
    ' This function will create a new XmlLicenseService.
    ' The use of a factory method is to encapsulate initialization
    ' logic in a single function that is familiar to users of 
    ' other platforms.
    '
    Public Function CreateLicenseService() As XmlLicenseService
        Dim clientProxy As XmlLicenseService = New XmlLicenseService
        clientProxy.Url = mLicenseServiceUrl
        If Not SetWebServiceProxy(clientProxy) Then Return Nothing
        Return clientProxy
    End Function

    '
    ' This function will create a new XmlLicenseFileService.
    ' The use of a factory method is to encapsulate initialization
    ' logic in a single function that is familiar to users of 
    ' other platforms.
    '
    Public Function CreateLicenseFileService() As XmlLicenseFileService
        Dim clientProxy As XmlLicenseFileService = New XmlLicenseFileService
        clientProxy.Url = mLicenseFileServiceUrl
        If Not SetWebServiceProxy(clientProxy) Then Return Nothing
        Return clientProxy
    End Function

    '
    ' This function will create a new XmlNetworkFloatingService.
    ' The use of a factory method is to encapsulate initialization
    ' logic in a single function that is familiar to users of 
    ' other platforms.
    '
    Public Function CreateNetworkFloatingService() As XmlNetworkFloatingService
        Dim clientProxy As XmlNetworkFloatingService = New XmlNetworkFloatingService
        clientProxy.Url = mNetworkFloatingServiceUrl
        If Not SetWebServiceProxy(clientProxy) Then Return Nothing
        Return clientProxy
    End Function


#End Region

End Class

End Namespace
