' Stand-in for the graphics settings part (devDept.Graphics) of the commercial 3D viewport
' library, which can't be had here. It keeps the settings it is given; it renders nothing.
' Only the members the project calls are here.

Namespace devDept.Graphics

    Public Enum projectionType
        Perspective
        Orthographic
    End Enum

    Public Enum backgroundStyleType
        Solid
        LinearGradient
        CubicGradient
        Image
    End Enum

    Public Enum colorThemeType
        Auto
        Light
        Dark
        None
    End Enum

    Public Enum shadowType
        None
        Playground
        Realistic
    End Enum

    Public Enum realisticShadowQualityType
        Low
        Medium
        High
        Better
    End Enum

    Public Enum orientationType
        AutoDetect
        UpAxisY
        UpAxisZ
    End Enum

    ''' <summary>
    ''' The viewport background: a style and its three colours.
    ''' </summary>
    Public Class BackgroundSettings
        Implements ICloneable

        Private _styleMode As backgroundStyleType
        Private _topColor As Color
        Private _intermediateColor As Color
        Private _bottomColor As Color
        Private _intermediateColorPosition As Double
        Private _image As Image
        Private _colorTheme As colorThemeType
        Private _imageOpacity As Double

        Public Sub New()
            Me.New(backgroundStyleType.Solid, Color.White, Color.White, Color.White, 0.5, Nothing, colorThemeType.Auto, 1.0)
        End Sub

        Public Sub New(ByVal styleMode As backgroundStyleType, ByVal topColor As Color, ByVal intermediateColor As Color,
                       ByVal bottomColor As Color, ByVal intermediateColorPosition As Double, ByVal image As Image,
                       ByVal colorTheme As colorThemeType, ByVal imageOpacity As Double)
            _styleMode = styleMode
            _topColor = topColor
            _intermediateColor = intermediateColor
            _bottomColor = bottomColor
            _intermediateColorPosition = intermediateColorPosition
            _image = image
            _colorTheme = colorTheme
            _imageOpacity = imageOpacity
        End Sub

        Public Property StyleMode() As backgroundStyleType
            Get
                Return _styleMode
            End Get
            Set(ByVal value As backgroundStyleType)
                _styleMode = value
            End Set
        End Property

        Public Property TopColor() As Color
            Get
                Return _topColor
            End Get
            Set(ByVal value As Color)
                _topColor = value
            End Set
        End Property

        Public Property IntermediateColor() As Color
            Get
                Return _intermediateColor
            End Get
            Set(ByVal value As Color)
                _intermediateColor = value
            End Set
        End Property

        Public Property BottomColor() As Color
            Get
                Return _bottomColor
            End Get
            Set(ByVal value As Color)
                _bottomColor = value
            End Set
        End Property

        Public Property IntermediateColorPosition() As Double
            Get
                Return _intermediateColorPosition
            End Get
            Set(ByVal value As Double)
                _intermediateColorPosition = value
            End Set
        End Property

        Public Property Image() As Image
            Get
                Return _image
            End Get
            Set(ByVal value As Image)
                _image = value
            End Set
        End Property

        Public Property ColorTheme() As colorThemeType
            Get
                Return _colorTheme
            End Get
            Set(ByVal value As colorThemeType)
                _colorTheme = value
            End Set
        End Property

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New BackgroundSettings(_styleMode, _topColor, _intermediateColor, _bottomColor, _intermediateColorPosition, _image, _colorTheme, _imageOpacity)
        End Function
    End Class

End Namespace
