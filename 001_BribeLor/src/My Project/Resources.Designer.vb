Namespace My.Resources

    ''' <summary>
    ''' The part's resources (My Project\Resources.resx), in the form the resource designer generates.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Pre_38() As String
            Get
                Return ResourceManager.GetString("Pre_38", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_35001() As String
            Get
                Return ResourceManager.GetString("Pre_35001", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_97392() As String
            Get
                Return ResourceManager.GetString("Pre_97392", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_97484() As String
            Get
                Return ResourceManager.GetString("Pre_97484", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_99164() As String
            Get
                Return ResourceManager.GetString("Pre_99164", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_104506() As String
            Get
                Return ResourceManager.GetString("Pre_104506", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_104536() As String
            Get
                Return ResourceManager.GetString("Pre_104536", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_104578() As String
            Get
                Return ResourceManager.GetString("Pre_104578", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_104734() As String
            Get
                Return ResourceManager.GetString("Pre_104734", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_104774() As String
            Get
                Return ResourceManager.GetString("Pre_104774", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_104806() As String
            Get
                Return ResourceManager.GetString("Pre_104806", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_104840() As String
            Get
                Return ResourceManager.GetString("Pre_104840", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_104876() As String
            Get
                Return ResourceManager.GetString("Pre_104876", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_104914() As String
            Get
                Return ResourceManager.GetString("Pre_104914", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_104974() As String
            Get
                Return ResourceManager.GetString("Pre_104974", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_105012() As String
            Get
                Return ResourceManager.GetString("Pre_105012", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_105150() As String
            Get
                Return ResourceManager.GetString("Pre_105150", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_105202() As String
            Get
                Return ResourceManager.GetString("Pre_105202", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_105310() As String
            Get
                Return ResourceManager.GetString("Pre_105310", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_105410() As String
            Get
                Return ResourceManager.GetString("Pre_105410", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_105450() As String
            Get
                Return ResourceManager.GetString("Pre_105450", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_105498() As String
            Get
                Return ResourceManager.GetString("Pre_105498", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_105532() As String
            Get
                Return ResourceManager.GetString("Pre_105532", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_105568() As String
            Get
                Return ResourceManager.GetString("Pre_105568", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_105632() As String
            Get
                Return ResourceManager.GetString("Pre_105632", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_105676() As String
            Get
                Return ResourceManager.GetString("Pre_105676", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Pre_105746() As String
            Get
                Return ResourceManager.GetString("Pre_105746", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Elipses() As String
            Get
                Return ResourceManager.GetString("Elipses", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property Valretro_17631() As String
            Get
                Return ResourceManager.GetString("Valretro_17631", resourceCulture)
            End Get
        End Property
    End Module

    ''' <summary>
    ''' The Strings resources of the App part: the label font of the drawings and the viewport's key (none is held).
    ''' </summary>
    Friend NotInheritable Class Strings
        Friend Shared ReadOnly Property Label_Font() As String
            Get
                Return ResourceManager.GetString("Strings.Label_Font", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ValretroKey() As String
            Get
                Return ResourceManager.GetString("Strings.ValretroKey", Culture)
            End Get
        End Property
    End Class
End Namespace
