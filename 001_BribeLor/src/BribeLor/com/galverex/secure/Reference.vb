' Calls four remote SOAP operations that add, validate, register and update licenses, and each
' returns a DataSet. LicenseServer reads its endpoint from application settings and offers every
' operation in two forms: a blocking call and an event-based async call. The async form passes a
' cached completion delegate to the base class's InvokeAsync. That handler wraps the outcome in an
' operation-specific event args object and raises the matching Completed event. Url and
' UseDefaultCredentials share one flag, so that default credentials switched on automatically for
' a local endpoint are switched off again when the URL moves to a non-local host.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BribeLor.com.galverex.secure
    
    ''' <summary>
    ''' A SOAP client proxy whose public methods each map to one remote operation by name.
    ''' Parameters travel in declaration order, and the first returned element comes back as a
    ''' DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="LicenseServerSoap", [Namespace]:="http://secure.galverex.com/solo/webservices/")>  _
    Public Class LicenseServer
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate for the async add call. It is created on the first async call and
        ''' reused afterwards, and the three fields below follow the same pattern for their own
        ''' operations.
        ''' </summary>
        Private AddLicenseAndUnregisteredCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidateLicenseRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateLicenseRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has set UseDefaultCredentials, or when the constructor found a
        ''' non-local endpoint. While it is false, a later Url change away from a local endpoint
        ''' clears the default credentials the constructor enabled.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter. The base Url is still empty at this
            ' point, so the setter's local check is false and credentials are left alone.
            Me.Url = My.MySettings.Default.MS_com_galverex_secure_LicenseServer
            ' A local endpoint is an http(s) URL on localhost with a port of 1024 or above, as
            ' decided by IsLocalFileSystemWebService.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting the shadowed property also sets the explicit flag to true, so the next
                ' line must run after it.
                Me.UseDefaultCredentials = true
                ' Resetting the flag marks the credentials as automatic rather than caller-chosen,
                ' which lets the Url setter undo them later.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Default credentials were never enabled automatically here, so the Url setter
                ' must not touch them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving between local and remote endpoints can adjust the
        ''' automatically enabled credentials.
        ''' </summary>
        Public Shadows Property Url() As String
            <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
            Get
                Return MyBase.Url
            End Get
            <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit flag stays false and a
                    ' later move back and forth is still handled automatically.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any caller assignment is recorded as explicit and is
        ''' never overridden by the Url setter.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised from the completion handler the base class posts back
        ''' through a SendOrPostCallback. Handlers therefore run on the synchronization context that
        ''' was current when the async call started.
        ''' </summary>
        Public Event AddLicenseAndUnregisteredCustomerCompleted As AddLicenseAndUnregisteredCustomerCompletedEventHandler
        
        Public Event ValidateLicenseRegistrationCompleted As ValidateLicenseRegistrationCompletedEventHandler
        
        Public Event RegisterLicenseCompleted As RegisterLicenseCompletedEventHandler
        
        Public Event UpdateLicenseRegistrationCompleted As UpdateLicenseRegistrationCompletedEventHandler
        
        <System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.galverex.com/solo/webservices/AddLicenseAndUnregisteredCusto"& _ 
            "mer", RequestNamespace:="http://secure.galverex.com/solo/webservices/", ResponseNamespace:="http://secure.galverex.com/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddLicenseAndUnregisteredCustomer(ByVal authorID As Integer, ByVal userID As String, ByVal userPassword As String, ByVal prodOptionID As Integer, ByVal distributorID As Integer, ByVal unitPrice As Double, ByVal licenseNotes As String) As System.Data.DataSet
            ' The string must match the remote operation name. The array order must match the
            ' method's parameter list, because the values are serialized in that order.
            Dim results() As Object = Me.Invoke("AddLicenseAndUnregisteredCustomer", New Object() {authorID, userID, userPassword, prodOptionID, distributorID, unitPrice, licenseNotes})
            ' The first element of the response is cast to DataSet. A Nothing result returns
            ' Nothing, and a result of any other type throws InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that starts the call with no userState.
        ''' </summary>
        Public Overloads Sub AddLicenseAndUnregisteredCustomerAsync(ByVal authorID As Integer, ByVal userID As String, ByVal userPassword As String, ByVal prodOptionID As Integer, ByVal distributorID As Integer, ByVal unitPrice As Double, ByVal licenseNotes As String)
            Me.AddLicenseAndUnregisteredCustomerAsync(authorID, userID, userPassword, prodOptionID, distributorID, unitPrice, licenseNotes, Nothing)
        End Sub
        
        Public Overloads Sub AddLicenseAndUnregisteredCustomerAsync(ByVal authorID As Integer, ByVal userID As String, ByVal userPassword As String, ByVal prodOptionID As Integer, ByVal distributorID As Integer, ByVal unitPrice As Double, ByVal licenseNotes As String, ByVal userState As Object)
            ' The delegate is built only on the first call and cached, so repeated calls share one
            ' callback instance.
            If (Me.AddLicenseAndUnregisteredCustomerOperationCompleted Is Nothing) Then
                Me.AddLicenseAndUnregisteredCustomerOperationCompleted = AddressOf Me.OnAddLicenseAndUnregisteredCustomerOperationCompleted
            End If
            ' Returns at once. The outcome arrives later through
            ' OnAddLicenseAndUnregisteredCustomerOperationCompleted with the same userState, which
            ' the caller can also pass to CancelAsync.
            Me.InvokeAsync("AddLicenseAndUnregisteredCustomer", New Object() {authorID, userID, userPassword, prodOptionID, distributorID, unitPrice, licenseNotes}, Me.AddLicenseAndUnregisteredCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddLicenseAndUnregisteredCustomerOperationCompleted(ByVal arg As Object)
            ' The event's hidden backing field is Nothing when no handler is attached. In that
            ' case the result is dropped without building event args.
            If (Not (Me.AddLicenseAndUnregisteredCustomerCompletedEvent) Is Nothing) Then
                ' The base class always hands this callback an InvokeCompletedEventArgs, which
                ' carries the results, error, cancel flag and userState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error and cancel state are passed on rather than thrown here. They surface
                ' only when a handler reads Result.
                RaiseEvent AddLicenseAndUnregisteredCustomerCompleted(Me, New AddLicenseAndUnregisteredCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.galverex.com/solo/webservices/ValidateLicenseRegistration", RequestNamespace:="http://secure.galverex.com/solo/webservices/", ResponseNamespace:="http://secure.galverex.com/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidateLicenseRegistration(ByVal licenseID As Integer, ByVal password As String) As System.Data.DataSet
            ' Same blocking pattern as the add call, with only the license number and password
            ' sent.
            Dim results() As Object = Me.Invoke("ValidateLicenseRegistration", New Object() {licenseID, password})
            ' The returned DataSet is whatever the server produced for this license, and it is
            ' passed back unchanged.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ValidateLicenseRegistrationAsync(ByVal licenseID As Integer, ByVal password As String)
            Me.ValidateLicenseRegistrationAsync(licenseID, password, Nothing)
        End Sub
        
        Public Overloads Sub ValidateLicenseRegistrationAsync(ByVal licenseID As Integer, ByVal password As String, ByVal userState As Object)
            If (Me.ValidateLicenseRegistrationOperationCompleted Is Nothing) Then
                Me.ValidateLicenseRegistrationOperationCompleted = AddressOf Me.OnValidateLicenseRegistrationOperationCompleted
            End If
            ' Uses the cached validate delegate, so completion flows to
            ' OnValidateLicenseRegistrationOperationCompleted.
            Me.InvokeAsync("ValidateLicenseRegistration", New Object() {licenseID, password}, Me.ValidateLicenseRegistrationOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidateLicenseRegistrationOperationCompleted(ByVal arg As Object)
            ' No work is done when nothing is subscribed to ValidateLicenseRegistrationCompleted.
            If (Not (Me.ValidateLicenseRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ValidateLicenseRegistrationCompleted(Me, New ValidateLicenseRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.galverex.com/solo/webservices/RegisterLicense", RequestNamespace:="http://secure.galverex.com/solo/webservices/", ResponseNamespace:="http://secure.galverex.com/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterLicense(ByVal licenseID As Integer, ByVal password As String, ByVal company As String, ByVal firstName As String, ByVal lastName As String, ByVal address1 As String, ByVal address2 As String, ByVal city As String, ByVal stateProvince As String, ByVal postalcode As String, ByVal country As String, ByVal phone As String, ByVal fax As String, ByVal email As String, ByVal notes As String, ByVal newPassword As String) As System.Data.DataSet
            ' Sixteen values are sent in signature order. The current password comes second and
            ' the new password comes last, so reordering the array would swap fields on the
            ' server.
            Dim results() As Object = Me.Invoke("RegisterLicense", New Object() {licenseID, password, company, firstName, lastName, address1, address2, city, stateProvince, postalcode, country, phone, fax, email, notes, newPassword})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub RegisterLicenseAsync(ByVal licenseID As Integer, ByVal password As String, ByVal company As String, ByVal firstName As String, ByVal lastName As String, ByVal address1 As String, ByVal address2 As String, ByVal city As String, ByVal stateProvince As String, ByVal postalcode As String, ByVal country As String, ByVal phone As String, ByVal fax As String, ByVal email As String, ByVal notes As String, ByVal newPassword As String)
            ' Passes Nothing as userState, which leaves no token for CancelAsync to target.
            Me.RegisterLicenseAsync(licenseID, password, company, firstName, lastName, address1, address2, city, stateProvince, postalcode, country, phone, fax, email, notes, newPassword, Nothing)
        End Sub
        
        Public Overloads Sub RegisterLicenseAsync(ByVal licenseID As Integer, ByVal password As String, ByVal company As String, ByVal firstName As String, ByVal lastName As String, ByVal address1 As String, ByVal address2 As String, ByVal city As String, ByVal stateProvince As String, ByVal postalcode As String, ByVal country As String, ByVal phone As String, ByVal fax As String, ByVal email As String, ByVal notes As String, ByVal newPassword As String, ByVal userState As Object)
            If (Me.RegisterLicenseOperationCompleted Is Nothing) Then
                Me.RegisterLicenseOperationCompleted = AddressOf Me.OnRegisterLicenseOperationCompleted
            End If
            ' Reuses the same sixteen-value order as the blocking RegisterLicense.
            Me.InvokeAsync("RegisterLicense", New Object() {licenseID, password, company, firstName, lastName, address1, address2, city, stateProvince, postalcode, country, phone, fax, email, notes, newPassword}, Me.RegisterLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterLicenseOperationCompleted(ByVal arg As Object)
            ' Exits without raising anything when RegisterLicenseCompleted has no handlers.
            If (Not (Me.RegisterLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegisterLicenseCompleted(Me, New RegisterLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://secure.galverex.com/solo/webservices/UpdateLicenseRegistration", RequestNamespace:="http://secure.galverex.com/solo/webservices/", ResponseNamespace:="http://secure.galverex.com/solo/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLicenseRegistration(ByVal licenseID As Integer, ByVal password As String, ByVal company As String, ByVal firstName As String, ByVal lastName As String, ByVal address1 As String, ByVal address2 As String, ByVal city As String, ByVal stateProvince As String, ByVal postalcode As String, ByVal country As String, ByVal phone As String, ByVal fax As String, ByVal email As String, ByVal notes As String, ByVal newPassword As String) As System.Data.DataSet
            ' Has the same parameter list and order as RegisterLicense but names a different
            ' remote operation, so only the name string differs in the request.
            Dim results() As Object = Me.Invoke("UpdateLicenseRegistration", New Object() {licenseID, password, company, firstName, lastName, address1, address2, city, stateProvince, postalcode, country, phone, fax, email, notes, newPassword})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub UpdateLicenseRegistrationAsync(ByVal licenseID As Integer, ByVal password As String, ByVal company As String, ByVal firstName As String, ByVal lastName As String, ByVal address1 As String, ByVal address2 As String, ByVal city As String, ByVal stateProvince As String, ByVal postalcode As String, ByVal country As String, ByVal phone As String, ByVal fax As String, ByVal email As String, ByVal notes As String, ByVal newPassword As String)
            Me.UpdateLicenseRegistrationAsync(licenseID, password, company, firstName, lastName, address1, address2, city, stateProvince, postalcode, country, phone, fax, email, notes, newPassword, Nothing)
        End Sub
        
        Public Overloads Sub UpdateLicenseRegistrationAsync(ByVal licenseID As Integer, ByVal password As String, ByVal company As String, ByVal firstName As String, ByVal lastName As String, ByVal address1 As String, ByVal address2 As String, ByVal city As String, ByVal stateProvince As String, ByVal postalcode As String, ByVal country As String, ByVal phone As String, ByVal fax As String, ByVal email As String, ByVal notes As String, ByVal newPassword As String, ByVal userState As Object)
            If (Me.UpdateLicenseRegistrationOperationCompleted Is Nothing) Then
                Me.UpdateLicenseRegistrationOperationCompleted = AddressOf Me.OnUpdateLicenseRegistrationOperationCompleted
            End If
            ' Completion is routed to OnUpdateLicenseRegistrationOperationCompleted through the
            ' cached delegate.
            Me.InvokeAsync("UpdateLicenseRegistration", New Object() {licenseID, password, company, firstName, lastName, address1, address2, city, stateProvince, postalcode, country, phone, fax, email, notes, newPassword}, Me.UpdateLicenseRegistrationOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateLicenseRegistrationOperationCompleted(ByVal arg As Object)
            ' The handler only runs when at least one subscriber is attached to
            ' UpdateLicenseRegistrationCompleted.
            If (Not (Me.UpdateLicenseRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateLicenseRegistrationCompleted(Me, New UpdateLicenseRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending async call started with this userState. Its Completed event then
        ''' reports Cancelled, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns false for Nothing or an empty string, so an unset URL never counts as local.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The System.Uri constructor throws UriFormatException for a relative or malformed
            ' URL, so a bad settings value fails in the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class AddLicenseAndUnregisteredCustomerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw response array that Result reads element zero from.
        ''' </summary>
        Private results() As Object
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws instead of returning when the call failed or was cancelled. An error is
                ' wrapped in TargetInvocationException, and a cancellation throws
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet from the add call, or Nothing if the server sent no value.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ValidateLicenseRegistrationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Checks for an error or cancellation first, so a failed validation never returns
                ' a stale or empty DataSet.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RegisterLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws for a failed or cancelled registration before any cast is attempted.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdateLicenseRegistrationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws the stored error or cancellation before returning the DataSet from the
                ' update.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
End Namespace
