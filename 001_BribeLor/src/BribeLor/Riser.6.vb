' Builds 3D solids for the riser's attachments and adds them to an Eyeshot viewport on their own
' layers: rectangular boxes and round pipe stubs on the shell, a band around it, and a barrel with
' swept arms at the top. Each method reads its collection or settings object from the class
' (Breech, NozRound, Damper, Flare). It then looks up the value Diameters.FindDia returns for the
' item's height, which the code halves and uses as the shell radius. Profiles are drawn as 2D
' loops or circles, extruded or swept into solids, lifted on Y by the item's height plus Elev_Adj,
' and turned about that vertical axis. When GlobalState.ShowErrors is off errors are rethrown;
' otherwise they are logged to the export folder and autosave is switched off.
Imports System.Math
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Graphics
Imports MecaLibrary
Imports IxmeTo
Imports ErrorLogging
Imports AppState

Namespace BribeLor
Partial Public Module Riser

  Partial Public Class clsRiser
    Implements ICloneable
#Region " Draw Breech "

    ''' <summary>
    ''' Draws each breech whose elevation, height, width, projection and thickness are all positive
    ''' as four plate solids: two side plates, a bottom plate and a top plate. Items with any
    ''' non-positive field are skipped without notice.
    ''' </summary>
    Public Sub DrawBreechRect(ByVal viewport As ViewportLayout)
      Dim cx_pnt(10) As Single ' will not use zero entry
      Dim cy_pnt(10) As Single ' will not use zero entry
      Dim cz_pnt(10) As Single ' will not use zero entry

      Dim elevation As Single
      Dim cht As Single
      Dim c_max As Integer

      Try
        viewport.DisplayMode = displayType.Rendered

        c_max = Breech.Count - 1

        For i = 0 To c_max
          Dim bx As clsBreech = Breech.Item(i)


          If bx.Elev > 0 And _
             bx.Ht > 0 And _
             bx.Wid > 0 And _
             bx.Proj > 0 And _
             bx.Thk > 0 Then

            Dim bcurves As New List(Of ICurve)

            elevation = Diameters.FindDia(bx.Elev, Thickness, False)
            ' Width is capped at 99% of the diameter so the square root below stays real; diameter
            ' 10 and Wid 12 gives Wid 9.9. At or above the diameter the base of the root would be
            ' zero or negative.
            If bx.Wid > elevation Then bx.Wid = elevation * 0.99

            ' The height measured vertically at the shell grows with tilt: Ht 4 at 60 degrees
            ' gives cht 8.
            cht = bx.Ht / Cos(MecaFunctions.DegToRad(bx.Tilt))

            ' Side-plate profile in the XY plane, corners 1 and 2 at the shell, 3 and 4 at the
            ' outer end. Point 1's x is where a chord of width Wid meets the circle: diameter 10
            ' and Wid 6 give sqrt(25 - 9) = 4. Proj and Thk are divided by 12 to match the units
            ' of Ht, Wid and the diameter.
            cx_pnt(1) = (((elevation / 2) ^ 2) - ((bx.Wid / 2) ^ 2)) ^ 0.5
            cy_pnt(1) = cht / 2

            cx_pnt(2) = cx_pnt(1) : cy_pnt(2) = -cht / 2

            ' The outer edge sits Proj out along the tilted direction, centred on it; with tilt 0
            ' and diameter 10, point 3 is (5 + Proj/12, -Ht/2), level with point 2.
            cx_pnt(3) = (elevation / 2) + bx.Proj / 12 * Cos(MecaFunctions.DegToRad(bx.Tilt)) - bx.Ht / 2 * Sin(MecaFunctions.DegToRad(bx.Tilt))
            cy_pnt(3) = -bx.Proj / 12 * Sin(MecaFunctions.DegToRad(bx.Tilt)) - bx.Ht / 2 * Cos(MecaFunctions.DegToRad(bx.Tilt))
            cx_pnt(4) = cx_pnt(3) + bx.Ht * Sin(MecaFunctions.DegToRad(bx.Tilt))
            cy_pnt(4) = cy_pnt(3) + bx.Ht * Cos(MecaFunctions.DegToRad(bx.Tilt))

            For ix = 1 To 3
              bcurves.Add(New Line(cx_pnt(ix), cy_pnt(ix), cx_pnt(ix + 1), cy_pnt(ix + 1)))
            Next ix
            ' The closing segment 4 to 1 completes the four-sided loop the Region is built from.
            bcurves.Add(New Line(cx_pnt(4), cy_pnt(4), cx_pnt(1), cy_pnt(1)))
            Dim bCompC As New CompositeCurve(bcurves)
            bCompC.Reverse()


            Dim bRegion As New Region(bCompC)

            ' Extruding along Z and shifting by Wid/2 puts this side plate from z = Wid/2 to Wid/2
            ' + Thk/12; the clone moved by -Wid starts at -Wid/2.
            Dim bsolid1 As Solid = bRegion.ExtrudeAsSolid(New Vector3D(0, 0, bx.Thk / 12), 0.01)
            bsolid1.Translate(0, bx.Elev + Elev_Adj, bx.Wid / 2)

            Dim bsolid2 As Solid = bsolid1.Clone
            bsolid2.Translate(0, 0, -bx.Wid)


            cx_pnt(1) = cx_pnt(1)
            ' Bottom plate profile: at the shell it spans Thk/12/cos(tilt) vertically, centred on
            ' -cht/2; at the outer end it runs from corner 3 up by Thk/12 along the tilted edge.
            cy_pnt(1) = -cht / 2 + 0.5 * bx.Thk / 12 / Cos(MecaFunctions.DegToRad(bx.Tilt))
            cx_pnt(2) = cx_pnt(1)
            cy_pnt(2) = cy_pnt(1) - bx.Thk / 12 / Cos(MecaFunctions.DegToRad(bx.Tilt))

            cx_pnt(3) = (elevation / 2) + bx.Proj / 12 * Cos(MecaFunctions.DegToRad(bx.Tilt)) - bx.Ht / 2 * Sin(MecaFunctions.DegToRad(bx.Tilt))
            cy_pnt(3) = -bx.Proj / 12 * Sin(MecaFunctions.DegToRad(bx.Tilt)) - bx.Ht / 2 * Cos(MecaFunctions.DegToRad(bx.Tilt))
            cx_pnt(4) = cx_pnt(3) + bx.Thk / 12 * Sin(MecaFunctions.DegToRad(bx.Tilt))
            cy_pnt(4) = cy_pnt(3) + bx.Thk / 12 * Cos(MecaFunctions.DegToRad(bx.Tilt))

            bcurves.Clear()

            For ix = 1 To 3
              bcurves.Add(New Line(cx_pnt(ix), cy_pnt(ix), cx_pnt(ix + 1), cy_pnt(ix + 1)))
            Next ix 'x
            bcurves.Add(New Line(cx_pnt(4), cy_pnt(4), cx_pnt(1), cy_pnt(1)))


            bCompC = New CompositeCurve(bcurves)


            Dim bRegion2 As New Region(bCompC)

            ' Extruded Wid - Thk/12 from z = -Wid/2, so it spans -Wid/2 to Wid/2 - Thk/12.
            Dim bsolid3 As Solid = bRegion2.ExtrudeAsSolid(New Vector3D(0, 0, bx.Wid - bx.Thk / 12), 0.01)
            bsolid3.Translate(0, bx.Elev + Elev_Adj, -bx.Wid / 2)


            cx_pnt(1) = cx_pnt(1)
            ' Top plate profile hangs below the top edge: at the shell from cht/2 down by
            ' Thk/12/cos(tilt), at the outer end from Ht/2 - Thk/12 along the edge up to the top
            ' corner.
            cy_pnt(1) = cht / 2
            cx_pnt(2) = cx_pnt(1)
            cy_pnt(2) = cy_pnt(1) - bx.Thk / 12 / Cos(MecaFunctions.DegToRad(bx.Tilt))

            cx_pnt(3) = (elevation / 2) + bx.Proj / 12 * Cos(MecaFunctions.DegToRad(bx.Tilt)) + (bx.Ht / 2 - bx.Thk / 12) * Sin(MecaFunctions.DegToRad(bx.Tilt))
            cy_pnt(3) = -bx.Proj / 12 * Sin(MecaFunctions.DegToRad(bx.Tilt)) + (bx.Ht / 2 - bx.Thk / 12) * Cos(MecaFunctions.DegToRad(bx.Tilt))
            cx_pnt(4) = cx_pnt(3) + bx.Thk / 12 * Sin(MecaFunctions.DegToRad(bx.Tilt))
            cy_pnt(4) = cy_pnt(3) + bx.Thk / 12 * Cos(MecaFunctions.DegToRad(bx.Tilt))

            bcurves.Clear()
            For ix = 1 To 3
              bcurves.Add(New Line(cx_pnt(ix), cy_pnt(ix), cx_pnt(ix + 1), cy_pnt(ix + 1)))
            Next ix
            bcurves.Add(New Line(cx_pnt(4), cy_pnt(4), cx_pnt(1), cy_pnt(1)))

            bCompC = New CompositeCurve(bcurves)

            Dim bRegion3 As New Region(bCompC)
            Dim bsolid4 As Solid = bRegion3.ExtrudeAsSolid(New Vector3D(0, 0, bx.Wid - bx.Thk / 12), 0.01)
            bsolid4.Translate(0, bx.Elev + Elev_Adj, -bx.Wid / 2)

            ' Orientation is applied after all translations, so every plate turns about the Y axis
            ' through the origin, the line the shell radius is measured from, and the four stay
            ' together.
            bsolid1.Rotate(MecaFunctions.DegToRad(bx.Orien), Vector3D.AxisY)
            bsolid2.Rotate(MecaFunctions.DegToRad(bx.Orien), Vector3D.AxisY)
            bsolid3.Rotate(MecaFunctions.DegToRad(bx.Orien), Vector3D.AxisY)
            bsolid4.Rotate(MecaFunctions.DegToRad(bx.Orien), Vector3D.AxisY)

            viewport.Entities.Add(bsolid1, LayerBreech)
            viewport.Entities.Add(bsolid2, LayerBreech)
            viewport.Entities.Add(bsolid3, LayerBreech)
            viewport.Entities.Add(bsolid4, LayerBreech)

            ' A quantity of 2 adds copies turned half a turn about Y, on the opposite side of the
            ' shell.
            If bx.Qty = 2 Then
              Dim bs1, bs2, bs3, bs4 As Solid
              bs1 = bsolid1.Clone
              bs2 = bsolid2.Clone
              bs3 = bsolid3.Clone
              bs4 = bsolid4.Clone

              bs1.Rotate(PI, Vector3D.AxisY)
              bs2.Rotate(PI, Vector3D.AxisY)
              bs3.Rotate(PI, Vector3D.AxisY)
              bs4.Rotate(PI, Vector3D.AxisY)

              viewport.Entities.Add(bs1, LayerBreech)
              viewport.Entities.Add(bs2, LayerBreech)
              viewport.Entities.Add(bs3, LayerBreech)
              viewport.Entities.Add(bs4, LayerBreech)

            End If 'quantity =2

            DrawElev(viewport, LayerBreech, bx.Elev)
          End If
          bx = Nothing
        Next i

      Catch ex As Exception
        ' The try block wraps the whole loop, so after an error no later items are drawn, whether
        ' the exception is rethrown or logged.
        If Not GlobalState.ShowErrors Then Throw ex
        ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
        GlobalState.IsAutoSave = False

      End Try 'catch
    End Sub

#End Region

#Region " Draw Nozzle "
    ''' <summary>
    ''' Draws each round nozzle whose elevation, OD, thickness and projection are all positive as a
    ''' solid cylinder, plus, when tilted, a short extra cylinder from the same tilted circle. The
    ''' solids go on the breech layer.
    ''' </summary>
    Public Sub DrawNozRound(ByVal viewport As ViewportLayout)

      Dim cx_pnt(10) As Single ' will not use zero entry
      Dim cy_pnt(10) As Single ' will not use zero entry
      Dim cz_pnt(10) As Single ' will not use zero entry

      Dim elevation, dellen As Single
      Dim c_max As Integer
      Try
        viewport.DisplayMode = displayType.Rendered

        c_max = NozRound.Count - 1

        For i = 0 To c_max
          Dim cx As clsNozzle = NozRound.Item(i)


          If cx.Elev > 0 And _
             cx.OD > 0 And _
             cx.Thk > 0 And _
             cx.Projection > 0 Then

            Dim c_plane As New Plane
            Dim bcurves1, bcurves2 As New List(Of ICurve)

            elevation = Diameters.FindDia(cx.Elev, Thickness, False)

            ' The circle plane starts as Plane.ZY and is tilted by -Tilt around Z about the
            ' origin, so the extrusion direction tilts in the vertical plane.
            c_plane = Plane.ZY
            c_plane.Rotate(MecaFunctions.DegToRad(-cx.Tilt), Vector3D.AxisZ, New Point3D(0, 0, 0))

            ' OD is divided by 12 or 24 below like Thk and Projection; capping it at 99% of the
            ' diameter times 12 keeps the root below real.
            If cx.OD > (elevation * 12) Then cx.OD = (elevation * 12) * 0.99

            ' dellen is the x at which the nozzle's outer circle meets the shell. Diameter 10 and
            ' OD 36 give radius 1.5, dellen = sqrt(25 - 2.25) ≈ 4.77 and Totlen = Projection/12 +
            ' 0.23.
            dellen = ((elevation / 2) ^ 2 - ((cx.OD / 24) ^ 2)) ^ 0.5
            Dim Totlen As Double = ((cx.Projection) / 12 + ((elevation / 2) - dellen))
            Dim outrad As Double = cx.OD / 24
            Dim inrad As Double = (cx.OD - 2 * cx.Thk) / 24

            Dim circ1 As New Circle(c_plane, outrad)
            Dim circ2 As New Circle(c_plane, inrad)

            bcurves1.Add(circ1)
            bcurves2.Add(circ2)

            Dim bRegion1 As New Region(bcurves1)

            ' Only the outer circle forms the region, so the cylinder is solid; the negative
            ' length sets the extrusion direction against the plane's normal.
            Dim bsolid1 As Solid = bRegion1.ExtrudeAsSolid(-Totlen, 0.01)
            Dim bsolid2 As New Solid

            bsolid1.Translate(dellen, cx.Elev + Elev_Adj, 0)
            bsolid1.Rotate(MecaFunctions.DegToRad(cx.Orientation), Vector3D.AxisY)

            ' With no tilt the extra piece is skipped, and bsolid2 stays an empty Solid that is
            ' never added.
            If cx.Tilt = 0 Then GoTo 101

            ' ct_len is the outer radius times tan(tilt), extruded the other way from the same
            ' circle; radius 1.5 at 45 degrees gives 1.5.
            Dim ct_len As Double = (cx.OD / 24) * Tan(MecaFunctions.DegToRad(cx.Tilt))
            bsolid2 = bRegion1.ExtrudeAsSolid(ct_len, 0.01)
            bsolid2.Translate(dellen, cx.Elev + Elev_Adj, 0)
            bsolid2.Rotate(MecaFunctions.DegToRad(cx.Orientation), Vector3D.AxisY)

            viewport.Entities.Add(bsolid2, LayerBreech)
101:        DrawElev(viewport, LayerBreech, cx.Elev)

            viewport.Entities.Add(bsolid1, LayerBreech)
          End If

          cx = Nothing
        Next i

      Catch ex As Exception
        If Not GlobalState.ShowErrors Then Throw ex
        ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
        GlobalState.IsAutoSave = False

      End Try 'catch
    End Sub
#End Region

#Region " Draw TLD "

    ''' <summary>
    ''' Draws a single band for the Damper settings through one DrawCone call. The first two
    ''' arguments are the diameter found at .Top widened by .Width on each side, so diameter 8 and
    ''' Width 2 give 12 and a third argument of 1.5. It spans .Top - .Bot and starts at .Bot +
    ''' Elev_Adj.
    ''' </summary>
    Public Sub DrawTLD(ByVal viewport As ViewportLayout)

      Dim cx_pnt(20) As Double  ' will not use zero entry
      Dim cy_pnt(20) As Double  ' will not use zero entry
      Dim cz_pnt(20) As Double  ' will not use zero entry


      Dim elevation As Double
      Dim pradius As Double
      Try

        With Damper

          elevation = Diameters.FindDia(.Top, Thickness, False)
          pradius = elevation / 2

          DrawCone(viewport, elevation + 2 * .Width, elevation + 2 * .Width, .Width - 0.5, .Top - .Bot, 0, Elev_Adj + .Bot, 0, LayerDamper)

        End With

      Catch ex As Exception
        If Not GlobalState.ShowErrors Then Throw ex
        ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
        GlobalState.IsAutoSave = False

      End Try 'catch
    End Sub

#End Region

#Region " Draw Flare "
    ''' <summary>
    ''' Type "NONE", or any value other than "SINGLE" and "MULTI", draws nothing.
    ''' </summary>
    Public Sub DrawFlare(ByVal viewport As ViewportLayout)

      Try
        With Flare
          If .Type = "NONE" Then
          ElseIf .Type = "SINGLE" Then
            ' The single barrel is Length/12 long and starts Length/12 below Stack_Ht, so its top
            ' lands at Stack_Ht plus Elev_Adj.
            DrawCone(Mainmenu.MainViewport, .Barrel_OD / 12, .Barrel_OD / 12, 1 / 48, .Length / 12, 0, Stack_Ht - .Length / 12 + Elev_Adj, 0, LayerFlare)
          ElseIf .Type = "MULTI" Then
            ' Three stacked pieces together span Length/12: the barrel, a piece 1 long between
            ' Multi_Point_OD and Barrel_OD, and the rest at Multi_Point_OD. Length 240 and
            ' Barrel_Len 120 give 10 + 1 + 9 = 20.
            DrawCone(Mainmenu.MainViewport, .Barrel_OD / 12, .Barrel_OD / 12, 1 / 48, .Barrel_Len / 12, 0, Stack_Ht - .Length / 12 + Elev_Adj, 0, LayerFlare)
            DrawCone(Mainmenu.MainViewport, .Multi_Point_OD / 12, .Barrel_OD / 12, 1 / 48, 1, 0, Stack_Ht - .Length / 12 + .Barrel_Len / 12 + Elev_Adj, 0, LayerFlare)
            DrawCone(Mainmenu.MainViewport, .Multi_Point_OD / 12, .Multi_Point_OD / 12, 1 / 48, (.Length - .Barrel_Len - 12) / 12, 0, Stack_Ht - .Length / 12 + .Barrel_Len / 12 + 1 + Elev_Adj, 0, LayerFlare)

            'draw multipoint
            Dim cFR As Double = .Multi_Point_OD / 24

            'inner  (half the quantity) 'Draw taper
            Dim vIn As Integer = CInt(.Multi_Point_Num / 2)
            'outer 
            Dim vOut As Integer = .Multi_Point_Num - vIn

            ' Arms are split by CInt, which rounds halves to even: Multi_Point_Num 5 gives 2 inner
            ' and 3 outer, 7 gives 4 and 3. Each path is built with Z up in the XZ plane.
            For i = 1 To vIn
              Dim bcurves As New List(Of ICurve)
              Dim cx(10) As Single 'will not use zero entry
              Dim cy(10) As Single 'will not use zero entry
              Dim cz(10) As Single 'will not use zero entry

              cx(1) = .Barrel_OD / 24 - .Multi_Point_OD / 24 * 0.707
              cy(1) = 0
              ' Inner arms start one third of the way up the barrel, since Barrel_Len/36 is
              ' Barrel_Len/12 divided by 3.
              cz(1) = Stack_Ht - .Length / 12 + .Barrel_Len / 36 + Elev_Adj

              cx(2) = (.Barrel_OD / 1 / 12)
              cy(2) = 0
              ' The path drops from the top down the line x = Barrel_OD/12, then runs inward at 45
              ' degrees to x1, because the rise z2 - z1 equals x2 - x1.
              cz(2) = cz(1) + (cx(2) - cx(1))

              cx(3) = (.Barrel_OD / 1 / 12)
              cy(3) = 0

              cz(3) = Stack_Ht + Elev_Adj

              Dim c1 As ICurve

              c1 = New Line(New Point3D(cx(3), cy(3), cz(3)), New Point3D(cx(2), cy(2), cz(2)))
              bcurves.Add(c1)

              c1 = New Line(New Point3D(cx(2), cy(2), cz(2)), New Point3D(cx(1), cy(1), cz(1)))
              bcurves.Add(c1)

              ' The swept circle, of radius Multi_Point_OD/24, is centred on the path's first
              ' point at the top.
              Dim circle2 As New Circle(cx(3), cy(3), cz(3), cFR)

              Dim bCompC As New CompositeCurve(bcurves)


              Dim bRegion As New Region(circle2)

              Dim bsolid1 As Solid = bRegion.SweepAsSolid(bCompC, GlobalState.AverageValue, sweepMethodType.Parallel)

              ' Arms are spaced evenly about Z, with 3 inner arms at 0, 120 and 240 degrees. The
              ' -PI/2 turn about X then maps Z to Y, so the flare stands on the same vertical axis
              ' as the other solids.
              bsolid1.Rotate((i - 1) * ((2 * PI) / (vIn)), Vector3D.AxisZ, New Point3D(0, 0, 0))
              bsolid1.Rotate(-0.5 * PI, Vector3D.AxisX)

              viewport.Entities.Add(bsolid1, LayerFlare)
            Next '<-----For

            'draw outer ring
            For i = 1 To vOut

              Dim bcurves As New List(Of ICurve)
              Dim cx(10) As Single ' will not use zero entry
              Dim cy(10) As Single 'will not use zero entry
              Dim cz(10) As Single 'will not use zero entry

              cx(1) = .Barrel_OD / 24 - .Multi_Point_OD / 24 * 0.707
              cy(1) = 0
              ' Outer arms start two thirds of the way up the barrel.
              cz(1) = Stack_Ht - .Length / 12 + (2 / 3) * .Barrel_Len / 12 + Elev_Adj

              cx(2) = (.Barrel_OD / 1 / 12)
              cy(2) = 0
              cz(2) = cz(1) + (cx(2) - cx(1))

              cx(3) = (.Barrel_OD / 1 / 12)
              cy(3) = 0
              cz(3) = Stack_Ht + Elev_Adj

              Dim c1 As ICurve
              c1 = New Line(New Point3D(cx(3), cy(3), cz(3)), New Point3D(cx(2), cy(2), cz(2)))
              bcurves.Add(c1)

              c1 = New Line(New Point3D(cx(2), cy(2), cz(2)), New Point3D(cx(1), cy(1), cz(1)))
              bcurves.Add(c1)

              Dim circle2 As New Circle(cx(3), cy(3), cz(3), cFR)
              Dim bCompC As New CompositeCurve(bcurves)


              Dim bRegion As New Region(circle2)

              Dim bsolid1 As Solid = bRegion.SweepAsSolid(bCompC, GlobalState.AverageValue, sweepMethodType.Parallel)

              ' Outer arms are offset by half the inner spacing so they fall between inner ones; 3
              ' inner and 3 outer put the outer arms at 60, 180 and 300 degrees.
              bsolid1.Rotate((i - 1) * ((2 * PI) / (vOut)) + ((2 * PI) / vIn) / 2, Vector3D.AxisZ, New Point3D(0, 0, 0))
              bsolid1.Rotate(-0.5 * PI, Vector3D.AxisX)

              viewport.Entities.Add(bsolid1, LayerFlare)
            Next '<------ Draw outer ring

          End If
        End With

      Catch ex As Exception
        If Not GlobalState.ShowErrors Then Throw ex
        ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
        GlobalState.IsAutoSave = False

      End Try 'catch
    End Sub
#End Region


  End Class

End Module
End Namespace
