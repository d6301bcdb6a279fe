''' <summary>
''' Keeps application-wide state that any form can read or set without holding an instance: an
''' old-file flag, a project name, a file name, a license ID and a reference to an open form. Each
''' property only passes values to and from its backing field, with no checks or side effects. The
''' flag's field is itself Public, so code can change it directly without going through the
''' property.
''' </summary>
Public Module Module_Main
    Public _IsOldFile As Boolean = False
    Public Property IsOldFile() As Boolean
        Get
            Return _IsOldFile
        End Get
        Set(ByVal value As Boolean)
            _IsOldFile = value
        End Set
    End Property
    Private _ProjectName As String
    Public Property ValretroProjectName() As String
        Get
            Return _ProjectName
        End Get
        Set(ByVal value As String)
            _ProjectName = value
        End Set
    End Property
    Private _Filename As String
    Public Property CustomFileName() As String
        Get
            Return _Filename
        End Get
        Set(ByVal value As String)
            _Filename = value
        End Set
    End Property
    Private __LicenseIDForCustomMsg As Integer
    Public Property CustomMsgLicenseID() As Integer
        Get
            Return __LicenseIDForCustomMsg
        End Get
        Set(ByVal value As Integer)
            __LicenseIDForCustomMsg = value
        End Set
    End Property
    Private _objAnalOut As System.Windows.Forms.Form
    Public Property objAnalOut() As System.Windows.Forms.Form
        Get
            Return _objAnalOut
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            _objAnalOut = value
        End Set
    End Property
End Module
