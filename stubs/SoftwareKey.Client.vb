' Stand-in for the licensing client SDK (com.softwarekey.Client...), which is not served here and whose
' licence server can't be reached. It holds only the members that the program calls, written from its
' callers. It always refuses: no licence file or licence text loads, no validation passes, and every
' call that would need the licence server (activation, deactivation, refresh, floating sessions,
' update checks) fails with a LicenseError. It writes no licence file and no alias, and reads none:
' nothing in it, in a setting or in a file makes a licence valid. The program then carries on in its
' limited mode, as its own code decides.
Imports System.Net
Imports com.softwarekey.Client.Licensing
Imports com.softwarekey.Client.WebService.XmlActivationService
Imports com.softwarekey.Client.WebService.XmlLicenseFileService
Imports com.softwarekey.Client.WebService.XmlLicenseService
Imports com.softwarekey.Client.WebService.XmlNetworkFloatingService

Namespace com.softwarekey.Client.Licensing

    ''' <summary>
    ''' An error reported by the licensing client: its number, the server's extended number (0 when
    ''' no server answered) and a readable text.
    ''' </summary>
    Public Class LicenseError

        ' The numbers this stand-in uses. 9001, 9202, 9203, 9301 and 9400 are the ones the program
        ' sets itself; the others are the refusals of this stand-in.
        Friend Const ERROR_NONE As Integer = 0
        Friend Const ERROR_GENERAL As Integer = 9001
        Friend Const ERROR_LICENSE_FILE_NOT_LOADED As Integer = 9100
        Friend Const ERROR_LICENSE_FILE_NOT_WRITTEN As Integer = 9101
        Friend Const ERROR_NO_VALID_ALIAS As Integer = 9102
        Friend Const ERROR_NOT_YET_EFFECTIVE As Integer = 9202
        Friend Const ERROR_EXPIRED As Integer = 9203
        Friend Const ERROR_WEB_SERVICE_CALL_FAILED As Integer = 9205
        Friend Const ERROR_CLOCK_BEHIND_LICENSE As Integer = 9301
        Friend Const ERROR_IDENTIFIERS_DO_NOT_MATCH As Integer = 9400
        Friend Const ERROR_NOT_LICENSED As Integer = 9500

        Private _ErrorNumber As Integer
        Private _ExtendedErrorNumber As Integer
        Private _Exception As Exception

        Public Sub New(ByVal errorNumber As Integer)
            Me.New(errorNumber, Nothing)
        End Sub

        Public Sub New(ByVal errorNumber As Integer, ByVal ex As Exception)
            _ErrorNumber = errorNumber
            _ExtendedErrorNumber = 0
            _Exception = ex
        End Sub

        Public ReadOnly Property ErrorNumber() As Integer
            Get
                Return _ErrorNumber
            End Get
        End Property

        ''' <summary>
        ''' The error number the licence server returned. No server answers here, so it is 0.
        ''' </summary>
        Public ReadOnly Property ExtendedErrorNumber() As Integer
            Get
                Return _ExtendedErrorNumber
            End Get
        End Property

        Public ReadOnly Property ErrorString() As String
            Get
                Dim text As String
                Select Case _ErrorNumber
                    Case ERROR_NONE : text = "No error."
                    Case ERROR_GENERAL : text = "An unexpected error occurred."
                    Case ERROR_LICENSE_FILE_NOT_LOADED : text = "The license could not be loaded."
                    Case ERROR_LICENSE_FILE_NOT_WRITTEN : text = "The license file could not be written."
                    Case ERROR_NO_VALID_ALIAS : text = "No valid license alias was found."
                    Case ERROR_NOT_YET_EFFECTIVE : text = "The license is not yet effective."
                    Case ERROR_EXPIRED : text = "The license has expired."
                    Case ERROR_WEB_SERVICE_CALL_FAILED : text = "The licensing web service could not be reached."
                    Case ERROR_CLOCK_BEHIND_LICENSE : text = "The system clock is behind the license's last use."
                    Case ERROR_IDENTIFIERS_DO_NOT_MATCH : text = "The system identifiers do not match the license."
                    Case ERROR_NOT_LICENSED : text = "This installation is not licensed."
                    Case Else : text = "License error " & _ErrorNumber.ToString() & "."
                End Select
                If _Exception IsNot Nothing Then text &= " " & _Exception.Message
                Return text
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return _ErrorNumber.ToString() & ": " & ErrorString
        End Function
    End Class

    ''' <summary>
    ''' One identifier of a computer (its type and value), as a licence authorises it or as the
    ''' computer reports it.
    ''' </summary>
    Public Class SystemIdentifier
        Private _Type As String
        Private _Value As String

        Friend Sub New(ByVal type As String, ByVal value As String)
            _Type = type
            _Value = value
        End Sub

        Public ReadOnly Property Type() As String
            Get
                Return _Type
            End Get
        End Property

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim other As SystemIdentifier = TryCast(obj, SystemIdentifier)
            If other Is Nothing Then Return False
            Return String.Equals(_Type, other._Type) AndAlso String.Equals(_Value, other._Value)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return (If(_Type, "") & ChrW(0) & If(_Value, "")).GetHashCode()
        End Function
    End Class

    ''' <summary>
    ''' A way of identifying the computer, handed to a floating network session.
    ''' </summary>
    Public MustInherit Class SystemIdentifierAlgorithm
    End Class

    ''' <summary>Identifies the computer by its network adapters.</summary>
    Public Class NicIdentifierAlgorithm
        Inherits SystemIdentifierAlgorithm
    End Class

    ''' <summary>Identifies the computer by its name.</summary>
    Public Class ComputerNameIdentifierAlgorithm
        Inherits SystemIdentifierAlgorithm
    End Class

    ''' <summary>Identifies the computer by the serial number of its disk volume.</summary>
    Public Class HardDiskVolumeSerialIdentifierAlgorithm
        Inherits SystemIdentifierAlgorithm
    End Class

    ''' <summary>
    ''' A copy of the licence kept in a second place. This stand-in writes no alias and reads none,
    ''' so an alias has no contents and was never updated.
    ''' </summary>
    Public Class LicenseAlias
        Private _Location As String

        Protected Sub New(ByVal location As String)
            _Location = location
        End Sub

        ''' <summary>The licence text the alias holds; empty, as no alias is read here.</summary>
        Public Overridable ReadOnly Property Contents() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>When the alias was last written; DateTime.MinValue, as none is written here.</summary>
        Public Overridable ReadOnly Property LastUpdated() As Date
            Get
                Return DateTime.MinValue
            End Get
        End Property

        ''' <summary>
        ''' The alias written most recently. With no alias at all it is an empty one, never
        ''' written, at no location.
        ''' </summary>
        Public Shared Function GetMostCurrentAlias(ByVal aliases As IEnumerable(Of LicenseAlias)) As LicenseAlias
            Dim latest As LicenseAlias = Nothing
            If aliases IsNot Nothing Then
                For Each a As LicenseAlias In aliases
                    If latest Is Nothing OrElse a.LastUpdated > latest.LastUpdated Then latest = a
                Next
            End If
            If latest Is Nothing Then latest = New LicenseAlias(String.Empty)
            Return latest
        End Function

        Public Overrides Function ToString() As String
            Return _Location
        End Function
    End Class

    ''' <summary>
    ''' A licence alias in a value of the Windows registry. Nothing is written there by this
    ''' stand-in, so there is nothing of its own to delete.
    ''' </summary>
    Public Class LicenseWindowsRegistryAlias
        Inherits LicenseAlias

        Private _Key As com.softwarekey.Client.Utils.AuthorEncryptionKey
        Private _Hive As Microsoft.Win32.RegistryHive
        Private _ValueName As String

        Public Sub New(ByVal keyPath As String, ByVal key As com.softwarekey.Client.Utils.AuthorEncryptionKey, ByVal useEncryption As Boolean, ByVal hive As Microsoft.Win32.RegistryHive, ByVal valueName As String)
            MyBase.New(keyPath)
            _Key = key
            _Hive = hive
            _ValueName = valueName
        End Sub

        ''' <summary>Removes the alias. No alias is held, so there is none left afterwards.</summary>
        Public Function DeleteAlias() As Boolean
            Return True
        End Function
    End Class

    ''' <summary>The product a licence is for.</summary>
    Public Class LicenseProduct
        Private _ProductID As Integer

        Public Property ProductID() As Integer
            Get
                Return _ProductID
            End Get
            Set(ByVal value As Integer)
                _ProductID = value
            End Set
        End Property
    End Class

    ''' <summary>The product option (edition) a licence is for.</summary>
    Public Class LicenseProductOption
        Private _ProdOptionID As Integer

        Public Property ProdOptionID() As Integer
            Get
                Return _ProdOptionID
            End Get
            Set(ByVal value As Integer)
                _ProdOptionID = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A licence kept in a file that the program may change and write. Only a licence signed by
    ''' the licence server can be loaded or written, and that server is not reachable, so loading,
    ''' writing and every server call fail with LastError set.
    ''' </summary>
    Public Class WritableLicense

        Private _LastError As LicenseError = New LicenseError(LicenseError.ERROR_NONE)
        Private _LicenseID As Integer
        Private _InstallationID As String = String.Empty
        Private _InstallationName As String = String.Empty
        Private _EffectiveStartDate As Date = DateTime.MinValue
        Private _EffectiveEndDate As Date = DateTime.MinValue
        Private _Product As New LicenseProduct
        Private _ProductOption As New LicenseProductOption
        Private _UserDefinedString1 As String = String.Empty
        Private _UserDefinedString2 As String = String.Empty
        Private _UserDefinedString3 As String = String.Empty
        Private _UserDefinedString4 As String = String.Empty
        Private _UserDefinedString5 As String = String.Empty
        Private _UserDefinedString6 As String = String.Empty
        Private _UserDefinedNumber1 As Integer
        Private _UserDefinedNumber2 As Integer
        Private _AuthorizedIdentifiers As New List(Of SystemIdentifier)
        Private _CurrentIdentifiers As New List(Of SystemIdentifier)
        Private _Aliases As New List(Of LicenseAlias)

#Region "Properties"

        ''' <summary>The last error; an error numbered 0 until something fails.</summary>
        Public Property LastError() As LicenseError
            Get
                Return _LastError
            End Get
            Protected Set(ByVal value As LicenseError)
                _LastError = value
            End Set
        End Property

        Public Property LicenseID() As Integer
            Get
                Return _LicenseID
            End Get
            Set(ByVal value As Integer)
                _LicenseID = value
            End Set
        End Property

        Public Property InstallationID() As String
            Get
                Return _InstallationID
            End Get
            Set(ByVal value As String)
                _InstallationID = value
            End Set
        End Property

        Public Property InstallationName() As String
            Get
                Return _InstallationName
            End Get
            Set(ByVal value As String)
                _InstallationName = value
            End Set
        End Property

        Public Property EffectiveStartDate() As Date
            Get
                Return _EffectiveStartDate
            End Get
            Set(ByVal value As Date)
                _EffectiveStartDate = value
            End Set
        End Property

        Public Property EffectiveEndDate() As Date
            Get
                Return _EffectiveEndDate
            End Get
            Set(ByVal value As Date)
                _EffectiveEndDate = value
            End Set
        End Property

        ''' <summary>When the server signed the licence; DateTime.MinValue, as none was signed.</summary>
        Public ReadOnly Property SignatureDate() As Date
            Get
                Return DateTime.MinValue
            End Get
        End Property

        ''' <summary>When the licence was last written; DateTime.MinValue, as none was written.</summary>
        Public ReadOnly Property LastUpdated() As Date
            Get
                Return DateTime.MinValue
            End Get
        End Property

        Public ReadOnly Property Product() As LicenseProduct
            Get
                Return _Product
            End Get
        End Property

        Public ReadOnly Property ProductOption() As LicenseProductOption
            Get
                Return _ProductOption
            End Get
        End Property

        ''' <summary>The product this licence is for.</summary>
        Public ReadOnly Property ThisProductID() As Integer
            Get
                Return _Product.ProductID
            End Get
        End Property

        ''' <summary>The code of the session with the licence server; empty, as none is open.</summary>
        Public ReadOnly Property CurrentSessionCode() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Property UserDefinedString1() As String
            Get
                Return _UserDefinedString1
            End Get
            Set(ByVal value As String)
                _UserDefinedString1 = value
            End Set
        End Property

        Public Property UserDefinedString2() As String
            Get
                Return _UserDefinedString2
            End Get
            Set(ByVal value As String)
                _UserDefinedString2 = value
            End Set
        End Property

        Public Property UserDefinedString3() As String
            Get
                Return _UserDefinedString3
            End Get
            Set(ByVal value As String)
                _UserDefinedString3 = value
            End Set
        End Property

        Public Property UserDefinedString4() As String
            Get
                Return _UserDefinedString4
            End Get
            Set(ByVal value As String)
                _UserDefinedString4 = value
            End Set
        End Property

        Public Property UserDefinedString5() As String
            Get
                Return _UserDefinedString5
            End Get
            Set(ByVal value As String)
                _UserDefinedString5 = value
            End Set
        End Property

        Public Property UserDefinedString6() As String
            Get
                Return _UserDefinedString6
            End Get
            Set(ByVal value As String)
                _UserDefinedString6 = value
            End Set
        End Property

        Public Property UserDefinedNumber1() As Integer
            Get
                Return _UserDefinedNumber1
            End Get
            Set(ByVal value As Integer)
                _UserDefinedNumber1 = value
            End Set
        End Property

        Public Property UserDefinedNumber2() As Integer
            Get
                Return _UserDefinedNumber2
            End Get
            Set(ByVal value As Integer)
                _UserDefinedNumber2 = value
            End Set
        End Property

        ''' <summary>The computer identifiers the licence authorises; none, as no licence is loaded.</summary>
        Public ReadOnly Property AuthorizedIdentifiers() As List(Of SystemIdentifier)
            Get
                Return _AuthorizedIdentifiers
            End Get
        End Property

        ''' <summary>The identifiers of this computer that the licence is checked against.</summary>
        Public ReadOnly Property CurrentIdentifiers() As List(Of SystemIdentifier)
            Get
                Return _CurrentIdentifiers
            End Get
        End Property

        ''' <summary>How many authorised identifiers this computer has.</summary>
        Public ReadOnly Property NumberOfMatchingIdentifiers() As Integer
            Get
                Return _AuthorizedIdentifiers.Where(Function(a) _CurrentIdentifiers.Contains(a)).Count()
            End Get
        End Property

        ''' <summary>The aliases kept for this licence.</summary>
        Public ReadOnly Property Aliases() As List(Of LicenseAlias)
            Get
                Return _Aliases
            End Get
        End Property

#End Region

#Region "Licence file"

        ''' <summary>Loads the licence file. No signed licence can be checked here, so it fails.</summary>
        Public Function LoadFile(ByVal path As String) As Boolean
            LastError = New LicenseError(LicenseError.ERROR_LICENSE_FILE_NOT_LOADED)
            Return False
        End Function

        ''' <summary>Loads a licence from its text. No signed licence can be checked here, so it fails.</summary>
        Public Function Load(ByVal licenseContent As String) As Boolean
            LastError = New LicenseError(LicenseError.ERROR_LICENSE_FILE_NOT_LOADED)
            Return False
        End Function

        ''' <summary>Writes the licence file. Only a licence the server signed may be written, so it fails.</summary>
        Public Function WriteLicenseFile(ByVal path As String) As Boolean
            LastError = New LicenseError(LicenseError.ERROR_LICENSE_FILE_NOT_WRITTEN)
            Return False
        End Function

#End Region

#Region "Aliases"

        ''' <summary>
        ''' Checks the aliases. None is read here, so none is valid: aliasCount is how many there are,
        ''' validAliases is 0 and the result is False.
        ''' </summary>
        Protected Function CheckAliases(ByRef aliasCount As Integer, ByRef validAliases As Integer) As Boolean
            aliasCount = _Aliases.Count
            validAliases = 0
            LastError = New LicenseError(LicenseError.ERROR_NO_VALID_ALIAS)
            Return False
        End Function

        ''' <summary>Writes the licence to its aliases. None is written here, so validAliases is 0.</summary>
        Protected Sub WriteAliases(ByRef totalAliases As Integer, ByRef validAliases As Integer)
            totalAliases = _Aliases.Count
            validAliases = 0
        End Sub

        ''' <summary>Writes an alias's licence to the licence file; an unsigned licence is not written.</summary>
        Protected Function WriteAliasToLicenseFile(ByVal licenseAlias As LicenseAlias, ByVal path As String) As Boolean
            LastError = New LicenseError(LicenseError.ERROR_LICENSE_FILE_NOT_WRITTEN)
            Return False
        End Function

#End Region

#Region "Licence server"

        ''' <summary>Asks the licence server for its time. The server can't be reached, so it fails.</summary>
        Protected Function CheckTimeAgainstServers() As Boolean
            LastError = New LicenseError(LicenseError.ERROR_WEB_SERVICE_CALL_FAILED)
            Return False
        End Function

        ''' <summary>Activates this installation. The server can't be reached, so it fails.</summary>
        Protected Function ActivateInstallationLicenseFile(ByVal licenseId As Integer, ByVal password As String, ByVal service As XmlActivationService, ByRef licenseContent As String) As Boolean
            licenseContent = String.Empty
            LastError = New LicenseError(LicenseError.ERROR_WEB_SERVICE_CALL_FAILED)
            Return False
        End Function

        ''' <summary>Deactivates this installation. The server can't be reached, so it fails.</summary>
        Protected Function DeactivateInstallation(ByVal service As XmlActivationService) As Boolean
            LastError = New LicenseError(LicenseError.ERROR_WEB_SERVICE_CALL_FAILED)
            Return False
        End Function

        ''' <summary>Gets a refreshed licence. The server can't be reached, so it fails.</summary>
        Public Function RefreshLicense(ByVal service As XmlLicenseFileService, ByRef licenseContent As String) As Boolean
            licenseContent = String.Empty
            LastError = New LicenseError(LicenseError.ERROR_WEB_SERVICE_CALL_FAILED)
            Return False
        End Function

#End Region

    End Class

    ''' <summary>A check of the system or of a licence: Validate gives False and LastError when it fails.</summary>
    Public MustInherit Class SystemValidation
        Private _LastError As LicenseError = New LicenseError(LicenseError.ERROR_NONE)

        Public Property LastError() As LicenseError
            Get
                Return _LastError
            End Get
            Protected Set(ByVal value As LicenseError)
                _LastError = value
            End Set
        End Property

        Public MustOverride Function Validate() As Boolean

        ''' <summary>Every check refuses: there is no licence this stand-in can vouch for.</summary>
        Protected Function Refuse() As Boolean
            LastError = New LicenseError(LicenseError.ERROR_NOT_LICENSED)
            Return False
        End Function
    End Class

    ''' <summary>Checks that the system clock has not been set back.</summary>
    Public Class SystemClockValidation
        Inherits SystemValidation

        Public Overrides Function Validate() As Boolean
            Return Refuse()
        End Function
    End Class

    ''' <summary>Checks that today lies within the licence's effective dates.</summary>
    Public Class LicenseEffectiveDateValidation
        Inherits SystemValidation

        Private _License As WritableLicense

        Public Sub New(ByVal license As WritableLicense)
            _License = license
        End Sub

        Public Overrides Function Validate() As Boolean
            Return Refuse()
        End Function
    End Class

    ''' <summary>Checks that the licence's aliases agree with it.</summary>
    Public Class LicenseAliasValidation
        Inherits SystemValidation

        Private _License As WritableLicense

        Public Sub New(ByVal license As WritableLicense)
            _License = license
        End Sub

        Public Overrides Function Validate() As Boolean
            Return Refuse()
        End Function
    End Class

End Namespace

Namespace com.softwarekey.Client.Licensing.Network

    ''' <summary>
    ''' The certificate of an open floating network session: its seats, lease and poll settings.
    ''' No session is ever opened here, so no certificate is made.
    ''' </summary>
    Public Class NetworkSessionCertificate
        Private _SessionID As String = String.Empty
        Private _AllocatedUntilDate As Date
        Private _SeatsAvailable As Integer
        Private _TotalSeats As Integer
        Private _ProductID As Integer
        Private _ProductOptionID As Integer
        Private _CheckoutDurationMinimum As Decimal
        Private _CheckoutDurationMaximum As Decimal
        Private _CheckedOut As Boolean
        Private _PollFrequency As Integer
        Private _PollRetryCount As Integer
        Private _PollRetryFrequency As Integer

        Friend Sub New()
        End Sub

        Public ReadOnly Property SessionID() As String
            Get
                Return _SessionID
            End Get
        End Property

        Public ReadOnly Property AllocatedUntilDate() As Date
            Get
                Return _AllocatedUntilDate
            End Get
        End Property

        Public ReadOnly Property SeatsAvailable() As Integer
            Get
                Return _SeatsAvailable
            End Get
        End Property

        Public ReadOnly Property TotalSeats() As Integer
            Get
                Return _TotalSeats
            End Get
        End Property

        Public ReadOnly Property ProductID() As Integer
            Get
                Return _ProductID
            End Get
        End Property

        Public ReadOnly Property ProductOptionID() As Integer
            Get
                Return _ProductOptionID
            End Get
        End Property

        ''' <summary>The shortest checkout, in hours.</summary>
        Public ReadOnly Property CheckoutDurationMinimum() As Decimal
            Get
                Return _CheckoutDurationMinimum
            End Get
        End Property

        ''' <summary>The longest checkout, in hours.</summary>
        Public ReadOnly Property CheckoutDurationMaximum() As Decimal
            Get
                Return _CheckoutDurationMaximum
            End Get
        End Property

        Public ReadOnly Property CheckedOut() As Boolean
            Get
                Return _CheckedOut
            End Get
        End Property

        ''' <summary>Seconds between polls.</summary>
        Public ReadOnly Property PollFrequency() As Integer
            Get
                Return _PollFrequency
            End Get
        End Property

        Public ReadOnly Property PollRetryCount() As Integer
            Get
                Return _PollRetryCount
            End Get
        End Property

        ''' <summary>Seconds between polls after a failed one.</summary>
        Public ReadOnly Property PollRetryFrequency() As Integer
            Get
                Return _PollRetryFrequency
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A seat of a floating network licence, held through the licence server. The server can't be
    ''' reached, so no session opens, and no stored session is taken from the session file:
    ''' Certificate stays Nothing and every server call fails with LastError set.
    ''' </summary>
    Public Class NetworkSession
        Private _Key As com.softwarekey.Client.Utils.AuthorEncryptionKey
        Private _IdentifierAlgorithms As List(Of SystemIdentifierAlgorithm)
        Private _SessionFilePath As String
        Private _Certificate As NetworkSessionCertificate = Nothing
        Private _CertificateLocked As Boolean
        Private _LastError As LicenseError = New LicenseError(LicenseError.ERROR_NONE)

        Public Sub New(ByVal key As com.softwarekey.Client.Utils.AuthorEncryptionKey, ByVal encryptSessionFile As Boolean, ByVal validateIdentifiers As Boolean, ByVal identifierAlgorithms As List(Of SystemIdentifierAlgorithm), ByVal sessionFilePath As String, ByVal loadSessionFile As Boolean)
            _Key = key
            _IdentifierAlgorithms = identifierAlgorithms
            _SessionFilePath = sessionFilePath
        End Sub

        ''' <summary>The certificate of the open session, or Nothing when none is open.</summary>
        Public ReadOnly Property Certificate() As NetworkSessionCertificate
            Get
                Return _Certificate
            End Get
        End Property

        Public ReadOnly Property LastError() As LicenseError
            Get
                Return _LastError
            End Get
        End Property

        ''' <summary>Keeps the certificate from being replaced until UnlockCertificate.</summary>
        Public Sub LockCertificate()
            _CertificateLocked = True
        End Sub

        Public Sub UnlockCertificate()
            _CertificateLocked = False
        End Sub

        ''' <summary>Forgets the session.</summary>
        Public Sub ClearSession()
            _Certificate = Nothing
        End Sub

        Public Function OpenSession(ByVal licenseId As Integer, ByVal password As String, ByVal service As XmlNetworkFloatingService) As Boolean
            Return ServerCallFailed()
        End Function

        Public Function PollSession(ByVal service As XmlNetworkFloatingService) As Boolean
            Return ServerCallFailed()
        End Function

        Public Function CloseSession(ByVal service As XmlNetworkFloatingService) As Boolean
            Return ServerCallFailed()
        End Function

        ''' <summary>Checks the seat out for a number of hours.</summary>
        Public Function CheckoutSession(ByVal hours As Decimal, ByVal service As XmlNetworkFloatingService) As Boolean
            Return ServerCallFailed()
        End Function

        Public Function CheckinSession(ByVal service As XmlNetworkFloatingService) As Boolean
            Return ServerCallFailed()
        End Function

        Private Function ServerCallFailed() As Boolean
            _LastError = New LicenseError(LicenseError.ERROR_WEB_SERVICE_CALL_FAILED)
            Return False
        End Function
    End Class

    ''' <summary>Checks that a floating network session is open and valid. None is, so it fails.</summary>
    Public Class NetworkSessionValidation
        Inherits SystemValidation

        Private _Session As NetworkSession

        Public Sub New(ByVal session As NetworkSession)
            _Session = session
        End Sub

        Public Overrides Function Validate() As Boolean
            Return Refuse()
        End Function
    End Class

End Namespace

Namespace com.softwarekey.Client.Utils

    ''' <summary>The key pair (key id and key) that licence files and aliases are encrypted with.</summary>
    Public Class AuthorEncryptionKey
        Private _KeyID As String
        Private _Key As String

        Public Sub New(ByVal keyId As String, ByVal key As String)
            _KeyID = keyId
            _Key = key
        End Sub
    End Class

    ''' <summary>
    ''' How this computer reaches a web service: whether it goes through a proxy (the system's proxy
    ''' settings for the service's address), whether that proxy asks for credentials, and a test
    ''' request through it.
    ''' </summary>
    Public Class InternetConnectionInformation
        Private _Url As String
        Private _Proxy As IWebProxy = Nothing
        Private _ProxyRequired As Boolean = False
        Private _ProxyAuthenticationRequired As Boolean = False

        Public Sub New(ByVal url As String)
            _Url = url
            Dim target As Uri = Nothing
            If Uri.TryCreate(url, UriKind.Absolute, target) Then
                Dim systemProxy As IWebProxy = WebRequest.GetSystemWebProxy()
                If systemProxy IsNot Nothing AndAlso Not systemProxy.IsBypassed(target) Then
                    Dim proxyAddress As Uri = systemProxy.GetProxy(target)
                    If proxyAddress IsNot Nothing AndAlso proxyAddress <> target Then
                        _Proxy = New WebProxy(proxyAddress)
                        _ProxyRequired = True
                        ' A first request without credentials tells whether the proxy asks for them.
                        RunTestRequest()
                    End If
                End If
            End If
        End Sub

        Public ReadOnly Property ProxyRequired() As Boolean
            Get
                Return _ProxyRequired
            End Get
        End Property

        Public ReadOnly Property ProxyAuthenticationRequired() As Boolean
            Get
                Return _ProxyAuthenticationRequired
            End Get
        End Property

        ''' <summary>The proxy to go through; Nothing when none is needed.</summary>
        Public ReadOnly Property Proxy() As IWebProxy
            Get
                Return _Proxy
            End Get
        End Property

        ''' <summary>
        ''' Sends a request for the service's address through the proxy. True when the service
        ''' answered (with any status but 407); a 407 marks the proxy as asking for credentials.
        ''' </summary>
        Public Function RunTestRequest() As Boolean
            Dim target As Uri = Nothing
            If Not Uri.TryCreate(_Url, UriKind.Absolute, target) Then Return False
            Dim request As HttpWebRequest = TryCast(WebRequest.Create(target), HttpWebRequest)
            If request Is Nothing Then Return False
            If _Proxy IsNot Nothing Then request.Proxy = _Proxy
            Try
                Using response As WebResponse = request.GetResponse()
                End Using
                Return True
            Catch ex As WebException
                Dim httpResponse As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)
                If httpResponse Is Nothing Then Return False
                Using httpResponse
                    If httpResponse.StatusCode = HttpStatusCode.ProxyAuthenticationRequired Then
                        _ProxyAuthenticationRequired = True
                        Return False
                    End If
                End Using
                Return True
            End Try
        End Function
    End Class

End Namespace

Namespace com.softwarekey.Client.Web

    ''' <summary>Online activation of an installation, through the licence server.</summary>
    Public Class ActivateInstallation
    End Class

    ''' <summary>
    ''' Asks the licence server whether a newer version of the product is out. The server can't be
    ''' reached, so CallWebService fails with LastError set and a ResultCode other than 0, and the
    ''' action stays NoUpdate.
    ''' </summary>
    Public Class UpdateCheck

        Public Enum UpdateAction
            NoUpdate = 0
            UpdateRecommended = 1
        End Enum

        Private _WebServiceClient As XmlLicenseService = New XmlLicenseService()
        Private _LicenseID As Integer
        Private _Password As String = String.Empty
        Private _CurrentVersion As String = String.Empty
        Private _ProductUpdateName As String = String.Empty
        Private _ResultCode As Integer
        Private _LastError As LicenseError = New LicenseError(LicenseError.ERROR_NONE)
        Private _LatestVersion As String = String.Empty
        Private _ShortMessage As String = String.Empty
        Private _ActionToTake As UpdateAction = UpdateAction.NoUpdate

        Public Property WebServiceClient() As XmlLicenseService
            Get
                Return _WebServiceClient
            End Get
            Set(ByVal value As XmlLicenseService)
                _WebServiceClient = value
            End Set
        End Property

        Public Property LicenseID() As Integer
            Get
                Return _LicenseID
            End Get
            Set(ByVal value As Integer)
                _LicenseID = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return _Password
            End Get
            Set(ByVal value As String)
                _Password = value
            End Set
        End Property

        Public Property CurrentVersion() As String
            Get
                Return _CurrentVersion
            End Get
            Set(ByVal value As String)
                _CurrentVersion = value
            End Set
        End Property

        Public Property ProductUpdateName() As String
            Get
                Return _ProductUpdateName
            End Get
            Set(ByVal value As String)
                _ProductUpdateName = value
            End Set
        End Property

        ''' <summary>The server's result code: 0 when it answered, not 0 when the call failed.</summary>
        Public ReadOnly Property ResultCode() As Integer
            Get
                Return _ResultCode
            End Get
        End Property

        Public ReadOnly Property LastError() As LicenseError
            Get
                Return _LastError
            End Get
        End Property

        Public ReadOnly Property LatestVersion() As String
            Get
                Return _LatestVersion
            End Get
        End Property

        Public ReadOnly Property ShortMessage() As String
            Get
                Return _ShortMessage
            End Get
        End Property

        Public ReadOnly Property ActionToTake() As UpdateAction
            Get
                Return _ActionToTake
            End Get
        End Property

        Public Function CallWebService() As Boolean
            _LastError = New LicenseError(LicenseError.ERROR_WEB_SERVICE_CALL_FAILED)
            _ResultCode = _LastError.ErrorNumber
            _ActionToTake = UpdateAction.NoUpdate
            Return False
        End Function
    End Class

End Namespace

' The web service clients of the licence server. Their addresses are set by the program; there is no
' server to answer them.
Namespace com.softwarekey.Client.WebService

    ''' <summary>What the web service clients have in common: the address they are given.</summary>
    Public MustInherit Class XmlServiceClient
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Private _Url As String = String.Empty

        ''' <summary>
        ''' The service's address, kept as given. Only an absolute address is handed on to the base
        ''' client, whose setter under Mono rejects any other.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return _Url
            End Get
            Set(ByVal value As String)
                _Url = value
                Dim address As Uri = Nothing
                If Uri.TryCreate(value, UriKind.Absolute, address) Then MyBase.Url = value
            End Set
        End Property
    End Class

End Namespace

Namespace com.softwarekey.Client.WebService.XmlActivationService

    <System.Web.Services.WebServiceBindingAttribute(Name:="XmlActivationServiceSoap")>
    Public Class XmlActivationService
        Inherits com.softwarekey.Client.WebService.XmlServiceClient
    End Class

    ''' <summary>Checks the status of an installation with the licence server.</summary>
    Public Class CheckInstallationStatus
        Private _Key As com.softwarekey.Client.Utils.AuthorEncryptionKey

        Public Sub New(ByVal key As com.softwarekey.Client.Utils.AuthorEncryptionKey)
            _Key = key
        End Sub
    End Class

End Namespace

Namespace com.softwarekey.Client.WebService.XmlLicenseService

    <System.Web.Services.WebServiceBindingAttribute(Name:="XmlLicenseServiceSoap")>
    Public Class XmlLicenseService
        Inherits com.softwarekey.Client.WebService.XmlServiceClient
    End Class

End Namespace

Namespace com.softwarekey.Client.WebService.XmlLicenseFileService

    <System.Web.Services.WebServiceBindingAttribute(Name:="XmlLicenseFileServiceSoap")>
    Public Class XmlLicenseFileService
        Inherits com.softwarekey.Client.WebService.XmlServiceClient
    End Class

End Namespace

Namespace com.softwarekey.Client.WebService.XmlNetworkFloatingService

    <System.Web.Services.WebServiceBindingAttribute(Name:="XmlNetworkFloatingServiceSoap")>
    Public Class XmlNetworkFloatingService
        Inherits com.softwarekey.Client.WebService.XmlServiceClient
    End Class

End Namespace
