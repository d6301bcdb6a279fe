' Stand-in for the viewport control (devDept.Eyeshot) of the commercial 3D viewport library,
' which can't be had here. The ViewportLayout is a plain UserControl that keeps what it is
' given (entities, layers, labels, viewports, camera, view settings) and draws no scene: its
' surface shows the background only. Raster exports, copies and prints give that surface.
' Only the members the project calls are here.

Imports devDept.Geometry
Imports devDept.Graphics

Namespace devDept.Eyeshot

#Region "Enums"

    Public Enum viewType
        Top
        Bottom
        Front
        Rear
        Back = Rear
        Left
        Right
        Isometric
        Dimetric
        Trimetric
        Other
    End Enum

    Public Enum displayType
        Wireframe
        Shaded
        Rendered
        HiddenLines
        Flat
    End Enum

    Public Enum actionType
        None
        SelectByPick
        SelectByBox
        SelectVisibleByPick
        SelectVisibleByBox
        Zoom
        Pan
        Rotate
        ZoomWindow
    End Enum

    Public Enum viewportLayoutType
        SingleViewport
        TwoViewsHorizontal
        TwoViewsVertical
        FourViews
    End Enum

    Public Enum mouseButtonsZPR
        None
        Left
        Middle
        Right
    End Enum

    Public Enum modifierKeys
        None
        Shift
        Ctrl
        Alt
    End Enum

    Public Enum rotationType
        Trackball
        Turntable
    End Enum

    Public Enum rotationCenterType
        ViewportCenter
        Viewport
        CameraTargetPointAtStart
        WorldOrigin
        Point
    End Enum

    Public Enum zoomStyleType
        AtCursorLocation
        ViewportCenter
        Position
        MouseScroll
        DynamicZoom
    End Enum

    Public Enum coordinateSystemPositionType
        TopLeft
        TopRight
        BottomLeft
        BottomRight
    End Enum

    Public Enum originSymbolStyleType
        Ball
        Sphere
        CircleWire
        SimpleLabel
    End Enum

    Public Enum edgeColorMethodType
        SingleColor
        EntityColor
        MonochromeBlackWithShading
    End Enum

    Public Enum silhouettesDrawingType
        None
        LastFrame
        Always
    End Enum

    Public Enum hiddenLinesColorMethodType
        SingleColor
        UseEntityOrLayerColor
    End Enum

    Public Enum backfaceColorMethodType
        EntityColor
        LayerColor
        SingleColor
        Cull
    End Enum

    Public Enum colorMethodType
        byLayer
        byEntity
        byParent
    End Enum

    Public Enum sweepMethodType
        Parallel
        FrenetSerret
    End Enum

#End Region

#Region "View settings the designers build"

    ''' <summary>
    ''' The camera of a viewport: where it looks, from how far, turned how, and its projection.
    ''' </summary>
    Public Class Camera
        Implements ICloneable

        Public Enum navigationType
            Examine
            Turntable
            Zooming
            Walk
            Fly
        End Enum

        Public Enum perspectiveFitType
            Accurate
            BoundingSphere
            Minimum
            Diagonal
        End Enum

        Private _target As Point3D
        Private _distance As Double
        Private _rotation As Quaternion
        Private _projectionMode As projectionType
        Private _fieldOfView As Double
        Private _zoomFactor As Double
        Private _moveTarget As Boolean
        Private _nearPlaneRatio As Double

        Public Sub New()
            Me.New(Point3D.Origin, 100, New Quaternion(0, 0, 0, 1), projectionType.Perspective, 50, 1, False, 0.001)
        End Sub

        Public Sub New(ByVal target As Point3D, ByVal distance As Double, ByVal rotation As Quaternion,
                       ByVal projectionMode As projectionType, ByVal fieldOfView As Double, ByVal zoomFactor As Double,
                       ByVal moveTarget As Boolean, ByVal nearPlaneRatio As Double)
            _target = target
            _distance = distance
            _rotation = rotation
            _projectionMode = projectionMode
            _fieldOfView = fieldOfView
            _zoomFactor = zoomFactor
            _moveTarget = moveTarget
            _nearPlaneRatio = nearPlaneRatio
        End Sub

        Public Property Target() As Point3D
            Get
                Return _target
            End Get
            Set(ByVal value As Point3D)
                _target = value
            End Set
        End Property

        Public Property Distance() As Double
            Get
                Return _distance
            End Get
            Set(ByVal value As Double)
                _distance = value
            End Set
        End Property

        Public Property Rotation() As Quaternion
            Get
                Return _rotation
            End Get
            Set(ByVal value As Quaternion)
                _rotation = value
            End Set
        End Property

        Public Property ProjectionMode() As projectionType
            Get
                Return _projectionMode
            End Get
            Set(ByVal value As projectionType)
                _projectionMode = value
            End Set
        End Property

        Public Property FieldOfView() As Double
            Get
                Return _fieldOfView
            End Get
            Set(ByVal value As Double)
                _fieldOfView = value
            End Set
        End Property

        Public Property ZoomFactor() As Double
            Get
                Return _zoomFactor
            End Get
            Set(ByVal value As Double)
                _zoomFactor = value
            End Set
        End Property

        ''' <summary>
        ''' The eye position: the target moved back along the turned view direction.
        ''' </summary>
        Public ReadOnly Property Location() As Point3D
            Get
                Return _target + _rotation.Rotate(Vector3D.AxisZ) * _distance
            End Get
        End Property

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New Camera(CType(_target.Clone(), Point3D), _distance, New Quaternion(_rotation.X, _rotation.Y, _rotation.Z, _rotation.W),
                              _projectionMode, _fieldOfView, _zoomFactor, _moveTarget, _nearPlaneRatio)
        End Function
    End Class

    ''' <summary>
    ''' A button of a viewport toolbar.
    ''' </summary>
    Public Class ToolBarButton
        Public Enum styleType
            PushButton
            ToggleButton
            Image
            BlackAndWhite
        End Enum

        Private _toolTipText As String
        Private _style As styleType
        Private _enabled As Boolean
        Private _visible As Boolean
        Private _pushed As Boolean

        Public Sub New()
            Me.New("", styleType.PushButton, True, True)
        End Sub

        Public Sub New(ByVal toolTipText As String, ByVal style As styleType, ByVal enabled As Boolean, ByVal visible As Boolean)
            _toolTipText = toolTipText
            _style = style
            _enabled = enabled
            _visible = visible
        End Sub

        Public Property ToolTipText() As String
            Get
                Return _toolTipText
            End Get
            Set(ByVal value As String)
                _toolTipText = value
            End Set
        End Property

        Public Property Style() As styleType
            Get
                Return _style
            End Get
            Set(ByVal value As styleType)
                _style = value
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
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

        Public Property Pushed() As Boolean
            Get
                Return _pushed
            End Get
            Set(ByVal value As Boolean)
                _pushed = value
            End Set
        End Property
    End Class

    Public Class HomeToolBarButton
        Inherits ToolBarButton
        Public Sub New(ByVal toolTipText As String, ByVal style As styleType, ByVal enabled As Boolean, ByVal visible As Boolean)
            MyBase.New(toolTipText, style, enabled, visible)
        End Sub
    End Class

    Public Class MagnifyingGlassToolBarButton
        Inherits ToolBarButton
        Public Sub New(ByVal toolTipText As String, ByVal style As styleType, ByVal enabled As Boolean, ByVal visible As Boolean)
            MyBase.New(toolTipText, style, enabled, visible)
        End Sub
    End Class

    Public Class ZoomWindowToolBarButton
        Inherits ToolBarButton
        Public Sub New(ByVal toolTipText As String, ByVal style As styleType, ByVal enabled As Boolean, ByVal visible As Boolean)
            MyBase.New(toolTipText, style, enabled, visible)
        End Sub
    End Class

    Public Class ZoomToolBarButton
        Inherits ToolBarButton
        Public Sub New(ByVal toolTipText As String, ByVal style As styleType, ByVal enabled As Boolean, ByVal visible As Boolean)
            MyBase.New(toolTipText, style, enabled, visible)
        End Sub
    End Class

    Public Class PanToolBarButton
        Inherits ToolBarButton
        Public Sub New(ByVal toolTipText As String, ByVal style As styleType, ByVal enabled As Boolean, ByVal visible As Boolean)
            MyBase.New(toolTipText, style, enabled, visible)
        End Sub
    End Class

    Public Class RotateToolBarButton
        Inherits ToolBarButton
        Public Sub New(ByVal toolTipText As String, ByVal style As styleType, ByVal enabled As Boolean, ByVal visible As Boolean)
            MyBase.New(toolTipText, style, enabled, visible)
        End Sub
    End Class

    Public Class ZoomFitToolBarButton
        Inherits ToolBarButton
        Public Sub New(ByVal toolTipText As String, ByVal style As styleType, ByVal enabled As Boolean, ByVal visible As Boolean)
            MyBase.New(toolTipText, style, enabled, visible)
        End Sub
    End Class

    Public Class CancelToolBarButton
        Inherits ToolBarButton
        Public Sub New(ByVal toolTipText As String, ByVal style As styleType, ByVal enabled As Boolean, ByVal visible As Boolean)
            MyBase.New(toolTipText, style, enabled, visible)
        End Sub
    End Class

    ''' <summary>
    ''' A viewport toolbar: its buttons and where it sits. It is not drawn, so no point of the
    ''' viewport lies on it.
    ''' </summary>
    Public Class ToolBar
        Public Enum positionType
            TopLeft
            TopCenter
            TopRight
            VerticalLeft
            VerticalRight
            HorizontalBottomCenter
            BottomLeft
            BottomRight
        End Enum

        Private _position As positionType
        Private _visible As Boolean
        Private _buttons As New List(Of ToolBarButton)

        Public Sub New()
            Me.New(positionType.TopRight, True, New ToolBarButton() {})
        End Sub

        Public Sub New(ByVal position As positionType, ByVal visible As Boolean, ByVal buttons As ToolBarButton())
            _position = position
            _visible = visible
            If buttons IsNot Nothing Then _buttons.AddRange(buttons)
        End Sub

        Public Property Position() As positionType
            Get
                Return _position
            End Get
            Set(ByVal value As positionType)
                _position = value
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

        Public ReadOnly Property Buttons() As List(Of ToolBarButton)
            Get
                Return _buttons
            End Get
        End Property

        ''' <summary>
        ''' Whether a point of the viewport lies on the toolbar; the toolbar is not drawn, so never.
        ''' </summary>
        Public Function Contains(ByVal location As Point) As Boolean
            ' The library tests the point against the toolbar it draws. Here the result is always
            ' False, so a click is never taken as falling on a toolbar button.
            Return False
        End Function
    End Class

    ''' <summary>
    ''' The progress bar a viewport shows during long work.
    ''' </summary>
    Public Class ProgressBar
        Public Enum styleType
            Linear
            Circular
            TextOnly
            BlackAndWhite
        End Enum

        Private _style As styleType
        Private _value As Integer
        Private _text As String
        Private _textColor As Color
        Private _backColor As Color
        Private _color As Color
        Private _lineWeight As Double
        Private _visible As Boolean
        Private _cancelButton As ToolBarButton
        Private _showElapsedTime As Boolean

        Public Sub New()
            Me.New(styleType.Linear, 0, "", Color.Black, Color.Transparent, Color.Green, 1.0, True, Nothing, False)
        End Sub

        Public Sub New(ByVal style As styleType, ByVal value As Integer, ByVal text As String, ByVal textColor As Color,
                       ByVal backColor As Color, ByVal color As Color, ByVal lineWeight As Double, ByVal visible As Boolean,
                       ByVal cancelButton As ToolBarButton, ByVal showElapsedTime As Boolean)
            _style = style
            _value = value
            _text = text
            _textColor = textColor
            _backColor = backColor
            _color = color
            _lineWeight = lineWeight
            _visible = visible
            _cancelButton = cancelButton
            _showElapsedTime = showElapsedTime
        End Sub

        Public Property Value() As Integer
            Get
                Return _value
            End Get
            Set(ByVal value As Integer)
                _value = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
            End Set
        End Property

        Public Property TextColor() As Color
            Get
                Return _textColor
            End Get
            Set(ByVal value As Color)
                _textColor = value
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
    ''' A grid on a plane, from min to max with a step.
    ''' </summary>
    Public Class Grid
        Private _min As Point2D
        Private _max As Point2D
        Private _step As Double
        Private _plane As Plane
        Private _visible As Boolean
        Private _autoSize As Boolean

        Public Sub New()
            Me.New(New Point2D(-100, -100), New Point2D(100, 100), 10, Plane.XY, Color.Gray, Color.DimGray, Color.DimGray,
                   False, False, False, False, 10, 100, 10, Color.Gray, Color.Transparent, False)
        End Sub

        ''' <summary>
        ''' The library's grid keeps the line, major-line, axis, border and fill colours, the
        ''' auto-step and cell-count settings and uses them to draw. This stub drops all of those
        ''' arguments and keeps only the extent, step, plane, visibility and auto-size, so changing
        ''' the dropped ones here has no effect.
        ''' </summary>
        Public Sub New(ByVal min As Point2D, ByVal max As Point2D, ByVal [step] As Double, ByVal plane As Plane,
                       ByVal lineColor As Color, ByVal majorLineColor As Color, ByVal axisLineColor As Color,
                       ByVal visible As Boolean, ByVal majorLinesEvery As Boolean, ByVal autoSize As Boolean, ByVal autoStep As Boolean,
                       ByVal minNumberOfCells As Integer, ByVal maxNumberOfCells As Integer, ByVal majorLinesEveryCount As Integer,
                       ByVal borderColor As Color, ByVal fillColor As Color, ByVal fillBorder As Boolean,
                       Optional ByVal secondFillColor As Color = Nothing)
            _min = min
            _max = max
            _step = [step]
            _plane = plane
            _visible = visible
            _autoSize = autoSize
        End Sub

        Public Property AutoSize() As Boolean
            Get
                Return _autoSize
            End Get
            Set(ByVal value As Boolean)
                _autoSize = value
            End Set
        End Property

        Public Property Min() As Point2D
            Get
                Return _min
            End Get
            Set(ByVal value As Point2D)
                _min = value
            End Set
        End Property

        Public Property Max() As Point2D
            Get
                Return _max
            End Get
            Set(ByVal value As Point2D)
                _max = value
            End Set
        End Property

        Public Property [Step]() As Double
            Get
                Return _step
            End Get
            Set(ByVal value As Double)
                _step = value
            End Set
        End Property

        Public Property Plane() As Plane
            Get
                Return _plane
            End Get
            Set(ByVal value As Plane)
                _plane = value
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
    ''' A mouse button together with a modifier key.
    ''' </summary>
    Public Class MouseButton
        Private _button As mouseButtonsZPR
        Private _modifier As modifierKeys

        Public Sub New(ByVal button As mouseButtonsZPR, ByVal modifier As modifierKeys)
            _button = button
            _modifier = modifier
        End Sub

        Public ReadOnly Property Button() As mouseButtonsZPR
            Get
                Return _button
            End Get
        End Property

        Public ReadOnly Property ModifierKey() As modifierKeys
            Get
                Return _modifier
            End Get
        End Property
    End Class

    Public Class RotateSettings
        Private _mouseButton As MouseButton
        Private _stepAngle As Double
        Private _enabled As Boolean
        Private _rotationMode As rotationType
        Private _rotationCenter As rotationCenterType
        Private _center As Point3D

        Public Sub New(ByVal mouseButton As MouseButton, ByVal stepAngle As Double, ByVal enabled As Boolean, ByVal speed As Double,
                       ByVal rotationMode As rotationType, ByVal rotationCenter As rotationCenterType, ByVal center As Point3D,
                       ByVal showCenter As Boolean)
            _mouseButton = mouseButton
            _stepAngle = stepAngle
            _enabled = enabled
            _rotationMode = rotationMode
            _rotationCenter = rotationCenter
            _center = center
        End Sub

        Public Property Enabled() As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
            End Set
        End Property

        Public Property RotationMode() As rotationType
            Get
                Return _rotationMode
            End Get
            Set(ByVal value As rotationType)
                _rotationMode = value
            End Set
        End Property
    End Class

    Public Class ZoomSettings
        Private _mouseButton As MouseButton
        Private _stepPercent As Integer
        Private _enabled As Boolean
        Private _style As zoomStyleType

        Public Sub New(ByVal mouseButton As MouseButton, ByVal stepPercent As Integer, ByVal enabled As Boolean, ByVal style As zoomStyleType,
                       ByVal invert As Boolean, ByVal speed As Double, ByVal rubberBandColor As Color,
                       ByVal perspectiveFit As Camera.perspectiveFitType, ByVal acceleration As Boolean, ByVal wheelStep As Integer,
                       ByVal zoomOnWheel As Boolean)
            _mouseButton = mouseButton
            _stepPercent = stepPercent
            _enabled = enabled
            _style = style
        End Sub

        Public Property Enabled() As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
            End Set
        End Property

        Public Property ZoomStyle() As zoomStyleType
            Get
                Return _style
            End Get
            Set(ByVal value As zoomStyleType)
                _style = value
            End Set
        End Property
    End Class

    Public Class PanSettings
        Private _mouseButton As MouseButton
        Private _stepPercent As Integer
        Private _enabled As Boolean

        Public Sub New(ByVal mouseButton As MouseButton, ByVal stepPercent As Integer, ByVal enabled As Boolean)
            _mouseButton = mouseButton
            _stepPercent = stepPercent
            _enabled = enabled
        End Sub

        Public Property Enabled() As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
            End Set
        End Property
    End Class

    Public Class NavigationSettings
        Private _mode As Camera.navigationType
        Private _mouseButton As MouseButton
        Private _min As Point3D
        Private _max As Point3D

        Public Sub New(ByVal mode As Camera.navigationType, ByVal mouseButton As MouseButton, ByVal min As Point3D, ByVal max As Point3D,
                       ByVal speed As Double, ByVal rotationSpeed As Double, ByVal stepLength As Double)
            _mode = mode
            _mouseButton = mouseButton
            _min = min
            _max = max
        End Sub

        Public Property Mode() As Camera.navigationType
            Get
                Return _mode
            End Get
            Set(ByVal value As Camera.navigationType)
                _mode = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The XYZ icon in a viewport corner.
    ''' </summary>
    Public Class CoordinateSystemIcon
        Private _visible As Boolean
        Private _position As coordinateSystemPositionType
        Private _labelFont As Font

        Public Sub New(ByVal arrowColor As Color, ByVal labelColor As Color, ByVal shadowColor As Color, ByVal originColor As Color,
                       ByVal originLabel As String, ByVal labelX As String, ByVal labelY As String, ByVal labelZ As String,
                       ByVal visible As Boolean, ByVal position As coordinateSystemPositionType, ByVal size As Integer,
                       ByVal lighting As Boolean)
            _visible = visible
            _position = position
        End Sub

        Public Property Visible() As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
            End Set
        End Property

        Public Property LabelFont() As Font
            Get
                Return _labelFont
            End Get
            Set(ByVal value As Font)
                _labelFont = value
            End Set
        End Property
        Friend Function MemberwiseCopy() As Object
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>
    ''' The symbol at the world origin.
    ''' </summary>
    Public Class OriginSymbol
        Private _size As Double
        Private _style As originSymbolStyleType
        Private _visible As Boolean
        Private _labelFont As Font

        Public Sub New(ByVal size As Double, ByVal style As originSymbolStyleType, ByVal labelColor As Color,
                       ByVal colorX As Color, ByVal colorY As Color, ByVal colorZ As Color,
                       ByVal originLabel As String, ByVal labelX As String, ByVal labelY As String, ByVal labelZ As String,
                       ByVal visible As Boolean, ByVal labelFont As Font, ByVal lighting As Boolean)
            _size = size
            _style = style
            _visible = visible
            _labelFont = labelFont
        End Sub

        Public Property Visible() As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
            End Set
        End Property

        Public Property LabelFont() As Font
            Get
                Return _labelFont
            End Get
            Set(ByVal value As Font)
                _labelFont = value
            End Set
        End Property
        Friend Function MemberwiseCopy() As Object
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>
    ''' The view cube in a viewport corner.
    ''' </summary>
    Public Class ViewCubeIcon
        Private _position As coordinateSystemPositionType
        Private _visible As Boolean
        Private _font As Font
        Private _initialRotation As Quaternion

        Public Sub New(ByVal position As coordinateSystemPositionType, ByVal visible As Boolean, ByVal highlightColor As Color,
                       ByVal showRing As Boolean,
                       ByVal frontText As String, ByVal backText As String, ByVal leftText As String, ByVal rightText As String,
                       ByVal topText As String, ByVal bottomText As String,
                       ByVal frontColor As Color, ByVal backColor As Color, ByVal leftColor As Color, ByVal rightColor As Color,
                       ByVal topColor As Color, ByVal bottomColor As Color,
                       ByVal southLetter As Char, ByVal northLetter As Char, ByVal westLetter As Char, ByVal eastLetter As Char,
                       ByVal showCompass As Boolean, ByVal edgeColor As Color, ByVal textColor As Color, ByVal size As Integer,
                       ByVal lighting As Boolean, ByVal showTexture As Boolean,
                       ByVal frontImage As Image, ByVal backImage As Image, ByVal leftImage As Image, ByVal rightImage As Image,
                       ByVal topImage As Image, ByVal bottomImage As Image, ByVal rotateOnClick As Boolean)
            _position = position
            _visible = visible
        End Sub

        Public Property Visible() As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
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

        Public Property InitialRotation() As Quaternion
            Get
                Return _initialRotation
            End Get
            Set(ByVal value As Quaternion)
                _initialRotation = value
            End Set
        End Property
        Friend Function MemberwiseCopy() As Object
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>
    ''' A colour legend of a viewport.
    ''' </summary>
    Public Class Legend
        Private _title As String
        Private _visible As Boolean

        Public Sub New()
        End Sub

        Public Property Title() As String
            Get
                Return _title
            End Get
            Set(ByVal value As String)
                _title = value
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
    ''' How shaded scenes draw their edges and shadows.
    ''' </summary>
    Public Class DisplayModeSettingsRendered
        Private _showEdges As Boolean
        Private _edgeColorMethod As edgeColorMethodType
        Private _edgeColor As Color
        Private _silhouettesDrawingMode As silhouettesDrawingType
        Private _shadowMode As shadowType

        Public Sub New()
            Me.New(True, edgeColorMethodType.SingleColor, Color.Black, 1.0!, 2.0!, silhouettesDrawingType.LastFrame, False,
                   shadowType.None, Nothing, False, True, 0.3!, realisticShadowQualityType.High)
        End Sub

        Public Sub New(ByVal showEdges As Boolean, ByVal edgeColorMethod As edgeColorMethodType, ByVal edgeColor As Color,
                       ByVal edgeThickness As Single, ByVal silhouetteThickness As Single,
                       ByVal silhouettesDrawingMode As silhouettesDrawingType, ByVal showInternalWires As Boolean,
                       ByVal shadowMode As shadowType, ByVal environmentMap As Image, ByVal planarReflections As Boolean,
                       ByVal showNormals As Boolean, ByVal planarReflectionsIntensity As Single,
                       ByVal realisticShadowQuality As realisticShadowQualityType)
            _showEdges = showEdges
            _edgeColorMethod = edgeColorMethod
            _edgeColor = edgeColor
            _silhouettesDrawingMode = silhouettesDrawingMode
            _shadowMode = shadowMode
        End Sub

        Public Property ShowEdges() As Boolean
            Get
                Return _showEdges
            End Get
            Set(ByVal value As Boolean)
                _showEdges = value
            End Set
        End Property

        Public Property EdgeColorMethod() As edgeColorMethodType
            Get
                Return _edgeColorMethod
            End Get
            Set(ByVal value As edgeColorMethodType)
                _edgeColorMethod = value
            End Set
        End Property

        Public Property SilhouettesDrawingMode() As silhouettesDrawingType
            Get
                Return _silhouettesDrawingMode
            End Get
            Set(ByVal value As silhouettesDrawingType)
                _silhouettesDrawingMode = value
            End Set
        End Property

        Public Property ShadowMode() As shadowType
            Get
                Return _shadowMode
            End Get
            Set(ByVal value As shadowType)
                _shadowMode = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' How the hidden-lines display mode draws.
    ''' </summary>
    Public Class HiddenLinesSettings
        Private _lighting As Boolean = True
        Private _colorMethod As hiddenLinesColorMethodType
        Private _dashedHiddenLines As Boolean = True

        Public Property Lighting() As Boolean
            Get
                Return _lighting
            End Get
            Set(ByVal value As Boolean)
                _lighting = value
            End Set
        End Property

        Public Property ColorMethod() As hiddenLinesColorMethodType
            Get
                Return _colorMethod
            End Get
            Set(ByVal value As hiddenLinesColorMethodType)
                _colorMethod = value
            End Set
        End Property

        Public Property DashedHiddenLines() As Boolean
            Get
                Return _dashedHiddenLines
            End Get
            Set(ByVal value As Boolean)
                _dashedHiddenLines = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' How back faces are coloured.
    ''' </summary>
    Public Class BackfaceSettings
        Private _colorMethod As backfaceColorMethodType

        Public Property ColorMethod() As backfaceColorMethodType
            Get
                Return _colorMethod
            End Get
            Set(ByVal value As backfaceColorMethodType)
                _colorMethod = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One of the scene lights.
    ''' </summary>
    Public Class Light
        Private _active As Boolean = True

        Public Property Active() As Boolean
            Get
                Return _active
            End Get
            Set(ByVal value As Boolean)
                _active = value
            End Set
        End Property
    End Class

#End Region

#Region "Viewport"

    ''' <summary>
    ''' One view of a ViewportLayout: its camera, background, toolbar, icons and view.
    ''' </summary>
    Public Class Viewport
        Implements ICloneable

        ''' <summary>
        ''' The stored named views of a viewport.
        ''' </summary>
        Public Class SavedViewsManager
            Private _views As New List(Of Camera)
            Private _capacity As Integer

            Public Sub New(ByVal capacity As Integer)
                _capacity = capacity
            End Sub

            Public ReadOnly Property Capacity() As Integer
                Get
                    Return _capacity
                End Get
            End Property

            Public ReadOnly Property Views() As List(Of Camera)
                Get
                    Return _views
                End Get
            End Property
        End Class

        Private _location As Point
        Private _size As Size
        Private _background As BackgroundSettings
        Private _camera As Camera
        Private _toolBars As ToolBar()
        Private _displayMode As displayType
        Private _grids As Grid()
        Private _rotate As RotateSettings
        Private _zoom As ZoomSettings
        Private _pan As PanSettings
        Private _navigation As NavigationSettings
        Private _savedViews As SavedViewsManager
        Private _viewType As viewType
        Private _coordinateSystemIcon As CoordinateSystemIcon
        Private _originSymbol As OriginSymbol
        Private _viewCubeIcon As ViewCubeIcon
        Private _legends As Legend() = New Legend() {}

        Public Sub New()
            Me.New(New Point(0, 0), New Size(100, 100), New BackgroundSettings(), New Camera(), New ToolBar() {New ToolBar()},
                   displayType.Rendered, True, False, False, False, New Grid() {}, False, Nothing, Nothing, Nothing, Nothing,
                   New SavedViewsManager(8), viewType.Trimetric)
        End Sub

        Public Sub New(ByVal location As Point, ByVal size As Size, ByVal background As BackgroundSettings, ByVal camera As Camera,
                       ByVal toolBars As ToolBar(), ByVal displayMode As displayType,
                       ByVal showOrigin As Boolean, ByVal showGrid As Boolean, ByVal showLegend As Boolean, ByVal showStatus As Boolean,
                       ByVal grids As Grid(), ByVal showMirror As Boolean,
                       ByVal rotate As RotateSettings, ByVal zoom As ZoomSettings, ByVal pan As PanSettings,
                       ByVal navigation As NavigationSettings, ByVal savedViews As SavedViewsManager, ByVal initialView As viewType)
            ' The showOrigin, showGrid, showLegend, showStatus and showMirror flags are dropped
            ' here, so they switch nothing on or off. In the library these flags control whether
            ' the viewport shows those elements.
            _location = location
            _size = size
            _background = background
            _camera = camera
            _toolBars = toolBars
            _displayMode = displayMode
            _grids = grids
            _rotate = rotate
            _zoom = zoom
            _pan = pan
            _navigation = navigation
            _savedViews = savedViews
            _viewType = initialView
        End Sub

        Public Property Location() As Point
            Get
                Return _location
            End Get
            Set(ByVal value As Point)
                _location = value
            End Set
        End Property

        Public Property Size() As Size
            Get
                Return _size
            End Get
            Set(ByVal value As Size)
                _size = value
            End Set
        End Property

        Public Property Background() As BackgroundSettings
            Get
                Return _background
            End Get
            Set(ByVal value As BackgroundSettings)
                _background = value
            End Set
        End Property

        Public Property Camera() As Camera
            Get
                Return _camera
            End Get
            Set(ByVal value As Camera)
                _camera = value
            End Set
        End Property

        Public Property ToolBars() As ToolBar()
            Get
                Return _toolBars
            End Get
            Set(ByVal value As ToolBar())
                _toolBars = value
            End Set
        End Property

        ''' <summary>
        ''' The first toolbar (a hidden empty one when the viewport has none).
        ''' </summary>
        Public ReadOnly Property ToolBar() As ToolBar
            Get
                If _toolBars Is Nothing OrElse _toolBars.Length = 0 Then _toolBars = New ToolBar() {New ToolBar(ToolBar.positionType.TopRight, False, Nothing)}
                Return _toolBars(0)
            End Get
        End Property

        Public Property DisplayMode() As displayType
            Get
                Return _displayMode
            End Get
            Set(ByVal value As displayType)
                _displayMode = value
            End Set
        End Property

        Public Property Grids() As Grid()
            Get
                Return _grids
            End Get
            Set(ByVal value As Grid())
                _grids = value
            End Set
        End Property

        Public ReadOnly Property SavedViews() As SavedViewsManager
            Get
                Return _savedViews
            End Get
        End Property

        ''' <summary>
        ''' The last standard view set on this viewport.
        ''' </summary>
        Public Property ViewType() As viewType
            Get
                Return _viewType
            End Get
            Set(ByVal value As viewType)
                _viewType = value
            End Set
        End Property

        Public Property CoordinateSystemIcon() As CoordinateSystemIcon
            Get
                Return _coordinateSystemIcon
            End Get
            Set(ByVal value As CoordinateSystemIcon)
                _coordinateSystemIcon = value
            End Set
        End Property

        Public Property OriginSymbol() As OriginSymbol
            Get
                Return _originSymbol
            End Get
            Set(ByVal value As OriginSymbol)
                _originSymbol = value
            End Set
        End Property

        Public Property ViewCubeIcon() As ViewCubeIcon
            Get
                Return _viewCubeIcon
            End Get
            Set(ByVal value As ViewCubeIcon)
                _viewCubeIcon = value
            End Set
        End Property

        Public Property Legends() As Legend()
            Get
                Return _legends
            End Get
            Set(ByVal value As Legend())
                _legends = value
            End Set
        End Property

        ''' <summary>
        ''' A copy with its own camera, background and icons' visibility, so changing the copy
        ''' leaves this viewport as it was.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim v As Viewport = CType(MemberwiseClone(), Viewport)
            If _camera IsNot Nothing Then v._camera = CType(_camera.Clone(), Camera)
            If _background IsNot Nothing Then v._background = CType(_background.Clone(), BackgroundSettings)
            If _coordinateSystemIcon IsNot Nothing Then v._coordinateSystemIcon = CType(_coordinateSystemIcon.MemberwiseCopy(), CoordinateSystemIcon)
            If _originSymbol IsNot Nothing Then v._originSymbol = CType(_originSymbol.MemberwiseCopy(), OriginSymbol)
            If _viewCubeIcon IsNot Nothing Then v._viewCubeIcon = CType(_viewCubeIcon.MemberwiseCopy(), ViewCubeIcon)
            Return v
        End Function
    End Class

#End Region

End Namespace
