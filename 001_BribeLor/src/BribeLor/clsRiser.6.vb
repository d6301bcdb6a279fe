' Builds the 3D riser base assembly in an Eyeshot viewport from the Baseplate data and the DampPad
' thicknesses: a base flange with optional pad and leveling plates under it, an optional top
' flange, radial gusset plates, bearing (embed) plates with optional washers, and bracket plates.
' Inputs are in inches and are divided by 12 to place geometry in feet, so /24 gives a radius or
' half-thickness. Each repeated piece is drawn once as a 2D profile in the XY plane, extruded,
' placed, then cloned and rotated about the vertical Y axis once per bolt. The method can zero the
' shared DampPad thicknesses, and that change outlives the call.
Option Strict Off
Option Explicit On

Imports MecaLibrary.Angle_Module
Imports MecaLibrary.Baseplate_Module
Imports MecaLibrary.BoltKind_Module
Imports IxmeTo
Imports MecaLibrary.Code_Module
Imports MecaLibrary.Ecc_Module
Imports MecaLibrary.Load_Module
Imports MecaLibrary.OilField_Module
Imports MecaLibrary.PipeSch_Module
Imports MecaLibrary.Riser_Module
Imports MecaLibrary.Stiffener_Module
Imports MecaLibrary.Support_Module
Imports MecaLibrary.Trunnion_Module
Imports MecaLibrary.Vbrace_Module
Imports MecaLibrary.Module_Eyeshot
Imports MecaLibrary
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports Bluebit.MatrixLibrary
Imports AppState
Imports ErrorLogging

Namespace BribeLor
Partial Module Riser
    Partial Class clsRiser

        Public Sub DrawBaseplate(viewport As ViewportLayout, BaseDist As Double, LayerDimension As Integer, Optional DisplayStack As Boolean = False)
            'Draw Baseplate and Stiffener Plate in Viewport
            Try
                ' Nothing is added to the viewport when the baseplate data is flagged as an error.
                If Baseplate.IsError Then Exit Sub

                With Baseplate
                    'Tube Extension
                    Dim Diameter As Single
                    Dim Radius As Single
                    Dim Thickness As Single
                    Dim Height As Single
                    ' Unless the vortex device is a spring hanger, all three DampPad thicknesses
                    ' are set to zero on the shared object. Every elevation below adds them, so
                    ' the stack then starts at Elev_Adj, and no pad, leveling or washer plates are
                    ' drawn.
                    If Damp_Criteria.Vortex_Device <> "Spring Hanger" Then 'Spring Hanger used as adjustable baseplate
                        DampPad.Wash_Thk = 0
                        DampPad.Pad_Thk = 0
                        DampPad.Level_Thk = 0
                    End If
                    ' Diameter and Radius are already in feet; they are compared directly with .OD
                    ' / 24. The bracket-plate code multiplies Radius by 12 to get back to inches.
                    Diameter = Diameters.FindDia(0, Me.Thickness, False)
                    Radius = Diameter / 2
                    ' Tube wall thickness is converted from inches to feet. If it is zero, it
                    ' falls back to 1/48 ft (a quarter inch) so the drawn tube keeps a visible
                    ' wall.
                    Thickness = Me.Thickness.FindThk(0) / 12
                    If Thickness = 0 Then Thickness = 1 / 48
                    ' The tube stub is twice the gusset height (converted to feet), or 1 ft when
                    ' no gusset height is given.
                    If .Hg > 0 Then Height = 2 * .Hg / 12 Else Height = 1

                    If DisplayStack = True Then
                        ' The stub starts on top of the base flange: above the leveling plate, the
                        ' pad plate and the flange thickness .Tb.
                        DrawCone(viewport, Diameter, Diameter, Thickness, Height, 0, Elev_Adj + (DampPad.Level_Thk + DampPad.Pad_Thk + .Tb) / 12, 0, LayerStack)
                    End If

                    'Base Flange
                    DrawFlange(viewport, .OD / 12, .ID / 12, .BCD / 12, .NBolt, .Dbh / 12, .Tb / 12, 0, Elev_Adj + (DampPad.Pad_Thk + DampPad.Level_Thk) / 12, 0, LayerBaseplate, 0, Nothing)
                    'Adjustable Baseplate
                    If DampPad.Pad_Thk > 0 Then
                        ' The plates stack upward from Elev_Adj: leveling plate, then pad plate,
                        ' then base flange. Each plate's elevation is the sum of the thicknesses
                        ' below it. The leveling plate is drawn only together with a pad plate.
                        DrawFlange(viewport, .OD / 12, .ID / 12, .BCD / 12, .NBolt, .Dbh / 12, DampPad.Pad_Thk / 12, 0, Elev_Adj + DampPad.Level_Thk / 12, 0, LayerDamper, 0, Nothing)
                        ' Of all the flanges, only the leveling plate receives the caller's
                        ' dimension layer.
                        DrawFlange(viewport, .OD / 12, .ID / 12, .BCD / 12, .NBolt, .Dbh / 12, DampPad.Level_Thk / 12, 0, Elev_Adj, 0, LayerBaseplate, LayerDimension, Nothing)
                    End If

                    'Top Flange
                    If .Type = "Bolt Bar" And .Tt > 0 Then
                        ' The top flange's bottom sits at .Hg - .Tt above the base flange's
                        ' bottom, so .Hg is the full height from base-flange bottom to top-flange
                        ' top. Its bore is the tube diameter.
                        DrawFlange(viewport, .OD / 12, Diameter, .BCD / 12, .NBolt, .Dbh / 12, .Tt / 12, 0, Elev_Adj + (.Hg + DampPad.Pad_Thk + DampPad.Level_Thk - .Tt) / 12, 0, LayerBaseplate, 0, Nothing)
                    End If

                    Dim x(10) As Double
                    Dim y(10) As Double
                    Dim b As Double
                    Dim th As Double

                    b = 1  'Width of Triangular Traps

                    ' Angular step between bolts in radians. For example, 8 bolts give pi/4. Every
                    ' per-bolt copy below is rotated by a multiple of this step.
                    th = 2 * Math.PI / .NBolt

                    ' Gussets are drawn only for these three types. Bolt bar and bracket plate use
                    ' a rectangular gusset that fills the gap between the flanges. Other types use
                    ' a gusset that tapers down toward the flange edge.
                    If .Type = "Welded Flange" Or .Type = "Bolt Bar" Or .Type = "Bracket Plate" Then
                        If .Type = "Bolt Bar" Or .Type = "Bracket Plate" Then
                            Dim sign As Double
                            sign = 0
                            ' Profile in the XY plane, with x radial from the tube wall (Radius)
                            ' to the flange edge (.OD / 24) and y the clear height between the
                            ' flanges. Both corners at the tube are cut by b (1 inch). For
                            ' example, Radius 0.5 ft, OD 24, Hg 12, Tt 1 and Tb 1 give x from 0.5
                            ' to 1 ft, a top at 10/12 ft and an inner top corner at 9/12 ft.
                            x(1) = Radius : y(1) = (.Hg - .Tt - .Tb - b) / 12 'Top Left
                            x(2) = x(1) : y(2) = b / 12
                            x(3) = x(2) + b / 12 : y(3) = 0 ' Bottom Left
                            x(4) = .OD / 24 : y(4) = 0   ' Bottom Right
                            x(5) = x(4) : y(5) = (.Hg - .Tt - .Tb) / 12 'Top Right
                            x(6) = x(1) + b / 12 : y(6) = y(5)

                            'Define Composite Curve and Region
                            Dim ListOfCurves As New List(Of ICurve)
                            For i As Integer = 1 To 5
                                ListOfCurves.Add(New Line(x(i), y(i), x(i + 1), y(i + 1)))
                            Next
                            ListOfCurves.Add(New Line(x(6), y(6), x(1), y(1)))

                            Dim ccvBoltBarStiffenerPlate As New CompositeCurve(ListOfCurves)
                            ccvBoltBarStiffenerPlate.Reverse()

                            'Translate
                            ccvBoltBarStiffenerPlate.Translate(0, Elev_Adj + (DampPad.Pad_Thk + DampPad.Level_Thk + .Tb) / 12, .Tg / 24)

                            Dim regBoltBarStiffenerPlate As New Region(ccvBoltBarStiffenerPlate)
                            ' The profile was shifted +Tg/24 in z and is extruded -Tg/12, so the
                            ' plate's thickness .Tg is centred on the z = 0 plane. Its bottom
                            ' rests on the base flange.
                            Dim solBoltBarStiffenerPlate As Solid = regBoltBarStiffenerPlate.ExtrudeAsSolid(New Vector3D(0, 0, -.Tg / 12), 0.01)

                            If .Num_Gusset = 1 Then
                                ' With one gusset per bolt, the plate is turned half a bolt step
                                ' before copying, so the gussets fall midway between the angles
                                ' used for the embeds.
                                Dim rotation As Double = 2.0 * Math.PI / (2 * .NBolt)
                                solBoltBarStiffenerPlate.Rotate(rotation, Vector3D.AxisY)
                                ' Copies go at th, 2th, ... NBolt·th. The last one lands at 2·pi,
                                ' so NBolt plates are evenly spaced.
                                For i As Integer = 0 To .NBolt - 1
                                    Dim copy As Entity = solBoltBarStiffenerPlate.Clone
                                    copy.Rotate(th * (i + 1), Vector3D.AxisY, Point3D.Origin)
                                    viewport.Entities.Add(copy, LayerBaseplate)
                                Next
                            Else
                                ' The plate moves from [-Tg/2, Tg/2] inches to [Wg/2, Wg/2 + Tg]
                                ' inches in z. Its inner face is then Wg/2 from the centre plane.
                                solBoltBarStiffenerPlate.Translate(0, 0, .Tg / 24 + .Wg / 24)

                                Dim col1 As Solid = solBoltBarStiffenerPlate.Clone

                                ' The clone is mirrored to [-Wg/2 - Tg, -Wg/2] inches, leaving a
                                ' clear gap of .Wg between the pair, centred on each bolt angle.
                                col1.Translate(0, 0, -(.Wg + .Tg) / 12)

                                th = 2 * Math.PI / .NBolt

                                solBoltBarStiffenerPlate.Rotate(0, Vector3D.AxisY)
                                col1.Rotate(0, Vector3D.AxisY)
                                For i As Integer = 0 To .NBolt - 1
                                    Dim copy As Entity = solBoltBarStiffenerPlate.Clone
                                    copy.Rotate(th * (i + 1), Vector3D.AxisY, Point3D.Origin)
                                    viewport.Entities.Add(copy, LayerBaseplate)

                                    Dim copy2 As Entity = col1.Clone
                                    copy2.Rotate(th * (i + 1), Vector3D.AxisY, Point3D.Origin)
                                    viewport.Entities.Add(copy2, LayerBaseplate)
                                Next

                            End If
                            ' stiffenerplate for insert
                        Else
                            Dim ccvStiffenerPlate As CompositeCurve
                            Dim regStiffenerPlate As Region
                            Dim solStiffenerPlate As Solid

                            If .Num_Gusset = 1 Then
                                Dim height0 As Double = 1
                                ' Insert gusset: full height .Hg at the tube. It tapers to height0
                                ' (1 inch) at the flange edge. The top line runs from the flange
                                ' edge up to a point 1 inch out from the tube.
                                x(1) = Radius : y(1) = .Hg / 12 'Top Left
                                x(2) = x(1) : y(2) = b / 12
                                x(3) = x(2) + b / 12 : y(3) = 0 ' Bottom Left
                                x(4) = .OD / 24 : y(4) = 0   ' Bottom Right
                                x(5) = x(4) : y(5) = height0 / 12 'Top Right
                                x(6) = x(1) + height0 / 12 : y(6) = y(1)
                            ' Only Num_Gusset values 1 and 2 fill the profile points for this
                            ' branch.
                            ElseIf .Num_Gusset = 2 Then
                                Dim height0 As Double = 1
                                ' For a pair of gussets, the plates sit Wg/2 off the centre plane.
                                ' The inner and outer x values are therefore where that offset
                                ' line meets the tube and flange circles. For example, Radius 0.5
                                ' ft and Wg 6 give sqrt(0.25 - 0.0625) ≈ 0.433 ft.
                                x(1) = ((Radius ^ 2 - (.Wg / 24) ^ 2) ^ 0.5) : y(1) = .Hg / 12 'Top Left
                                x(2) = x(1) : y(2) = b / 12
                                x(3) = x(2) + b / 12 : y(3) = 0 ' Bottom Left
                                x(4) = ((.OD / 24) ^ 2 - (.Wg / 24) ^ 2) ^ 0.5 : y(4) = 0   ' Bottom Right
                                x(5) = x(4) : y(5) = height0 / 12 'Top Right
                                x(6) = x(1) + height0 / 12 : y(6) = y(1)
                            End If

                            'Define Composite Curve and Region
                            Dim ListOfCurves As New List(Of ICurve)
                            For i As Integer = 1 To 5
                                ListOfCurves.Add(New Line(x(i), y(i), x(i + 1), y(i + 1)))
                            Next
                            ListOfCurves.Add(New Line(x(6), y(6), x(1), y(1)))

                            ccvStiffenerPlate = New CompositeCurve(ListOfCurves)
                            ccvStiffenerPlate.Reverse()

                            'Translate
                            ccvStiffenerPlate.Translate(0, Elev_Adj + (DampPad.Pad_Thk + DampPad.Level_Thk + .Tb) / 12, .Tg / 24)

                            regStiffenerPlate = New Region(ccvStiffenerPlate)
                            ' Same placement as the bolt-bar gusset: on top of the base flange,
                            ' centred in z on thickness .Tg, before the per-bolt copies.
                            solStiffenerPlate = regStiffenerPlate.ExtrudeAsSolid(New Vector3D(0, 0, -.Tg / 12), 0.01)

                            If .Num_Gusset = 1 Then
                                Dim rotation As Double = 2.0 * Math.PI / (2 * .NBolt)
                                solStiffenerPlate.Rotate(rotation, Vector3D.AxisY)
                                For i As Integer = 0 To .NBolt - 1
                                    Dim copy As Entity = solStiffenerPlate.Clone
                                    copy.Rotate(th * (i + 1), Vector3D.AxisY, Point3D.Origin)
                                    viewport.Entities.Add(copy, LayerBaseplate)
                                Next
                            Else
                                ' Pair layout matches the bolt-bar case: two plates with a clear
                                ' gap of .Wg, straddling each bolt angle.
                                solStiffenerPlate.Translate(0, 0, .Tg / 24 + .Wg / 24)
                                Dim col1 As Solid = solStiffenerPlate.Clone
                                col1.Translate(0, 0, -(.Wg + .Tg) / 12)

                                solStiffenerPlate.Rotate(0, Vector3D.AxisY)
                                col1.Rotate(0, Vector3D.AxisY)
                                For i As Integer = 0 To .NBolt - 1
                                    Dim copy As Entity = solStiffenerPlate.Clone
                                    copy.Rotate(th * (i + 1), Vector3D.AxisY, Point3D.Origin)
                                    viewport.Entities.Add(copy, LayerBaseplate)

                                    Dim copy2 As Entity = col1.Clone
                                    copy2.Rotate(th * (i + 1), Vector3D.AxisY, Point3D.Origin)
                                    viewport.Entities.Add(copy2, LayerBaseplate)
                                Next

                            End If
                        End If
                    End If

                    ' Embeds are drawn only when a bearing-plate thickness is given.
                    If .Pt > 0 Then ' Create Embeds
                        Dim mshEmbed As Mesh = New Mesh(Mesh.natureType.RichSmooth)

                        ' A rectangle .Pw wide (radial) by .Pl long (tangential), centred on the
                        ' bolt circle at the +X axis. Points 2–5 are its corners, and the bolt
                        ' hole .Pdh is centred on point 1.
                        x(1) = .BCD / 24 ' center of beargin plate
                        y(1) = 0

                        x(2) = x(1) + .Pw / 24
                        y(2) = y(1) + .Pl / 24

                        x(3) = x(2) - .Pw / 12
                        y(3) = y(2)

                        x(4) = x(3)
                        y(4) = y(3) - .Pl / 12

                        x(5) = x(2)
                        y(5) = y(4)

                        'Define Composite Curve and Region
                        Dim ListOfCurves As New List(Of ICurve)
                        Dim arcHole As New Circle(x(1), y(1), 0, .Pdh / 24)
                        For i As Integer = 2 To 4
                            ListOfCurves.Add(New Line(x(i), y(i), x(i + 1), y(i + 1)))
                        Next
                        ListOfCurves.Add(New Line(x(5), y(5), x(2), y(2)))

                        Dim ccvEmbed As New CompositeCurve(ListOfCurves)
                        ccvEmbed.Reverse()

                        Dim regEmbed As New Region(ccvEmbed)
                        ' The plate is extruded by .Pt and the hole is cut through the same depth.
                        Dim solEmbed As Solid = regEmbed.ExtrudeAsSolid(New Vector3D(0, 0, .Pt / 12), 0.01)
                        Dim regCir As New Region(arcHole)
                        solEmbed.ExtrudeRemove(regCir, New Vector3D(0, 0, .Pt / 12), GlobalState.AverageValue, False)

                        ' Rotating -pi/2 about X lays the plate flat. The extrusion direction +Z
                        ' becomes +Y (up), so the plate rises from its placed elevation.
                        solEmbed.Rotate(-Math.PI / 2, Vector3D.AxisX)

                        ' Washers are drawn only when Wash_Thk is still non-zero, which after the
                        ' earlier reset requires the spring-hanger device.
                        If DampPad.Wash_Thk > 0 Then
                            Dim regEmbed2 As New Region(ccvEmbed)
                            Dim solEmbed2 As Solid = regEmbed2.ExtrudeAsSolid(New Vector3D(0, 0, DampPad.Wash_Thk / 12), 0.01)
                            solEmbed2.ExtrudeRemove(regCir, New Vector3D(0, 0, DampPad.Wash_Thk / 12), GlobalState.AverageValue, False)

                            solEmbed2.Rotate(-Math.PI / 2, Vector3D.AxisX)
                            If .Type = "Bolt Bar" Or .Type = "Bracket Plate" Then
                                ' Washers sit on the top flange (height .Hg) for bolt bar and
                                ' bracket plate, and on the base flange (.Tb) otherwise.
                                solEmbed2.Translate(0, Elev_Adj + (DampPad.Pad_Thk + DampPad.Level_Thk + .Hg) / 12, 0)
                            Else
                                solEmbed2.Translate(0, Elev_Adj + (DampPad.Pad_Thk + DampPad.Level_Thk + .Tb) / 12, 0)
                            End If

                            'settings for numbers of embedment plates
                            For i As Integer = 0 To .NBolt - 1
                                Dim copy As Entity = solEmbed2.Clone
                                copy.Rotate(th * (i + 1), Vector3D.AxisY, Point3D.Origin)
                                viewport.Entities.Add(copy, LayerDamper)
                            Next
                        End If

                        If .Type = "Bolt Bar" Or .Type = "Bracket Plate" Then
                            ' The embed plate is raised by the washer thickness so it rests on the
                            ' washer. With no washer it sits directly on the flange.
                            solEmbed.Translate(0, Elev_Adj + (DampPad.Pad_Thk + DampPad.Level_Thk + .Hg + DampPad.Wash_Thk) / 12, 0)
                        Else
                            solEmbed.Translate(0, Elev_Adj + (DampPad.Pad_Thk + DampPad.Level_Thk + .Tb + DampPad.Wash_Thk) / 12, 0)
                        End If

                        ' Embed copies use the same angles as the two-gusset pairs, starting one
                        ' step past +X and ending back on it.
                        For i As Integer = 0 To .NBolt - 1
                            Dim copy As Entity = solEmbed.Clone
                            copy.Rotate(th * (i + 1), Vector3D.AxisY, Point3D.Origin)
                            viewport.Entities.Add(copy, LayerBaseplate)
                        Next
                    End If

                    ' Bracket plates: one tab per bolt, a strip of width .At running from the tube
                    ' out to the flange edge, at the same level as a bolt-bar top flange.
                    If .Type = "Bracket Plate" Then
                        Dim msh0 As Mesh = New Mesh(Mesh.natureType.RichSmooth)
                        Dim th1 As Double
                        Dim th2 As Double

                        x(1) = .BCD / 24
                        y(1) = 0
                        ' th1 is the half-angle that half the width .At subtends at the flange's
                        ' outer radius. For example, OD 24 and At 4 give asin(2/12) ≈ 0.167 rad.
                        th1 = Math.Asin(.At / 2 / (.OD / 2))
                        x(2) = .OD / 24 * Math.Cos(th1)
                        y(2) = .OD / 24 * Math.Sin(th1)
                        ' Radius is in feet, so it is multiplied by 12 to match .At in inches. For
                        ' example, Radius 0.5 ft and At 4 give asin(2/6) ≈ 0.340 rad.
                        th2 = Math.Asin(.At / 2 / (12 * Radius))
                        x(3) = Radius * Math.Cos(th2)
                        y(3) = Radius * Math.Sin(th2)
                        x(4) = x(3)
                        y(4) = -y(3)
                        x(5) = x(2)
                        y(5) = -y(2)

                        'Define Composite Curve and Region
                        Dim ListOfCurves As New List(Of ICurve)

                        Dim arcHole As New Circle(x(1), y(1), 0, .Dbh / 24)
                        ListOfCurves.Add(New Line(x(2), y(2), x(3), y(3)))
                        ' The outline runs along the side lines between the tube and the flange
                        ' edge. The arcs on the tube circle and the outer circle are bounded by
                        ' ±th2 and ±th1.
                        ListOfCurves.Add(New Arc(0, 0, 0, Radius, th2, -th2))
                        ListOfCurves.Add(New Line(x(4), y(4), x(5), y(5)))
                        ListOfCurves.Add(New Arc(0, 0, 0, .OD / 24, th1, -th1))

                        Dim ccvFlange0 As New CompositeCurve(ListOfCurves)
                        ccvFlange0.Reverse()
                        ' The bolt hole .Dbh is passed as an inner loop of the region, so the
                        ' extrusion comes out already holed.
                        Dim regFlange0 As New Region(New ICurve() {ccvFlange0, arcHole})
                        Dim solFlange0 As Solid = regFlange0.ExtrudeAsSolid(New Vector3D(0, 0, .Tt / 12), 0.01)

                        solFlange0.Rotate(-Math.PI / 2, Vector3D.AxisX)
                        ' The tab's top is level with the top of the gusset height .Hg; its bottom
                        ' is .Tt lower.
                        solFlange0.Translate(0, Elev_Adj + (DampPad.Pad_Thk + DampPad.Level_Thk + .Hg - .Tt) / 12, 0)

                        For i As Integer = 0 To .NBolt - 1
                            Dim copy As Entity = solFlange0.Clone
                            copy.Rotate(th * (i + 1), Vector3D.AxisY, Point3D.Origin)
                            viewport.Entities.Add(copy, LayerBaseplate)
                        Next
                    End If

                End With
            Catch ex As Exception
                ' When errors are not shown they propagate to the caller. Otherwise the message is
                ' logged to the export folder and auto-save is turned off. Entities added before
                ' the failure stay in the viewport.
                If Not GlobalState.ShowErrors Then
                    Throw ex
                Else
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                End If
            End Try
        End Sub
    End Class
End Module
End Namespace
