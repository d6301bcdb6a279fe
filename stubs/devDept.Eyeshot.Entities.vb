' Stand-in for the entities (devDept.Eyeshot.Entities) of the commercial 3D viewport library,
' which can't be had here. Each entity keeps its defining geometry (points, radius, plane,
' text, ...), transforms it for real (Translate, Rotate, Scale) and copies itself (Clone), so
' what was drawn can be read back from the viewport. Regions extrude, revolve and sweep into
' plain triangle sets; nothing is rendered. Only the members the project calls are here.

Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities

#Region "Base"

    ''' <summary>
    ''' Something a viewport holds: colour, layer, visibility, and geometry that can be moved.
    ''' </summary>
    Public MustInherit Class Entity
        Implements ICloneable

        Private _color As Color = Color.Black
        Private _colorMethod As colorMethodType = colorMethodType.byLayer
        Private _layerName As String = LayerKeyedCollection.DefaultLayerName
        Private _visible As Boolean = True
        Private _lineWeight As Single = 1.0!
        Private _entityData As Object
        Private _selected As Boolean

        Public Property Color() As Color
            Get
                Return _color
            End Get
            Set(ByVal value As Color)
                _color = value
            End Set
        End Property

        Public Property ColorMethod() As colorMethodType
            Get
                Return _colorMethod
            End Get
            Set(ByVal value As colorMethodType)
                _colorMethod = value
            End Set
        End Property

        Public Property LayerName() As String
            Get
                Return _layerName
            End Get
            Set(ByVal value As String)
                _layerName = value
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

        Public Property LineWeight() As Single
            Get
                Return _lineWeight
            End Get
            Set(ByVal value As Single)
                _lineWeight = value
            End Set
        End Property

        Public Property EntityData() As Object
            Get
                Return _entityData
            End Get
            Set(ByVal value As Object)
                _entityData = value
            End Set
        End Property

        Public Property Selected() As Boolean
            Get
                Return _selected
            End Get
            Set(ByVal value As Boolean)
                _selected = value
            End Set
        End Property

        ''' <summary>
        ''' The size of the box around the entity (Nothing when it has no points).
        ''' </summary>
        Public ReadOnly Property BoxSize() As Vector3D
            Get
                Dim pts As Point3D() = GetPoints()
                If pts.Length = 0 Then Return Nothing
                Return New Vector3D(pts.Max(Function(p) p.X) - pts.Min(Function(p) p.X),
                                    pts.Max(Function(p) p.Y) - pts.Min(Function(p) p.Y),
                                    pts.Max(Function(p) p.Z) - pts.Min(Function(p) p.Z))
            End Get
        End Property

        ''' <summary>
        ''' Moves every defining point by the transformation.
        ''' </summary>
        Public MustOverride Sub TransformBy(ByVal transform As Transformation)

        Public Sub Translate(ByVal dx As Double, ByVal dy As Double, Optional ByVal dz As Double = 0)
            TransformBy(New Translation(dx, dy, dz))
        End Sub

        Public Sub Translate(ByVal v As Vector3D)
            TransformBy(New Translation(v))
        End Sub

        Public Sub Rotate(ByVal angleInRadians As Double, ByVal axis As Vector3D)
            TransformBy(New Rotation(angleInRadians, axis))
        End Sub

        Public Sub Rotate(ByVal angleInRadians As Double, ByVal axis As Vector3D, ByVal center As Point3D)
            TransformBy(New Rotation(angleInRadians, axis, center))
        End Sub

        Public Sub Scale(ByVal factor As Double)
            TransformBy(New Scaling(factor))
        End Sub

        Public Sub Scale(ByVal sx As Double, ByVal sy As Double, ByVal sz As Double)
            TransformBy(New Scaling(sx, sy, sz))
        End Sub

        Public Sub Scale(ByVal center As Point3D, ByVal factor As Double)
            TransformBy(New Scaling(center, factor, factor, factor))
        End Sub

        ''' <summary>
        ''' Brings derived data up to date; the stand-in derives everything on demand.
        ''' </summary>
        Public Overridable Sub Regen(ByVal chordalError As Double)
        End Sub

        Public Sub Regen()
            Regen(0)
        End Sub

        Public MustOverride Function Clone() As Object Implements ICloneable.Clone

        ''' <summary>
        ''' The points that define the entity (for boxes and exports).
        ''' </summary>
        Friend MustOverride Function GetPoints() As Point3D()

        ''' <summary>
        ''' A curve as a polyline (curves override; other entities give their points).
        ''' </summary>
        Friend Overridable Function CurvePoints() As Point3D()
            Return GetPoints()
        End Function

        ''' <summary>
        ''' The triangles of a faceted entity (none for curves and annotations).
        ''' </summary>
        Friend Overridable Function GetTriangles() As Point3D()()
            Return New Point3D()() {}
        End Function

        ''' <summary>
        ''' Copies colour, layer and the other common settings onto a clone.
        ''' </summary>
        Protected Function CopyCommonTo(Of T As Entity)(ByVal e As T) As T
            e.Color = _color
            e.ColorMethod = _colorMethod
            e.LayerName = _layerName
            e.Visible = _visible
            e.LineWeight = _lineWeight
            e.EntityData = _entityData
            Return e
        End Function

        Friend Shared Function ClonePoints(ByVal pts As IEnumerable(Of Point3D)) As Point3D()
            Return pts.Select(Function(p) New Point3D(p.X, p.Y, p.Z)).ToArray()
        End Function

        Friend Shared Sub TransformPoints(ByVal pts As IEnumerable(Of Point3D), ByVal t As Transformation)
            For Each p As Point3D In pts
                p.TransformBy(t)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A curve: lines, arcs, circles, polylines, splines and chains of them.
    ''' </summary>
    Public Interface ICurve
    End Interface

    ''' <summary>
    ''' Three vertex indices of a triangle.
    ''' </summary>
    Public Class IndexTriangle
        Private _v1 As Integer
        Private _v2 As Integer
        Private _v3 As Integer

        Public Sub New(ByVal v1 As Integer, ByVal v2 As Integer, ByVal v3 As Integer)
            _v1 = v1
            _v2 = v2
            _v3 = v3
        End Sub

        Public Property V1() As Integer
            Get
                Return _v1
            End Get
            Set(ByVal value As Integer)
                _v1 = value
            End Set
        End Property

        Public Property V2() As Integer
            Get
                Return _v2
            End Get
            Set(ByVal value As Integer)
                _v2 = value
            End Set
        End Property

        Public Property V3() As Integer
            Get
                Return _v3
            End Get
            Set(ByVal value As Integer)
                _v3 = value
            End Set
        End Property
    End Class

#End Region

#Region "Curves"

    ''' <summary>
    ''' A straight segment.
    ''' </summary>
    Public Class Line
        Inherits Entity
        Implements ICurve

        Private _startPoint As Point3D
        Private _endPoint As Point3D

        Public Sub New(ByVal startPoint As Point3D, ByVal endPoint As Point3D)
            _startPoint = CType(startPoint.Clone(), Point3D)
            _endPoint = CType(endPoint.Clone(), Point3D)
        End Sub

        Public Sub New(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
            Me.New(New Point3D(x1, y1, 0), New Point3D(x2, y2, 0))
        End Sub

        Public Sub New(ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double)
            Me.New(New Point3D(x1, y1, z1), New Point3D(x2, y2, z2))
        End Sub

        ''' <summary>
        ''' A segment given by plane coordinates on a plane.
        ''' </summary>
        Public Sub New(ByVal plane As Plane, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
            Me.New(plane.PointAt(x1, y1), plane.PointAt(x2, y2))
        End Sub

        Public Property StartPoint() As Point3D
            Get
                Return _startPoint
            End Get
            Set(ByVal value As Point3D)
                _startPoint = value
            End Set
        End Property

        Public Property EndPoint() As Point3D
            Get
                Return _endPoint
            End Get
            Set(ByVal value As Point3D)
                _endPoint = value
            End Set
        End Property

        Public ReadOnly Property Length() As Double
            Get
                Return _startPoint.DistanceTo(_endPoint)
            End Get
        End Property

        Public Sub Reverse()
            Dim t As Point3D = _startPoint
            _startPoint = _endPoint
            _endPoint = t
        End Sub

        Public Overrides Sub TransformBy(ByVal transform As Transformation)
            _startPoint.TransformBy(transform)
            _endPoint.TransformBy(transform)
        End Sub

        Public Overrides Function Clone() As Object
            Return CopyCommonTo(New Line(_startPoint, _endPoint))
        End Function

        Friend Overrides Function GetPoints() As Point3D()
            Return New Point3D() {_startPoint, _endPoint}
        End Function
    End Class

    ''' <summary>
    ''' An arc of a circle on a plane, from a start to an end angle (radians, counter-clockwise
    ''' about the plane normal, measured from the plane's X axis).
    ''' </summary>
    Public Class Arc
        Inherits Entity
        Implements ICurve

        Private _plane As Plane
        Private _radius As Double
        Private _startAngle As Double
        Private _endAngle As Double
        Private _reversed As Boolean

        ''' <summary>
        ''' The arc on a plane parallel to XY through the center.
        ''' </summary>
        Public Sub New(ByVal center As Point3D, ByVal radius As Double, ByVal startAngle As Double, ByVal endAngle As Double)
            Me.New(New Plane(center, Vector3D.AxisX, Vector3D.AxisY), center, radius, startAngle, endAngle)
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal radius As Double, ByVal startAngle As Double, ByVal endAngle As Double)
            Me.New(New Point3D(x, y, z), radius, startAngle, endAngle)
        End Sub

        ''' <summary>
        ''' The arc on a plane, its center given in world or plane coordinates (a Point2D is in
        ''' plane coordinates).
        ''' </summary>
        Public Sub New(ByVal plane As Plane, ByVal center As Point2D, ByVal radius As Double, ByVal startAngle As Double, ByVal endAngle As Double)
            _plane = New Plane(ToWorld(plane, center), plane.AxisX, plane.AxisY)
            _radius = radius
            _startAngle = startAngle
            _endAngle = endAngle
            If _endAngle < _startAngle Then _endAngle += 2 * Math.PI * Math.Ceiling((_startAngle - _endAngle) / (2 * Math.PI))
        End Sub

        ''' <summary>
        ''' The arc on a plane with a center, from a start point to an end point (both given like
        ''' the center), the shorter way round.
        ''' </summary>
        Public Sub New(ByVal plane As Plane, ByVal center As Point2D, ByVal startPoint As Point2D, ByVal endPoint As Point2D)
            Me.New(plane, center, ToWorld(plane, center).DistanceTo(ToWorld(plane, startPoint)),
                   AngleOf(plane, center, startPoint), AngleOf(plane, center, endPoint))
            If _endAngle - _startAngle > Math.PI Then
                ' Clockwise is shorter: run from the end angle up to the start angle, reversed.
                Dim a As Double = _startAngle
                _startAngle = _endAngle - 2 * Math.PI
                _endAngle = a
                _reversed = True
            End If
        End Sub

        ''' <summary>
        ''' The arc on the plane parallel to XY through the center, from a start point to an end
        ''' point, the shorter way round.
        ''' </summary>
        Public Sub New(ByVal center As Point3D, ByVal startPoint As Point3D, ByVal endPoint As Point3D)
            Me.New(New Plane(center, Vector3D.AxisX, Vector3D.AxisY), center, startPoint, endPoint)
        End Sub

        Friend Shared Function ToWorld(ByVal plane As Plane, ByVal p As Point2D) As Point3D
            If TypeOf p Is Point3D Then Return CType(p.Clone(), Point3D)
            Return plane.PointAt(p.X, p.Y)
        End Function

        Private Shared Function AngleOf(ByVal plane As Plane, ByVal center As Point2D, ByVal p As Point2D) As Double
            Dim v As Vector3D = ToWorld(plane, p) - ToWorld(plane, center)
            Return Math.Atan2(Vector3D.Dot(v, plane.AxisY), Vector3D.Dot(v, plane.AxisX))
        End Function

        Public Property Plane() As Plane
            Get
                Return _plane
            End Get
            Set(ByVal value As Plane)
                _plane = value
            End Set
        End Property

        Public ReadOnly Property Center() As Point3D
            Get
                Return _plane.Origin
            End Get
        End Property

        Public Property Radius() As Double
            Get
                Return _radius
            End Get
            Set(ByVal value As Double)
                _radius = value
            End Set
        End Property

        Public ReadOnly Property StartAngle() As Double
            Get
                Return _startAngle
            End Get
        End Property

        Public ReadOnly Property EndAngle() As Double
            Get
                Return _endAngle
            End Get
        End Property

        Public ReadOnly Property StartPoint() As Point3D
            Get
                Return PointAtAngle(If(_reversed, _endAngle, _startAngle))
            End Get
        End Property

        Public ReadOnly Property EndPoint() As Point3D
            Get
                Return PointAtAngle(If(_reversed, _startAngle, _endAngle))
            End Get
        End Property

        Friend Function PointAtAngle(ByVal a As Double) As Point3D
            Return _plane.PointAt(_radius * Math.Cos(a), _radius * Math.Sin(a))
        End Function

        Public Sub Reverse()
            _reversed = Not _reversed
        End Sub

        Public Overrides Sub TransformBy(ByVal transform As Transformation)
            _plane.TransformBy(transform)
        End Sub

        Public Overrides Function Clone() As Object
            Dim a As New Arc(CType(_plane.Clone(), Plane), _plane.Origin, _radius, _startAngle, _endAngle)
            a._reversed = _reversed
            Return CopyCommonTo(a)
        End Function

        Friend Overrides Function GetPoints() As Point3D()
            Return CurvePoints()
        End Function

        ''' <summary>
        ''' Points every 10 degrees or less along the arc, in its running direction.
        ''' </summary>
        Friend Overrides Function CurvePoints() As Point3D()
            Dim sweep As Double = _endAngle - _startAngle
            Dim n As Integer = Math.Max(2, CInt(Math.Ceiling(Math.Abs(sweep) / (Math.PI / 18))))
            Dim pts As New List(Of Point3D)
            For i As Integer = 0 To n
                pts.Add(PointAtAngle(_startAngle + sweep * i / n))
            Next
            If _reversed Then pts.Reverse()
            Return pts.ToArray()
        End Function
    End Class

    ''' <summary>
    ''' A full circle on a plane.
    ''' </summary>
    Public Class Circle
        Inherits Arc

        Public Sub New(ByVal center As Point3D, ByVal radius As Double)
            MyBase.New(center, radius, 0, 2 * Math.PI)
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal radius As Double)
            MyBase.New(New Point3D(x, y, z), radius, 0, 2 * Math.PI)
        End Sub

        ''' <summary>
        ''' The circle on a plane around its origin.
        ''' </summary>
        Public Sub New(ByVal plane As Plane, ByVal radius As Double)
            MyBase.New(plane, plane.Origin, radius, 0, 2 * Math.PI)
        End Sub

        ''' <summary>
        ''' The circle on a plane around a center (a Point2D is in plane coordinates).
        ''' </summary>
        Public Sub New(ByVal plane As Plane, ByVal center As Point2D, ByVal radius As Double)
            MyBase.New(plane, center, radius, 0, 2 * Math.PI)
        End Sub

        Public Overrides Function Clone() As Object
            Return CopyCommonTo(New Circle(CType(Plane.Clone(), Plane), Radius))
        End Function
    End Class

    ''' <summary>
    ''' A polyline through vertices.
    ''' </summary>
    Public Class LinearPath
        Inherits Entity
        Implements ICurve

        Private _vertices As Point3D()

        Public Sub New(ByVal ParamArray vertices As Point3D())
            _vertices = ClonePoints(vertices)
        End Sub

        Public Sub New(ByVal vertices As IList(Of Point3D))
            _vertices = ClonePoints(vertices)
        End Sub

        ''' <summary>
        ''' A closed width × height rectangle with its low corner at the origin, on XY.
        ''' </summary>
        Public Sub New(ByVal width As Double, ByVal height As Double)
            Me.New(New Point3D(0, 0, 0), New Point3D(width, 0, 0), New Point3D(width, height, 0), New Point3D(0, height, 0), New Point3D(0, 0, 0))
        End Sub

        Public Property Vertices() As Point3D()
            Get
                Return _vertices
            End Get
            Set(ByVal value As Point3D())
                _vertices = value
            End Set
        End Property

        Public Sub Reverse()
            Array.Reverse(_vertices)
        End Sub

        Public Overrides Sub TransformBy(ByVal transform As Transformation)
            TransformPoints(_vertices, transform)
        End Sub

        Public Overrides Function Clone() As Object
            Return CopyCommonTo(New LinearPath(_vertices))
        End Function

        Friend Overrides Function GetPoints() As Point3D()
            Return _vertices
        End Function
    End Class

    ''' <summary>
    ''' A smooth curve through points (kept as its points and degree; drawn through the points).
    ''' </summary>
    Public Class Curve
        Inherits Entity
        Implements ICurve

        Private _points As Point3D()
        Private _degree As Integer

        Public Sub New(ByVal degree As Integer, ByVal points As IList(Of Point3D))
            _degree = degree
            _points = ClonePoints(points)
        End Sub

        ''' <summary>
        ''' The curve of the given degree that passes through the points.
        ''' </summary>
        Public Shared Function GlobalInterpolation(ByVal points As IList(Of Point3D), ByVal degree As Integer) As Curve
            Return New Curve(degree, points)
        End Function

        Public ReadOnly Property Degree() As Integer
            Get
                Return _degree
            End Get
        End Property

        Public ReadOnly Property InterpolationPoints() As Point3D()
            Get
                Return _points
            End Get
        End Property

        Public Sub Reverse()
            Array.Reverse(_points)
        End Sub

        Public Overrides Sub TransformBy(ByVal transform As Transformation)
            TransformPoints(_points, transform)
        End Sub

        Public Overrides Function Clone() As Object
            Return CopyCommonTo(New Curve(_degree, _points))
        End Function

        Friend Overrides Function GetPoints() As Point3D()
            Return _points
        End Function
    End Class

    ''' <summary>
    ''' A chain of curves, end to end.
    ''' </summary>
    Public Class CompositeCurve
        Inherits Entity
        Implements ICurve

        Private _curveList As New List(Of ICurve)

        Public Sub New(ByVal ParamArray curves As ICurve())
            _curveList.AddRange(curves)
        End Sub

        Public Sub New(ByVal curves As IEnumerable(Of ICurve))
            _curveList.AddRange(curves)
        End Sub

        Public ReadOnly Property CurveList() As List(Of ICurve)
            Get
                Return _curveList
            End Get
        End Property

        ''' <summary>
        ''' Runs the chain the other way: the curves in reverse order, each reversed.
        ''' </summary>
        Public Sub Reverse()
            _curveList.Reverse()
            For Each c As Object In _curveList
                c.Reverse()
            Next
        End Sub

        Public Overrides Sub TransformBy(ByVal transform As Transformation)
            For Each c As Entity In _curveList
                c.TransformBy(transform)
            Next
        End Sub

        Public Overrides Function Clone() As Object
            Return CopyCommonTo(New CompositeCurve(_curveList.Select(Function(c) CType(CType(c, Entity).Clone(), ICurve))))
        End Function

        Friend Overrides Function GetPoints() As Point3D()
            Return CurvePoints()
        End Function

        Friend Overrides Function CurvePoints() As Point3D()
            Dim pts As New List(Of Point3D)
            For Each c As Entity In _curveList
                For Each p As Point3D In c.CurvePoints()
                    If pts.Count = 0 OrElse pts(pts.Count - 1).DistanceTo(p) > 0.000000001 Then pts.Add(p)
                Next
            Next
            Return pts.ToArray()
        End Function
    End Class

#End Region

#Region "Faceted entities"

    ''' <summary>
    ''' What the mesh, the solid and the surface share: vertices and the index triangles over them.
    ''' </summary>
    Public MustInherit Class FacetedEntity
        Inherits Entity

        Protected _vertices As Point3D() = New Point3D() {}
        Protected _triangles As IndexTriangle() = New IndexTriangle() {}

        Public Overrides Sub TransformBy(ByVal transform As Transformation)
            TransformPoints(_vertices, transform)
        End Sub

        Protected Function CloneTriangles() As IndexTriangle()
            Return _triangles.Select(Function(t) New IndexTriangle(t.V1, t.V2, t.V3)).ToArray()
        End Function

        Friend Overrides Function GetPoints() As Point3D()
            Return _vertices
        End Function

        Friend Overrides Function GetTriangles() As Point3D()()
            Return Faceting.TrianglePoints(_vertices, _triangles)
        End Function
    End Class

    ''' <summary>
    ''' A triangle mesh: vertices and index triangles.
    ''' </summary>
    Public Class Mesh
        Inherits FacetedEntity

        Public Enum natureType
            Plain
            Smooth
            RichPlain
            RichSmooth
            ColorPlain
            ColorSmooth
            MulticolorPlain
            MulticolorSmooth
        End Enum

        Public Enum edgeStyleType
            None
            Free
            Sharp
            Boundaries
        End Enum

        Private _nature As natureType
        Private _edgeStyle As edgeStyleType = edgeStyleType.Sharp

        Public Sub New()
            Me.New(natureType.Plain)
        End Sub

        Public Sub New(ByVal nature As natureType)
            _nature = nature
        End Sub

        Public Sub New(ByVal vertices As Point3D(), ByVal triangles As IndexTriangle(), ByVal nature As natureType)
            _nature = nature
            _vertices = vertices
            _triangles = triangles
        End Sub

        Public Property Nature() As natureType
            Get
                Return _nature
            End Get
            Set(ByVal value As natureType)
                _nature = value
            End Set
        End Property

        Public Property EdgeStyle() As edgeStyleType
            Get
                Return _edgeStyle
            End Get
            Set(ByVal value As edgeStyleType)
                _edgeStyle = value
            End Set
        End Property

        Public Property Vertices() As Point3D()
            Get
                Return _vertices
            End Get
            Set(ByVal value As Point3D())
                _vertices = value
            End Set
        End Property

        Public Property Triangles() As IndexTriangle()
            Get
                Return _triangles
            End Get
            Set(ByVal value As IndexTriangle())
                _triangles = value
            End Set
        End Property

        Public Overrides Function Clone() As Object
            Dim m As New Mesh(ClonePoints(_vertices), CloneTriangles(), _nature)
            m.EdgeStyle = _edgeStyle
            Return CopyCommonTo(m)
        End Function
    End Class

    ''' <summary>
    ''' A closed body, kept as its triangles. A solid made by extruding a region also keeps the
    ''' region and the moves made since, so holes can later be cut through it.
    ''' </summary>
    Public Class Solid
        Inherits FacetedEntity

        Private _profile As Region
        Private _extrusion As Vector3D
        Private _placement As New Transformation()

        Public Sub New()
        End Sub

        Public Sub New(ByVal vertices As Point3D(), ByVal triangles As IndexTriangle())
            _vertices = vertices
            _triangles = triangles
        End Sub

        Public Property Vertices() As Point3D()
            Get
                Return _vertices
            End Get
            Set(ByVal value As Point3D())
                _vertices = value
            End Set
        End Property

        Public Property Triangles() As IndexTriangle()
            Get
                Return _triangles
            End Get
            Set(ByVal value As IndexTriangle())
                _triangles = value
            End Set
        End Property

        Friend Shared Function FromExtrusion(ByVal profile As Region, ByVal extrusion As Vector3D) As Solid
            Dim s As New Solid()
            s._profile = profile
            s._extrusion = extrusion
            Faceting.Extrude(profile, extrusion, s._vertices, s._triangles)
            Return s
        End Function

        ''' <summary>
        ''' Cuts the extrusion of a region out of the solid. Where the solid is itself an
        ''' extrusion in the same direction, the region's outline becomes a hole through it.
        ''' </summary>
        Public Sub ExtrudeRemove(ByVal region As Region, ByVal extrusion As Vector3D, ByVal tolerance As Double, Optional ByVal keepCap As Boolean = False)
            If _profile Is Nothing OrElse region.ContourList.Count = 0 Then Exit Sub
            If Vector3D.Cross(_extrusion, extrusion).Length > 0.000001 * _extrusion.Length * extrusion.Length Then Exit Sub
            _profile.ContourList.Add(CType(CType(region.ContourList(0), Entity).Clone(), ICurve))
            Faceting.Extrude(_profile, _extrusion, _vertices, _triangles)
            TransformPoints(_vertices, _placement)
        End Sub

        Public Overrides Sub TransformBy(ByVal transform As Transformation)
            MyBase.TransformBy(transform)
            _placement = transform * _placement
        End Sub

        Public Overrides Function Clone() As Object
            Dim s As New Solid(ClonePoints(_vertices), CloneTriangles())
            If _profile IsNot Nothing Then
                s._profile = CType(_profile.Clone(), Region)
                s._extrusion = CType(_extrusion.Clone(), Vector3D)
                s._placement = CType(_placement.Clone(), Transformation)
            End If
            Return CopyCommonTo(s)
        End Function
    End Class

    ''' <summary>
    ''' A surface, kept as its triangles.
    ''' </summary>
    Public Class Surface
        Inherits FacetedEntity


        Public Sub New(ByVal vertices As Point3D(), ByVal triangles As IndexTriangle())
            _vertices = vertices
            _triangles = triangles
        End Sub

        ''' <summary>
        ''' The ruled surface between two curves: straight lines join matching points.
        ''' </summary>
        Public Shared Function Ruled(ByVal first As ICurve, ByVal second As ICurve) As Surface
            Dim a As Point3D() = Faceting.Resample(CType(first, Entity).CurvePoints(), 0)
            Dim b As Point3D() = Faceting.Resample(CType(second, Entity).CurvePoints(), a.Length)
            a = Faceting.Resample(a, b.Length)
            Dim verts As New List(Of Point3D)
            Dim tris As New List(Of IndexTriangle)
            verts.AddRange(Entity.ClonePoints(a))
            verts.AddRange(Entity.ClonePoints(b))
            Dim n As Integer = a.Length
            For i As Integer = 0 To n - 2
                tris.Add(New IndexTriangle(i, i + 1, n + i + 1))
                tris.Add(New IndexTriangle(i, n + i + 1, n + i))
            Next
            Return New Surface(verts.ToArray(), tris.ToArray())
        End Function

        Public ReadOnly Property Vertices() As Point3D()
            Get
                Return _vertices
            End Get
        End Property

        Public ReadOnly Property Triangles() As IndexTriangle()
            Get
                Return _triangles
            End Get
        End Property

        Public Overrides Function Clone() As Object
            Return CopyCommonTo(New Surface(ClonePoints(_vertices), CloneTriangles()))
        End Function
    End Class

    ''' <summary>
    ''' A round bar between two points, drawn as a prism with a number of sides.
    ''' </summary>
    Public Class Bar
        Inherits Entity

        Private _p1 As Point3D
        Private _p2 As Point3D
        Private _radius As Double
        Private _slices As Integer

        Public Sub New(ByVal p1 As Point3D, ByVal p2 As Point3D, ByVal radius As Double, ByVal slices As Integer)
            _p1 = CType(p1.Clone(), Point3D)
            _p2 = CType(p2.Clone(), Point3D)
            _radius = radius
            _slices = Math.Max(3, slices)
        End Sub

        Public Sub New(ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double,
                       ByVal radius As Double, ByVal slices As Integer)
            Me.New(New Point3D(x1, y1, z1), New Point3D(x2, y2, z2), radius, slices)
        End Sub

        Public ReadOnly Property P1() As Point3D
            Get
                Return _p1
            End Get
        End Property

        Public ReadOnly Property P2() As Point3D
            Get
                Return _p2
            End Get
        End Property

        Public ReadOnly Property Radius() As Double
            Get
                Return _radius
            End Get
        End Property

        Public ReadOnly Property Slices() As Integer
            Get
                Return _slices
            End Get
        End Property

        Public Overrides Sub TransformBy(ByVal transform As Transformation)
            _p1.TransformBy(transform)
            _p2.TransformBy(transform)
        End Sub

        Public Overrides Function Clone() As Object
            Return CopyCommonTo(New Bar(_p1, _p2, _radius, _slices))
        End Function

        Friend Overrides Function GetPoints() As Point3D()
            Return New Point3D() {_p1, _p2}
        End Function

        ''' <summary>
        ''' The side of the prism and its two end caps.
        ''' </summary>
        Friend Overrides Function GetTriangles() As Point3D()()
            Dim axis As Vector3D = _p2 - _p1
            If axis.Length = 0 Then Return New Point3D()() {}
            Dim pl As New Plane(_p1, axis)
            Dim ring1 As New List(Of Point3D), ring2 As New List(Of Point3D)
            For i As Integer = 0 To _slices - 1
                Dim a As Double = 2 * Math.PI * i / _slices
                Dim p As Point3D = pl.PointAt(_radius * Math.Cos(a), _radius * Math.Sin(a))
                ring1.Add(p)
                ring2.Add(p + axis)
            Next
            Dim tris As New List(Of Point3D())
            For i As Integer = 0 To _slices - 1
                Dim j As Integer = (i + 1) Mod _slices
                tris.Add(New Point3D() {ring1(i), ring1(j), ring2(j)})
                tris.Add(New Point3D() {ring1(i), ring2(j), ring2(i)})
                tris.Add(New Point3D() {_p1, ring1(j), ring1(i)})
                tris.Add(New Point3D() {_p2, ring2(i), ring2(j)})
            Next
            Return tris.ToArray()
        End Function
    End Class

#End Region

#Region "Regions"

    ''' <summary>
    ''' A flat area bounded by closed curves: the first is the outline, the others are holes.
    ''' </summary>
    Public Class Region
        Inherits Entity

        Private _contourList As New List(Of ICurve)

        Public Sub New()
        End Sub

        Public Sub New(ByVal ParamArray contours As ICurve())
            _contourList.AddRange(contours)
        End Sub

        Public Sub New(ByVal contours As IEnumerable(Of ICurve))
            _contourList.AddRange(contours)
        End Sub

        Public ReadOnly Property ContourList() As List(Of ICurve)
            Get
                Return _contourList
            End Get
        End Property

        ''' <summary>
        ''' The plane of the outline (XY when it has too few points to tell).
        ''' </summary>
        Public ReadOnly Property Plane() As Plane
            Get
                If _contourList.Count = 0 Then Return Geometry.Plane.XY
                Return Faceting.PlaneOf(CType(_contourList(0), Entity).CurvePoints())
            End Get
        End Property

        ''' <summary>
        ''' The solid swept by moving the region along its plane normal by an amount.
        ''' </summary>
        Public Function ExtrudeAsSolid(ByVal amount As Double, Optional ByVal tolerance As Double = 0) As Solid
            Return ExtrudeAsSolid(Plane.AxisZ * amount, tolerance)
        End Function

        ''' <summary>
        ''' The solid swept by moving the region along a vector.
        ''' </summary>
        Public Function ExtrudeAsSolid(ByVal extrusion As Vector3D, Optional ByVal tolerance As Double = 0) As Solid
            Return CopyCommonTo(Solid.FromExtrusion(CType(Clone(), Region), extrusion))
        End Function

        ''' <summary>
        ''' The solid swept by turning the region about an axis through a center, from a start
        ''' angle by an amount (radians), in a number of slices.
        ''' </summary>
        Public Function RevolveAsSolid(ByVal startAngle As Double, ByVal amount As Double, ByVal axis As Vector3D, ByVal center As Point3D,
                                       ByVal slices As Integer, ByVal tolerance As Double) As Solid
            Dim v As Point3D() = Nothing, t As IndexTriangle() = Nothing
            Faceting.Revolve(Me, startAngle, amount, axis, center, slices, v, t)
            Return CopyCommonTo(New Solid(v, t))
        End Function

        Public Function RevolveAsMesh(ByVal startAngle As Double, ByVal amount As Double, ByVal axis As Vector3D, ByVal center As Point3D,
                                      ByVal slices As Integer, ByVal tolerance As Double, ByVal nature As Mesh.natureType) As Mesh
            Dim v As Point3D() = Nothing, t As IndexTriangle() = Nothing
            Faceting.Revolve(Me, startAngle, amount, axis, center, slices, v, t)
            Return CopyCommonTo(New Mesh(v, t, nature))
        End Function

        ''' <summary>
        ''' The surfaces swept by turning each contour about an axis through a center.
        ''' </summary>
        Public Function RevolveAsSurface(ByVal startAngle As Double, ByVal amount As Double, ByVal axis As Vector3D, ByVal center As Point3D) As Surface()
            Dim result As New List(Of Surface)
            For Each c As ICurve In _contourList
                Dim v As Point3D() = Nothing, t As IndexTriangle() = Nothing
                Faceting.RevolveCurve(CType(c, Entity).CurvePoints(), startAngle, amount, axis, center, 0, v, t)
                result.Add(CopyCommonTo(New Surface(v, t)))
            Next
            Return result.ToArray()
        End Function

        ''' <summary>
        ''' The solid swept by moving the region along a rail, kept parallel to itself.
        ''' </summary>
        Public Function SweepAsSolid(ByVal rail As ICurve, ByVal tolerance As Double, Optional ByVal method As sweepMethodType = sweepMethodType.Parallel) As Solid
            Dim railPts As Point3D() = CType(rail, Entity).CurvePoints()
            Dim verts As New List(Of Point3D)
            Dim tris As New List(Of IndexTriangle)
            For i As Integer = 0 To railPts.Length - 2
                Dim piece As Region = CType(Clone(), Region)
                piece.Translate(railPts(i) - railPts(0))
                Dim v As Point3D() = Nothing, t As IndexTriangle() = Nothing
                Faceting.Extrude(piece, railPts(i + 1) - railPts(i), v, t)
                Dim b As Integer = verts.Count
                verts.AddRange(v)
                tris.AddRange(t.Select(Function(x) New IndexTriangle(x.V1 + b, x.V2 + b, x.V3 + b)))
            Next
            Return CopyCommonTo(New Solid(verts.ToArray(), tris.ToArray()))
        End Function

        Public Overrides Sub TransformBy(ByVal transform As Transformation)
            For Each c As Entity In _contourList
                c.TransformBy(transform)
            Next
        End Sub

        Public Overrides Function Clone() As Object
            Return CopyCommonTo(New Region(_contourList.Select(Function(c) CType(CType(c, Entity).Clone(), ICurve))))
        End Function

        Friend Overrides Function GetPoints() As Point3D()
            Return _contourList.SelectMany(Function(c) CType(c, Entity).CurvePoints()).ToArray()
        End Function

        Friend Overrides Function GetTriangles() As Point3D()()
            Dim v As Point3D() = Nothing, t As IndexTriangle() = Nothing
            Faceting.Cap(Me, v, t)
            Return Faceting.TrianglePoints(v, t)
        End Function
    End Class

    ''' <summary>
    ''' A rectangle on XY with its low corner at (x, y), optionally with rounded corners.
    ''' </summary>
    Public Class RectangularRegion
        Inherits Region

        Private _width As Double
        Private _height As Double

        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double)
            Me.New(x, y, width, height, 0, False)
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double, ByVal cornerRadius As Double, ByVal centered As Boolean)
            MyBase.New(Outline(If(centered, x - width / 2, x), If(centered, y - height / 2, y), width, height, cornerRadius))
            _width = width
            _height = height
        End Sub

        Private Shared Function Outline(ByVal x As Double, ByVal y As Double, ByVal w As Double, ByVal h As Double, ByVal r As Double) As ICurve
            If r <= 0 Then
                Return New LinearPath(New Point3D(x, y, 0), New Point3D(x + w, y, 0), New Point3D(x + w, y + h, 0), New Point3D(x, y + h, 0), New Point3D(x, y, 0))
            End If
            Return New CompositeCurve(New Line(x + r, y, x + w - r, y), New Arc(x + w - r, y + r, 0, r, -Math.PI / 2, 0),
                                      New Line(x + w, y + r, x + w, y + h - r), New Arc(x + w - r, y + h - r, 0, r, 0, Math.PI / 2),
                                      New Line(x + w - r, y + h, x + r, y + h), New Arc(x + r, y + h - r, 0, r, Math.PI / 2, Math.PI),
                                      New Line(x, y + h - r, x, y + r), New Arc(x + r, y + r, 0, r, Math.PI, 3 * Math.PI / 2))
        End Function

        Public ReadOnly Property Width() As Double
            Get
                Return _width
            End Get
        End Property

        Public ReadOnly Property Height() As Double
            Get
                Return _height
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A disc on XY (or on the plane of a given center).
    ''' </summary>
    Public Class CircularRegion
        Inherits Region

        Private _radius As Double

        Public Sub New(ByVal center As Point2D, ByVal radius As Double)
            MyBase.New(New Circle(Geometry.Plane.XY, center, radius))
            _radius = radius
        End Sub

        Public Sub New(ByVal plane As Plane, ByVal center As Point2D, ByVal radius As Double)
            MyBase.New(New Circle(plane, center, radius))
            _radius = radius
        End Sub

        Public ReadOnly Property Radius() As Double
            Get
                Return _radius
            End Get
        End Property
    End Class

#End Region

End Namespace
