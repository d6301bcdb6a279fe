' The delegates of the web service proxies' Completed events, and the constructors of their
' *CompletedEventArgs, in the form the proxy generator writes them.
Namespace BribeLor.com.galverex.secure

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub AddLicenseAndUnregisteredCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As AddLicenseAndUnregisteredCustomerCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub ValidateLicenseRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateLicenseRegistrationCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub RegisterLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterLicenseCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub UpdateLicenseRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLicenseRegistrationCompletedEventArgs)

    Partial Public Class AddLicenseAndUnregisteredCustomerCompletedEventArgs
        ''' <summary>
        ''' Built when an asynchronous AddLicenseAndUnregisteredCustomer call ends. It is Friend, so
        ''' only code in this assembly can create one.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The error (Nothing on success), the cancelled flag and the caller's userState token
            ' go to the base class, which hands them to the Completed handler.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array of values the web method returned, as the same reference that was
            ' passed in.
            Me.results = results
        End Sub
    End Class

    Partial Public Class ValidateLicenseRegistrationCompletedEventArgs
        ''' <summary>
        ''' Completion arguments for an asynchronous ValidateLicenseRegistration call. The three
        ''' standard values go to the base, and the returned values stay in results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference as passed, without making a copy.
            Me.results = results
        End Sub
    End Class

    Partial Public Class RegisterLicenseCompletedEventArgs
        ''' <summary>
        ''' Same shape as the other completion arguments, here for RegisterLicense. This class
        ''' stores only the results array, and the base stores the rest.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' A results array of Nothing is stored as it is, and nothing here checks it.
            Me.results = results
        End Sub
    End Class

    Partial Public Class UpdateLicenseRegistrationCompletedEventArgs
        ''' <summary>
        ''' UpdateLicenseRegistration completion. The exception, cancelled flag and userState pass
        ''' unchanged to the base constructor before results is set.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Assigned after the base constructor, because VB requires MyBase.New to be the first
            ' statement.
            Me.results = results
        End Sub
    End Class

End Namespace

Namespace BribeLor.com.galverex.secure.XML_License

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub UpdateCheckCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCheckCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub UpdateCheckSCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCheckSCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub InfoCheckCompletedEventHandler(ByVal sender As Object, ByVal e As InfoCheckCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub InfoCheckSCompletedEventHandler(ByVal sender As Object, ByVal e As InfoCheckSCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub ValidateRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateRegistrationCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub ValidateRegistrationSCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateRegistrationSCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub RegisterCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub RegisterSCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterSCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub UpdateRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateRegistrationCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub UpdateRegistrationSCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateRegistrationSCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub UpdateUserDefinedFieldsCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateUserDefinedFieldsCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub UpdateUserDefinedFieldsSCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateUserDefinedFieldsSCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub AddCompletedEventHandler(ByVal sender As Object, ByVal e As AddCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub AddSCompletedEventHandler(ByVal sender As Object, ByVal e As AddSCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0")>  _
    Public Delegate Sub UpdateActivationFieldsCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateActivationFieldsCompletedEventArgs)

    Partial Public Class UpdateCheckCompletedEventArgs
        ''' <summary>
        ''' Completion arguments for an asynchronous UpdateCheck call, delivered through
        ''' UpdateCheckCompletedEventHandler, which is declared above.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The returned values, held as one Object array.
            Me.results = results
        End Sub
    End Class

    Partial Public Class UpdateCheckSCompletedEventArgs
        ''' <summary>
        ''' UpdateCheckS completion. It follows the same pattern: the base takes the error, cancel
        ''' flag and token, and this class takes the results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept for the handler to read once the call has finished.
            Me.results = results
        End Sub
    End Class

    Partial Public Class InfoCheckCompletedEventArgs
        ''' <summary>
        ''' Arguments passed to InfoCheckCompletedEventHandler when an asynchronous InfoCheck call
        ''' ends.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Holds the values the InfoCheck call returned.
            Me.results = results
        End Sub
    End Class

    Partial Public Class InfoCheckSCompletedEventArgs
        ''' <summary>
        ''' InfoCheckS completion. A cancelled call still passes through here, with cancelled set to
        ''' True.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored regardless of the exception or cancelled flag.
            Me.results = results
        End Sub
    End Class

    Partial Public Class ValidateRegistrationCompletedEventArgs
        ''' <summary>
        ''' Completion arguments for ValidateRegistration. The userState token given when the call
        ''' started comes back here, so a handler can tell which call finished.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The returned values of ValidateRegistration.
            Me.results = results
        End Sub
    End Class

    Partial Public Class ValidateRegistrationSCompletedEventArgs
        ''' <summary>
        ''' ValidateRegistrationS completion, built the same way as its ValidateRegistration
        ''' counterpart above.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the returned values as one array reference.
            Me.results = results
        End Sub
    End Class

    Partial Public Class RegisterCompletedEventArgs
        ''' <summary>
        ''' Completion arguments for an asynchronous Register call. The exception is Nothing when
        ''' the call succeeded.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The values Register returned.
            Me.results = results
        End Sub
    End Class

    Partial Public Class RegisterSCompletedEventArgs
        ''' <summary>
        ''' RegisterS completion. It uses the same three base values plus the results array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept as passed, without a copy.
            Me.results = results
        End Sub
    End Class

    Partial Public Class UpdateRegistrationCompletedEventArgs
        ''' <summary>
        ''' Arguments raised through UpdateRegistrationCompletedEventHandler when an
        ''' UpdateRegistration call ends.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The returned values of UpdateRegistration.
            Me.results = results
        End Sub
    End Class

    Partial Public Class UpdateRegistrationSCompletedEventArgs
        ''' <summary>
        ''' UpdateRegistrationS completion, with the same constructor shape as the others in this
        ''' namespace.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Holds the returned values for the handler.
            Me.results = results
        End Sub
    End Class

    Partial Public Class UpdateUserDefinedFieldsCompletedEventArgs
        ''' <summary>
        ''' Completion arguments for UpdateUserDefinedFields. Friend, so only this assembly creates
        ''' them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The values UpdateUserDefinedFields returned.
            Me.results = results
        End Sub
    End Class

    Partial Public Class UpdateUserDefinedFieldsSCompletedEventArgs
        ''' <summary>
        ''' UpdateUserDefinedFieldsS completion. The base keeps the error, cancelled flag and
        ''' userState, and this class keeps results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored after MyBase.New has run, as the language requires.
            Me.results = results
        End Sub
    End Class

    Partial Public Class AddCompletedEventArgs
        ''' <summary>
        ''' Arguments passed to AddCompletedEventHandler when an asynchronous Add call ends.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The values Add returned.
            Me.results = results
        End Sub
    End Class

    Partial Public Class AddSCompletedEventArgs
        ''' <summary>
        ''' AddS completion, built in the same way as the Add arguments above.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The returned values of AddS, as passed.
            Me.results = results
        End Sub
    End Class

    Partial Public Class UpdateActivationFieldsCompletedEventArgs
        ''' <summary>
        ''' Completion arguments for UpdateActivationFields, the last of the proxy's completion
        ''' arguments in this namespace.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Holds the values UpdateActivationFields returned.
            Me.results = results
        End Sub
    End Class

End Namespace

Namespace BribeLor.com.galverex.secure.activation

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
    Public Delegate Sub ActivateLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateLicenseCompletedEventArgs)

End Namespace
