' Sends one SOAP operation to a license activation service and returns the service's Activation
' record. ActivationServer reads its endpoint from application settings and calls the operation
' either synchronously through Invoke or asynchronously through InvokeAsync. When an asynchronous
' call finishes, it wraps the raw result array in ActivateLicenseCompletedEventArgs and raises
' ActivateLicenseCompleted. Activation is an XML-serializable data class filled from the response.
' The Url and UseDefaultCredentials properties share a flag, so credentials switched on
' automatically for a localhost endpoint are dropped when the URL moves elsewhere, unless a caller
' set them on purpose.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BribeLor.com.galverex.secure.activation

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ActivationServerSoap", [Namespace]:="http://secure.galverex.example/solo/webservices/")>  _
    Public Class ActivationServer
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Created on the first async call and then reused, so every asynchronous call goes to the
        ''' same completion handler.
        ''' </summary>
        Private ActivateLicenseOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True when a caller assigned UseDefaultCredentials, false when the constructor switched
        ''' it on for a local endpoint; only the Url setter reads it.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.Stackdes_com_galverex_secure_activation_ActivationServer
            ' A localhost URL on port 8080 passes the local test, so default credentials are
            ' enabled and marked as automatic. Any other endpoint marks the flag as explicit, so
            ' later Url changes never clear credentials.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when all three hold: the current URL is local, the
                ' credentials were set automatically, and the new URL is not local. Moving from
                ' localhost:8080 to a remote host turns them off, while moving from localhost to
                ' localhost keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any caller assignment, even false, marks the value as explicit, and the Url
                ' setter then leaves it alone.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        Public Event ActivateLicenseCompleted As ActivateLicenseCompletedEventHandler

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.galverex.example/solo/webservices/ActivateLicense", RequestNamespace:="http://secure.galverex.example/solo/webservices/", ResponseNamespace:="http://secure.galverex.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateLicense(ByVal licenseID As Integer, ByVal password As String, ByVal productID As Integer, ByVal code1 As Integer, ByVal code2 As Integer, ByVal serialNumber As Integer, ByVal requireRegistration As Boolean) As Activation
            ' Arguments are passed by position in the declared parameter order. Element 0 of the
            ' returned array is the deserialized Activation.
            Dim results() As Object = Me.Invoke("ActivateLicense", New Object() {licenseID, password, productID, code1, code2, serialNumber, requireRegistration})
            Return CType(results(0),Activation)
        End Function

        Public Overloads Sub ActivateLicenseAsync(ByVal licenseID As Integer, ByVal password As String, ByVal productID As Integer, ByVal code1 As Integer, ByVal code2 As Integer, ByVal serialNumber As Integer, ByVal requireRegistration As Boolean)
            ' Passes Nothing as the user state. The longer overload takes a state object that
            ' CancelAsync and the completed event use to identify a call.
            Me.ActivateLicenseAsync(licenseID, password, productID, code1, code2, serialNumber, requireRegistration, Nothing)
        End Sub

        Public Overloads Sub ActivateLicenseAsync(ByVal licenseID As Integer, ByVal password As String, ByVal productID As Integer, ByVal code1 As Integer, ByVal code2 As Integer, ByVal serialNumber As Integer, ByVal requireRegistration As Boolean, ByVal userState As Object)
            If (Me.ActivateLicenseOperationCompleted Is Nothing) Then
                Me.ActivateLicenseOperationCompleted = AddressOf Me.OnActivateLicenseOperationCompleted
            End If
            Me.InvokeAsync("ActivateLicense", New Object() {licenseID, password, productID, code1, code2, serialNumber, requireRegistration}, Me.ActivateLicenseOperationCompleted, userState)
        End Sub

        Private Sub OnActivateLicenseOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the completion is dropped without notice, including any error it
            ' carries.
            If (Not (Me.ActivateLicenseCompletedEvent) Is Nothing) Then
                ' InvokeAsync passes an InvokeCompletedEventArgs as arg; its results, error,
                ' cancel flag and state are copied into the event arguments unchanged.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateLicenseCompleted(Me, New ActivateLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancels the pending call whose user state matches the argument.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A null or empty URL is treated as not local, which lets the constructor and the Url
            ' setter run before any URL is set.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw, so any URL assigned to
            ' Url must be absolute.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Response record. XmlSerializer fills each field through its public property, matching
    ''' elements by name in the service namespace. The properties do no validation, so any field the
    ''' response omits keeps its default, 0 or Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://secure.galverex.example/solo/webservices/")>  _
    Public Class Activation

        Private errorCodeField As Integer

        Private errorMessageField As String

        Private productField As String

        Private licenseIDField As Integer

        Private quantityField As Integer

        Private regCode1Field As Integer

        Private regCode2Field As Integer

        Private licenseUpdateField As String

        Private unlocksLeftField As Integer

        Public Property ErrorCode() As Integer
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property

        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property

        Public Property Product() As String
            Get
                Return Me.productField
            End Get
            Set
                Me.productField = value
            End Set
        End Property

        Public Property LicenseID() As Integer
            Get
                Return Me.licenseIDField
            End Get
            Set
                Me.licenseIDField = value
            End Set
        End Property

        Public Property Quantity() As Integer
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
            End Set
        End Property

        Public Property RegCode1() As Integer
            Get
                Return Me.regCode1Field
            End Get
            Set
                Me.regCode1Field = value
            End Set
        End Property

        Public Property RegCode2() As Integer
            Get
                Return Me.regCode2Field
            End Get
            Set
                Me.regCode2Field = value
            End Set
        End Property

        Public Property LicenseUpdate() As String
            Get
                Return Me.licenseUpdateField
            End Get
            Set
                Me.licenseUpdateField = value
            End Set
        End Property

        Public Property UnlocksLeft() As Integer
            Get
                Return Me.unlocksLeftField
            End Get
            Set
                Me.unlocksLeftField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActivateLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the raw array from InvokeAsync; only element 0 is ever read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so instances come only from this assembly, as in
        ''' OnActivateLicenseOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Activation
            Get
                ' Throws if the call failed or was cancelled, so handlers should check Error and
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Activation)
            End Get
        End Property
    End Class

End Namespace
