' Draws a stack and its annotations into an Eyeshot viewport: cone segments for the shell,
' diameter and guy dimensions, elevation marks, flanges with bolt holes, and dimensions for
' material and wall thickness. Each method reads the riser's own element, diameter, guy, material
' and thickness lists and adds entities to a named layer. Elevations run along the model's Y axis,
' offset by Elev_Adj, and the horizontal plane is XZ. All drawing methods share one error pattern:
' when ShowErrors is set they log the message and turn off auto-save, otherwise they rethrow.
Option Strict Off
Option Explicit On

Imports devDept.Geometry
Imports devDept.Geometry.Utility
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities

Namespace BribeLor
Partial Public Module Riser

    Partial Public Class clsRiser

#Region "   Drawing Methods"
        ''' <summary>
        ''' Draws the stack as cones, one per element from the flare start down to the base. Each
        ''' element is paired with the element after it, so Elems_Drawing is expected in top-down
        ''' order; that keeps Elev1 - Elev2 positive as a cone height.
        ''' </summary>
        Public Sub DrawStack(ByVal viewport As ViewportLayout)

            Dim flareStartElev As Single
            Dim flareIndex As Integer
            'first draw large ID cones
            Try
                ' A "FULL" flare (matched in any letter case) starts at the stack top; otherwise
                ' it starts Flare.Length / 12 below it.
                If UCase(Flare.Type) = "FULL" Then flareStartElev = CSng(Stack_Ht) Else flareStartElev = CSng(Stack_Ht - Flare.Length / 12)

                ' Finds the first element at the flare start elevation. If none matches,
                ' flareIndex keeps its default of 0 and drawing starts with the first element.
                For i = 0 To Me.Elems_Drawing.Count - 1
                    Dim TheElem = CType(Me.Elems_Drawing.Item(i), MecaLibrary.Riser_Elements.clsRisElem)

                    If Routines.ElevMatch(CSng(TheElem.Elev), flareStartElev) Then
                        flareIndex = i
                        Exit For
                    End If
                Next

                For i = flareIndex To Me.Elems_Drawing.Count - 1

                    Dim TheElem1 = CType(Me.Elems_Drawing.Item(i), MecaLibrary.Riser_Elements.clsRisElem)

                    Dim OD1 As Double = TheElem1.OD
                    Dim Thk1 As Double = TheElem1.Thk
                    Dim Elev1 As Double = TheElem1.Elev

                    Dim OD2 As Double
                    Dim Thk2 As Double
                    Dim Elev2 As Double
                    Dim TheElem2 = New MecaLibrary.Riser_Elements.clsRisElem

                    ' For the last element there is no next element, so Elev2 comes from a freshly
                    ' created element, and the cone keeps the same OD and thickness at both ends.
                    Elev2 = TheElem2.Elev
                    If i < Me.Elems_Drawing.Count - 1 Then
                        TheElem2 = CType(Me.Elems_Drawing.Item(i + 1), MecaLibrary.Riser_Elements.clsRisElem)
                        OD2 = TheElem2.OD
                        Thk2 = TheElem2.Thk
                        Elev2 = TheElem2.Elev
                    Else
                        OD2 = OD1
                        Thk2 = Thk1
                    End If

                    ' Elements with no OD or no thickness are skipped and leave no cone.
                    If OD1 > 0 And Thk1 > 0 Then
                        Dim Height As Single = CSng(Elev1 - Elev2)
                        ' A segment that reaches elevation 0 is the bottom one. Its base is raised
                        ' by the baseplate, damping pad and leveling thicknesses (divided by 12),
                        ' and the loop stops there.
                        If Elev2 = 0 Then
                            MecaLibrary.Module_Eyeshot.DrawCone(MainMenu.MainViewport,
                                                 CSng(OD1), CSng(OD2), CSng(Thk1 / 12), Height, 0, CSng(Elev2 + Elev_Adj + (Baseplate.Tb + DampPad.Pad_Thk + DampPad.Level_Thk) / 12), 0, MecaLibrary.Module_Eyeshot.LayerStack)
                            Exit For
                        Else
                            MecaLibrary.Module_Eyeshot.DrawCone(MainMenu.MainViewport,
                                                 CSng(OD1), CSng(OD2), CSng(Thk1 / 12), Height, 0, CSng(Elev2 + Elev_Adj), 0, MecaLibrary.Module_Eyeshot.LayerStack)
                        End If
                    End If
                Next

            Catch ex As Exception
                ' Same handling in every method here: log and disable auto-save when errors are
                ' shown, otherwise pass the exception to the caller.
                If AppState.GlobalState.ShowErrors Then
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                Else
                    Throw ex
                End If
            End Try

        End Sub
        ''' <summary>
        ''' Adds horizontal diameter dimensions along the stack, then a radial dimension and an
        ''' orientation label for each guy.
        ''' </summary>
        Public Sub DrawDimensions(ByVal viewport As ViewportLayout)
            'draw dimensions for every change in diameter except guys
            'dimensions represent distance between changes in Dia

            Try
                Dim plan = Plane.XY
                Dim lines = Diameters

                ' Each entry is compared with the next one. A dimension is drawn only when the two
                ' diameters are equal or the next diameter is 0. Example: entries (100, 3), (60,
                ' 3), (30, 4) draw at i=0, halfway between 100 and 60; skip i=1, where 3 differs
                ' from 4; and draw at i=2, the last entry, halfway between 30 and 0.
                For i = 0 To lines.Count - 1

                    Dim bForced As Boolean = False
                    Dim TheDia1 = CType(lines.Item(i), MecaLibrary.Riser_Diameters.clsDiameter)
                    Dim elev1 As Double = TheDia1.Elevation
                    Dim dia1 As Double = TheDia1.Diameter
                    Dim elev2 As Double = 0
                    Dim dia2 As Double

                    If i + 1 > lines.Count - 1 Then      'kludge so that I can draw structural elevation dims
                        elev2 = 0   'elev2 is needed for the z of the first insertion point
                        dia2 = dia1
                    Else
                        Dim TheDia2 = CType(lines.Item(i + 1), MecaLibrary.Riser_Diameters.clsDiameter)
                        elev2 = TheDia2.Elevation
                        dia2 = TheDia2.Diameter
                    End If

                    If elev1 > 0 And dia1 = dia2 Then
                        bForced = True
                    End If

                    If elev1 > 0 And dia2 = 0 Then   'structural elevation
                        bForced = True
                    End If

                    If bForced Then  'only draw dimension if next change is above elevation 
                        ' The dimension sits midway between this entry's elevation and the next
                        ' one, and spans the full diameter from -dia/2 to +dia/2.
                        Dim yDist As Single = CSng((elev1 + elev2) / 2 + Elev_Adj)

                        Dim pt1 As New Point3D(-dia1 / 2, yDist, 0)       ' begin with first point
                        Dim pt2 As New Point3D(dia1 / 2, yDist, 0)   ' end with second point
                        ' The third point moves the dimension text sideways by 2 × Rotation.
                        Dim pt3 As New Point3D(dia1 / 2 + 2.0F * AppState.GlobalState.Rotation, yDist * 1, 0)

                        Dim [dim] = New LinearDim(plan, pt1, pt2, pt3, AppState.GlobalState.DefaultScale)
                        ' Small units format the diameter times 12 with Unit_Len; otherwise
                        ' Unit_Len_Big formats it unscaled. Both append ten spaces and Dia_Type.
                        If lines.Units_Small Then
                            Dim sOut As String = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(dia1 * 12, Units, True, False) & Space(10) & lines.Dia_Type
                            [dim].TextOverride = sOut
                        Else
                            Dim sOut As String = MecaLibrary.MecaUnits.Unit_Len_Big.SendStrToForm(dia1, Units, True, False) & Space(10) & lines.Dia_Type
                            [dim].TextOverride = sOut
                        End If
                        [dim].ArrowheadSize = AppState.GlobalState.MinRange

                        viewport.Entities.Add([dim], MecaLibrary.Module_Eyeshot.LayerDimension)
                    End If
                Next
                lines = Nothing

                'Now, draw the guy Dimensions

                Dim NumSets As Integer = Guys.NumDM

                ' Every set is assumed to hold GuysPerSet guys. Set and guy indexes are 1-based
                ' here and shifted to 0-based for the arrays.
                For i = 1 To NumSets
                    Dim NumGuysSet As Integer = Guys.GuysPerSet

                    For ii = 1 To NumGuysSet

                        'dimension is Radius, theta

                        With Guys.DMSets(i - 1)

                            ' Converts the guy's radius and orientation (in degrees) to a
                            ' horizontal position; Z is the guy's elevation. The label below
                            ' places X, Z, Y into the model's X, Y, Z.
                            Dim X As Single = .Radius(ii - 1) * Math.Cos(DegToRad(.Orien(ii - 1)))
                            Dim Y As Single = .Radius(ii - 1) * Math.Sin(DegToRad(.Orien(ii - 1)))
                            Dim Z As Single = .Elev(ii - 1) + Elev_Adj

                            'draw a circle at the guy location

                            Dim Circ As New Circle(0, Elev_Adj, 0, .Radius(ii - 1))

                            ' DLine is 0, so X1 and Y1 match X and Y; the radial dimension leader
                            ' is placed halfway out to the guy.
                            Dim DLine As Double = 0
                            Dim X1 As Double = .Radius(ii - 1) * Math.Cos(DegToRad(.Orien(ii - 1) + DLine))
                            Dim Y1 As Double = .Radius(ii - 1) * Math.Sin(DegToRad(.Orien(ii - 1) + DLine))
                            Dim Z1 As Double = .Elev(ii - 1) + Elev_Adj

                            'draw radial dimension

                            Dim dDim As New RadialDim(Circ, _
                                    New Point3D(X1 / 2, Elev_Adj, Y1 / 2), AppState.GlobalState.DefaultScale)
                            ' Val over the radius feeds the formatter the numeric radius as a
                            ' Double.
                            dDim.TextOverride = MecaLibrary.MecaUnits.Unit_Len_Big.SendStrToForm(CDbl(Val(.Radius(ii - 1))), Units, True, False)
                            ' The dimension is moved into the ZX plane and lifted by Elev_Adj, so
                            ' it lies in the horizontal plane like the guy positions.
                            dDim.Plane = devDept.Geometry.Plane.ZX
                            dDim.Translate(0, Elev_Adj, 0)
                            viewport.Entities.Add(dDim, MecaLibrary.Module_Eyeshot.LayerDimension)

                            'draw text with orientation
                            Dim ori As Single = CSng(.Orien(ii - 1))
                            ' Label text is site, set number, tab, guy number, tab, and the
                            ' orientation formatted with Guy_Format.
                            Dim sText As String = site & Str(i) & vbTab & Str(ii) & vbTab & Format(ori, Guy_Format)
                            Dim OrienDim As New Text(Plane.ZX, sText, AppState.GlobalState.DefaultScale, Text.alignmentType.TopCenter)
                            OrienDim.InsertionPoint = New Point3D(X, Z, Y)
                            viewport.Entities.Add(OrienDim, MecaLibrary.Module_Eyeshot.LayerDimension)
                        End With
                    Next

                Next

            Catch ex As Exception
                If AppState.GlobalState.ShowErrors Then
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                Else
                    Throw ex
                End If
            End Try

        End Sub

        ''' <summary>
        ''' Redraws the elevation marks: a leader line and a text label for every element, plus one
        ''' at elevation 0.
        ''' </summary>
        Public Sub DrawElevs(ByVal viewport As ViewportLayout)
            Try

                ' Clears the layer first, so repeated calls replace the marks instead of stacking
                ' duplicates.
                viewport.Layers.Empty(MecaLibrary.Module_Eyeshot.LayerElevations)

                If Me.Elems_Drawing.Count > 0 Then

                    ' The loop runs one step past the last index. That extra pass reuses the last
                    ' element's OD with Elev set to 0, which marks the base.
                    For i As Integer = 0 To Me.Elems_Drawing.Count
                        Dim TheElem = New MecaLibrary.Riser_Elements.clsRisElem
                        Dim OD As Double
                        Dim Elev As Double
                        If i <= Me.Elems_Drawing.Count - 1 Then
                            TheElem = CType(Me.Elems_Drawing.Item(i), MecaLibrary.Riser_Elements.clsRisElem)
                            OD = TheElem.OD
                            Elev = TheElem.Elev
                        Else
                            TheElem = CType(Me.Elems_Drawing.Item(Me.Elems_Drawing.Count - 1), MecaLibrary.Riser_Elements.clsRisElem)
                            OD = TheElem.OD
                            Elev = 0
                        End If


                        If TheElem Is Nothing Then Exit Sub

                        Dim str = site & MecaLibrary.MecaUnits.Unit_Elev2.SendStrToForm(Elev, Units, True, True)

                        ' The line starts 0.25 outside the element's radius and runs to
                        ' LeftPosition. This method offsets by RefElevs.Elev_Adj, where the other
                        ' methods use Elev_Adj.
                        Dim elevLine As New Line(OD / 2 + 0.25, Elev + Me.RefElevs.Elev_Adj, 0, AppState.GlobalState.LeftPosition, Elev + Me.RefElevs.Elev_Adj, 0)
                        viewport.Entities.Add(elevLine, MecaLibrary.Module_Eyeshot.LayerElevations)
                        Dim elevDim As New Text(Plane.XY, str, AppState.GlobalState.DefaultScale, Text.alignmentType.TopLeft)
                        elevDim.InsertionPoint = New Point3D(AppState.GlobalState.LeftPosition, Elev + Me.RefElevs.Elev_Adj, 0)

                        viewport.Entities.Add(elevDim, MecaLibrary.Module_Eyeshot.LayerElevations)

                    Next

                End If
            Catch ex As Exception
                If AppState.GlobalState.ShowErrors Then
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                Else
                    Throw ex
                End If
            End Try

        End Sub

        ''' <summary>
        ''' Draws a single elevation mark on a caller-chosen layer. The diameter there comes from
        ''' Diameters.FindDia, so the leader line starts just outside the shell.
        ''' </summary>
        Public Sub DrawElev(ByVal viewport As ViewportLayout,
                            ByVal tempLayer As Integer,
                            ByVal Elevation As Single)

            Try

                Dim Elev As Double = Elevation  'as single does funky things with text!!!
                Dim elevStr = site & MecaLibrary.MecaUnits.Unit_Elev2.SendStrToForm(Elev, Units, True, True)
                Dim elevDia As Single = CSng(Diameters.FindDia(Elev - Elev_Adj, Thickness, False))

                Dim Line As New Line(elevDia / 2 + 0.25, Elev + Elev_Adj, 0, AppState.GlobalState.LeftPosition, Elev + Elev_Adj, 0)
                viewport.Entities.Add(Line, tempLayer)
                Dim elevDim As New Text(Plane.XY, elevStr, AppState.GlobalState.DefaultScale, Text.alignmentType.TopLeft)

                elevDim.InsertionPoint = New Point3D(AppState.GlobalState.LeftPosition, Elev + Elev_Adj, 0)

                viewport.Entities.Add(elevDim, tempLayer)

            Catch ex As Exception
                If AppState.GlobalState.ShowErrors Then
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                Else
                    Throw ex
                End If
            End Try
        End Sub
        ''' <summary>
        ''' Builds a flange solid with evenly spaced bolt holes, places it at (dx, dy, dz), adds it
        ''' to LayerFlg, and hands a clone back through Flange_Entity. A zero OD or ID skips
        ''' everything and leaves Flange_Entity unchanged.
        ''' </summary>
        Public Sub DrawFlange(ByVal Viewport As ViewportLayout,
                            ByVal OD As Double,
                            ByVal ID As Double,
                            ByVal BCD As Double,
                            ByVal Nbolts As Integer,
                            ByVal HoleOD As Double,
                            ByVal Thk As Double,
                            ByVal dx As Double,
                            ByVal dy As Double,
                            ByVal dz As Double,
                            ByVal LayerFlg As Integer,
                            ByVal LayerDim As Integer,
                            Optional ByRef Flange_Entity As Solid = Nothing)

            'first, draw flange

            If OD = 0 Or ID = 0 Then Exit Sub

            Try
                ' The reversed inner circle makes the region a ring, so extrusion gives an annular
                ' plate. Its thickness runs along -Z before rotation.
                Dim circleOD As New CompositeCurve(New Circle(0, 0, 0, OD / 2))
                Dim circleID As New CompositeCurve(New Circle(0, 0, 0, ID / 2))
                circleID.Reverse()

                Dim filletAndArcs As New Region(circleOD, circleID)
                Dim Flange = filletAndArcs.ExtrudeAsSolid(New Vector3D(0, 0, -Thk), 0.01)

                'then, draw bolts

                Dim dAngle As Double = 2 * Math.PI / Nbolts

                ' Holes start on the +X axis and step by 2π / Nbolts radians. Example: Nbolts = 8
                ' gives holes every 45° on a circle of radius BCD / 2. With Nbolts = 0 the loop
                ' body never runs.
                Dim sDegrees As Double = 0.0
                Dim BoltProfile As New Region()
                For i = 0 To Nbolts - 1
                    Dim xc(200), yc(200) As Double

                    xc(i) = BCD / 2 * Math.Cos(sDegrees)
                    yc(i) = BCD / 2 * Math.Sin(sDegrees)

                    Dim Bolt As New Circle(xc(i), yc(i), 0.0, HoleOD / 2)
                    ' Each hole circle is reversed so it is cut as an opening rather than added as
                    ' material.
                    Bolt.Reverse()
                    BoltProfile.ContourList.Add(Bolt)
                    sDegrees = sDegrees + dAngle
                Next

                ' Holes are cut only for a positive thickness.
                If Thk > 0 Then
                    Flange.ExtrudeRemove(BoltProfile, New Vector3D(0, 0, -Thk), AppState.GlobalState.AverageValue, False)
                End If

                ' The quarter turn about X moves the flange face from XY into XZ, so the flange
                ' lies horizontal with the stack's vertical Y axis.
                Flange.Rotate(Math.PI / 2, Vector3D.AxisX)
                Flange.Translate(dx, dy, dz)

                ' The caller gets a clone rather than the entity added to the viewport, so
                ' changing one does not change the other.
                Flange_Entity = CType(Flange.Clone, Solid)

                Viewport.Entities.Add(Flange, LayerFlg)

                If LayerDim > 0 Then
                    Dim dimFlange As New DiametricDim(New Circle(dx, dy, dz, OD / 2), New Point3D(CDbl(1.25 * OD / 2100), 0, Elev_Adj), 5)
                End If

            Catch ex As Exception
                If AppState.GlobalState.ShowErrors Then
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                Else
                    Throw ex
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Draws a vertical dimension on the left side for each material zone, labeled with its
        ''' Spec.
        ''' </summary>
        Public Sub DrawMaterial(ByVal viewport As ViewportLayout)
            Try

                If RisMatls.Count = 0 Then Exit Sub

                Dim CurrElev As Single

                For i = 0 To RisMatls.Count - 1
                    Dim TheMatl = Me.RisMatls.Item(i)

                    ' Each zone runs from its own elevation down to the next entry's elevation,
                    ' and the last zone runs down to 0. Example: entries at 80 and 40 give spans
                    ' 40–80 and 0–40.
                    If i = Me.RisMatls.Count - 1 Then

                        CurrElev = 0
                    Else
                        Dim nextElev = CType(Me.RisMatls.Item(i + 1), IxmeTo.Riser_Material.clsRisMatl)
                        CurrElev = CSng(nextElev.Elev)
                    End If

                    With TheMatl
                        ' Entries at elevation 0 or below get no dimension.
                        If .Elev > 0 Then
                            ' Uses the diameter at elevation 0 for every zone, so all material
                            ' dimensions line up at x = -Dia/2. The text sits at x = -Zoom.
                            Dim Dia As Double = Diameters.FindDia(0, Thickness, False)
                            Dim pt1 As New Point3D(-Dia / 2, CurrElev + Elev_Adj, 0)   ' begin with first point
                            Dim pt2 As New Point3D(-Dia / 2, .Elev + Elev_Adj, 0)   ' end with second point
                            Dim pt3 As New Point3D(-AppState.GlobalState.Zoom, (.Elev + CurrElev) / 2 + Elev_Adj, 0)

                            ' The YX plane, turned half a turn about Y, sets the side on which the
                            ' text is drawn.
                            Dim p_plane As Plane = Plane.YX
                            p_plane.Rotate(Math.PI, Vector3D.AxisY)

                            Dim [dim] = New LinearDim(p_plane, pt1, pt2, pt3, AppState.GlobalState.DefaultScale)
                            [dim].TextOverride = .Spec
                            [dim].ArrowheadSize = AppState.GlobalState.MinRange

                            viewport.Entities.Add([dim], MecaLibrary.Module_Eyeshot.LayerMaterial)

                        End If
                    End With

                Next

            Catch ex As Exception
                If AppState.GlobalState.ShowErrors Then
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                Else
                    Throw ex
                End If
            End Try
        End Sub
        ''' <summary>
        ''' Draws a vertical dimension for each thickness zone, labeled with the wall thickness in
        ''' small length units.
        ''' </summary>
        Public Sub DrawThickness(ByVal viewport As ViewportLayout)

            Try
                With Thickness
                    For i = 0 To .Count - 1
                        Dim ElevStart As Double
                        Dim ThicknessVal As Double
                        Dim ElevEnd As Double
                        Dim currentDia As Double

                        ' Find_Cur_Next fills the start and end elevations, thickness and diameter
                        ' for zone i through its ByRef arguments.
                        .Find_Cur_Next(i, ElevStart, ThicknessVal, ElevEnd, currentDia)

                        ' Zones that start at elevation 0 or below are skipped.
                        If ElevStart > 0 Then
                            ' The diameter at elevation 0 sets the x position at -Dia/4, inside
                            ' the material dimensions at -Dia/2. The text sits at x =
                            ' -TopPosition.
                            Dim Dia As Double = Diameters.FindDia(0, Thickness, False)
                            Dim pt1 As New Point3D(-Dia / 4, ElevEnd + Elev_Adj, 0)   ' begin with first point
                            Dim pt2 As New Point3D(-Dia / 4, ElevStart + Elev_Adj, 0)   ' end with second point
                            Dim pt3 As New Point3D(-AppState.GlobalState.TopPosition, (ElevStart + ElevEnd) / 2 + Elev_Adj, 0)

                            Dim [dim] = New LinearDim(Plane.YX, pt1, pt2, pt3, AppState.GlobalState.DefaultScale)

                            [dim].TextOverride = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(ThicknessVal, Units, True, False)
                            [dim].ArrowheadSize = AppState.GlobalState.MinRange

                            viewport.Entities.Add([dim], MecaLibrary.Module_Eyeshot.LayerThickness)
                        End If
                    Next

                End With
            Catch ex As Exception
                If AppState.GlobalState.ShowErrors Then
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                Else
                    Throw ex
                End If
            End Try

        End Sub

#End Region

    End Class

End Module
End Namespace
