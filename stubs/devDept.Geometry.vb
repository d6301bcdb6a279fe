' Stand-in for the geometry part (devDept.Geometry) of the commercial 3D viewport library,
' which can't be had here. Points, vectors, planes, quaternions and transformations do their
' real arithmetic, because the project's drawing and analysis code computes with them.
' Only the members the project calls are here.

Namespace devDept.Geometry

    ''' <summary>
    ''' Length units a viewport is set to.
    ''' </summary>
    Public Enum linearUnitsType
        Millimeters
        Centimeters
        Meters
        Inches
        Feet
    End Enum

    ''' <summary>
    ''' The X and Y coordinates that points and vectors have in common.
    ''' </summary>
    Public MustInherit Class XYCoordinates
        Private _x As Double
        Private _y As Double

        Protected Sub New()
        End Sub

        Protected Sub New(ByVal x As Double, ByVal y As Double)
            _x = x
            _y = y
        End Sub

        Public Property X() As Double
            Get
                Return _x
            End Get
            Set(ByVal value As Double)
                _x = value
            End Set
        End Property

        Public Property Y() As Double
            Get
                Return _y
            End Get
            Set(ByVal value As Double)
                _y = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A point in a plane.
    ''' </summary>
    Public Class Point2D
        Inherits XYCoordinates
        Implements ICloneable

        Public Sub New()
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double)
            MyBase.New(x, y)
        End Sub

        ''' <summary>
        ''' Distance to another point in the plane.
        ''' </summary>
        Public Function DistanceTo(ByVal other As Point2D) As Double
            Return Math.Sqrt((other.X - X) ^ 2 + (other.Y - Y) ^ 2)
        End Function

        Public Overridable Function Clone() As Object Implements ICloneable.Clone
            Return New Point2D(X, Y)
        End Function

        Public Overrides Function ToString() As String
            Return X.ToString() & ", " & Y.ToString()
        End Function
    End Class

    ''' <summary>
    ''' A point in space. A Point3D is also a Point2D (its projection on XY).
    ''' </summary>
    Public Class Point3D
        Inherits Point2D

        Private _z As Double

        Public Sub New()
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double)
            MyBase.New(x, y)
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
            MyBase.New(x, y)
            _z = z
        End Sub

        Public Property Z() As Double
            Get
                Return _z
            End Get
            Set(ByVal value As Double)
                _z = value
            End Set
        End Property

        ''' <summary>
        ''' The origin (0, 0, 0), a new point each time so callers may change it.
        ''' </summary>
        Public Shared ReadOnly Property Origin() As Point3D
            Get
                Return New Point3D(0, 0, 0)
            End Get
        End Property

        Public Overloads Function DistanceTo(ByVal other As Point3D) As Double
            Return Math.Sqrt((other.X - X) ^ 2 + (other.Y - Y) ^ 2 + (other.Z - Z) ^ 2)
        End Function

        ''' <summary>
        ''' Moves the point by the transformation.
        ''' </summary>
        Public Sub TransformBy(ByVal t As Transformation)
            Dim p As Point3D = t * Me
            X = p.X
            Y = p.Y
            Z = p.Z
        End Sub

        Public Sub Translate(ByVal dx As Double, ByVal dy As Double, Optional ByVal dz As Double = 0)
            X += dx
            Y += dy
            Z += dz
        End Sub

        Public Sub Translate(ByVal v As Vector3D)
            Translate(v.X, v.Y, v.Z)
        End Sub

        Public Sub Rotate(ByVal angleInRadians As Double, ByVal axis As Vector3D)
            TransformBy(New Rotation(angleInRadians, axis))
        End Sub

        Public Sub Rotate(ByVal angleInRadians As Double, ByVal axis As Vector3D, ByVal center As Point3D)
            TransformBy(New Rotation(angleInRadians, axis, center))
        End Sub

        Public Function AsVector() As Vector3D
            Return New Vector3D(X, Y, Z)
        End Function

        Public Overrides Function Clone() As Object
            Return New Point3D(X, Y, Z)
        End Function

        Public Overrides Function ToString() As String
            Return X.ToString() & ", " & Y.ToString() & ", " & Z.ToString()
        End Function

        Public Shared Operator +(ByVal a As Point3D, ByVal b As Vector3D) As Point3D
            Return New Point3D(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Operator

        Public Shared Operator +(ByVal a As Point3D, ByVal b As Point3D) As Point3D
            Return New Point3D(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Operator

        Public Shared Operator -(ByVal a As Point3D, ByVal b As Vector3D) As Point3D
            Return New Point3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator -(ByVal a As Point3D, ByVal b As Point3D) As Vector3D
            Return New Vector3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator *(ByVal a As Point3D, ByVal s As Double) As Point3D
            Return New Point3D(a.X * s, a.Y * s, a.Z * s)
        End Operator

        Public Shared Operator /(ByVal a As Point3D, ByVal s As Double) As Point3D
            Return New Point3D(a.X / s, a.Y / s, a.Z / s)
        End Operator
    End Class

    ''' <summary>
    ''' A direction in a plane.
    ''' </summary>
    Public Class Vector2D
        Inherits XYCoordinates

        Public Sub New()
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double)
            MyBase.New(x, y)
        End Sub

        Public ReadOnly Property Length() As Double
            Get
                Return Math.Sqrt(X * X + Y * Y)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return X.ToString() & ", " & Y.ToString()
        End Function
    End Class

    ''' <summary>
    ''' A direction in space.
    ''' </summary>
    Public Class Vector3D
        Inherits XYCoordinates
        Implements ICloneable

        Private _z As Double

        Public Sub New()
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
            MyBase.New(x, y)
            _z = z
        End Sub

        ''' <summary>
        ''' The vector from one point to another.
        ''' </summary>
        Public Sub New(ByVal fromPoint As Point3D, ByVal toPoint As Point3D)
            Me.New(toPoint.X - fromPoint.X, toPoint.Y - fromPoint.Y, toPoint.Z - fromPoint.Z)
        End Sub

        Public Property Z() As Double
            Get
                Return _z
            End Get
            Set(ByVal value As Double)
                _z = value
            End Set
        End Property

        Public Shared ReadOnly Property AxisX() As Vector3D
            Get
                Return New Vector3D(1, 0, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AxisY() As Vector3D
            Get
                Return New Vector3D(0, 1, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AxisZ() As Vector3D
            Get
                Return New Vector3D(0, 0, 1)
            End Get
        End Property

        Public ReadOnly Property Length() As Double
            Get
                Return Math.Sqrt(X * X + Y * Y + Z * Z)
            End Get
        End Property

        ''' <summary>
        ''' Makes the vector unit length (a zero vector stays zero).
        ''' </summary>
        Public Sub Normalize()
            Dim l As Double = Length
            If l > 0 Then
                X /= l
                Y /= l
                Z /= l
            End If
        End Sub

        Public Sub Negate()
            X = -X
            Y = -Y
            Z = -Z
        End Sub

        Public Shared Function Cross(ByVal a As Vector3D, ByVal b As Vector3D) As Vector3D
            Return New Vector3D(a.Y * b.Z - a.Z * b.Y, a.Z * b.X - a.X * b.Z, a.X * b.Y - a.Y * b.X)
        End Function

        Public Shared Function Dot(ByVal a As Vector3D, ByVal b As Vector3D) As Double
            Return a.X * b.X + a.Y * b.Y + a.Z * b.Z
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New Vector3D(X, Y, Z)
        End Function

        Public Overrides Function ToString() As String
            Return X.ToString() & ", " & Y.ToString() & ", " & Z.ToString()
        End Function

        Public Shared Operator +(ByVal a As Vector3D, ByVal b As Vector3D) As Vector3D
            Return New Vector3D(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Operator

        Public Shared Operator -(ByVal a As Vector3D, ByVal b As Vector3D) As Vector3D
            Return New Vector3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator -(ByVal a As Vector3D) As Vector3D
            Return New Vector3D(-a.X, -a.Y, -a.Z)
        End Operator

        Public Shared Operator *(ByVal a As Vector3D, ByVal s As Double) As Vector3D
            Return New Vector3D(a.X * s, a.Y * s, a.Z * s)
        End Operator

        Public Shared Operator *(ByVal s As Double, ByVal a As Vector3D) As Vector3D
            Return New Vector3D(a.X * s, a.Y * s, a.Z * s)
        End Operator

        Public Shared Operator /(ByVal a As Vector3D, ByVal s As Double) As Vector3D
            Return New Vector3D(a.X / s, a.Y / s, a.Z / s)
        End Operator
    End Class

    ''' <summary>
    ''' A plane: an origin and two unit in-plane axes; the normal is AxisX × AxisY.
    ''' The named planes take their first letter as the plane's X axis and the second as its
    ''' Y axis (XY: X and Y; ZX: Z and X; YX: Y and X; ...).
    ''' </summary>
    Public Class Plane
        Implements ICloneable

        Private _origin As Point3D
        Private _axisX As Vector3D
        Private _axisY As Vector3D

        ''' <summary>
        ''' The XY plane through the origin.
        ''' </summary>
        Public Sub New()
            Me.New(Point3D.Origin, Vector3D.AxisX, Vector3D.AxisY)
        End Sub

        ''' <summary>
        ''' The plane through a point with the given normal; its X axis is the world axis
        ''' least parallel to the normal, projected onto the plane.
        ''' </summary>
        Public Sub New(ByVal origin As Point3D, ByVal normal As Vector3D)
            Dim n As Vector3D = CType(normal.Clone(), Vector3D)
            n.Normalize()
            Dim seed As Vector3D
            If Math.Abs(n.Z) >= Math.Abs(n.X) AndAlso Math.Abs(n.Z) >= Math.Abs(n.Y) Then
                seed = Vector3D.AxisX
            ElseIf Math.Abs(n.X) >= Math.Abs(n.Y) Then
                seed = Vector3D.AxisY
            Else
                seed = Vector3D.AxisZ
            End If
            Dim ax As Vector3D = seed - n * Vector3D.Dot(seed, n)
            ax.Normalize()
            SetAxes(origin, ax, Vector3D.Cross(n, ax))
        End Sub

        ''' <summary>
        ''' The plane through a point spanned by two axes (the second is made square to the first).
        ''' </summary>
        Public Sub New(ByVal origin As Point3D, ByVal xAxis As Vector3D, ByVal yAxis As Vector3D)
            Dim ax As Vector3D = CType(xAxis.Clone(), Vector3D)
            ax.Normalize()
            Dim ay As Vector3D = yAxis - ax * Vector3D.Dot(yAxis, ax)
            ay.Normalize()
            SetAxes(origin, ax, ay)
        End Sub

        ''' <summary>
        ''' The plane through three points: the first is the origin, the second gives the X axis.
        ''' </summary>
        Public Sub New(ByVal p1 As Point3D, ByVal p2 As Point3D, ByVal p3 As Point3D)
            Me.New(p1, p2 - p1, p3 - p1)
        End Sub

        Private Sub SetAxes(ByVal origin As Point3D, ByVal ax As Vector3D, ByVal ay As Vector3D)
            _origin = CType(origin.Clone(), Point3D)
            _axisX = ax
            _axisY = ay
        End Sub

        Public Property Origin() As Point3D
            Get
                Return _origin
            End Get
            Set(ByVal value As Point3D)
                _origin = value
            End Set
        End Property

        Public ReadOnly Property AxisX() As Vector3D
            Get
                Return _axisX
            End Get
        End Property

        Public ReadOnly Property AxisY() As Vector3D
            Get
                Return _axisY
            End Get
        End Property

        Public ReadOnly Property AxisZ() As Vector3D
            Get
                Return Vector3D.Cross(_axisX, _axisY)
            End Get
        End Property

        Public Shared ReadOnly Property XY() As Plane
            Get
                Return New Plane(Point3D.Origin, Vector3D.AxisX, Vector3D.AxisY)
            End Get
        End Property

        Public Shared ReadOnly Property YX() As Plane
            Get
                Return New Plane(Point3D.Origin, Vector3D.AxisY, Vector3D.AxisX)
            End Get
        End Property

        Public Shared ReadOnly Property XZ() As Plane
            Get
                Return New Plane(Point3D.Origin, Vector3D.AxisX, Vector3D.AxisZ)
            End Get
        End Property

        Public Shared ReadOnly Property ZX() As Plane
            Get
                Return New Plane(Point3D.Origin, Vector3D.AxisZ, Vector3D.AxisX)
            End Get
        End Property

        Public Shared ReadOnly Property YZ() As Plane
            Get
                Return New Plane(Point3D.Origin, Vector3D.AxisY, Vector3D.AxisZ)
            End Get
        End Property

        Public Shared ReadOnly Property ZY() As Plane
            Get
                Return New Plane(Point3D.Origin, Vector3D.AxisZ, Vector3D.AxisY)
            End Get
        End Property

        ''' <summary>
        ''' The point at plane coordinates (u, v).
        ''' </summary>
        Public Function PointAt(ByVal u As Double, ByVal v As Double) As Point3D
            Return _origin + _axisX * u + _axisY * v
        End Function

        Public Sub TransformBy(ByVal t As Transformation)
            Dim px As Point3D = _origin + _axisX
            Dim py As Point3D = _origin + _axisY
            _origin.TransformBy(t)
            px.TransformBy(t)
            py.TransformBy(t)
            Dim ax As Vector3D = px - _origin
            Dim ay As Vector3D = py - _origin
            ax.Normalize()
            ay.Normalize()
            _axisX = ax
            _axisY = ay
        End Sub

        Public Sub Translate(ByVal dx As Double, ByVal dy As Double, Optional ByVal dz As Double = 0)
            _origin.Translate(dx, dy, dz)
        End Sub

        Public Sub Translate(ByVal v As Vector3D)
            _origin.Translate(v)
        End Sub

        Public Sub Rotate(ByVal angleInRadians As Double, ByVal axis As Vector3D)
            TransformBy(New Rotation(angleInRadians, axis))
        End Sub

        Public Sub Rotate(ByVal angleInRadians As Double, ByVal axis As Vector3D, ByVal center As Point3D)
            TransformBy(New Rotation(angleInRadians, axis, center))
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New Plane(CType(_origin.Clone(), Point3D), CType(_axisX.Clone(), Vector3D), CType(_axisY.Clone(), Vector3D))
        End Function
    End Class

    ''' <summary>
    ''' A rotation quaternion (X, Y, Z the vector part, W the scalar part).
    ''' </summary>
    Public Class Quaternion
        Private _x As Double
        Private _y As Double
        Private _z As Double
        Private _w As Double

        Public Sub New()
            _w = 1
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal w As Double)
            _x = x
            _y = y
            _z = z
            _w = w
        End Sub

        ''' <summary>
        ''' The rotation by an angle in degrees about an axis.
        ''' </summary>
        Public Sub New(ByVal axis As Vector3D, ByVal angleInDegrees As Double)
            Dim a As Vector3D = CType(axis.Clone(), Vector3D)
            a.Normalize()
            Dim h As Double = Utility.DegToRad(angleInDegrees) / 2
            _x = a.X * Math.Sin(h)
            _y = a.Y * Math.Sin(h)
            _z = a.Z * Math.Sin(h)
            _w = Math.Cos(h)
        End Sub

        Public Property X() As Double
            Get
                Return _x
            End Get
            Set(ByVal value As Double)
                _x = value
            End Set
        End Property

        Public Property Y() As Double
            Get
                Return _y
            End Get
            Set(ByVal value As Double)
                _y = value
            End Set
        End Property

        Public Property Z() As Double
            Get
                Return _z
            End Get
            Set(ByVal value As Double)
                _z = value
            End Set
        End Property

        Public Property W() As Double
            Get
                Return _w
            End Get
            Set(ByVal value As Double)
                _w = value
            End Set
        End Property

        Public Sub Normalize()
            Dim l As Double = Math.Sqrt(_x * _x + _y * _y + _z * _z + _w * _w)
            If l > 0 Then
                _x /= l
                _y /= l
                _z /= l
                _w /= l
            End If
        End Sub

        ''' <summary>
        ''' The composition a·b (b applied first).
        ''' </summary>
        Public Shared Operator *(ByVal a As Quaternion, ByVal b As Quaternion) As Quaternion
            Return New Quaternion(a.W * b.X + a.X * b.W + a.Y * b.Z - a.Z * b.Y,
                                  a.W * b.Y - a.X * b.Z + a.Y * b.W + a.Z * b.X,
                                  a.W * b.Z + a.X * b.Y - a.Y * b.X + a.Z * b.W,
                                  a.W * b.W - a.X * b.X - a.Y * b.Y - a.Z * b.Z)
        End Operator

        ''' <summary>
        ''' The vector turned by this rotation.
        ''' </summary>
        Public Function Rotate(ByVal v As Vector3D) As Vector3D
            Dim q As New Quaternion(_x, _y, _z, _w)
            q.Normalize()
            Dim r As Quaternion = q * New Quaternion(v.X, v.Y, v.Z, 0) * New Quaternion(-q.X, -q.Y, -q.Z, q.W)
            Return New Vector3D(r.X, r.Y, r.Z)
        End Function

        Public Overrides Function ToString() As String
            Return X.ToString() & ", " & Y.ToString() & ", " & Z.ToString() & ", " & W.ToString()
        End Function
    End Class

    ''' <summary>
    ''' A 4x4 affine transformation acting on column vectors (p' = M·p).
    ''' </summary>
    Public Class Transformation
        Implements ICloneable

        Private _m(3, 3) As Double

        ''' <summary>
        ''' The identity.
        ''' </summary>
        Public Sub New()
            For i As Integer = 0 To 3
                _m(i, i) = 1
            Next
        End Sub

        Public Sub New(ByVal matrix As Double(,))
            For i As Integer = 0 To 3
                For j As Integer = 0 To 3
                    _m(i, j) = matrix(i, j)
                Next
            Next
        End Sub

        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Double
            Get
                Return _m(row, col)
            End Get
            Set(ByVal value As Double)
                _m(row, col) = value
            End Set
        End Property

        Public Function Matrix() As Double(,)
            Return CType(_m.Clone(), Double(,))
        End Function

        ''' <summary>
        ''' Sets this to the identity.
        ''' </summary>
        Public Sub Identity()
            For i As Integer = 0 To 3
                For j As Integer = 0 To 3
                    _m(i, j) = If(i = j, 1.0, 0.0)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Inverts this transformation in place (Gauss-Jordan).
        ''' </summary>
        Public Sub Invert()
            Dim a(3, 7) As Double
            For i As Integer = 0 To 3
                For j As Integer = 0 To 3
                    a(i, j) = _m(i, j)
                Next
                a(i, i + 4) = 1
            Next
            For c As Integer = 0 To 3
                Dim p As Integer = c
                For r As Integer = c + 1 To 3
                    If Math.Abs(a(r, c)) > Math.Abs(a(p, c)) Then p = r
                Next
                If a(p, c) = 0 Then Throw New InvalidOperationException("The transformation is singular.")
                For j As Integer = 0 To 7
                    Dim t As Double = a(c, j) : a(c, j) = a(p, j) : a(p, j) = t
                Next
                Dim d As Double = a(c, c)
                For j As Integer = 0 To 7
                    a(c, j) /= d
                Next
                For r As Integer = 0 To 3
                    If r <> c AndAlso a(r, c) <> 0 Then
                        Dim f As Double = a(r, c)
                        For j As Integer = 0 To 7
                            a(r, j) -= f * a(c, j)
                        Next
                    End If
                Next
            Next
            For i As Integer = 0 To 3
                For j As Integer = 0 To 3
                    _m(i, j) = a(i, j + 4)
                Next
            Next
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New Transformation(_m)
        End Function

        ''' <summary>
        ''' The composition a·b: b is applied first, then a.
        ''' </summary>
        Public Shared Operator *(ByVal a As Transformation, ByVal b As Transformation) As Transformation
            Return New Transformation(Geometry.Matrix.Multiply(a._m, b._m))
        End Operator

        Public Shared Operator *(ByVal t As Transformation, ByVal p As Point3D) As Point3D
            Dim m = t._m
            Return New Point3D(m(0, 0) * p.X + m(0, 1) * p.Y + m(0, 2) * p.Z + m(0, 3),
                               m(1, 0) * p.X + m(1, 1) * p.Y + m(1, 2) * p.Z + m(1, 3),
                               m(2, 0) * p.X + m(2, 1) * p.Y + m(2, 2) * p.Z + m(2, 3))
        End Operator

        Public Shared Operator *(ByVal t As Transformation, ByVal v As Vector3D) As Vector3D
            Dim m = t._m
            Return New Vector3D(m(0, 0) * v.X + m(0, 1) * v.Y + m(0, 2) * v.Z,
                                m(1, 0) * v.X + m(1, 1) * v.Y + m(1, 2) * v.Z,
                                m(2, 0) * v.X + m(2, 1) * v.Y + m(2, 2) * v.Z)
        End Operator
    End Class

    ''' <summary>
    ''' A move by (dx, dy, dz).
    ''' </summary>
    Public Class Translation
        Inherits Transformation

        Public Sub New(ByVal dx As Double, ByVal dy As Double, ByVal dz As Double)
            Me(0, 3) = dx
            Me(1, 3) = dy
            Me(2, 3) = dz
        End Sub

        Public Sub New(ByVal v As Vector3D)
            Me.New(v.X, v.Y, v.Z)
        End Sub
    End Class

    ''' <summary>
    ''' A turn by an angle in radians about an axis through the origin or through a center
    ''' (right-hand rule).
    ''' </summary>
    Public Class Rotation
        Inherits Transformation

        Public Sub New(ByVal angleInRadians As Double, ByVal axis As Vector3D)
            Me.New(angleInRadians, axis, Point3D.Origin)
        End Sub

        Public Sub New(ByVal angleInRadians As Double, ByVal axis As Vector3D, ByVal center As Point3D)
            Dim a As Vector3D = CType(axis.Clone(), Vector3D)
            a.Normalize()
            Dim c As Double = Math.Cos(angleInRadians)
            Dim s As Double = Math.Sin(angleInRadians)
            Dim t As Double = 1 - c
            Dim x As Double = a.X, y As Double = a.Y, z As Double = a.Z
            Dim r(,) As Double = {{t * x * x + c, t * x * y - s * z, t * x * z + s * y},
                                  {t * x * y + s * z, t * y * y + c, t * y * z - s * x},
                                  {t * x * z - s * y, t * y * z + s * x, t * z * z + c}}
            For i As Integer = 0 To 2
                For j As Integer = 0 To 2
                    Me(i, j) = r(i, j)
                Next
                ' p' = R·(p - center) + center
                Me(i, 3) = (If(i = 0, center.X, If(i = 1, center.Y, center.Z))) -
                           (r(i, 0) * center.X + r(i, 1) * center.Y + r(i, 2) * center.Z)
            Next
        End Sub

        ''' <summary>
        ''' The turn a quaternion describes.
        ''' </summary>
        Public Sub New(ByVal q As Quaternion)
            Dim ex As Vector3D = q.Rotate(Vector3D.AxisX)
            Dim ey As Vector3D = q.Rotate(Vector3D.AxisY)
            Dim ez As Vector3D = q.Rotate(Vector3D.AxisZ)
            Me(0, 0) = ex.X : Me(1, 0) = ex.Y : Me(2, 0) = ex.Z
            Me(0, 1) = ey.X : Me(1, 1) = ey.Y : Me(2, 1) = ey.Z
            Me(0, 2) = ez.X : Me(1, 2) = ez.Y : Me(2, 2) = ez.Z
        End Sub
    End Class

    ''' <summary>
    ''' A scaling about the origin or about a center.
    ''' </summary>
    Public Class Scaling
        Inherits Transformation

        Public Sub New(ByVal factor As Double)
            Me.New(factor, factor, factor)
        End Sub

        Public Sub New(ByVal sx As Double, ByVal sy As Double, ByVal sz As Double)
            Me.New(Point3D.Origin, sx, sy, sz)
        End Sub

        Public Sub New(ByVal center As Point3D, ByVal sx As Double, ByVal sy As Double, ByVal sz As Double)
            Me(0, 0) = sx
            Me(1, 1) = sy
            Me(2, 2) = sz
            Me(0, 3) = center.X * (1 - sx)
            Me(1, 3) = center.Y * (1 - sy)
            Me(2, 3) = center.Z * (1 - sz)
        End Sub
    End Class

    ''' <summary>
    ''' Dense matrix arithmetic on Double(,) arrays.
    ''' </summary>
    Public Class Matrix

        ''' <summary>
        ''' The product a·b of an (n x m) and an (m x p) matrix.
        ''' </summary>
        Public Shared Function Multiply(ByVal a As Double(,), ByVal b As Double(,)) As Double(,)
            Dim n As Integer = a.GetLength(0), m As Integer = a.GetLength(1), p As Integer = b.GetLength(1)
            If b.GetLength(0) <> m Then Throw New ArgumentException("The matrix sizes do not match.")
            Dim r(n - 1, p - 1) As Double
            For i As Integer = 0 To n - 1
                For k As Integer = 0 To m - 1
                    Dim aik As Double = a(i, k)
                    If aik <> 0 Then
                        For j As Integer = 0 To p - 1
                            r(i, j) += aik * b(k, j)
                        Next
                    End If
                Next
            Next
            Return r
        End Function
    End Class

    ''' <summary>
    ''' Angle conversions.
    ''' </summary>
    Public NotInheritable Class Utility
        Private Sub New()
        End Sub

        Public Shared Function DegToRad(ByVal angleInDegrees As Double) As Double
            Return angleInDegrees * Math.PI / 180.0
        End Function

        Public Shared Function RadToDeg(ByVal angleInRadians As Double) As Double
            Return angleInRadians * 180.0 / Math.PI
        End Function
    End Class

End Namespace
