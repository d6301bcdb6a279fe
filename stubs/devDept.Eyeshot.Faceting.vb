' Part of the stand-in for the commercial 3D viewport library (see devDept.Eyeshot.Entities.vb):
' the plain triangulation the stand-in's regions, extrusions and revolutions use, so that solids
' and meshes hold real triangles (for boxes and the STL export). Not part of the library's surface.

Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities

    ''' <summary>
    ''' Cap projects each contour of a region onto the plane found from its first contour, turns the
    ''' outline counter-clockwise and the holes clockwise, and splices each hole into the outline
    ''' through a bridge to the nearest outline vertex whose bridge crosses no contour edge. It then
    ''' clips ears until three corners remain, giving triangles that index the original 3D contour
    ''' points. Extrude and Revolve build on Cap. Extrude adds a copy of the cap vertices shifted by
    ''' the vector and a wall of quads for each contour. Revolve sweeps each contour with
    ''' RevolveCurve and adds rotated caps when the turn is partial, with Append shifting each
    ''' piece's indices by the vertices already gathered. Resample spaces a polyline's points by arc
    ''' length, and TrianglePoints expands indexed triangles into point triples.
    ''' </summary>
    Friend Module Faceting

        ''' <summary>
        ''' The plane of a closed polyline (Newell normal; XY through the first point when flat
        ''' in no direction).
        ''' </summary>
        Public Function PlaneOf(ByVal pts As Point3D()) As Plane
            If pts.Length = 0 Then Return Plane.XY
            Dim n As New Vector3D(0, 0, 0)
            For i As Integer = 0 To pts.Length - 1
                Dim a As Point3D = pts(i), b As Point3D = pts((i + 1) Mod pts.Length)
                n.X += (a.Y - b.Y) * (a.Z + b.Z)
                n.Y += (a.Z - b.Z) * (a.X + b.X)
                n.Z += (a.X - b.X) * (a.Y + b.Y)
            Next
            If n.Length < 0.000000000001 Then Return New Plane(pts(0), Vector3D.AxisX, Vector3D.AxisY)
            Return New Plane(pts(0), n)
        End Function

        ''' <summary>
        ''' A curve's polyline without the closing point that repeats the first.
        ''' </summary>
        Private Function Loop_(ByVal c As ICurve) As Point3D()
            Dim pts As Point3D() = CType(c, Entity).CurvePoints()
            If pts.Length > 2 AndAlso pts(0).DistanceTo(pts(pts.Length - 1)) < 0.000000001 Then
                ReDim Preserve pts(pts.Length - 2)
            End If
            Return pts
        End Function

        ''' <summary>
        ''' Triangulates a region in its plane: the outline with its holes bridged in, then ear
        ''' clipping. Vertices are the contour points; triangles turn with the region normal.
        ''' </summary>
        Public Sub Cap(ByVal region As Region, ByRef verts As Point3D(), ByRef tris As IndexTriangle())
            Dim loops As List(Of Point3D()) = region.ContourList.Select(Function(c) Loop_(c)).Where(Function(l) l.Length >= 3).ToList()
            Dim all As New List(Of Point3D)
            Dim result As New List(Of IndexTriangle)
            If loops.Count = 0 Then
                verts = all.ToArray()
                tris = result.ToArray()
                Exit Sub
            End If
            Dim pl As Plane = PlaneOf(loops(0))
            Dim uv As New List(Of PointF)
            Dim idx As New List(Of List(Of Integer))
            For Each l As Point3D() In loops
                Dim li As New List(Of Integer)
                For Each p As Point3D In l
                    Dim d As Vector3D = p - pl.Origin
                    uv.Add(New PointF(CSng(Vector3D.Dot(d, pl.AxisX)), CSng(Vector3D.Dot(d, pl.AxisY))))
                    li.Add(all.Count)
                    all.Add(p)
                Next
                idx.Add(li)
            Next
            ' The outline turns counter-clockwise, holes clockwise.
            If Area(uv, idx(0)) < 0 Then idx(0).Reverse()
            For h As Integer = 1 To idx.Count - 1
                If Area(uv, idx(h)) > 0 Then idx(h).Reverse()
            Next
            Dim poly As List(Of Integer) = idx(0)
            For Each hole As List(Of Integer) In idx.Skip(1).OrderByDescending(Function(l) l.Max(Function(i) uv(i).X))
                Dim m As Integer = 0
                For k As Integer = 1 To hole.Count - 1
                    If uv(hole(k)).X > uv(hole(m)).X Then m = k
                Next
                Dim best As Integer = -1, bestD As Double = Double.MaxValue
                For k As Integer = 0 To poly.Count - 1
                    Dim dx As Double = uv(poly(k)).X - uv(hole(m)).X, dy As Double = uv(poly(k)).Y - uv(hole(m)).Y
                    Dim dd As Double = dx * dx + dy * dy
                    If dd < bestD AndAlso Not Crosses(uv, poly, idx, uv(hole(m)), uv(poly(k))) Then
                        best = k
                        bestD = dd
                    End If
                Next
                If best < 0 Then Continue For
                Dim merged As New List(Of Integer)
                merged.AddRange(poly.Take(best + 1))
                For k As Integer = 0 To hole.Count
                    merged.Add(hole((m + k) Mod hole.Count))
                Next
                merged.AddRange(poly.Skip(best))
                poly = merged
            Next
            ' Ear clipping.
            Dim work As New List(Of Integer)(poly)
            Dim guard As Integer = 0
            While work.Count > 3 AndAlso guard < 100000
                guard += 1
                Dim clipped As Boolean = False
                For i As Integer = 0 To work.Count - 1
                    Dim a As Integer = work((i + work.Count - 1) Mod work.Count), b As Integer = work(i), c As Integer = work((i + 1) Mod work.Count)
                    If Cross(uv(a), uv(b), uv(c)) <= 0 Then Continue For
                    Dim inside As Boolean = False
                    For Each o As Integer In work
                        If o = a OrElse o = b OrElse o = c Then Continue For
                        If SamePoint(uv(o), uv(a)) OrElse SamePoint(uv(o), uv(b)) OrElse SamePoint(uv(o), uv(c)) Then Continue For
                        If InTriangle(uv(o), uv(a), uv(b), uv(c)) Then
                            inside = True
                            Exit For
                        End If
                    Next
                    If inside Then Continue For
                    result.Add(New IndexTriangle(a, b, c))
                    work.RemoveAt(i)
                    clipped = True
                    Exit For
                Next
                If Not clipped Then
                    ' A degenerate outline: take the next corner as it is.
                    result.Add(New IndexTriangle(work(work.Count - 1), work(0), work(1)))
                    work.RemoveAt(0)
                End If
            End While
            If work.Count = 3 Then result.Add(New IndexTriangle(work(0), work(1), work(2)))
            verts = all.ToArray()
            tris = result.ToArray()
        End Sub

        Private Function Area(ByVal uv As List(Of PointF), ByVal l As List(Of Integer)) As Double
            Dim s As Double = 0
            For i As Integer = 0 To l.Count - 1
                Dim a As PointF = uv(l(i)), b As PointF = uv(l((i + 1) Mod l.Count))
                s += CDbl(a.X) * b.Y - CDbl(b.X) * a.Y
            Next
            Return s / 2
        End Function

        Private Function Cross(ByVal a As PointF, ByVal b As PointF, ByVal c As PointF) As Double
            Return (CDbl(b.X) - a.X) * (CDbl(c.Y) - a.Y) - (CDbl(b.Y) - a.Y) * (CDbl(c.X) - a.X)
        End Function

        Private Function SamePoint(ByVal a As PointF, ByVal b As PointF) As Boolean
            Return Math.Abs(a.X - b.X) < 0.000001 AndAlso Math.Abs(a.Y - b.Y) < 0.000001
        End Function

        Private Function InTriangle(ByVal p As PointF, ByVal a As PointF, ByVal b As PointF, ByVal c As PointF) As Boolean
            Return Cross(a, b, p) >= 0 AndAlso Cross(b, c, p) >= 0 AndAlso Cross(c, a, p) >= 0
        End Function

        ''' <summary>
        ''' Whether the segment p-q properly crosses an edge of the polygon or of a contour.
        ''' </summary>
        Private Function Crosses(ByVal uv As List(Of PointF), ByVal poly As List(Of Integer), ByVal loops As List(Of List(Of Integer)), ByVal p As PointF, ByVal q As PointF) As Boolean
            For Each l As List(Of Integer) In loops.Concat({poly})
                For i As Integer = 0 To l.Count - 1
                    Dim a As PointF = uv(l(i)), b As PointF = uv(l((i + 1) Mod l.Count))
                    If SamePoint(a, p) OrElse SamePoint(a, q) OrElse SamePoint(b, p) OrElse SamePoint(b, q) Then Continue For
                    Dim d1 As Double = Cross(p, q, a), d2 As Double = Cross(p, q, b), d3 As Double = Cross(a, b, p), d4 As Double = Cross(a, b, q)
                    If ((d1 > 0 AndAlso d2 < 0) OrElse (d1 < 0 AndAlso d2 > 0)) AndAlso ((d3 > 0 AndAlso d4 < 0) OrElse (d3 < 0 AndAlso d4 > 0)) Then Return True
                Next
            Next
            Return False
        End Function

        ''' <summary>
        ''' The closed solid a region sweeps when moved along a vector: both caps and a wall
        ''' for every contour.
        ''' </summary>
        Public Sub Extrude(ByVal region As Region, ByVal extrusion As Vector3D, ByRef verts As Point3D(), ByRef tris As IndexTriangle())
            Dim capV As Point3D() = Nothing, capT As IndexTriangle() = Nothing
            Cap(region, capV, capT)
            Dim n As Integer = capV.Length
            Dim v As New List(Of Point3D)
            v.AddRange(Entity.ClonePoints(capV))
            v.AddRange(capV.Select(Function(p) p + extrusion))
            Dim t As New List(Of IndexTriangle)
            Dim outward As Boolean = Vector3D.Dot(PlaneOf(capV).AxisZ, extrusion) >= 0
            For Each c As IndexTriangle In capT
                If outward Then
                    t.Add(New IndexTriangle(c.V1, c.V3, c.V2))
                    t.Add(New IndexTriangle(c.V1 + n, c.V2 + n, c.V3 + n))
                Else
                    t.Add(New IndexTriangle(c.V1, c.V2, c.V3))
                    t.Add(New IndexTriangle(c.V1 + n, c.V3 + n, c.V2 + n))
                End If
            Next
            Dim start As Integer = 0
            For Each c As ICurve In region.ContourList
                Dim l As Integer = Loop_(c).Length
                If l < 3 Then Continue For
                For i As Integer = 0 To l - 1
                    Dim a As Integer = start + i, b As Integer = start + (i + 1) Mod l
                    t.Add(New IndexTriangle(a, b, b + n))
                    t.Add(New IndexTriangle(a, b + n, a + n))
                Next
                start += l
            Next
            verts = v.ToArray()
            tris = t.ToArray()
        End Sub

        ''' <summary>
        ''' The solid a region sweeps when turned about an axis: a wall per contour, and caps at
        ''' both ends when the turn is not a full one.
        ''' </summary>
        Public Sub Revolve(ByVal region As Region, ByVal startAngle As Double, ByVal amount As Double, ByVal axis As Vector3D, ByVal center As Point3D,
                           ByVal slices As Integer, ByRef verts As Point3D(), ByRef tris As IndexTriangle())
            Dim v As New List(Of Point3D)
            Dim t As New List(Of IndexTriangle)
            For Each c As ICurve In region.ContourList
                Dim pts As Point3D() = CType(c, Entity).CurvePoints()
                Dim cv As Point3D() = Nothing, ct As IndexTriangle() = Nothing
                RevolveCurve(pts, startAngle, amount, axis, center, slices, cv, ct)
                Append(v, t, cv, ct)
            Next
            If Math.Abs(amount) < 2 * Math.PI - 0.000001 Then
                For Each ang As Double In {startAngle, startAngle + amount}
                    Dim piece As Region = CType(region.Clone(), Region)
                    piece.Rotate(ang, axis, center)
                    Dim cv As Point3D() = Nothing, ct As IndexTriangle() = Nothing
                    Cap(piece, cv, ct)
                    Append(v, t, cv, ct)
                Next
            End If
            verts = v.ToArray()
            tris = t.ToArray()
        End Sub

        Private Sub Append(ByVal v As List(Of Point3D), ByVal t As List(Of IndexTriangle), ByVal cv As Point3D(), ByVal ct As IndexTriangle())
            Dim b As Integer = v.Count
            v.AddRange(cv)
            t.AddRange(ct.Select(Function(x) New IndexTriangle(x.V1 + b, x.V2 + b, x.V3 + b)))
        End Sub

        ''' <summary>
        ''' The surface a polyline sweeps when turned about an axis, in slices (every 10 degrees
        ''' or less when no count is given).
        ''' </summary>
        Public Sub RevolveCurve(ByVal pts As Point3D(), ByVal startAngle As Double, ByVal amount As Double, ByVal axis As Vector3D, ByVal center As Point3D,
                                ByVal slices As Integer, ByRef verts As Point3D(), ByRef tris As IndexTriangle())
            If slices <= 0 Then slices = Math.Max(1, CInt(Math.Ceiling(Math.Abs(amount) / (Math.PI / 18))))
            Dim v As New List(Of Point3D)
            Dim t As New List(Of IndexTriangle)
            Dim n As Integer = pts.Length
            For s As Integer = 0 To slices
                Dim r As New Rotation(startAngle + amount * s / slices, axis, center)
                v.AddRange(pts.Select(Function(p) r * p))
            Next
            For s As Integer = 0 To slices - 1
                For i As Integer = 0 To n - 2
                    Dim a As Integer = s * n + i
                    t.Add(New IndexTriangle(a, a + 1, a + n + 1))
                    t.Add(New IndexTriangle(a, a + n + 1, a + n))
                Next
            Next
            verts = v.ToArray()
            tris = t.ToArray()
        End Sub

        ''' <summary>
        ''' A polyline with the given number of points spread evenly along it (as it is for 0).
        ''' </summary>
        Public Function Resample(ByVal pts As Point3D(), ByVal count As Integer) As Point3D()
            If count <= 0 OrElse pts.Length < 2 OrElse count = pts.Length Then Return pts
            Dim cum(pts.Length - 1) As Double
            For i As Integer = 1 To pts.Length - 1
                cum(i) = cum(i - 1) + pts(i - 1).DistanceTo(pts(i))
            Next
            Dim total As Double = cum(pts.Length - 1)
            Dim result As New List(Of Point3D)
            Dim j As Integer = 0
            For k As Integer = 0 To count - 1
                Dim s As Double = If(count = 1, 0, total * k / (count - 1))
                While j < pts.Length - 2 AndAlso cum(j + 1) < s
                    j += 1
                End While
                Dim seg As Double = cum(j + 1) - cum(j)
                Dim f As Double = If(seg > 0, (s - cum(j)) / seg, 0)
                result.Add(pts(j) + (pts(j + 1) - pts(j)) * Math.Min(1.0, Math.Max(0.0, f)))
            Next
            Return result.ToArray()
        End Function

        Public Function TrianglePoints(ByVal verts As Point3D(), ByVal tris As IndexTriangle()) As Point3D()()
            Return tris.Select(Function(t) New Point3D() {verts(t.V1), verts(t.V2), verts(t.V3)}).ToArray()
        End Function

    End Module

End Namespace
