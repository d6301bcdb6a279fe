' Builds 3D display geometry for a riser and adds it to an Eyeshot viewport: guide plates, a
' helical strake and a platform with handrail, rail and posts. Each routine reads the riser
' diameter at an elevation from Diameters.FindDia and builds a closed outline from points in the
' Xpl/Ypl arrays. It then revolves, extrudes or interpolates that outline into entities and places
' them on a named layer. GlobalState.AverageValue is the tolerance and GlobalState.Offset the
' segment count for every revolve, and Elev_Adj shifts elevations into viewport coordinates. Y is
' vertical in the final scene, and geometry built with Z up is turned -90° about X.
Imports MecaLibrary
Imports System.IO
Imports System.Math
Imports MecaLibrary.Module_General
Imports Bluebit.MatrixLibrary
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Geometry
Imports EngUnits
Imports AppState
Imports ErrorLogging

Namespace BribeLor
Partial Module Riser


    Partial Public Class clsRiser
        Implements ICloneable


        ''' <summary>
        ''' Fx and Fz act only when equal to 1, and each adds a pair of plates. The plate outline
        ''' lies in the XY plane and is revolved about X into a mesh disc. The disc is pushed out to
        ''' 1.1 times the riser radius at Elev, and each copy is spun about the vertical Y axis.
        ''' </summary>
        Public Sub DrawGuide(
                       ByVal viewport As ViewportLayout,
                   ByVal Elev As Double,
                   ByVal Fx As Integer,
                   ByVal Fz As Integer)
            'plaque guide =============================================

            Dim DrawObject As Entities.Entity
            ' Arrays are indexed from 1, so element 0 is never used and only points 1 to 5 are
            ' filled.
            Dim Xpl(20) As Double,
                Ypl(20) As Double,
                Ang(20) As Double

            Try


                Dim Dia As Double = Diameters.FindDia(Elev, Thickness, False)
                Dim Rayon As Double = Dia / 2

                ' PlatGap is half the plate thickness, so point 3 sits at PlatGap/2 = 0.1875 and
                ' point 5 at PlatThick/2 = 0.375.
                Dim PlatPace As Single = 0.75
                Dim PlatWidth As Single = 2
                Dim PlatThick As Single = 0.75
                Dim PlatGap As Single = PlatThick / 2

                ' Traced with these values the outline is (0,0), (2.75,0), (2.75,0.1875),
                ' (0.75,0.1875), (0.75,0.375), then back to the origin. This gives a thin flange
                ' with a thicker hub and a sloped closing edge.
                Xpl(1) = 0
                Ypl(1) = 0
                Xpl(2) = PlatPace + PlatWidth
                Ypl(2) = 0
                Xpl(3) = Xpl(2)
                Ypl(3) = PlatGap / 2
                Xpl(4) = PlatPace
                Ypl(4) = Ypl(3)
                Xpl(5) = Xpl(4)
                Ypl(5) = PlatThick / 2

                ' Define an array of ICurves.
                Dim crvs(4) As ICurve
                ' Edge i joins point i to point i+1 and is stored at index i-1; the statement
                ' after the loop closes point 5 back to point 1 at index 4.
                For i As Integer = 1 To 4
                    crvs(i - 1) = New Line(Xpl(i), Ypl(i), Xpl(i + 1), Ypl(i + 1))
                Next
                crvs(4) = New Line(Xpl(5), Ypl(5), Xpl(1), Ypl(1))
                ' Use the LinearPath constructor. It connects the curves closing small gaps if needed.
                Dim pl() As Point3D = Environment.MakeLoop(crvs, 0, GlobalState.AverageValue, False)

                Dim path = New LinearPath(pl)
                Dim regn = New Region(path)
                ' Convert.ToInt32 rounds a fractional Offset to the nearest integer, with halves
                ' going to the even value.
                Dim NSegm As Int32 = Convert.ToInt32(GlobalState.Offset)

                Dim plmesh = regn.RevolveAsMesh(0, 2 * PI, Vector3D.AxisX,
                                            Point3D.Origin, NSegm, GlobalState.AverageValue, CType(5, Mesh.natureType))
                plmesh.EdgeStyle = CType(2, Mesh.edgeStyleType)
                plmesh.ColorMethod = CType(0, colorMethodType)
                plmesh.Color = Color.FromArgb(250, Color.LightGreen)
                ' With Dia = 2 the plate centre moves to X = 1.1, just outside the riser wall, and
                ' up to the adjusted elevation on Y.
                plmesh.Translate(Rayon * 1.1, Elev + Elev_Adj)

                ' Ang_deg holds radians. The loop gives 0 for i = 1 and π for i = 2, so the two
                ' plates face each other along X.
                If Fx = 1 Then
                    For i As Integer = 1 To 2
                        DrawObject = plmesh.Clone
                        Dim Ang_deg As Single
                        Ang_deg = ((i - 1) * 2 * PI) / 2
                        DrawObject.Rotate(Ang_deg, Vector3D.AxisY)
                        viewport.Entities.Add(DrawObject, LayerGuide)
                    Next
                End If

                ' Adding π/2 puts this pair at π/2 and 3π/2, on the Z sides of the riser.
                If Fz = 1 Then
                    For i As Integer = 1 To 2
                        DrawObject = plmesh.Clone
                        Dim Ang_deg As Single
                        Ang_deg = ((i - 1) * 2 * PI) / 2 + PI / 2
                        DrawObject.Rotate(Ang_deg, Vector3D.AxisY)
                        viewport.Entities.Add(DrawObject, LayerGuide)
                    Next
                End If

            Catch ex As Exception
                ' With ShowErrors off the exception goes to the caller. Otherwise it is logged to
                ' the export folder and autosave is switched off.
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try

        End Sub


        ' ===================== RAIDIRS ==============================

        Public Function DrawStrakes(viewport As ViewportLayout,
                                    NumPts As Integer) As Boolean
            ' The result stays False unless the geometry is fully added, including the early exit
            ' when there is no first strake.
            DrawStrakes = False

            Dim Xpl(20) As Double,
                Ypl(20) As Double,
                Zpl(20) As Double

            Try

                ' Only the first entry of Damp_Criteria.Strakes is drawn.
                Dim Strk As IxmeTo.Module_Strake.clsStrake
                Strk = Damp_Criteria.Strakes(0)
                If Strk Is Nothing Then Exit Function

                Dim Top As Double = Strk.Top
                Dim BotElev As Double = Strk.Bot
                Dim StandOff As Double = Strk.StandOff
                Dim StrWidth As Double = Strk.Width
                Dim StrPitch As Double = Strk.Pitch
                Dim StrThk As Double = Strk.Thick
                Dim StrIns As Double = Strk.Insul

                ' The diameter at the strake top is used for the whole strake length, even if the
                ' riser diameter changes below it.
                Dim Dia As Double = Diameters.FindDia(Top, Thickness, False)
                Dim Rayon As Double = Dia / 2
                Dim LinePath As New LinearPath(StrWidth / 12, StrThk / 12)

                ' Third Strake / Radial TEST ************************

                Dim ListeInt As New List(Of Point3D)
                Dim ListeExt As New List(Of Point3D)

                ' Pitch here is the vertical step between sample points, not the helix pitch;
                ' NumPts must be positive.
                Dim Pitch As Single = (Top - BotElev) / NumPts
                ' InnerDia and OuterDia are radii, the riser radius plus standoff, insulation and
                ' width divided by 12. For example, Rayon 1, StandOff 2, Insul 1 and Width 6 give
                ' 1.25 and 1.75.
                Dim InnerDia As Single = Rayon + (StandOff + StrIns) / 12
                Dim OuterDia As Single = Rayon + (StandOff + StrIns + StrWidth) / 12
                ' Each step turns through the share of a full turn that Pitch is of StrPitch.
                ' Pitch 0.5 with StrPitch 10 gives 0.05 turn, about 0.314 rad.
                Dim RadAngPace As Single = (Pitch / StrPitch) * (2 * PI)
                Dim RadPace As Single = Atan(Pitch / (RadAngPace * Rayon))
                Dim StraY As Single = Top, StraA As Double = 0


                ' Inner and outer points share each angle and height, so the ruled surface is a
                ' radial ribbon. The first point is at Top and the last at Top minus (NumPts-1)
                ' steps, one step above BotElev.
                For i As Integer = 1 To NumPts
                    ListeInt.Add(New Point3D(InnerDia * Cos(StraA), StraY, InnerDia * Sin(StraA)))
                    ListeExt.Add(New Point3D(OuterDia * Cos(StraA), StraY, OuterDia * Sin(StraA)))
                    StraY = StraY - Pitch
                    StraA = StraA + RadAngPace
                Next

                ' Both degree-2 curves pass through their sample points, so the ruled surface
                ' between them follows the same helix.
                Dim CrvInt As Curve = Curve.GlobalInterpolation(ListeInt, 2)
                Dim CrvExt As Curve = Curve.GlobalInterpolation(ListeExt, 2)
                CrvInt.Translate(0, Elev_Adj)
                CrvExt.Translate(0, Elev_Adj)
                viewport.Entities.Add(CrvInt, LayerDamper)
                viewport.Entities.Add(CrvExt, LayerDamper)

                Dim Surfac As Surface = Surface.Ruled(CrvInt, CrvExt)
                viewport.Entities.Add(Surfac, LayerDamper)

                ' The copies are at 0, 120 and 240 degrees. The i = 1 copy has no rotation, so it
                ' lies on the surface already added.
                For i As Integer = 1 To 3
                    Dim Objet As Surface = Surfac.Clone
                    Objet.Rotate(((i - 1) * 2 * PI) / 3, Vector3D.AxisY)
                    viewport.Entities.Add(Objet, LayerDamper)
                Next

                Return True

            Catch ex As Exception
                DrawStrakes = False
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
                Return False
            End Try

        End Function


        ' ************************ Platform Hand Rail and support **************************


        Public Sub DrawPlatform(viewport As ViewportLayout,
                                PlatElev As Single,
                                PlatWidth As Single,
                                StartAng As Double,
                                EndAng As Double)
            Try

                Dim PlatMin_Thick As Single = 0.25
                Dim OutRing_Width As Single = 2 / 64
                Dim OutRing_Thick As Single = 1 / 12
                Dim PlatRail_Width As Single = 0.25
                Dim PlatRail_Thick As Single = 3.5
                Dim HdRail_Diam As Single = 1 / 6
                Dim HdRail_Gap As Single = 1 / 48
                Dim HdRail_Step As Single = 1 / 6
                Dim HdRail_Thick As Single = 1 / 48
                Dim Stepy As Single = 3
                ' Equal start and end angles are taken as a full ring.
                If StartAng = EndAng Then EndAng = StartAng + (2 * PI)

                Dim Xpl(20) As Double,
                    Ypl(20) As Double,
                    Zpl(20) As Double

                ' PlatElev is already in viewport coordinates, so Elev_Adj is removed before
                ' looking up the diameter.
                Dim PlatDia As Single = Diameters.FindDia(PlatElev - Elev_Adj, Thickness, False)
                Dim PlatRad As Single = PlatDia / 2

                ' With PlatRad 1 and PlatWidth 3, the deck spans X 1.25 to 4.25. It has 0.25-high
                ' lips at both edges and a 1/12-thick web between X 1.28125 and 4.21875.
                Xpl(1) = PlatRad + PlatRail_Width + PlatWidth
                Ypl(1) = PlatMin_Thick
                Xpl(2) = Xpl(1)
                Ypl(2) = 0
                Xpl(3) = PlatRad + PlatRail_Width
                Ypl(3) = 0
                Xpl(4) = Xpl(3)
                Ypl(4) = PlatMin_Thick
                Xpl(5) = Xpl(4) + OutRing_Width
                Ypl(5) = Ypl(4)
                Xpl(6) = Xpl(5)
                Ypl(6) = OutRing_Thick
                Xpl(7) = Xpl(1) - OutRing_Width
                Ypl(7) = Ypl(6)
                Xpl(8) = Xpl(7)
                Ypl(8) = Ypl(1)

                Dim PlatPlan As New Plane(Point3D.Origin, Vector3D.AxisX, Vector3D.AxisZ)
                ' PlatPlan maps the outline's x and y onto world X and Z, so revolving about Z
                ' sweeps it around the vertical axis of this Z-up frame.
                Dim crvs(7) As ICurve
                crvs(0) = New Line(PlatPlan, Xpl(8), Ypl(8), Xpl(7), Ypl(7))
                crvs(1) = New Line(PlatPlan, Xpl(7), Ypl(7), Xpl(6), Ypl(6))
                crvs(2) = New Line(PlatPlan, Xpl(6), Ypl(6), Xpl(5), Ypl(5))
                crvs(3) = New Line(PlatPlan, Xpl(5), Ypl(5), Xpl(4), Ypl(4))
                crvs(4) = New Line(PlatPlan, Xpl(4), Ypl(4), Xpl(3), Ypl(3))
                crvs(5) = New Line(PlatPlan, Xpl(3), Ypl(3), Xpl(2), Ypl(2))
                crvs(6) = New Line(PlatPlan, Xpl(2), Ypl(2), Xpl(1), Ypl(1))
                crvs(7) = New Line(PlatPlan, Xpl(1), Ypl(1), Xpl(8), Ypl(8))

                Dim pl() As Point3D = Environment.MakeLoop(crvs, 0, GlobalState.AverageValue, False)
                Dim path = New LinearPath(pl)
                ' This keeps the sweep positive across the zero angle. For example, Start 5.5 and
                ' End 0.5 become End 6.783 and a sweep of 1.283 rad.
                If StartAng > EndAng Then EndAng = EndAng + (2 * PI)

                Dim crvs1 = New CompositeCurve(path)
                Dim regn = New Region(crvs1)
                Dim solidpl = regn.RevolveAsSolid(StartAng, EndAng - StartAng,
                                                  Vector3D.AxisZ, Point3D.Origin, Convert.ToInt32(GlobalState.Offset), GlobalState.AverageValue)
                ' The two moves put the top of the web at PlatElev.
                solidpl.Translate(0, 0, -OutRing_Thick)
                solidpl.Translate(0, 0, PlatElev)
                ' Rotating -90° about X sends Z to Y, matching the Y-up layout of the guides and
                ' strakes.
                solidpl.Rotate(Utility.DegToRad(-90), Vector3D.AxisX)
                viewport.Entities.Add(solidpl, LayerPlatform)

                ' ======================= Platform Hand rail =========================

                For k As Integer = 1 To 20
                    Xpl(k) = 0
                    Ypl(k) = 0
                    Zpl(k) = 0
                Next

                ' RailRad is the outer deck edge less the ring width; the top rail, mid rail and
                ' posts all sit on this radius.
                Dim RailRad As Single = PlatRad + PlatRail_Width + PlatWidth - OutRing_Width
                ' This outline is a small angle section: a vertical leg HdRail_Gap thick and a top
                ' leg reaching HdRail_Diam outward.
                Xpl(1) = RailRad
                Ypl(1) = HdRail_Diam
                Xpl(2) = Xpl(1)
                Ypl(2) = 0
                Xpl(3) = Xpl(1) + HdRail_Gap
                Ypl(3) = 0
                Xpl(4) = Xpl(3)
                Ypl(4) = HdRail_Diam - HdRail_Gap
                Xpl(5) = Xpl(1) + HdRail_Diam
                Ypl(5) = Ypl(4)
                Xpl(6) = Xpl(5)
                Ypl(6) = HdRail_Diam

                ' Define an array of ICurves.
                Dim crvs2(5) As ICurve
                For i As Integer = 1 To 5
                    crvs2(i - 1) = New Line(PlatPlan, Xpl(i), Ypl(i), Xpl(i + 1), Ypl(i + 1))
                Next
                crvs2(5) = New Line(PlatPlan, Xpl(6), Ypl(6), Xpl(1), Ypl(1))

                ' Use the LinearPath constructor. It connects the curves closing small gaps if needed.
                Dim pl2() As Point3D = Environment.MakeLoop(crvs2, 0, GlobalState.AverageValue, False)
                Dim path2 = New LinearPath(pl2)
                Dim crvs3 = New CompositeCurve(path2)
                Dim regn2 = New Region(crvs3)

                Dim solidpl1 = regn2.RevolveAsSolid(StartAng, EndAng - StartAng,
                                                    Vector3D.AxisZ, Point3D.Origin, Convert.ToInt32(GlobalState.Offset), GlobalState.AverageValue)
                ' The rail's top lands at PlatElev + PlatRail_Thick, 3.5 above the deck.
                solidpl1.Translate(0, 0, PlatElev - HdRail_Diam + PlatRail_Thick)
                solidpl1.Rotate(-PI / 2, Vector3D.AxisX)
                viewport.Entities.Add(solidpl1, LayerPlatform)

                ' After the Y-up rotation, moving down by half the rail height on Y makes a
                ' mid-height rail.
                Dim solidpl2 = solidpl1.Clone
                solidpl2.Translate(0, -PlatRail_Thick / 2)
                viewport.Entities.Add(solidpl2, LayerPlatform)

                ' ======================= Platform handrail horizontal bar =========================

                ' First handrail HandRail

                For k As Integer = 1 To 20
                    Xpl(k) = 0
                    Ypl(k) = 0
                    Zpl(k) = 0
                Next

                ' The post outline is an angle section HdRail_Step wide with HdRail_Thick legs,
                ' drawn in XY and extruded up Z by the rail height.
                Xpl(1) = RailRad
                Ypl(1) = HdRail_Step
                Xpl(2) = Xpl(1) - HdRail_Thick
                Ypl(2) = Ypl(1)
                Xpl(3) = Xpl(2)
                Ypl(3) = HdRail_Thick
                Xpl(4) = Xpl(1) - HdRail_Step
                Ypl(4) = Ypl(3)
                Xpl(5) = Xpl(4)
                Ypl(5) = 0
                Xpl(6) = Xpl(1)
                Ypl(6) = 0

                Dim crvs4 As New List(Of ICurve)
                For i As Integer = 1 To 5
                    crvs4.Add(New Line(Xpl(i), Ypl(i), Xpl(i + 1), Ypl(i + 1)))
                Next
                crvs4.Add(New Line(Xpl(6), Ypl(6), Xpl(1), Ypl(1)))
                Dim crvs5 As New CompositeCurve(crvs4)
                Dim regn3 As New Region(crvs5)

                ' Part of handrail pipe
                Dim Extru1 As Solid = regn3.ExtrudeAsSolid(New Vector3D(0, 0, PlatRail_Thick), 0.01)

                Extru1.Translate(0, 0, PlatElev)
                Extru1.Rotate(StartAng, Vector3D.AxisZ)

                ' Posts are spaced at most Stepy apart along the arc, and one post width is kept
                ' off the end. Example: RailRad 4.21875 and a sweep of π/2 give an arc of 6.627
                ' and PlaLen 6.460, so NumRing = 3, PlatAng = 1.531 and Pitch = 0.510.
                Dim PlaLen As Single = RailRad * (EndAng - StartAng)
                PlaLen = PlaLen - HdRail_Step
                Dim NumRing As Integer = CInt(Int(PlaLen / Stepy) + 1)
                Dim PlatAng As Double = PlaLen / RailRad
                Dim Pitch As Double = PlatAng / NumRing

                ' NumRing+1 posts are placed, from StartAng to StartAng + PlatAng.
                For i As Integer = 1 To NumRing + 1
                    Dim Surfac1 As Solid = Extru1.Clone
                    ' The angular rotation is done about Z before the frame is turned to Y-up,
                    ' because Extru1 is still in the Z-up frame.
                    Surfac1.Rotate(Pitch * (i - 1), Vector3D.AxisZ, Point3D.Origin)
                    Surfac1.Rotate(-PI / 2, Vector3D.AxisX)
                    viewport.Entities.Add(Surfac1, LayerPlatform)
                Next

                If EndAng - StartAng < PI * 2 Then

                    ' forced line at the end of the protection wall side

                    Dim Surfac11 As Solid = Extru1.Clone
                    Surfac11.Translate(-RailRad, 0, 0)
                    Surfac11.Translate(PlatRad + PlatRail_Width + OutRing_Width, 0)
                    Surfac11.Rotate(-PI / 2, Vector3D.AxisX)

                    Dim Surfac12 As Solid = Surfac11.Clone
                    Surfac12.Rotate(PlatAng, Vector3D.AxisY)

                    ' Start angle and elevation are undone and the post is turned so its extrusion
                    ' runs along X. It is scaled to PlatWidth long and set at the deck inner edge
                    ' at top-rail height, then given back the start angle and the Y-up rotation,
                    ' forming a radial end bar.
                    Dim Surfac13 As Solid = Extru1.Clone
                    Surfac13.Rotate(-StartAng, Vector3D.AxisZ)
                    Surfac13.Translate(-RailRad, 0, -PlatElev)
                    Surfac13.Rotate(-PI / 2, Vector3D.AxisZ)
                    Surfac13.Rotate(PI / 2, Vector3D.AxisY)
                    Surfac13.Scale(PlatWidth / PlatRail_Thick, 1, 1)
                    Surfac13.Translate(PlatRad + PlatRail_Width + OutRing_Width, 0, PlatElev + PlatRail_Thick)
                    Surfac13.Rotate(StartAng, Vector3D.AxisZ)
                    Surfac13.Rotate(-PI / 2, Vector3D.AxisX)
                    viewport.Entities.Add(Surfac13, LayerPlatform)
                    Dim Surfac14 As Solid = Surfac13.Clone
                    Surfac14.Translate(0, -PlatRail_Thick / 2)
                    viewport.Entities.Add(Surfac14, LayerPlatform)

                    ' In the Y-up frame a rotation about Y by PlatAng matches the earlier Z
                    ' rotation, so this copy of the mid-height end bar lands at the last post's
                    ' angle.
                    Dim Surfac15 As Solid = Surfac14.Clone
                    Surfac15.Rotate(PlatAng, Vector3D.AxisY)
                    viewport.Entities.Add(Surfac15, LayerPlatform)
                    Dim Surfac16 As Solid = Surfac14.Clone
                    Surfac16.Rotate(PlatAng, Vector3D.AxisY)
                    viewport.Entities.Add(Surfac16, LayerPlatform)
                End If

            Catch ex As Exception
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try

        End Sub



    End Class 'CLASCLSRISER


End Module
End Namespace
