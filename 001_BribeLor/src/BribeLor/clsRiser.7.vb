' Builds Eyeshot solids for a riser's tuned mass dampers and guy lug assemblies, and adds them to
' a viewport on named layers. Each method draws 2D profiles in the XY plane and extrudes them
' along Z into thin plates. It then moves them to an elevation along Y and rotates them about the
' Y axis to set copies around the stack. Dimensions come from the class's TMDCol, Diameters and
' Thickness and from the shared Guys sets, with most detail values divided by 12 before use. All
' three methods share one handler: rethrow when errors are hidden, otherwise log the message to
' the export folder and turn off autosave.
Option Strict Off
Option Explicit On
Imports MecaLibrary.My.Resources
Imports MecaLibrary.Tnx_Model
Imports MecaLibrary.Modal_Analysis
Imports MecaLibrary.Tnx_Reader
Imports IxmeTo.Module_Damping
Imports MecaLibrary.Module_Guys
Imports MecaLibrary.Valretro_Reactions
Imports MecaLibrary.Meca_GuyLug
Imports MecaLibrary.Module_Eyeshot
Imports devDept
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot
Imports ErrorLogging
Imports AppState

Namespace BribeLor
Partial Public Module Riser
    Partial Public Class clsRiser
        Implements ICloneable

#Region "Drawing methods"

        ''' <summary>
        ''' Draws each damper in TMDCol whose ModeType differs, case-insensitively, from the string
        ''' table entry. Each damper gets a hanging mass ring, three support arms at 120 degree
        ''' steps, and three pendulum rods joining arms and ring.
        ''' </summary>
        Public Sub DrawTMD(viewport As devDept.Eyeshot.ViewportLayout)
            Dim DiaA(20), DiaX(20), DiaY(20) As Double
            Dim Elev, Dia As Double
            Dim Mass_OD, Mass_Ht, PendLength As Single
            Dim Elev_bot As Double
            Dim Mass_Thk As Single
            Try
                For Each d0 As clsTMD In TMDCol
                    If LCase(d0.ModeType) <> LCase(Resources2.StringTable.GetString(74958)) Then
                        'Draw Mass
                        With d0
                            Elev_bot = .Elev 'damper elevation (bottom)
                            ' FindDia returns the stack diameter at the damper's bottom elevation,
                            ' so Elev holds a diameter here and Dia below is its half, the stack
                            ' radius where the arms start.
                            Elev = Diameters.FindDia(Elev_bot, Thickness, False)
                            Dia = Elev / 2
                            Mass_OD = .Mass_OD 'outer diameter
                            Mass_Ht = .Mass_Ht 'ring height
                            Mass_Thk = 1 / 12 'ring thickness
                            PendLength = .Pend_Length 'PendLength
                            ' A zero or negative ring size or pendulum length ends the whole loop,
                            ' so no later damper in TMDCol is drawn either.
                            If Mass_OD <= 0 Or Mass_Ht <= 0 Or PendLength <= 0 Then Exit For
                            ' Places the ring below the pendulum, at Elev_Adj + Elev_bot - Mass_Ht
                            ' - PendLength. With Elev_Adj 0, Elev_bot 100, Mass_Ht 2 and
                            ' PendLength 5 that gives 93, so the ring sits under rods that span 95
                            ' to 100.
                            DrawCone(viewport, Mass_OD, Mass_OD, Mass_Thk / 12, Mass_Ht, 0, Elev_Adj + Elev_bot - Mass_Ht - PendLength, 0, LayerDamper)

                        End With

                        Dim tmd_w As Single = 0.5
                        Dim tmd_t As Single = 1 / 12
                        Dim pend_w As Single = 0.1666666666666667
                        Dim pend_t As Single = 1 / 12
                        ' Arm profile: points 1 and 2 sit on the stack surface at half the arm
                        ' width above and below the axis. Points 3 and 4 sit at the ring's
                        ' centreline radius, where point 5 is the centre of the rounded end.
                        DiaX(1) = Dia
                        DiaY(1) = tmd_w / 2
                        DiaX(2) = DiaX(1)
                        DiaY(2) = -DiaY(1)
                        DiaX(3) = Mass_OD / 2 - Mass_Thk / 2
                        DiaY(3) = DiaY(2)
                        DiaX(4) = DiaX(3)
                        DiaY(4) = -DiaY(3)
                        DiaX(5) = DiaX(3)
                        DiaY(5) = 0
                        ' The pendulum hole is reversed so the Region takes it as an inner loop,
                        ' opposite in direction to the outer boundary.
                        Dim c0 As New Circle(DiaX(5), DiaY(5), 0, pend_w / 2)
                        c0.Reverse()
                        Dim l0 As New Line(DiaX(1), DiaY(1), DiaX(2), DiaY(2))
                        Dim l1 As New Line(DiaX(2), DiaY(2), DiaX(3), DiaY(3))
                        ' This arc runs from point 3 to point 4 around point 5, closing the arm
                        ' with a rounded end of radius tmd_w / 2.
                        Dim a0 As New Arc(Geometry.Plane.XY, New Geometry.Point3D(DiaX(5), DiaY(5), 0), New Geometry.Point3D(DiaX(3), DiaY(3)), New Geometry.Point3D(DiaX(4), DiaY(4)))
                        Dim a1 As New Arc(New Geometry.Point3D(DiaX(5), DiaY(5), 0), tmd_w / 2, Math.PI / 2, 0)
                        Dim l2 As New Line(DiaX(4), DiaY(4), DiaX(1), DiaY(1))
                        Dim cc0 As New CompositeCurve(l0, l1, a0, l2)
                        Dim re0 As Region = New Region(cc0, c0)
                        ' The arm is extruded by tmd_t along Z and then shifted back by half that.
                        ' This centres it on Z = 0, so each rotation about Y keeps it symmetric
                        ' about the arm's own plane.
                        Dim s0 As Solid = re0.ExtrudeAsSolid(New Geometry.Vector3D(0, 0, tmd_t), 0.01)
                        s0.Translate(0, Elev_Adj + Elev_bot, -tmd_t / 2)
                        ' Clones are rotated by 0, 120 and 240 degrees about Y, and the base solid
                        ' s0 is never added itself.
                        For i = 1 To 3
                            Dim s1 As Entity = CType(s0.Clone(), Solid)
                            s1.Rotate((i - 1) * 2 * Math.PI / 3, Geometry.Vector3D.AxisY)
                            viewport.Entities.Add(s1, LayerDamper)
                        Next i

                        'Draw pendulum
                        Dim ic0 As New List(Of ICurve)
                        ic0.Add(New Circle(0, 0, 0, pend_t / 2))
                        Dim cc1 As New CompositeCurve(ic0)
                        Dim re1 As New Region(cc1)
                        ' The rod's cross-section circle is extruded along Y by PendLength. It is
                        ' then moved to the ring's centreline radius and to Elev_Adj + Elev_bot -
                        ' PendLength, so it spans from the arms' elevation down to the ring's top.
                        Dim s2 As Solid = re1.ExtrudeAsSolid(New Geometry.Vector3D(0, PendLength, 0), 0.01)
                        s2.Translate(Mass_OD / 2 - Mass_Thk / 2, Elev_Adj + Elev_bot - PendLength, 0)
                        For i = 1 To 3
                            Dim s3 As Entity = CType(s2.Clone(), Solid)
                            s3.Rotate((i - 1) * 2 * Math.PI / 3, Geometry.Vector3D.AxisY)
                            viewport.Entities.Add(s3, LayerDamper)
                        Next i
                    End If
                Next
            Catch ex As Exception
                ' With ShowErrors off the exception goes to the caller. With it on, the error is
                ' logged and autosave is turned off so the failed state is not saved
                ' automatically.
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try
        End Sub
        ''' <summary>
        ''' Draws one guy set's single-plate lugs at GuyElev: an optional stack segment, two rings,
        ''' one lug plate per guy, and pins when pin sizes are given. J indexes Guys.GuySets, and
        ''' the set's DM_Num picks the DM set whose Orien array gives each guy's angle in degrees.
        ''' </summary>
        Public Sub DrawGuyLugSingle(viewport As devDept.Eyeshot.ViewportLayout, GuyElev As Double, DisplayDimension As Boolean, DisplayStack As Boolean, J As Integer)
            Try
                Dim c0 = Guys.GuySets(J), d0 = Guys.DMSets(c0.DM_Num)
                Dim d1 As clsGuyLugDetail = c0.GuyLug
                Dim Dia As Double = Diameters.FindDia(c0.Elev, Thickness, False)
                Dim DiaYGuy As Double = Dia / 2
                Dim Thk As Double = Thickness.FindThk(c0.Elev) / 12
                ' A zero D means no lug detail, so nothing at all is drawn for this set.
                If d1.D = 0 Then Exit Sub
                ' The stack segment is three times the lug's total height. With D 4, B 2, Rt 1 and
                ' Rs 1.5 the sum is 10, so Base_Ht is 30/12 = 2.5, centred on GuyElev.
                Dim Base_Ht As Double = 3 * (d1.D + d1.B + d1.Rt + 2 * d1.Rs) / 12
                If DisplayStack Then DrawCone(viewport, Dia, Dia, Thk, Base_Ht, 0, GuyElev - Base_Ht / 2, 0, LayerStack)

                'Draw rings
                Dim Ring_OD As Single = (d1.Rt1 + d1.A + d1.B) / 12
                Dim Base_Dia As Single = Dia + 2 * Ring_OD
                Dim Ring_Thick As Single = d1.Rt / 12
                If Base_Dia > 0 And Ring_Thick > 0 And Ring_OD > 0 Then
                    ' Top ring: radial width Rt1 + A + B, the full lug reach, and thickness Rt,
                    ' set at GuyElev + D/12, the lug plate's top edge.
                    DrawCone(viewport, Base_Dia, Base_Dia, Ring_OD, Ring_Thick, 0, GuyElev + d1.D / 12, 0, LayerGuyLug)
                End If
                Ring_OD = d1.Rt1 / 12
                Base_Dia = Dia + 2 * Ring_OD
                Ring_Thick = (d1.D + d1.B + d1.Rt + d1.Rs * 2) / 12
                ' Inner band: radial width Rt1 and height D + B + Rt + 2Rs, starting (B + Rs)/12
                ' below GuyElev.
                If Base_Dia > 0 And Ring_OD > 0 Then DrawCone(viewport, Base_Dia, Base_Dia, Ring_OD, Ring_Thick, 0, GuyElev - (d1.B + d1.Rs) / 12, 0, LayerGuyLug)

                'Draw Guy Lugs
                For i = 1 To Guys.GuysPerSet
                    Dim DiaX(20), DiaY(20), theta(20) As Double
                    With d1
                        ' Any zero among Hd, A, B or D leaves the method on the first guy, so no
                        ' lugs or pins are drawn. The rings are already in the viewport.
                        If .Hd = 0 Or .A = 0 Or .B = 0 Or .D = 0 Then Exit Sub

                        Dim GuyElev_bot As Single = 0
                        ' Lug profile in local coordinates with y = 0 at the hole centre. Point 1
                        ' is the inner top corner, 2 the outer top, and 3 the outer edge at hole
                        ' height. Point 4 is where the rounded corner of radius B meets the bottom
                        ' edge, 5 is the inner bottom corner directly below point 1, and 6 is the
                        ' hole centre.
                        DiaX(1) = DiaYGuy + d1.Rt1 / 12
                        DiaY(1) = GuyElev_bot + d1.D / 12
                        DiaX(2) = DiaYGuy + (d1.Rt1 + d1.A + d1.B) / 12
                        DiaY(2) = DiaY(1)
                        DiaX(3) = DiaX(2)
                        DiaY(3) = DiaY(2) - d1.D / 12
                        DiaX(4) = DiaX(3) - d1.B / 12
                        DiaY(4) = DiaY(3) - d1.B / 12
                        DiaX(5) = DiaX(4) - d1.A / 12
                        DiaY(5) = DiaY(4)
                        DiaX(6) = DiaX(4)
                        DiaY(6) = DiaY(3)
                        Dim cHole As New Circle(DiaX(6), DiaY(6), 0, d1.Hd / 24)
                        cHole.Reverse()
                        Dim l0 As New Line(DiaX(1), DiaY(1), DiaX(5), DiaY(5))
                        Dim l1 As New Line(DiaX(5), DiaY(5), DiaX(4), DiaY(4))
                        ' Quarter arc of radius B about the hole centre, from angle -90 to 0
                        ' degrees, which is from point 4 to point 3.
                        Dim a0 As New Arc(New Geometry.Point3D(DiaX(6), DiaY(6), 0), d1.B / 12, -Math.PI / 2, 0)
                        Dim l2 As New Line(DiaX(3), DiaY(3), DiaX(2), DiaY(2))
                        Dim l3 As New Line(DiaX(2), DiaY(2), DiaX(1), DiaY(1))
                        Dim cc0 As New CompositeCurve(l0, l1, a0, l2, l3)
                        Dim re0 As Region = New Region(cc0, cHole)
                        If .Bt > 0 Then
                            ' Extruding by -Bt and shifting by +Bt/2 centres the plate's thickness
                            ' on Z = 0 before rotation.
                            Dim s0 As Solid = re0.ExtrudeAsSolid(New Geometry.Vector3D(0, 0, -.Bt / 12), 0.01)
                            s0.Translate(0, GuyElev, .Bt / 24)
                            Dim Gamma As Double
                            ' With the stack shown, angles are relative to the first guy, so that
                            ' lug lies along +X. Otherwise each lug uses its absolute Orien angle.
                            If DisplayStack Then Gamma = d0.Orien(i - 1) - d0.Orien(0) Else Gamma = d0.Orien(i - 1)
                            s0.Rotate(-Gamma * Math.PI / 180, Geometry.Vector3D.AxisY)
                            viewport.Entities.Add(s0, LayerGuyLug)
                        End If
                    End With
                Next i

                ' Both pin size and pin plate thickness must be positive for pins to be drawn.
                If d1.Pd > 0 And d1.Pt > 0 Then
                    'Draw Pins and Pin Plates
                    For k = 1 To Guys.GuysPerSet
                        'Draw Pin
                        Dim cPin As New CompositeCurve(New Circle(DiaYGuy + (d1.Rt1 + d1.A) / 12, 0, 0, d1.Pd / 24))
                        cPin.Reverse()
                        Dim cPin1 As New Circle(DiaYGuy + (d1.Rt1 + d1.A) / 12, 0, 0, d1.Hd / 24)
                        Dim rePin As New Region(cPin, cPin1)
                        Dim sPin As Solid = rePin.ExtrudeAsSolid(New Geometry.Vector3D(0, 0, d1.Pt / 12), 0.01)
                        sPin.Translate(0, 0, d1.Pt / 24)
                        ' The clone is taken after the first shift, so both pin plates start from
                        ' the same offset and only their last Z moves differ, placing one on each
                        ' side of the lug plate.
                        Dim sPin1 As Solid = sPin.Clone
                        sPin.Translate(0, GuyElev, d1.Bt / 24)
                        sPin1.Translate(0, GuyElev, -d1.Bt / 12 - d1.Pt / 24)
                        Dim Gamma As Double
                        If DisplayStack Then Gamma = d0.Orien(k - 1) - d0.Orien(0) Else Gamma = d0.Orien(k - 1)
                        sPin.Rotate(-Gamma * Math.PI / 180, Geometry.Vector3D.AxisY)
                        sPin1.Rotate(-Gamma * Math.PI / 180, Geometry.Vector3D.AxisY)
                        viewport.Entities.Add(sPin, LayerGuyLug)
                        viewport.Entities.Add(sPin1, LayerGuyLug)
                    Next k
                End If

            Catch ex As Exception
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try
        End Sub
        ''' <summary>
        ''' Draws one guy set's double-plate lugs centred at BaseDist: an optional stack segment at
        ''' y = 0, two rings, a tapered lug per guy, and pins. Unlike the single version, lugs
        ''' always use absolute Orien angles.
        ''' </summary>
        Public Sub DrawGuyLugDouble(viewport As ViewportLayout, BaseDist As Double, DisplayDimension As Boolean, DisplayStack As Boolean, J As Integer)
            ' These lookups run before Try, so an out-of-range J or DM_Num raises out of the
            ' method without reaching the handler.
            Dim c0 As clsGuySet = Guys.GuySets(J), d0 As clsDMSet = Guys.DMSets(c0.DM_Num), d1 As clsGuyLugDetail = c0.GuyLug
            Try
                Dim Dia As Single = Diameters.FindDia(c0.Elev, Thickness, False)
                Dim DiaYGuy As Single = Dia / 2
                Dim Thk As Single = Thickness.FindThk(c0.Elev) / 12
                If d1.H = 0 Then Exit Sub

                'Draw Stack
                Dim Base_Ht As Single = 3 * d1.H / 12
                If DisplayStack Then DrawCone(viewport, Dia, Dia, Thk, Base_Ht, 0, -Base_Ht / 2, 0, LayerStack)

                'Draw rings
                If d1.Hs > 0 And d1.Ts > 0 Then
                    ' Two rings of radial width Hs and thickness Ts. The upper one starts Ts below
                    ' BaseDist + H/2 and the lower one at BaseDist - H/2, so together they span
                    ' the full height H.
                    DrawCone(viewport, Dia + 2 * d1.Hs / 12, Dia + 2 * d1.Hs / 12, d1.Hs / 12, d1.Ts / 12, 0, BaseDist + (d1.H / 24 - d1.Ts / 12), 0, LayerGuyLug)
                    DrawCone(viewport, Dia + 2 * d1.Hs / 12, Dia + 2 * d1.Hs / 12, d1.Hs / 12, d1.Ts / 12, 0, BaseDist - d1.H / 24, 0, LayerGuyLug)
                End If


                'Draw Guy Lugs
                For i = 1 To Guys.GuysPerSet
                    Dim DiaX(20), DiaY(20), theta(20) As Double
                    Dim GuyElev_bot As Single = 0
                    DiaX(1) = DiaYGuy
                    DiaY(1) = GuyElev_bot + (d1.H / 2 - d1.Ts) / 12
                    DiaX(2) = DiaYGuy + d1.Hs / 12
                    DiaY(2) = DiaY(1)
                    ' OA is the distance from point 2 (offset H/2 - Ts above the hole, Hl across)
                    ' to the hole centre. BK is the tangent length to a circle of radius R there,
                    ' which needs OA at least R.
                    Dim OA As Double = ((d1.H / 2 - d1.Ts) ^ 2 + d1.Hl ^ 2) ^ 0.5
                    Dim BK As Double = (OA ^ 2 - d1.R ^ 2) ^ 0.5
                    Dim theta1 As Double = Math.Atan(d1.Hl / (d1.H / 2 - d1.Ts))
                    Dim theta2 As Double = Math.Atan(d1.R / BK)
                    ' angK is the angle from straight down to the tangent line. Point 3 is BK
                    ' along it, the tangent point. For H 10, Ts 1, Hl 3 and R 2: OA is 5, BK is
                    ' about 4.58, and angK is about 1.055 rad. Point 3 lands about 3.99 across and
                    ' 2.26 down from point 2, exactly 2 from the hole centre.
                    Dim angK As Double = theta1 + theta2
                    Dim theta3 As Single = Math.PI / 2 - theta1
                    Dim theta4 As Single = Math.PI / 2 - theta2
                    Dim theta5 As Single = Math.PI - (theta3 + theta4)
                    DiaX(3) = DiaX(2) + (BK / 12) * Math.Sin(angK)
                    DiaY(3) = DiaY(2) - (BK / 12) * Math.Cos(angK)
                    DiaX(4) = DiaYGuy + d1.Hs / 12 + d1.Hl / 12
                    DiaY(4) = GuyElev_bot
                    DiaX(11) = DiaX(1)
                    DiaY(11) = GuyElev_bot - (d1.H / 2 - d1.Ts) / 12
                    DiaX(12) = DiaX(2)
                    DiaY(12) = DiaY(11)
                    ' Point 13 mirrors point 3 below the hole centreline, giving the matching
                    ' lower tangent point.
                    DiaX(13) = DiaX(3)
                    DiaY(13) = (DiaY(12) + BK / 12 * Math.Cos(angK))
                    Dim cHole As New Circle(DiaX(4), DiaY(4), 0, d1.Hd / 24)
                    cHole.Reverse()
                    Dim icc0 As New List(Of ICurve)
                    Dim l0 As New Line(DiaX(1), DiaY(1), DiaX(11), DiaY(11))
                    Dim l1 As New Line(DiaX(11), DiaY(11), DiaX(12), DiaY(12))
                    Dim l2 As New Line(DiaX(12), DiaY(12), DiaX(13), DiaY(13))
                    ' Both arcs are centred on the hole and end at its outermost point, radius R
                    ' along +X. One starts at each tangent point, forming the lug's rounded nose.
                    Dim a0 As New Arc(New Geometry.Point3D(DiaX(4), DiaY(4), 0), New Geometry.Point3D(DiaX(13), DiaY(13), 0), New Geometry.Point3D(DiaX(4) + d1.R / 12, DiaY(4), 0))
                    Dim a1 As New Arc(New Geometry.Point3D(DiaX(4), DiaY(4), 0), New Geometry.Point3D(DiaX(3), DiaY(3), 0), New Geometry.Point3D(DiaX(4) + d1.R / 12, DiaY(4), 0))
                    Dim l3 As New Line(DiaX(3), DiaY(3), DiaX(2), DiaY(2))
                    Dim l4 As New Line(DiaX(2), DiaY(2), DiaX(1), DiaY(1))
                    Dim cc0 As New CompositeCurve(l0, l1, l2, a0, a1, l3, l4)
                    Dim re0 As Region = New Region(cc0, cHole)
                    Dim s0 As Solid = re0.ExtrudeAsSolid(New Geometry.Vector3D(0, 0, d1.Bt / 12), 0.01)
                    s0.Translate(0, BaseDist, -d1.Bt / 24)

                    s0.Rotate(-d0.Orien(i - 1) * Math.PI / 180, Geometry.Vector3D.AxisY)
                    viewport.Entities.Add(s0, LayerGuyLug)
                Next i

                If d1.Pd > 0 And d1.Pt > 0 Then
                    'Draw Pins and Pin Plates
                    For k = 1 To Guys.GuysPerSet
                        'Draw Pin
                        Dim cPin As New CompositeCurve(New Circle(DiaYGuy + (d1.Hl + d1.Hs) / 12, 0, 0, d1.Pd / 24))
                        cPin.Reverse()
                        Dim cPin1 As New Circle(DiaYGuy + (d1.Hl + d1.Hs) / 12, 0, 0, d1.Hd / 24)
                        Dim rePin As New Region(cPin, cPin1)
                        ' Pin plates sit at the hole centre x = radius + (Hl + Hs)/12. Extruding
                        ' by -Pt and shifting by Pt/2 centres each plate on Z = 0. The later
                        ' shifts of ±(Bt + Pt)/2 then leave one plate on each face of the lug
                        ' plate, spanning Bt/2 to Bt/2 + Pt and its mirror, both in the /12 scale.
                        Dim sPin As Solid = rePin.ExtrudeAsSolid(New Geometry.Vector3D(0, 0, -d1.Pt / 12), 0.01)
                        sPin.Translate(0, 0, d1.Pt / 24)
                        Dim sPin1 As Solid = sPin.Clone
                        sPin.Translate(0, BaseDist, d1.Bt / 24 + d1.Pt / 24)
                        sPin1.Translate(0, BaseDist, -d1.Bt / 24 - d1.Pt / 24)
                        sPin.Rotate(-d0.Orien(k - 1) * Math.PI / 180, Geometry.Vector3D.AxisY)
                        sPin1.Rotate(-d0.Orien(k - 1) * Math.PI / 180, Geometry.Vector3D.AxisY)
                        viewport.Entities.Add(sPin, LayerGuyLug)
                        viewport.Entities.Add(sPin1, LayerGuyLug)
                    Next k
                End If

            Catch ex As Exception
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            Finally
            End Try
        End Sub
#End Region 'Drawing methods

    End Class
End Module
End Namespace
