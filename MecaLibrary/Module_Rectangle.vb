Namespace MecaLibrary
    ''' <summary>
    ''' Built-up cross sections made of rectangles, with their combined section properties by
    ''' the parallel-axis theorem. Lengths are in inches. In a stiffener section X runs out from
    ''' the shell face and Y along the stack; in a shell section X and Y lie in the plan of the
    ''' stack, angles counted from the X axis counter-clockwise.
    ''' </summary>
    Public Module Module_Rectangle

        Public Class clsRectangle
            Private _Desc As String = ""
            Private _Dx As Double
            Private _Dy As Double
            Private _Xc As Double
            Private _Yc As Double
            Private _Angle As Double
            Private _Positive As Boolean = True

            Public Property Desc() As String
                Get
                    Return _Desc
                End Get
                Set(ByVal value As String)
                    _Desc = value
                End Set
            End Property
            ''' <summary>Width along the rectangle's own x axis.</summary>
            Public Property Dx() As Double
                Get
                    Return _Dx
                End Get
                Set(ByVal value As Double)
                    _Dx = value
                End Set
            End Property
            ''' <summary>Height along the rectangle's own y axis.</summary>
            Public Property Dy() As Double
                Get
                    Return _Dy
                End Get
                Set(ByVal value As Double)
                    _Dy = value
                End Set
            End Property
            ''' <summary>X of the centre.</summary>
            Public Property Xc() As Double
                Get
                    Return _Xc
                End Get
                Set(ByVal value As Double)
                    _Xc = value
                End Set
            End Property
            ''' <summary>Y of the centre.</summary>
            Public Property Yc() As Double
                Get
                    Return _Yc
                End Get
                Set(ByVal value As Double)
                    _Yc = value
                End Set
            End Property
            ''' <summary>Rotation of the rectangle's x axis from X (deg, counter-clockwise).</summary>
            Public Property Angle() As Double
                Get
                    Return _Angle
                End Get
                Set(ByVal value As Double)
                    _Angle = value
                End Set
            End Property
            ''' <summary>True for material, False for a hole taken out of the section.</summary>
            Public Property Positive() As Boolean
                Get
                    Return _Positive
                End Get
                Set(ByVal value As Boolean)
                    _Positive = value
                End Set
            End Property

            ''' <summary>Signed area: negative for a hole.</summary>
            Public Function Area() As Double
                Return If(Positive, 1, -1) * Dx * Dy
            End Function

            ''' <summary>Signed centroidal Ix, Iy and Ixy in the X-Y axes.</summary>
            Public Sub Inertia(ByRef Ix As Double, ByRef Iy As Double, ByRef Ixy As Double)
                Dim S As Double = If(Positive, 1, -1)
                Dim Iu As Double = Dx * Dy ^ 3 / 12     ' about the rectangle's own x axis
                Dim Iv As Double = Dy * Dx ^ 3 / 12     ' about its own y axis
                Dim t As Double = 2 * Angle * Math.PI / 180
                Ix = S * ((Iu + Iv) / 2 + (Iu - Iv) / 2 * Math.Cos(t))
                Iy = S * ((Iu + Iv) / 2 - (Iu - Iv) / 2 * Math.Cos(t))
                Ixy = S * (Iv - Iu) / 2 * Math.Sin(t)
            End Sub

            ''' <summary>The four corners, counter-clockwise.</summary>
            Public Function Corners() As Double(,)
                Dim C(3, 1) As Double
                Dim ca As Double = Math.Cos(Angle * Math.PI / 180), sa As Double = Math.Sin(Angle * Math.PI / 180)
                Dim U() As Double = {-Dx / 2, Dx / 2, Dx / 2, -Dx / 2}
                Dim V() As Double = {-Dy / 2, -Dy / 2, Dy / 2, Dy / 2}
                For k As Integer = 0 To 3
                    C(k, 0) = Xc + U(k) * ca - V(k) * sa
                    C(k, 1) = Yc + U(k) * sa + V(k) * ca
                Next
                Return C
            End Function

            Public Function Clone() As clsRectangle
                Return DirectCast(Me.MemberwiseClone, clsRectangle)
            End Function
        End Class

        Public Class clsRectangle_Collection
            Inherits CollectionBase

            Private _Analyzed As Boolean
            Private _Area, _Xc, _Yc, _Ix, _Iy, _Ixy, _Imax, _Imin, _Angle, _Sx, _Sy, _Smin As Double

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsRectangle
                Get
                    Return CType(List.Item(index), clsRectangle)
                End Get
            End Property

            Public Sub Add(ByVal Inst As clsRectangle)
                List.Add(Inst)
                _Analyzed = False
            End Sub

            Protected Overrides Sub OnClearComplete()
                _Analyzed = False
            End Sub

            Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
                _Analyzed = False
            End Sub

            ''' <summary>
            ''' Adds a rectangle Dx by Dy centred at (Xc, Yc), turned by Angle degrees; a
            ''' rectangle that is not Positive is a hole.
            ''' </summary>
            Public Sub AddRect(ByVal Desc As String, ByVal Dx As Double, ByVal Dy As Double, ByVal Xc As Double, ByVal Yc As Double,
                               Optional ByVal Angle As Double = 0, Optional ByVal Positive As Boolean = True)
                Dim R As New clsRectangle
                R.Desc = Desc
                R.Dx = Dx
                R.Dy = Dy
                R.Xc = Xc
                R.Yc = Yc
                R.Angle = Angle
                R.Positive = Positive
                Add(R)
            End Sub

            ''' <summary>A radial plate of a shell section: Length out from radius R0 at Orien.</summary>
            Private Sub Add_Radial(ByVal Desc As String, ByVal Length As Double, ByVal Thk As Double, ByVal Orien As Double,
                                   ByVal R0 As Double, Optional ByVal Offset As Double = 0)
                If Length <= 0 Or Thk <= 0 Then Exit Sub
                Dim a As Double = Orien * Math.PI / 180
                Dim Rc As Double = R0 + Length / 2
                AddRect(Desc, Length, Thk, Rc * Math.Cos(a) - Offset * Math.Sin(a), Rc * Math.Sin(a) + Offset * Math.Cos(a), Orien, True)
            End Sub

            ''' <summary>
            ''' Vertical stiffeners on a shell of outside diameter Dia: Qty radial plates Depth by
            ''' Thk, equally spaced starting at Orientation.
            ''' </summary>
            Public Sub Add_VerStiff(ByVal Depth As Double, ByVal Thk As Double, ByVal Orientation As Double, ByVal Qty As Integer, ByVal Dia As Double)
                For k As Integer = 0 To Qty - 1
                    Add_Radial("Vertical Stiffener", Depth, Thk, Orientation + k * 360.0 / Math.Max(Qty, 1), Dia / 2)
                Next
            End Sub

            ''' <summary>
            ''' Base plate gussets in pairs: one pair per bolt (NBolt equally spaced from Orien),
            ''' the two plates Length by Tg standing Wg apart centre to centre.
            ''' </summary>
            Public Sub Add_BP_2Gus(ByVal Length As Double, ByVal Tg As Double, ByVal Wg As Double, ByVal Orien As Double, ByVal NBolt As Integer, ByVal Dia As Double)
                For k As Integer = 0 To NBolt - 1
                    Dim Ang As Double = Orien + k * 360.0 / Math.Max(NBolt, 1)
                    Add_Radial("Gusset", Length, Tg, Ang, Dia / 2, -Wg / 2)
                    Add_Radial("Gusset", Length, Tg, Ang, Dia / 2, Wg / 2)
                Next
            End Sub

            ''' <summary>
            ''' Stiffeners beside an opening of width Wid at Orien on a shell of diameter Dia:
            ''' one square of the stiffener Area on each edge of the opening.
            ''' </summary>
            Public Sub Add_Breech_Stiff(ByVal Wid As Double, ByVal Area As Double, ByVal Orien As Double, ByVal Dia As Double)
                If Area <= 0 Or Dia <= 0 Then Exit Sub
                Dim s As Double = Math.Sqrt(Area)
                Dim Half As Double = Math.Asin(Math.Min(1, Wid / Dia)) * 180 / Math.PI
                For Each Ang As Double In New Double() {Orien - Half, Orien + Half}
                    Add_Radial("Opening Stiffener", s, s, Ang, Dia / 2)
                Next
            End Sub

            ''' <summary>
            ''' Reinforcing pad around a nozzle at Orien: the pad width less the opening, half on
            ''' each side, Thk thick on the outside of a shell of diameter Dia.
            ''' </summary>
            Public Sub Add_Repad(ByVal NozWid As Double, ByVal RepadWid As Double, ByVal Thk As Double, ByVal Orien As Double, ByVal Dia As Double)
                Dim W As Double = (RepadWid - NozWid) / 2
                If W <= 0 Or Thk <= 0 Or Dia <= 0 Then Exit Sub
                Dim Rm As Double = Dia / 2 + Thk / 2
                For Each Sgn As Integer In New Integer() {-1, 1}
                    Dim Ang As Double = Orien + Sgn * (NozWid / 2 + W / 2) / Rm * 180 / Math.PI
                    Dim a As Double = Ang * Math.PI / 180
                    AddRect("Repad", W, Thk, Rm * Math.Cos(a), Rm * Math.Sin(a), Ang + 90, True)
                Next
            End Sub

            ''' <summary>
            ''' The shell of outside diameter Dia and thickness Thk as one tangential rectangle per
            ''' division of Inclusion (one Boolean per division of the circle), leaving out the
            ''' divisions that are False.
            ''' </summary>
            Public Sub Create_Cylinder(ByVal Dia As Double, ByVal Thk As Double, ByVal Inclusion As ArrayList)
                Dim N As Integer = Inclusion.Count
                If N = 0 Or Thk <= 0 Then Exit Sub
                Dim Rm As Double = (Dia - Thk) / 2
                Dim ArcLen As Double = 2 * Math.PI * Rm / N
                For k As Integer = 0 To N - 1
                    If CBool(Inclusion(k)) Then
                        Dim Ang As Double = (k + 0.5) * 360.0 / N
                        Dim a As Double = Ang * Math.PI / 180
                        AddRect("Shell", ArcLen, Thk, Rm * Math.Cos(a), Rm * Math.Sin(a), Ang + 90, True)
                    End If
                Next
            End Sub

            Public Function Clone() As clsRectangle_Collection
                Dim Inst As New clsRectangle_Collection
                For Each R As clsRectangle In List
                    Inst.Add(R.Clone)
                Next
                Return Inst
            End Function

            ''' <summary>
            ''' Combined properties: area, centroid, moments of inertia about the centroidal axes
            ''' (Σ(I + A·d²)), principal moments and angle, section moduli to the farthest corner
            ''' and radii of gyration.
            ''' </summary>
            Public Sub Analyze()
                _Area = 0 : _Xc = 0 : _Yc = 0 : _Ix = 0 : _Iy = 0 : _Ixy = 0
                _Imax = 0 : _Imin = 0 : _Angle = 0 : _Sx = 0 : _Sy = 0 : _Smin = 0
                _Analyzed = True
                Dim SAx As Double = 0, SAy As Double = 0
                For Each R As clsRectangle In List
                    _Area += R.Area
                    SAx += R.Area * R.Xc
                    SAy += R.Area * R.Yc
                Next
                If _Area = 0 Then Exit Sub
                _Xc = SAx / _Area
                _Yc = SAy / _Area
                For Each R As clsRectangle In List
                    Dim Ix, Iy, Ixy As Double
                    R.Inertia(Ix, Iy, Ixy)
                    _Ix += Ix + R.Area * (R.Yc - _Yc) ^ 2
                    _Iy += Iy + R.Area * (R.Xc - _Xc) ^ 2
                    _Ixy += Ixy + R.Area * (R.Xc - _Xc) * (R.Yc - _Yc)
                Next
                Dim Avg As Double = (_Ix + _Iy) / 2
                Dim Rad As Double = Math.Sqrt(((_Ix - _Iy) / 2) ^ 2 + _Ixy ^ 2)
                _Imax = Avg + Rad
                _Imin = Avg - Rad
                _Angle = 0.5 * Math.Atan2(-2 * _Ixy, _Ix - _Iy) * 180 / Math.PI
                ' Farthest material from the centroidal and principal axes.
                Dim cx, cy, cu, cv As Double
                Dim t As Double = _Angle * Math.PI / 180
                For Each R As clsRectangle In List
                    If Not R.Positive Then Continue For
                    Dim C(,) As Double = R.Corners
                    For k As Integer = 0 To 3
                        Dim x As Double = C(k, 0) - _Xc, y As Double = C(k, 1) - _Yc
                        cx = Math.Max(cx, Math.Abs(x))
                        cy = Math.Max(cy, Math.Abs(y))
                        cu = Math.Max(cu, Math.Abs(-x * Math.Sin(t) + y * Math.Cos(t)))
                        cv = Math.Max(cv, Math.Abs(x * Math.Cos(t) + y * Math.Sin(t)))
                    Next
                Next
                If cy > 0 Then _Sx = _Ix / cy
                If cx > 0 Then _Sy = _Iy / cx
                ' The principal axis u (at _Angle) carries the larger moment when Ix >= Iy.
                Dim Iu As Double = If(_Ix >= _Iy, _Imax, _Imin), Iv As Double = If(_Ix >= _Iy, _Imin, _Imax)
                Dim Su As Double = If(cu > 0, Iu / cu, 0), Sv As Double = If(cv > 0, Iv / cv, 0)
                _Smin = Math.Min(Su, Sv)
            End Sub

            Private Sub Check()
                If Not _Analyzed Then Analyze()
            End Sub

            Public ReadOnly Property Comb_Area() As Double
                Get
                    Check()
                    Return _Area
                End Get
            End Property
            Public ReadOnly Property Comb_Xc() As Double
                Get
                    Check()
                    Return _Xc
                End Get
            End Property
            Public ReadOnly Property Comb_Yc() As Double
                Get
                    Check()
                    Return _Yc
                End Get
            End Property
            Public ReadOnly Property Comb_Ix() As Double
                Get
                    Check()
                    Return _Ix
                End Get
            End Property
            Public ReadOnly Property Comb_Iy() As Double
                Get
                    Check()
                    Return _Iy
                End Get
            End Property
            Public ReadOnly Property Comb_Ixy() As Double
                Get
                    Check()
                    Return _Ixy
                End Get
            End Property
            Public ReadOnly Property Comb_Imax() As Double
                Get
                    Check()
                    Return _Imax
                End Get
            End Property
            Public ReadOnly Property Comb_Imin() As Double
                Get
                    Check()
                    Return _Imin
                End Get
            End Property
            ''' <summary>Angle of the principal axis from X (deg).</summary>
            Public ReadOnly Property Comb_Princ_Angle() As Double
                Get
                    Check()
                    Return _Angle
                End Get
            End Property
            Public ReadOnly Property Comb_Sx() As Double
                Get
                    Check()
                    Return _Sx
                End Get
            End Property
            Public ReadOnly Property Comb_Sy() As Double
                Get
                    Check()
                    Return _Sy
                End Get
            End Property
            Public ReadOnly Property Comb_Smin() As Double
                Get
                    Check()
                    Return _Smin
                End Get
            End Property
            Public ReadOnly Property Comb_rx() As Double
                Get
                    Check()
                    Return If(_Area > 0, Math.Sqrt(Math.Max(_Ix, 0) / _Area), 0)
                End Get
            End Property
            Public ReadOnly Property Comb_ry() As Double
                Get
                    Check()
                    Return If(_Area > 0, Math.Sqrt(Math.Max(_Iy, 0) / _Area), 0)
                End Get
            End Property
            Public ReadOnly Property Comb_rmin() As Double
                Get
                    Check()
                    Return If(_Area > 0, Math.Sqrt(Math.Max(_Imin, 0) / _Area), 0)
                End Get
            End Property

            ''' <summary>
            ''' Draws the outline of each rectangle in the viewport; with ZoomFit the view is
            ''' fitted to them and refreshed.
            ''' </summary>
            Public Sub Draw(ByVal viewport As devDept.Eyeshot.ViewportLayout, ByVal ZoomFit As Boolean)
                For Each R As clsRectangle In List
                    If R.Dx <= 0 Or R.Dy <= 0 Then Continue For
                    Dim C(,) As Double = R.Corners
                    Dim P(4) As devDept.Geometry.Point3D
                    For k As Integer = 0 To 4
                        P(k) = New devDept.Geometry.Point3D(C(k Mod 4, 0), C(k Mod 4, 1), 0)
                    Next
                    Dim Path As New devDept.Eyeshot.Entities.LinearPath(P(0), P(1), P(2), P(3), P(4))
                    viewport.Entities.Add(Path, 0)
                Next
                If ZoomFit Then
                    viewport.ZoomFit()
                    viewport.Invalidate()
                End If
            End Sub
        End Class

    End Module
End Namespace
