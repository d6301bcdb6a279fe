' Wraps a SOAP licensing web service as a client proxy, sending XML requests over HTTP and handing
' back XML responses. Each remote operation has a blocking call, two asynchronous overloads, a
' private completion handler and a public Completed event. A cached SendOrPostCallback connects an
' asynchronous call to its handler. Most operations come in pairs, one taking an XmlNode and one
' suffixed S taking the same payload as a String; UpdateActivationFields exists only in the String
' form. The Url and UseDefaultCredentials overrides share one flag so that default credentials can
' be dropped when the endpoint moves off a local development host.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BribeLor.com.galverex.secure.XML_License
    
    ''' <summary>
    ''' The binding name ties this proxy to one SOAP binding of the service. Every operation below
    ''' repeats the same request and response namespace with literal, wrapped parameters, so each
    ''' call is sent as a single wrapper element holding one child named xml.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="XmlLicenseServiceSoap", [Namespace]:="http://secure.licensing.example/solo/webservices/")>  _
    Public Class XmlLicenseService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field caches the delegate for one asynchronous operation. It
        ''' stays Nothing until that operation's first Async call creates it, and it is reused for
        ''' every later call of that operation.
        ''' </summary>
        Private UpdateCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateCheckSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InfoCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InfoCheckSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidateRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidateRegistrationSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateRegistrationSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateUserDefinedFieldsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateUserDefinedFieldsSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateActivationFieldsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on automatically for a local
        ''' endpoint. Any explicit assignment to UseDefaultCredentials, or a non-local starting URL,
        ''' sets it True. After that, Url changes no longer alter the credentials setting.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1057:StringUriOverloadCallsSystemUriOverload")>  _
        Public Sub New()
            ' The base constructor must run first so that the Url and credential properties below
            ' act on an initialised protocol object.
            MyBase.New
            ' The endpoint comes from application settings and passes through the shadowed Url
            ' setter below. At this point the base URL is still unset, so that setter's local-host
            ' check on the old value is False and the credentials stay untouched.
            Me.Url = Global.My.MySettings.Default.Stackdes_com_galverex_secure_XML_License_XmlLicenseService
            ' For an endpoint such as a localhost URL on port 8080, the process's default
            ' credentials are sent automatically.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed property, whose setter also marks the choice as
                ' explicit.
                Me.UseDefaultCredentials = true
                ' This must follow the previous line. It undoes the explicit mark that the setter
                ' just made, so the credentials count as automatic and a later move to a remote
                ' URL can clear them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote or unset endpoint, nothing was switched on automatically. Marking
                ' the setting explicit keeps later Url changes from touching
                ' UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that every endpoint change, including the constructor's, runs
        ''' the credential check first.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes to the base property directly, so the automatic flag is not changed.
                    ' A later switch back to a local URL does not turn credentials on again; only
                    ' the constructor does that.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The check above must read the old URL, so the new value is stored last.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any caller's assignment is recorded as a deliberate
        ''' choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The value is stored first, and then the flag is set in the next line.
                MyBase.UseDefaultCredentials = value
                ' Once this is True, the Url setter never overrides the caller's credential
                ' decision.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event UpdateCheckCompleted As UpdateCheckCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateCheckSCompleted As UpdateCheckSCompletedEventHandler
        
        '''<remarks/>
        Public Event InfoCheckCompleted As InfoCheckCompletedEventHandler
        
        '''<remarks/>
        Public Event InfoCheckSCompleted As InfoCheckSCompletedEventHandler
        
        '''<remarks/>
        Public Event ValidateRegistrationCompleted As ValidateRegistrationCompletedEventHandler
        
        '''<remarks/>
        Public Event ValidateRegistrationSCompleted As ValidateRegistrationSCompletedEventHandler
        
        '''<remarks/>
        Public Event RegisterCompleted As RegisterCompletedEventHandler
        
        '''<remarks/>
        Public Event RegisterSCompleted As RegisterSCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateRegistrationCompleted As UpdateRegistrationCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateRegistrationSCompleted As UpdateRegistrationSCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateUserDefinedFieldsCompleted As UpdateUserDefinedFieldsCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateUserDefinedFieldsSCompleted As UpdateUserDefinedFieldsSCompletedEventHandler
        
        '''<remarks/>
        Public Event AddCompleted As AddCompletedEventHandler
        
        '''<remarks/>
        Public Event AddSCompleted As AddSCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateActivationFieldsCompleted As UpdateActivationFieldsCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/UpdateCheck", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCheck(ByVal xml As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Invoke serialises the node as the single xml parameter, posts it synchronously and
            ' blocks until the response arrives. SOAP faults and transport errors surface as
            ' exceptions thrown from here.
            Dim results() As Object = Me.Invoke("UpdateCheck", New Object() {xml})
            ' Element 0 of the result array holds the operation's return value. If the service
            ' returns no element, the result is Nothing. A value of any other type than XmlNode
            ' raises InvalidCastException.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateCheckAsync(ByVal xml As System.Xml.XmlNode)
            ' Passing Nothing as userState makes this overload equal to the two-argument one.
            ' Completion events then carry no token to tell concurrent calls apart, and
            ' CancelAsync has no token to match.
            Me.UpdateCheckAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateCheckAsync(ByVal xml As System.Xml.XmlNode, ByVal userState As Object)
            ' The delegate is created once and kept, so repeated calls do not allocate a new
            ' callback each time.
            If (Me.UpdateCheckOperationCompleted Is Nothing) Then
                Me.UpdateCheckOperationCompleted = AddressOf Me.OnUpdateCheckOperationCompleted
            End If
            ' Returns at once. When the request finishes, the base class calls the cached delegate
            ' with an InvokeCompletedEventArgs through the SendOrPostCallback, carrying along the
            ' userState passed here.
            Me.InvokeAsync("UpdateCheck", New Object() {xml}, Me.UpdateCheckOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateCheckOperationCompleted(ByVal arg As Object)
            ' UpdateCheckCompletedEvent is the hidden backing field of the event. It is Nothing
            ' while no handler is attached, and then the result is dropped without building any
            ' event arguments.
            If (Not (Me.UpdateCheckCompletedEvent) Is Nothing) Then
                ' The base class always passes InvokeCompletedEventArgs to this callback, so the
                ' cast does not fail for calls started by UpdateCheckAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array, the Error, the Cancelled flag and the caller's UserState are
                ' copied into the operation-specific arguments. Handlers should check Error and
                ' Cancelled before they read a result.
                RaiseEvent UpdateCheckCompleted(Me, New UpdateCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/UpdateCheckS", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCheckS(ByVal xml As String) As System.Xml.XmlNode
            ' Same request as UpdateCheck, but the payload travels as a String and is serialised
            ' as element text instead of an embedded node. The response still comes back as an
            ' XmlNode.
            Dim results() As Object = Me.Invoke("UpdateCheckS", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateCheckSAsync(ByVal xml As String)
            ' Forwards with a Nothing userState, so the completion cannot be told apart from other
            ' calls by its token.
            Me.UpdateCheckSAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateCheckSAsync(ByVal xml As String, ByVal userState As Object)
            ' Created on first use and cached, separately from the node-based UpdateCheck
            ' callback, so the two operations raise different events.
            If (Me.UpdateCheckSOperationCompleted Is Nothing) Then
                Me.UpdateCheckSOperationCompleted = AddressOf Me.OnUpdateCheckSOperationCompleted
            End If
            Me.InvokeAsync("UpdateCheckS", New Object() {xml}, Me.UpdateCheckSOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called only for UpdateCheckS requests, because only UpdateCheckSAsync passes this
        ''' handler's delegate.
        ''' </summary>
        Private Sub OnUpdateCheckSOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateCheckSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised only when a handler is attached, as the check above ensures.
                RaiseEvent UpdateCheckSCompleted(Me, New UpdateCheckSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.softwarekey.com/solo/webservices/InfoCheck", RequestNamespace:="http://secure.softwarekey.com/solo/webservices/", ResponseNamespace:="http://secure.softwarekey.com/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InfoCheck(ByVal xml As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Sends the node as InfoCheck and blocks. The reply is taken from element 0 of the
            ' results and cast back to an XmlNode.
            Dim results() As Object = Me.Invoke("InfoCheck", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InfoCheckAsync(ByVal xml As System.Xml.XmlNode)
            Me.InfoCheckAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InfoCheckAsync(ByVal xml As System.Xml.XmlNode, ByVal userState As Object)
            ' Caches the InfoCheck completion delegate on the first asynchronous call.
            If (Me.InfoCheckOperationCompleted Is Nothing) Then
                Me.InfoCheckOperationCompleted = AddressOf Me.OnInfoCheckOperationCompleted
            End If
            Me.InvokeAsync("InfoCheck", New Object() {xml}, Me.InfoCheckOperationCompleted, userState)
        End Sub
        
        Private Sub OnInfoCheckOperationCompleted(ByVal arg As Object)
            ' Without subscribers the completed call has no visible effect, because the results
            ' and any error are discarded.
            If (Not (Me.InfoCheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InfoCheckCompleted(Me, New InfoCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/InfoCheckS", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InfoCheckS(ByVal xml As String) As System.Xml.XmlNode
            ' String-payload form of InfoCheck, with its own SOAP action and operation name.
            Dim results() As Object = Me.Invoke("InfoCheckS", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InfoCheckSAsync(ByVal xml As String)
            Me.InfoCheckSAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InfoCheckSAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.InfoCheckSOperationCompleted Is Nothing) Then
                Me.InfoCheckSOperationCompleted = AddressOf Me.OnInfoCheckSOperationCompleted
            End If
            ' Starts the call without blocking. Its completion arrives at
            ' OnInfoCheckSOperationCompleted along with the given userState.
            Me.InvokeAsync("InfoCheckS", New Object() {xml}, Me.InfoCheckSOperationCompleted, userState)
        End Sub
        
        Private Sub OnInfoCheckSOperationCompleted(ByVal arg As Object)
            ' Checks for subscribers before unpacking the results.
            If (Not (Me.InfoCheckSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InfoCheckSCompleted(Me, New InfoCheckSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/ValidateRegistration", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidateRegistration(ByVal xml As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Synchronous ValidateRegistration. The node is sent unchanged and whatever XmlNode
            ' the service returns is passed back to the caller.
            Dim results() As Object = Me.Invoke("ValidateRegistration", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ValidateRegistrationAsync(ByVal xml As System.Xml.XmlNode)
            Me.ValidateRegistrationAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ValidateRegistrationAsync(ByVal xml As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.ValidateRegistrationOperationCompleted Is Nothing) Then
                Me.ValidateRegistrationOperationCompleted = AddressOf Me.OnValidateRegistrationOperationCompleted
            End If
            ' Any userState given here is both the key for CancelAsync and the value later seen in
            ' the completed event arguments.
            Me.InvokeAsync("ValidateRegistration", New Object() {xml}, Me.ValidateRegistrationOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidateRegistrationOperationCompleted(ByVal arg As Object)
            ' Skips the event when nothing is subscribed.
            If (Not (Me.ValidateRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ValidateRegistrationCompleted(Me, New ValidateRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/ValidateRegistrationS", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidateRegistrationS(ByVal xml As String) As System.Xml.XmlNode
            ' String counterpart of ValidateRegistration, returning the same XmlNode result type.
            Dim results() As Object = Me.Invoke("ValidateRegistrationS", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ValidateRegistrationSAsync(ByVal xml As String)
            Me.ValidateRegistrationSAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ValidateRegistrationSAsync(ByVal xml As String, ByVal userState As Object)
            ' Lazily assigns the cached delegate. A caller that never uses the asynchronous form
            ' leaves this field Nothing.
            If (Me.ValidateRegistrationSOperationCompleted Is Nothing) Then
                Me.ValidateRegistrationSOperationCompleted = AddressOf Me.OnValidateRegistrationSOperationCompleted
            End If
            Me.InvokeAsync("ValidateRegistrationS", New Object() {xml}, Me.ValidateRegistrationSOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidateRegistrationSOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidateRegistrationSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ValidateRegistrationSCompleted(Me, New ValidateRegistrationSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/Register", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Register(ByVal xml As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Synchronous Register. It throws on a fault or network failure instead of returning
            ' Nothing.
            Dim results() As Object = Me.Invoke("Register", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegisterAsync(ByVal xml As System.Xml.XmlNode)
            Me.RegisterAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegisterAsync(ByVal xml As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.RegisterOperationCompleted Is Nothing) Then
                Me.RegisterOperationCompleted = AddressOf Me.OnRegisterOperationCompleted
            End If
            ' A non-blocking Register whose outcome, including any error, arrives only through
            ' RegisterCompleted.
            Me.InvokeAsync("Register", New Object() {xml}, Me.RegisterOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterOperationCompleted(ByVal arg As Object)
            ' If no RegisterCompleted handler is attached, a failed asynchronous registration goes
            ' unnoticed by the caller.
            If (Not (Me.RegisterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegisterCompleted(Me, New RegisterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/RegisterS", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterS(ByVal xml As String) As System.Xml.XmlNode
            ' Register with a String payload, serialised as element text inside the wrapper.
            Dim results() As Object = Me.Invoke("RegisterS", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegisterSAsync(ByVal xml As String)
            Me.RegisterSAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegisterSAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.RegisterSOperationCompleted Is Nothing) Then
                Me.RegisterSOperationCompleted = AddressOf Me.OnRegisterSOperationCompleted
            End If
            ' Dispatches RegisterS asynchronously. Completion goes to
            ' OnRegisterSOperationCompleted.
            Me.InvokeAsync("RegisterS", New Object() {xml}, Me.RegisterSOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterSOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegisterSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegisterSCompleted(Me, New RegisterSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/UpdateRegistration", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateRegistration(ByVal xml As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Synchronous UpdateRegistration. The result is read from element 0 of the returned
            ' array.
            Dim results() As Object = Me.Invoke("UpdateRegistration", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateRegistrationAsync(ByVal xml As System.Xml.XmlNode)
            Me.UpdateRegistrationAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateRegistrationAsync(ByVal xml As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.UpdateRegistrationOperationCompleted Is Nothing) Then
                Me.UpdateRegistrationOperationCompleted = AddressOf Me.OnUpdateRegistrationOperationCompleted
            End If
            ' Starts UpdateRegistration asynchronously using the delegate cached just above.
            Me.InvokeAsync("UpdateRegistration", New Object() {xml}, Me.UpdateRegistrationOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateRegistrationOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateRegistrationCompleted(Me, New UpdateRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/UpdateRegistrationS", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateRegistrationS(ByVal xml As String) As System.Xml.XmlNode
            ' String form of UpdateRegistration, following the same call-and-cast pattern as the
            ' other S operations.
            Dim results() As Object = Me.Invoke("UpdateRegistrationS", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateRegistrationSAsync(ByVal xml As String)
            Me.UpdateRegistrationSAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateRegistrationSAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.UpdateRegistrationSOperationCompleted Is Nothing) Then
                Me.UpdateRegistrationSOperationCompleted = AddressOf Me.OnUpdateRegistrationSOperationCompleted
            End If
            ' Non-blocking UpdateRegistrationS; the userState is handed back in
            ' UpdateRegistrationSCompletedEventArgs.
            Me.InvokeAsync("UpdateRegistrationS", New Object() {xml}, Me.UpdateRegistrationSOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateRegistrationSOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateRegistrationSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateRegistrationSCompleted(Me, New UpdateRegistrationSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/UpdateUserDefinedFields", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateUserDefinedFields(ByVal xml As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Synchronous UpdateUserDefinedFields, with the node as the only parameter.
            Dim results() As Object = Me.Invoke("UpdateUserDefinedFields", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateUserDefinedFieldsAsync(ByVal xml As System.Xml.XmlNode)
            Me.UpdateUserDefinedFieldsAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateUserDefinedFieldsAsync(ByVal xml As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.UpdateUserDefinedFieldsOperationCompleted Is Nothing) Then
                Me.UpdateUserDefinedFieldsOperationCompleted = AddressOf Me.OnUpdateUserDefinedFieldsOperationCompleted
            End If
            Me.InvokeAsync("UpdateUserDefinedFields", New Object() {xml}, Me.UpdateUserDefinedFieldsOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateUserDefinedFieldsOperationCompleted(ByVal arg As Object)
            ' Raises UpdateUserDefinedFieldsCompleted only when at least one handler is attached.
            If (Not (Me.UpdateUserDefinedFieldsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateUserDefinedFieldsCompleted(Me, New UpdateUserDefinedFieldsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/UpdateUserDefinedFieldsS", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateUserDefinedFieldsS(ByVal xml As String) As System.Xml.XmlNode
            ' String-payload variant of UpdateUserDefinedFields.
            Dim results() As Object = Me.Invoke("UpdateUserDefinedFieldsS", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateUserDefinedFieldsSAsync(ByVal xml As String)
            Me.UpdateUserDefinedFieldsSAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateUserDefinedFieldsSAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.UpdateUserDefinedFieldsSOperationCompleted Is Nothing) Then
                Me.UpdateUserDefinedFieldsSOperationCompleted = AddressOf Me.OnUpdateUserDefinedFieldsSOperationCompleted
            End If
            ' Begins the S variant asynchronously. Its completion path is separate from the
            ' node-based variant's.
            Me.InvokeAsync("UpdateUserDefinedFieldsS", New Object() {xml}, Me.UpdateUserDefinedFieldsSOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateUserDefinedFieldsSOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateUserDefinedFieldsSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateUserDefinedFieldsSCompleted(Me, New UpdateUserDefinedFieldsSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/Add", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Add(ByVal xml As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Synchronous Add. Like every blocking call here, it ties up the calling thread until
            ' the service replies or the request times out.
            Dim results() As Object = Me.Invoke("Add", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddAsync(ByVal xml As System.Xml.XmlNode)
            Me.AddAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddAsync(ByVal xml As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.AddOperationCompleted Is Nothing) Then
                Me.AddOperationCompleted = AddressOf Me.OnAddOperationCompleted
            End If
            ' Asynchronous Add, completed through OnAddOperationCompleted.
            Me.InvokeAsync("Add", New Object() {xml}, Me.AddOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddCompleted(Me, New AddCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/AddS", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddS(ByVal xml As String) As System.Xml.XmlNode
            ' String form of Add, sent under its own action and operation name.
            Dim results() As Object = Me.Invoke("AddS", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddSAsync(ByVal xml As String)
            Me.AddSAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddSAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.AddSOperationCompleted Is Nothing) Then
                Me.AddSOperationCompleted = AddressOf Me.OnAddSOperationCompleted
            End If
            ' Non-blocking AddS with the cached callback.
            Me.InvokeAsync("AddS", New Object() {xml}, Me.AddSOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddSOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddSCompleted(Me, New AddSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.licensing.example/solo/webservices/UpdateActivationFields", RequestNamespace:="http://secure.licensing.example/solo/webservices/", ResponseNamespace:="http://secure.licensing.example/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateActivationFields(ByVal xml As String) As System.Xml.XmlNode
            ' This operation has no XmlNode form, so the payload is passed only as a String, while
            ' the reply is still an XmlNode.
            Dim results() As Object = Me.Invoke("UpdateActivationFields", New Object() {xml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateActivationFieldsAsync(ByVal xml As String)
            ' Convenience overload that supplies a Nothing userState.
            Me.UpdateActivationFieldsAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateActivationFieldsAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.UpdateActivationFieldsOperationCompleted Is Nothing) Then
                Me.UpdateActivationFieldsOperationCompleted = AddressOf Me.OnUpdateActivationFieldsOperationCompleted
            End If
            ' Starts UpdateActivationFields. The SendOrPostCallback cached above routes its
            ' completion to the private handler below.
            Me.InvokeAsync("UpdateActivationFields", New Object() {xml}, Me.UpdateActivationFieldsOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateActivationFieldsOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateActivationFieldsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw invocation results in UpdateActivationFieldsCompletedEventArgs so
                ' that handlers receive them together with the error, cancel flag and userState.
                RaiseEvent UpdateActivationFieldsCompleted(Me, New UpdateActivationFieldsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class, which cancels the pending asynchronous call started with
            ' the same userState object. Calls started through the one-argument overloads have no
            ' userState to match on.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether the URL counts as a local endpoint: host localhost with an explicit high
        ''' port. Both the constructor and the Url setter use this to manage default credentials.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' An unset URL is treated as non-local, so neither caller changes the credentials.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Constructing a Uri throws UriFormatException for a relative or malformed string.
            ' That exception propagates out of the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Every other host or port is treated as non-local.
            Return false
        End Function
    End Class
    
End Namespace
