' Stand-in for the text and dimension entities (devDept.Eyeshot.Entities) and the labels
' (devDept.Eyeshot.Labels) of the commercial 3D viewport library, which can't be had here.
' They keep their text, plane, points and height, measure for real and move with their
' transforms; nothing is drawn. Only the members the project calls are here.

Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities

    ''' <summary>
    ''' A text on a plane, placed at the plane origin (its insertion point).
    ''' </summary>
    Public Class Text
        Inherits Entity

        Public Enum alignmentType
            TopLeft
            TopCenter
            TopRight
            MiddleLeft
            MiddleCenter
            MiddleRight
            BottomLeft
            BottomCenter
            BottomRight
            BaselineLeft
            BaselineCenter
            BaselineRight
        End Enum

        Private _plane As Plane
        Private _textString As String
        Private _height As Double
        Private _alignment As alignmentType

        Public Sub New(ByVal plane As Plane, ByVal textString As String, ByVal height As Double, Optional ByVal alignment As alignmentType = alignmentType.BaselineLeft)
            _plane = CType(plane.Clone(), Plane)
            _textString = textString
            _height = height
            _alignment = alignment
        End Sub

        ''' <summary>
        ''' A text on a plane parallel to XY through the insertion point.
        ''' </summary>
        Public Sub New(ByVal insertionPoint As Point3D, ByVal textString As String, ByVal height As Double)
            Me.New(New Plane(insertionPoint, Vector3D.AxisX, Vector3D.AxisY), textString, height)
        End Sub

        Public Property Plane() As Plane
            Get
                Return _plane
            End Get
            Set(ByVal value As Plane)
                _plane = value
            End Set
        End Property

        Public Property InsertionPoint() As Point3D
            Get
                Return _plane.Origin
            End Get
            Set(ByVal value As Point3D)
                _plane.Origin = CType(value.Clone(), Point3D)
            End Set
        End Property

        Public Property TextString() As String
            Get
                Return _textString
            End Get
            Set(ByVal value As String)
                _textString = value
            End Set
        End Property

        Public Property Height() As Double
            Get
                Return _height
            End Get
            Set(ByVal value As Double)
                _height = value
            End Set
        End Property

        Public Property Alignment() As alignmentType
            Get
                Return _alignment
            End Get
            Set(ByVal value As alignmentType)
                _alignment = value
            End Set
        End Property

        Public Overrides Sub TransformBy(ByVal transform As Transformation)
            _plane.TransformBy(transform)
        End Sub

        Public Overrides Function Clone() As Object
            Return CopyCommonTo(New Text(_plane, _textString, _height, _alignment))
        End Function

        Friend Overrides Function GetPoints() As Point3D()
            Return New Point3D() {_plane.Origin}
        End Function
    End Class

    ''' <summary>
    ''' A dimension on a plane: its measured value, shown unless a text overrides it.
    ''' </summary>
    Public MustInherit Class Dimension
        Inherits Entity

        Private _plane As Plane
        Private _textHeight As Double
        Private _textOverride As String
        Private _arrowheadSize As Double
        Private _alignment As Text.alignmentType = Text.alignmentType.MiddleCenter

        Protected Sub New(ByVal plane As Plane, ByVal textHeight As Double)
            _plane = CType(plane.Clone(), Plane)
            _textHeight = textHeight
            _arrowheadSize = textHeight
        End Sub

        Public Property Plane() As Plane
            Get
                Return _plane
            End Get
            Set(ByVal value As Plane)
                _plane = value
            End Set
        End Property

        Public Property TextHeight() As Double
            Get
                Return _textHeight
            End Get
            Set(ByVal value As Double)
                _textHeight = value
            End Set
        End Property

        ''' <summary>
        ''' The text shown instead of the measured value (Nothing or empty: the value is shown).
        ''' </summary>
        Public Property TextOverride() As String
            Get
                Return _textOverride
            End Get
            Set(ByVal value As String)
                _textOverride = value
            End Set
        End Property

        Public Property ArrowheadSize() As Double
            Get
                Return _arrowheadSize
            End Get
            Set(ByVal value As Double)
                _arrowheadSize = value
            End Set
        End Property

        Public Property Alignment() As Text.alignmentType
            Get
                Return _alignment
            End Get
            Set(ByVal value As Text.alignmentType)
                _alignment = value
            End Set
        End Property

        ''' <summary>
        ''' The measured value.
        ''' </summary>
        Public MustOverride ReadOnly Property Value() As Double

        ''' <summary>
        ''' What the dimension shows: the override, or else the value.
        ''' </summary>
        Public ReadOnly Property DisplayedText() As String
            Get
                If Not String.IsNullOrEmpty(_textOverride) Then Return _textOverride
                Return Value.ToString()
            End Get
        End Property

        Protected Sub CopyDimensionTo(ByVal d As Dimension)
            d._textOverride = _textOverride
            d._arrowheadSize = _arrowheadSize
            d._alignment = _alignment
            CopyCommonTo(d)
        End Sub
    End Class

    ''' <summary>
    ''' The distance between two points along the plane's X axis, with its dimension line
    ''' through a third point.
    ''' </summary>
    Public Class LinearDim
        Inherits Dimension

        Private _extLine1 As Point3D
        Private _extLine2 As Point3D
        Private _dimLinePosition As Point3D

        Public Sub New(ByVal plane As Plane, ByVal extLine1 As Point3D, ByVal extLine2 As Point3D, ByVal dimLinePosition As Point3D, ByVal textHeight As Double)
            MyBase.New(plane, textHeight)
            _extLine1 = CType(extLine1.Clone(), Point3D)
            _extLine2 = CType(extLine2.Clone(), Point3D)
            _dimLinePosition = CType(dimLinePosition.Clone(), Point3D)
        End Sub

        Public ReadOnly Property ExtLine1() As Point3D
            Get
                Return _extLine1
            End Get
        End Property

        Public ReadOnly Property ExtLine2() As Point3D
            Get
                Return _extLine2
            End Get
        End Property

        Public ReadOnly Property DimLinePosition() As Point3D
            Get
                Return _dimLinePosition
            End Get
        End Property

        Public Overrides ReadOnly Property Value() As Double
            Get
                Return Math.Abs(Vector3D.Dot(_extLine2 - _extLine1, Plane.AxisX))
            End Get
        End Property

        Public Overrides Sub TransformBy(ByVal transform As Transformation)
            Plane.TransformBy(transform)
            _extLine1.TransformBy(transform)
            _extLine2.TransformBy(transform)
            _dimLinePosition.TransformBy(transform)
        End Sub

        Public Overrides Function Clone() As Object
            Dim d As New LinearDim(Plane, _extLine1, _extLine2, _dimLinePosition, TextHeight)
            CopyDimensionTo(d)
            Return d
        End Function

        Friend Overrides Function GetPoints() As Point3D()
            Return New Point3D() {_extLine1, _extLine2, _dimLinePosition}
        End Function
    End Class

    ''' <summary>
    ''' The radius or diameter of a circle, with its text near a point.
    ''' </summary>
    Public MustInherit Class CircularDimension
        Inherits Dimension

        Private _circle As Circle
        Private _textPosition As Point3D

        Protected Sub New(ByVal circle As Circle, ByVal textPosition As Point3D, ByVal textHeight As Double)
            MyBase.New(circle.Plane, textHeight)
            _circle = CType(circle.Clone(), Circle)
            _textPosition = CType(textPosition.Clone(), Point3D)
        End Sub

        Public ReadOnly Property Center() As Point3D
            Get
                Return _circle.Center
            End Get
        End Property

        Public ReadOnly Property Radius() As Double
            Get
                Return _circle.Radius
            End Get
        End Property

        Public ReadOnly Property TextPosition() As Point3D
            Get
                Return _textPosition
            End Get
        End Property

        Protected ReadOnly Property Circle() As Circle
            Get
                Return _circle
            End Get
        End Property

        Public Overrides Sub TransformBy(ByVal transform As Transformation)
            Plane.TransformBy(transform)
            _circle.TransformBy(transform)
            _textPosition.TransformBy(transform)
        End Sub

        Friend Overrides Function GetPoints() As Point3D()
            Return New Point3D() {_circle.Center, _textPosition}
        End Function
    End Class

    Public Class RadialDim
        Inherits CircularDimension

        Public Sub New(ByVal circle As Circle, ByVal textPosition As Point3D, ByVal textHeight As Double)
            MyBase.New(circle, textPosition, textHeight)
        End Sub

        Public Overrides ReadOnly Property Value() As Double
            Get
                Return Radius
            End Get
        End Property

        Public Overrides Function Clone() As Object
            Dim d As New RadialDim(Circle, TextPosition, TextHeight)
            CopyDimensionTo(d)
            Return d
        End Function
    End Class

    Public Class DiametricDim
        Inherits CircularDimension

        Public Sub New(ByVal circle As Circle, ByVal textPosition As Point3D, ByVal textHeight As Double)
            MyBase.New(circle, textPosition, textHeight)
        End Sub

        Public Overrides ReadOnly Property Value() As Double
            Get
                Return 2 * Radius
            End Get
        End Property

        Public Overrides Function Clone() As Object
            Dim d As New DiametricDim(Circle, TextPosition, TextHeight)
            CopyDimensionTo(d)
            Return d
        End Function
    End Class

End Namespace

Namespace devDept.Eyeshot.Labels

    ''' <summary>
    ''' A screen label pinned to a point of the scene.
    ''' </summary>
    Public MustInherit Class Label
        Private _anchorPoint As Point3D
        Private _visible As Boolean = True

        Protected Sub New(ByVal anchorPoint As Point3D)
            _anchorPoint = anchorPoint
        End Sub

        Public Property AnchorPoint() As Point3D
            Get
                Return _anchorPoint
            End Get
            Set(ByVal value As Point3D)
                _anchorPoint = value
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A text with a leader line to its anchor point, offset on screen.
    ''' </summary>
    Public Class LeaderAndText
        Inherits Label

        Private _text As String
        Private _font As Font
        Private _color As Color
        Private _offset As Vector2D

        Public Sub New(ByVal anchorPoint As Point3D, ByVal text As String, ByVal font As Font, ByVal color As Color, ByVal offset As Vector2D)
            MyBase.New(anchorPoint)
            _text = text
            _font = font
            _color = color
            _offset = offset
        End Sub

        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
            End Set
        End Property

        Public Property Font() As Font
            Get
                Return _font
            End Get
            Set(ByVal value As Font)
                _font = value
            End Set
        End Property

        Public Property Color() As Color
            Get
                Return _color
            End Get
            Set(ByVal value As Color)
                _color = value
            End Set
        End Property

        Public Property Offset() As Vector2D
            Get
                Return _offset
            End Get
            Set(ByVal value As Vector2D)
                _offset = value
            End Set
        End Property
    End Class

End Namespace
