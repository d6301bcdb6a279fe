' Adds dimension and label entities to the part viewport for whichever part DrawIndex selects: the
' riser baseplate, a structural flange picked by HScrollBar1, or the lug of a guy set picked the
' same way. DrawDimensions first empties both dimension layers and the labels. It then derives
' text heights and spacing factors from the hsElevText, hsElevDim and hsPlanDim scroll bars and
' from _partScale. Part sizes from RiserData are divided by 12, or by 24 for radii, to place the
' points, while the raw values go to Unit_Len.SendStrToForm so the text follows Units_Form. The
' baseplate and flange branches pass their outline to DimFlange before adding their own
' dimensions, and every call ends by updating the active change collection and, if asked, zooming
' to fit.
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports MecaLibrary
Imports MecaLibrary.Module_Eyeshot
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Namespace BribeLor
Partial Public Class frmDrawPart
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' e only decides whether ZoomFit runs at the end; pass False to redraw the dimensions while
    ''' keeping the current zoom and pan.
    ''' </summary>
    Private Sub DrawDimensions(Optional e As Boolean = True)
        ' Both dimension layers are emptied and the labels cleared first, so repeated calls
        ' replace dimensions instead of piling them up; a DrawIndex other than 1, 2 or 3 leaves
        ' the viewport with no dimensions.
        PartViewport.Layers.Empty(Module_Eyeshot.LayerDimension)
        PartViewport.Layers.Empty(Module_Eyeshot.LayerDimension + 1)
        PartViewport.Labels.Clear()

        Try

            ' _elevationScale is the text height passed to elevation-view dimensions, recomputed
            ' on every call; for example hsElevText at 10 with _elevationOffset 5 gives 2.
            _elevationScale = CSng(Val(hsElevText.Value) / _elevationOffset)

            Dim v1 As Single
            Dim v2 As Single
            Dim v3 As Single
            Dim v4 As Single
            Dim Y2 As Single

            ' v1 to v4 are spacing factors returned by InterpolateFunc for the current _partScale;
            ' v3 and v4 are halved before use, and they position offset lines and the summary text
            ' rows.
            v1 = InterpolateFunc(1.0, 1.5, 15.0, _partScale, 2.7)
            v2 = InterpolateFunc(1.1, 1.7, 15.0, _partScale, 2.7)
            Dim half As Double = 0.5
            v3 = InterpolateFunc(1.2, 1.9, 15.0, _partScale, 2.7) * half
            v4 = InterpolateFunc(1.7, 2.5, 18.0, _partScale, 2.7) * half

            ' base_off is zero, so every base_off term below adds nothing and acts only as a
            ' shared origin for the heights.
            Dim base_off As Single = 0
            ' X1 starts at half of _partScale and is reset to the plate's outer radius before most
            ' of the later baseplate dimensions.
            Dim X1 As Single = _partScale / 2
            ' Y1, Z1 and X2 are horizontal offsets for dimension lines, scaled by hsElevDim over
            ' 12; for example v1 = 1.5 with hsElevDim at 24 gives Y1 = 3.
            Dim Y1 As Single = v1 * (hsElevDim.Value / 12.0)
            Dim Z1 As Single = v2 * (hsElevDim.Value / 12.0)
            Dim X2 As Single = v3 * (hsElevDim.Value / 12.0)
            Dim Z2 As Single = v4 * (hsElevDim.Value / 12.0)

            Dim strAns As String
            If UCase(Units_Form) = "EN" Then
                strAns = Resources2.StringTable.GetString(34100)
            Else
                strAns = Resources2.StringTable.GetString(3388)
            End If

            Dim strText As String

            Dim gval As Single

            Dim plane_xz As devDept.Geometry.Plane
            Dim pt1 As Point3D
            Dim pt2 As Point3D
            Dim offpt As Point3D
            Dim lin_dim As LinearDim

            Dim plane_yz As devDept.Geometry.Plane, plane_xy As devDept.Geometry.Plane
            Dim offx As Single
            Dim pt3 As Point3D
            Dim pt4 As Point3D
            Dim lin_dim1 As LinearDim
            Dim strTemp As String
            Dim txt_ent As devDept.Eyeshot.Entities.Text

            ' Branch 1 dimensions RiserData.Baseplate; each TextOverride receives the unscaled
            ' part value, so the label shows that value in Units_Form whatever the model
            ' coordinates are.
            If DrawIndex = 1 Then
                Dim BP As Baseplate_Module.clsBaseplate
                BP = RiserData.Baseplate
                ' DimFlange receives the plate's OD, ID, bolt circle, bolt count and hole size
                ' divided by 12, plus the leveling-and-damp-pad height, and places its entities on
                ' LayerDimension.
                DimFlange(BP.OD / 12.0, BP.ID / 12.0, BP.BCD / 12, BP.NBolt, BP.Dbh / 12, (RiserData.DampPad.Level_Thk + RiserData.DampPad.Pad_Thk) / 12, Module_Eyeshot.LayerDimension)

                ' gval is the height of the plate underside: leveling plus damp pad thickness in
                ' model units, plus the offset from RiserData.RefElevs.Elev_Adj(). Plate elevation
                ' dimensions are measured from it.
                gval = (RiserData.DampPad.Level_Thk + RiserData.DampPad.Pad_Thk) / 12 + RiserData.RefElevs.Elev_Adj()

                ' plane_xz is the YX plane turned half a turn about X; the elevation-view
                ' baseplate dimensions below are built on it.
                plane_xz = devDept.Geometry.Plane.YX
                plane_xz.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisX)
                ' plane_yz is lifted to the top of the standoff, gusset plate and washer stack,
                ' the height at which the plan-view dimensions are built.
                plane_yz = devDept.Geometry.Plane.ZX


                plane_yz.Translate(0, base_off + (BP.Hg + BP.Pt + RiserData.DampPad.Wash_Thk) / 12, 0)
                plane_xy = devDept.Geometry.Plane.XZ
                plane_yz.Translate(0, base_off + (BP.Hg + BP.Pt + RiserData.DampPad.Wash_Thk) / 12, 0)

                ' Solid plates skip the standoff, pedestal height and pedestal thickness
                ' dimensions entirely.
                If BP.Type <> "Solid" Then
                    ' For a Solid plate this block is skipped and Y2 keeps its default of zero,
                    ' which the gusset-thickness offset below then uses.
                    Y2 = InterpolateFunc(2.0, 1.2, 15.0, _partScale, 2.7)

                    ' For a stiffened pipe/rod base the span runs Hg upward from the plate top
                    ' (gval plus Tb) at the riser base radius; for other non-solid types it runs
                    ' Hg upward from gval at X1.
                    If BP.Type = "Pipe/Rod Stiffened" Then
                        pt1 = New Point3D(RiserData.RisElems.BaseOD() / 2, gval + (BP.Tb + BP.Hg) / 12.0, 0)
                        pt2 = New Point3D(X1, gval + BP.Tb / 12.0, 0)
                    Else
                        pt1 = New Point3D(X1, gval + BP.Hg / 12.0, 0)
                        pt2 = New Point3D(X1, gval, 0)
                    End If

                    ' The dimension line is placed Y1 out in X and half of Y2 times Hg below, in
                    ' model units.
                    offpt = New Point3D(Y1, 0.5 * Y2 * (-BP.Hg / 12.0), 0)
                    lin_dim = New LinearDim(plane_xz, pt1, pt2, offpt, _elevationScale)

                    ' Only the two pipe/rod types label Hg a standoff; every other non-solid type
                    ' labels it a pedestal height.
                    If BP.Type = "Pipe/Rod Stiffened" Or BP.Type = "Pipe/Rod Unstiffened" Then
                        strText = " Standoff= "
                    Else
                        strText = " Pedestal Ht= "
                    End If

                    ' TextOverride replaces the measured length with Hg formatted for Units_Form,
                    ' so the label does not depend on the scaled point coordinates.
                    lin_dim.TextOverride = strText & Unit_Len.SendStrToForm(BP.Hg, Units_Form, True, False)
                    lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleRight
                    ' Elevation-view dimensions here go on LayerDimension + 1; the plan-view ones
                    ' further down mostly go on LayerDimension with _dimensionScale text.
                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)

                    ' Pipe/rod types also get the pedestal thickness Tt, measured down from the
                    ' top of Hg at the plate's outer radius.
                    If BP.Type = "Pipe/Rod Stiffened" Or BP.Type = "Pipe/Rod Unstiffened" Then
                        X1 = CSng(BP.OD / 12.0 / 2.0)
                        pt2 = New Point3D(X1, gval + (BP.Hg - BP.Tt) / 12.0, 0)
                        pt1 = New Point3D(X1, gval + BP.Hg / 12, 0)
                        offpt = New Point3D(Z1, gval + Y2 * BP.Hg / 12.0, 0)

                        lin_dim = New LinearDim(plane_xz, pt1, pt2, offpt, _elevationScale)
                        lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleLeft
                        lin_dim.TextOverride = "Pedestal Thk= " & Unit_Len.SendStrToForm(BP.Tt, Units_Form, True, False)
                        PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)
                    End If
                End If

                ' offx is the height in part units of the top surface used by the plan dimensions:
                ' for pipe/rod types Hg + Pt + Wash_Thk (6 + 0.75 + 0.25 gives 7), for all others
                ' just Tb.
                If BP.Type = "Pipe/Rod Stiffened" Or BP.Type = "Pipe/Rod Unstiffened" Then
                    offx = BP.Hg + BP.Pt + RiserData.DampPad.Wash_Thk
                Else
                    offx = BP.Tb
                End If

                ' When Pt is zero, neither the gusset thickness here nor the stiffener hole and
                ' gusset size dimensions further down are drawn.
                If BP.Pt > 0 Then
                    X1 = CSng(BP.OD / 12.0 / 2.0)
                    pt2 = New Point3D(X1, gval + (offx - BP.Pt) / 12, 0)
                    pt1 = New Point3D(X1, gval + offx / 12, 0)
                    ' The offset height uses Y2 times the stack above the plate, so for a Solid
                    ' plate, where Y2 is zero, the line sits at gval.
                    offpt = New Point3D(X2, gval + Y2 * (offx + RiserData.DampPad.Wash_Thk + BP.Pt) / 12, 0)

                    lin_dim = New LinearDim(plane_xz, pt1, pt2, offpt, _elevationScale)
                    lin_dim.TextOverride = "Gusset thk= " & Unit_Len.SendStrToForm(BP.Pt, Units_Form, True, False)

                    lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleLeft
                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)
                End If

                ' Washer, leveling and damp pad dimensions are placed on the negative X side,
                ' opposite the plate and gusset dimensions.
                If RiserData.DampPad.Wash_Thk > 0 Then
                    X1 = CSng(BP.OD / 12.0 / 2.0)
                    pt2 = New Point3D(-X1, gval + (offx - BP.Pt - RiserData.DampPad.Wash_Thk) / 12, 0)
                    pt1 = New Point3D(-X1, gval + (offx - BP.Pt) / 12, 0)
                    offpt = New Point3D(-Z1, gval + 2 * offx / 12, 0)

                    lin_dim = New LinearDim(plane_xz, pt1, pt2, offpt, _elevationScale)
                    lin_dim.TextOverride = "Washer Thk= " & Unit_Len.SendStrToForm(RiserData.DampPad.Wash_Thk, Units_Form, False, False)

                    lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleLeft
                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)
                End If

                ' Leveling and damp pad spans start at model zero rather than gval, because gval
                ' already includes these layers: level spans 0 to Level_Thk, and the pad spans
                ' Level_Thk to Level_Thk plus Pad_Thk.
                If RiserData.DampPad.Level_Thk > 0 Then
                    X1 = CSng(BP.OD / 12.0 / 2.0)
                    pt2 = New Point3D(-X1, 0, 0)
                    pt1 = New Point3D(-X1, RiserData.DampPad.Level_Thk / 12, 0)
                    offpt = New Point3D(-Y1, -0.5, 0)
                    lin_dim = New LinearDim(plane_xz, pt1, pt2, offpt, _elevationScale)
                    lin_dim.TextOverride = "Level Thk= " & Unit_Len.SendStrToForm(RiserData.DampPad.Level_Thk, Units_Form, True, False)

                    lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleRight
                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)
                End If

                If RiserData.DampPad.Pad_Thk > 0 Then
                    X1 = CSng(BP.OD / 12.0 / 2.0)
                    pt2 = New Point3D(-X1, RiserData.DampPad.Level_Thk / 12, 0)
                    pt1 = New Point3D(-X1, (RiserData.DampPad.Level_Thk + RiserData.DampPad.Pad_Thk) / 12, 0)
                    offpt = New Point3D(-Z1, -0.5, 0)
                    lin_dim = New LinearDim(plane_xz, pt1, pt2, offpt, _elevationScale)
                    lin_dim.TextOverride = "Damp Pad Thk= " & Unit_Len.SendStrToForm(RiserData.DampPad.Pad_Thk, Units_Form, True, False)

                    lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleRight
                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)
                End If

                ' The plate thickness dimension is drawn for every plate type, from gval to gval
                ' plus Tb at the outer radius.
                X1 = CSng(BP.OD / 12.0 / 2.0)
                pt2 = New Point3D(X1, gval, 0)
                pt1 = New Point3D(X1, gval + BP.Tb / 12, 0)
                offpt = New Point3D(Z1, gval - 0.5, 0)
                lin_dim = New LinearDim(plane_xz, pt1, pt2, offpt, _elevationScale)
                lin_dim.TextOverride = "Plate thk= " & Unit_Len.SendStrToForm(BP.Tb, Units_Form, True, False)

                lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleRight
                PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)

                Dim Angle As Single
                Dim offt As Single
                Dim r As Single
                Dim rt As Single
                Dim rt1 As Single
                Dim gval2 As Single

                ' Angle is the bolt spacing in radians; 8 bolts give pi/4. offt stays zero, so the
                ' first hole dimension lies on the Z axis, where sine is 0 and cosine is 1.
                Angle = 2 * Math.PI / BP.NBolt
                offt = 0
                r = BP.BCD / 24.0 + (5 * hsPlanDim.Value) / 12
                ' rt and rt1 are the outer and inner edges of a hole centered on the bolt circle:
                ' with BCD 24 and Dbh 1, rt = 1 + 1/24 and rt1 = 1 - 1/24, a span of 1/12.
                rt = BP.BCD / 24.0 + BP.Dbh / 24.0
                rt1 = BP.BCD / 24.0 - BP.Dbh / 24.0

                pt3 = New Point3D(-rt * Math.Sin(offt), offx / 12 + 0.001, rt * Math.Cos(offt))
                pt4 = New Point3D(-rt1 * Math.Sin(offt), offx / 12 + 0.001, rt1 * Math.Cos(offt)) 'the 0.001 hack
                offpt = New Point3D(rt1 * Math.Cos(offt) + 0.75 * hsPlanDim.Value / 12, offx / 12 + 0.001, -rt1 * Math.Sin(offt))

                ' Plan-view dimensions use _dimensionScale for their text height instead of
                ' _elevationScale.
                lin_dim1 = New LinearDim(plane_yz, pt3, pt4, offpt, _dimensionScale)
                ' Stiffened bases label the hole as R/S; every other type, Solid included, gets
                ' the pipe/rod label.
                If BP.Type = "Pipe/Rod Stiffened" Then
                    lin_dim1.TextOverride = "R/S Hole= " & Unit_Len.SendStrToForm(BP.Dbh, Units_Form, True, False)
                Else
                    lin_dim1.TextOverride = "Pipe/Rod Hole= " & Unit_Len.SendStrToForm(BP.Dbh, Units_Form, True, False)
                End If

                lin_dim1.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleLeft
                PartViewport.Entities.Add(lin_dim1, Module_Eyeshot.LayerDimension)

                'Genlug Hole
                If BP.Pt > 0 Then
                    ' gval2 is the top of the stack that carries the gusset plan dimensions:
                    ' stiffened bases stack Hg, washer and Pt above gval, and the others stack Tb,
                    ' washer and Pt.
                    If BP.Type = "Pipe/Rod Stiffened" Then
                        gval2 = CSng(gval + (BP.Hg + RiserData.DampPad.Wash_Thk + BP.Pt) / 12.0)
                    Else
                        gval2 = CSng(gval + (BP.Tb + RiserData.DampPad.Wash_Thk + BP.Pt) / 12.0)
                    End If

                    r = BP.BCD / 24.0 + (5 * hsPlanDim.Value) / 12
                    ' The stiffener hole reuses the edge-of-hole construction with Pdh in place of
                    ' Dbh.
                    rt = BP.BCD / 24.0 + BP.Pdh / 24.0
                    rt1 = BP.BCD / 24.0 - BP.Pdh / 24.0

                    pt3 = New Point3D(rt * Math.Sin(offt), offx / 12 + 0.001, rt * Math.Cos(offt))
                    pt4 = New Point3D(rt1 * Math.Sin(offt), offx / 12 + 0.001, rt1 * Math.Cos(offt)) 'the 0.001 hack
                    offpt = New Point3D(rt1 * Math.Cos(offt) + 0.75 * hsPlanDim.Value / 12, offx / 12 + 0.001, rt1 * Math.Sin(offt))

                    lin_dim1 = New LinearDim(plane_yz, pt3, pt4, offpt, _dimensionScale)
                    lin_dim1.TextOverride = "Gnrl Stiff Hole= " & Unit_Len.SendStrToForm(BP.Pdh, Units_Form, True, False)

                    ' Rotating by Angle about Y moves this dimension one bolt spacing away from
                    ' the bolt hole dimension at the first position.
                    lin_dim1.Rotate(Angle, Vector3D.AxisY)
                    PartViewport.Entities.Add(lin_dim1, Module_Eyeshot.LayerDimension)

                    'Gusset Length
                    r = BP.BCD / 24.0 + BP.Pw / 24.0
                    ' Gusset length Pl is centered across Z at radius BCD/24 plus half of Pw, then
                    ' turned two bolt spacings about Y.
                    pt4 = New Point3D(r, gval2, BP.Pl / 24)
                    pt3 = New Point3D(r, gval2, -BP.Pl / 24)
                    offpt = New Point3D(r + 0.25 * hsPlanDim.Value / 12, gval2, 0)
                    lin_dim = New LinearDim(plane_yz, pt3, pt4, offpt, _dimensionScale)
                    lin_dim.Rotate(2 * Angle, Vector3D.AxisY)
                    lin_dim.TextOverride = Unit_Len.SendStrToForm(BP.Pl, Units_Form, True, False)
                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension)

                    'Gusset Width
                    rt = BP.BCD / 24.0 - BP.Pw / 24.0
                    ' rt and rt1 are the radial edges of the gusset, half of Pw either side of the
                    ' bolt circle; the width dimension spans them at X = -Pl/24.
                    rt1 = BP.BCD / 24.0 + BP.Pw / 24.0
                    rt = BP.BCD / 24.0 - BP.Pw / 24.0
                    rt1 = BP.BCD / 24.0 + BP.Pw / 24.0

                    pt3 = New Point3D(-BP.Pl / 24, gval2, rt)
                    pt4 = New Point3D(-BP.Pl / 24, gval2, rt1)
                    ' The offset point moves the width line a quarter of hsPlanDim/12 past the
                    ' gusset end in Z.
                    offpt = New Point3D((rt + rt1) / 1.5, gval2, -BP.Pl / 24 - 0.25 * hsPlanDim.Value / 12)
                    lin_dim = New LinearDim(plane_yz, pt3, pt4, offpt, _dimensionScale)
                    lin_dim.TextOverride = Unit_Len.SendStrToForm(BP.Pw, Units_Form, True, False)

                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension)
                End If

                ' Num_Gusset chooses the gusset thickness layout; any value other than 1 or 2 adds
                ' no gusset thickness dimension.
                If BP.Type <> "Solid" Then
                    If BP.Num_Gusset = 1 Then
                        r = BP.OD / 24.0
                        pt4 = New Point3D(r, gval + BP.Hg / 24, BP.Tg / 24)
                        pt3 = New Point3D(r, gval + BP.Hg / 24, -BP.Tg / 24)
                        offpt = New Point3D(r + (1 * hsPlanDim.Value) / 12, gval + BP.Hg / 24, 0)
                        lin_dim = New LinearDim(plane_yz, pt3, pt4, offpt, _dimensionScale)
                        ' The single-gusset thickness is turned by minus half a bolt spacing about
                        ' Z.
                        lin_dim.Rotate(-Angle / 2, Vector3D.AxisZ)
                        lin_dim.TextOverride = "Gusset thk= " & Unit_Len.SendStrToForm(BP.Tg, Units_Form, True, False)

                        PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)
                    ElseIf BP.Num_Gusset = 2 Then
                        r = BP.OD / 24.0
                        pt4 = New Point3D(-r, gval + BP.Hg / 24, BP.Wg / 24)
                        pt3 = New Point3D(-r, gval + BP.Hg / 24, -BP.Wg / 24)
                        offpt = New Point3D(-v1 * hsPlanDim.Value / 12, gval + BP.Hg / 24, 0)
                        lin_dim = New LinearDim(plane_yz, pt3, pt4, offpt, _dimensionScale)
                        lin_dim.TextOverride = "Gusset thk= " & Unit_Len.SendStrToForm(BP.Wg, Units_Form, True, False)
                        PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension)

                        r = BP.OD / 24.0
                        pt4 = New Point3D(-r, gval + BP.Hg / 24, BP.Wg / 24)
                        pt3 = New Point3D(-r, gval + BP.Hg / 24, BP.Wg / 24 + BP.Tg / 12)
                        offpt = New Point3D(-v2 * hsPlanDim.Value / 12, gval + BP.Hg / 24, BP.Wg / 24 + BP.Tg / 12)
                        lin_dim = New LinearDim(plane_yz, pt3, pt4, offpt, _dimensionScale)
                        lin_dim.TextOverride = "Gusset thk= " & Unit_Len.SendStrToForm(BP.Tg, Units_Form, True, False)

                        PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension)
                    End If

                End If


                Dim pt_str As String

                ' The bolt summary text is centered below the plan at -v2 times hsPlanDim/12.
                strTemp = "Base Plate= " & Str(BP.NBolt) & " Flg Bolts  Dbolt= " & Unit_Len.SendStrToForm(RiserData.Baseplate.Dbolt, Units_Form, True, False) & " (" & RiserData.Baseplate.Bolt_Matl & ")"


                txt_ent = New devDept.Eyeshot.Entities.Text(devDept.Geometry.Plane.XY, strTemp, _dimensionScale, devDept.Eyeshot.Entities.Text.alignmentType.MiddleCenter)
                txt_ent.InsertionPoint = New Point3D(0, -v2 * hsPlanDim.Value / 12, 0)
                PartViewport.Entities.Add(txt_ent, Module_Eyeshot.LayerDimension)

                'Washer Dia
                If BP.Fw = 0 Then BP.Fw = 0.25
                ' Because BP.Fw is set to 0.25 just above when it is zero, this label shows 0.25
                ' rather than zero.
                pt_str = "Washer Dia= " & Unit_Len.SendStrToForm(BP.Fw, Units_Form, True, False) 'this value is not used in calculation. It is listed on the drawing for dimensional purposes only.

                Dim washer_ent As devDept.Eyeshot.Entities.Text
                washer_ent = New devDept.Eyeshot.Entities.Text(devDept.Geometry.Plane.XY, pt_str, _dimensionScale, devDept.Eyeshot.Entities.Text.alignmentType.MiddleCenter)
                ' The washer text sits on its own row at -v3, apart from the bolt summary at -v2.
                washer_ent.InsertionPoint = New Point3D(0, -v3 * hsPlanDim.Value / 12, 0)
                PartViewport.Entities.Add(washer_ent, Module_Eyeshot.LayerDimension)
                BP = Nothing

            ElseIf DrawIndex = 2 Then
                Dim indx As Integer
                ' HScrollBar1 is one-based here: a value of 1 selects StrucFlanges(0).
                indx = HScrollBar1.Value
                Dim fl As MecaLibrary.StrucFlanges.clsStrucFlange
                Dim Thick As Double
                fl = RiserData.StrucFlanges(indx - 1)
                ' Thick is what Diameters.FindDia returns for the flange elevation, passed to
                ' DimFlange in the position where the baseplate passed ID/12.
                Thick = RiserData.Diameters.FindDia(fl.Elev, Nothing, False)

                ' The hole size is Dbolt plus 0.125, so a 1.0 bolt gives 1.125, divided by 12; the
                ' pad-height argument is zero here.
                DimFlange(fl.Dod / 12.0, Thick, fl.Dbc / 12, fl.Nbolt, (fl.Dbolt + 0.125) / 12, 0, Module_Eyeshot.LayerDimension)

                plane_xz = devDept.Geometry.Plane.ZX
                plane_xz.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ)
                plane_yz = devDept.Geometry.Plane.XY  'XY plane is drawing plane
                plane_yz.Translate(0, 0, base_off + fl.Hg / 12)
                plane_yz.Rotate(Math.PI / 2, devDept.Geometry.Vector3D.AxisZ)


                Dim Z0 As Single
                Z0 = 0
                ' X1 is the flange outer radius, where the thickness dimension is drawn.
                X1 = CSng(fl.Dod / 12.0 / 2.0)
                pt1 = New Point3D(X1, base_off, 0)
                pt2 = New Point3D(X1, base_off + fl.Tf / 12, 0)
                offpt = New Point3D(Y1, base_off - 0.5, 0)

                lin_dim = New LinearDim(devDept.Geometry.Plane.YX, pt2, pt1, offpt, _elevationScale)

                lin_dim.TextOverride = "Flg thk= " & Unit_Len.SendStrToForm(fl.Tf, Units_Form, True, False)
                ' The half turn about X maps a height y to -y and the Tf/12 shift brings it back:
                ' pt2 at Tf/12 lands at 0 and pt1 at 0 lands at Tf/12, so the span is unchanged
                ' while the dimension faces the other way.
                lin_dim.Rotate(Math.PI, Vector3D.AxisX)
                lin_dim.Translate(New Vector3D(0, fl.Tf / 12, 0))
                lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleRight
                PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)


                Dim Angle As Single
                Dim offt As Single
                Dim r As Single
                Dim rt As Single
                Dim rt1 As Single

                Angle = 2 * Math.PI / fl.Nbolt
                offt = 0
                r = fl.Dbc / 24.0 + (5 * hsPlanDim.Value) / 12
                ' Hole edges use the same 0.125 clearance as DimFlange: Dbc 20 and Dbolt 1 give rt
                ' = 20/24 + 1.125/24.
                rt = fl.Dbc / 24.0 + (fl.Dbolt + 0.125) / 24.0
                rt1 = fl.Dbc / 24.0 - (fl.Dbolt + 0.125) / 24.0

                ' The points start on the negative Z axis at the flange top; the quarter turn
                ' about Y below carries them onto the X axis.
                pt1 = New Point3D(rt * Math.Sin(offt), base_off + fl.Tf / 12, -rt * Math.Cos(offt))
                pt2 = New Point3D(rt1 * Math.Sin(offt), base_off + fl.Tf / 12, -rt1 * Math.Cos(offt))
                offpt = New Point3D(rt1 * Math.Sin(offt) + 0.75 * hsPlanDim.Value / 12, -rt1 * Math.Cos(offt), base_off + fl.Tf / 12)

                lin_dim = New LinearDim(devDept.Geometry.Plane.ZX, pt2, pt1, offpt, _dimensionScale)
                lin_dim.TextOverride = "Flg Bolt Hole= " & Unit_Len.SendStrToForm(fl.Dbolt + 0.125, Units_Form, True, False)
                lin_dim.Rotate(Math.PI / 2, Vector3D.AxisY)

                lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleLeft
                PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension)

                ' Only the stiffened flange type gets pedestal height and gusset thickness
                ' dimensions.
                If fl.Type = "Pipe/Rod Stiffened" Then
                    pt1 = New Point3D(X1, base_off + (fl.Tf + fl.Hg) / 12, 0)
                    pt2 = New Point3D(X1, base_off + fl.Tf / 12, 0)
                    offpt = New Point3D(Z1, base_off + fl.Hg / 24, 0)

                    lin_dim = New LinearDim(devDept.Geometry.Plane.YX, pt1, pt2, offpt, _elevationScale)
                    lin_dim.TextOverride = " Pedestal Ht= " & Unit_Len.SendStrToForm(fl.Hg, Units_Form, True, False)
                    lin_dim.Rotate(Math.PI, Vector3D.AxisX)
                    ' After the half turn the ends sit at -(Tf+Hg)/12 and -Tf/12, and adding
                    ' (2Tf+Hg)/12 returns them to Tf/12 and (Tf+Hg)/12, the same flip and shift
                    ' used for the thickness.
                    lin_dim.Translate(0, (2 * fl.Tf + fl.Hg) / 12, 0)
                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)

                    r = CSng(fl.Dod / 24.0)
                    pt1 = New Point3D(r, base_off + fl.Hg / 24, fl.Tg / 24)
                    pt2 = New Point3D(r, base_off + fl.Hg / 24, -fl.Tg / 24)
                    offpt = New Point3D(Y1, base_off + fl.Hg / 24, 0)

                    lin_dim = New LinearDim(devDept.Geometry.Plane.ZX, pt2, pt1, offpt, _dimensionScale)
                    ' The gusset dimension is turned one and a half bolt spacings about Y; with 8
                    ' bolts that is 3pi/8.
                    lin_dim.Rotate(3 * Angle / 2, Vector3D.AxisY)
                    lin_dim.TextOverride = "Gusset thk= " & Unit_Len.SendStrToForm(fl.Tg, Units_Form, True, False)
                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)
                End If

                Dim pt_str As String
                ' vbCr splits the summary into an elevation line, formatted with Unit_Elev, and a
                ' bolt line formatted with Unit_Len.
                strTemp = "Structural Flg Elev= " & Unit_Elev.SendStrToForm(fl.Elev, Units_Form, True, False) & vbCr & "Spacing= " & Str(fl.Nbolt) & " Flg Bolts  Dbolt= " & Unit_Len.SendStrToForm(fl.Dbolt, Units_Form, False, False) & " (" & fl.Bolt_Matl & ")"

                txt_ent = New devDept.Eyeshot.Entities.Text(devDept.Geometry.Plane.XY, strTemp, _dimensionScale, devDept.Eyeshot.Entities.Text.alignmentType.MiddleCenter)
                txt_ent.InsertionPoint = New Point3D(0, -v3 * hsPlanDim.Value / 12, 0)
                PartViewport.Entities.Add(txt_ent, Module_Eyeshot.LayerDimension)

                'Washer Dia
                If fl.Fw = 0 Then fl.Fw = 0.25
                pt_str = "Washer Dia= " & Unit_Len.SendStrToForm(fl.Tw, Units_Form, True, False) 'this value is not used in calculation. It is listed on the drawing for dimensional purposes only.

                Dim washer_ent As devDept.Eyeshot.Entities.Text
                washer_ent = New devDept.Eyeshot.Entities.Text(devDept.Geometry.Plane.XY, pt_str, _dimensionScale, devDept.Eyeshot.Entities.Text.alignmentType.MiddleCenter)
                ' The washer text is placed at -v4, on a separate row from the summary at -v3.
                washer_ent.InsertionPoint = New Point3D(0, -v4 * hsPlanDim.Value / 12, 0)
                PartViewport.Entities.Add(washer_ent, Module_Eyeshot.LayerDimension)
                fl = Nothing

            ElseIf DrawIndex = 3 Then
                Dim indx As Integer
                indx = HScrollBar1.Value
                ' GuySets is indexed by HScrollBar1 minus one, but DMSets is indexed by
                ' GSet.DM_Num directly, so DM_Num is used as a zero-based index.
                Dim GSet As Module_Guys.clsGuySet = RiserData.Guys.GuySets(indx - 1)

                Dim DM As Module_Guys.clsDMSet = RiserData.Guys.DMSets(GSet.DM_Num)

                Dim yoffset As Double

                plane_xy = devDept.Geometry.Plane.XY
                plane_yz = plane_xy

                ' yoffset is what FindDia returns at the guy elevation; the lug dimensions start
                ' at half of it in X.
                yoffset = RiserData.Diameters.FindDia(GSet.Elev, Nothing, False)
                ' Only the "Double Lug" and "Single Lug" types get dimensions; any other
                ' type draws nothing here.
                If GSet.GuyLug.EffGuyLugType() = "Double Lug" Then

                    Dim Gl = GSet.GuyLug
                    Dim r1 As Single

                    'Guylug Length
                    r1 = CSng(Gl.H / 24 + 0.5 * (hsElevDim.Value / 12))
                    ' Hs runs outward from yoffset/2 at half the lug height (H/24), and the next
                    ' dimension spans Hl from the end of Hs down to base_off.
                    pt1 = New Point3D(yoffset / 2, 0, base_off + Gl.H / 24)
                    pt2 = New Point3D(yoffset / 2 + Gl.Hs / 12, 0, base_off + Gl.H / 24)
                    offpt = New Point3D(yoffset / 2 + 0 * Gl.Hs / 24, 0, base_off + r1)
                    lin_dim = New LinearDim(plane_yz, pt1, pt2, offpt, _elevationScale)
                    lin_dim.TextOverride = Unit_Len.SendStrToForm(Gl.Hs, Units_Form, True, False)
                    lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleRight
                    ' Shifting by -Bt/24 moves the dimension from the plate's center plane to one
                    ' face, half the plate thickness away.
                    lin_dim.Translate(0, -Gl.Bt / 24, 0)
                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)


                    r1 = CSng(Gl.H / 24 + 0.3 * (hsElevDim.Value / 12))
                    pt1 = New Point3D(yoffset / 2 + Gl.Hs / 12, 0, base_off + Gl.H / 24)
                    pt2 = New Point3D(yoffset / 2 + Gl.Hs / 12 + Gl.Hl / 12, 0, base_off)
                    offpt = New Point3D(yoffset / 2 + Gl.Hs / 12 + Gl.Hl / 12, 0, base_off + r1)
                    lin_dim = New LinearDim(plane_yz, pt1, pt2, offpt, _elevationScale)
                    lin_dim.TextOverride = Unit_Len.SendStrToForm(Gl.Hl, Units_Form, True, False)
                    lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleRight
                    lin_dim.Translate(0, -Gl.Bt / 24, 0)
                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)


                    'Pin Diameter
                    Dim rc As Single
                    Dim rt As Single
                    ' rc is the pin hole center at the end of Hs plus Hl; selCircle serves only
                    ' for its Center, placed past half the plate and the washer, plus 0.01.
                    rc = CSng(yoffset / 2 + (Gl.Hs + Gl.Hl) / 12)
                    rt = CSng(Gl.R / 12 + 1 * (hsElevDim.Value / 12))

                    pt2 = New Point3D(rc + rt * Math.Cos(-Math.PI / 6), 0, base_off + rt * Math.Sin(-Math.PI / 6))
                    Dim selCircle As Circle
                    selCircle = New Circle(plane_xy, New Point3D(rc, -Gl.Bt / 24 - Gl.Pt / 12 - 0.01, 0), Gl.Hd / 24)

                    Dim dd1 As Module_Eyeshot.clsDiametricDim
                    dd1 = New Module_Eyeshot.clsDiametricDim
                    ' The diametric and radial dimensions share that center and differ in value
                    ' and in the angle argument: -70, -45 and -20.
                    dd1.SetAll(devDept.Geometry.Plane.ZX, selCircle.Center, Gl.Hd / 12, (Gl.H / 12) * 1, -70.0, Unit_Len.SendStrToForm(Gl.Hd, Units_Form, True, False), Module_Eyeshot.LayerDimension + 1, _elevationScale, True)
                    dd1.AddToViewport(PartViewport, -1)

                    'pin radius
                    Dim rd1 As Module_Eyeshot.clsRadialDim
                    rd1 = New Module_Eyeshot.clsRadialDim
                    rd1.SetAll(devDept.Geometry.Plane.ZX, selCircle.Center, Gl.R / 12, (Gl.H / 12) * 1, -45.0, Unit_Len.SendStrToForm(Gl.R, Units_Form, True, False), Module_Eyeshot.LayerDimension + 1, _elevationScale, True)
                    rd1.AddToViewport(PartViewport, -1)

                    ' Pd is dimensioned only when both Pd and Pt are greater than zero.
                    If Gl.Pd > 0 And Gl.Pt > 0 Then
                        Dim dd2 As Module_Eyeshot.clsDiametricDim
                        dd2 = New Module_Eyeshot.clsDiametricDim
                        dd2.SetAll(devDept.Geometry.Plane.ZX, selCircle.Center, Gl.Pd / 12, (Gl.H / 12) * 1, -20.0, Unit_Len.SendStrToForm(Gl.Pd, Units_Form, True, False), Module_Eyeshot.LayerDimension + 1, _elevationScale, True)
                        dd2.AddToViewport(PartViewport, -1)
                    End If

                    'Guylug Height
                    Dim r As Double
                    Dim r2 As Double
                    Dim r3 As Double

                    ' r is the lug's inner face on the negative X side; r2 and r3 step further out
                    ' by 0.075 and then another 0.15 of hsElevDim/12 for the thickness and height
                    ' lines.
                    r = -yoffset / 2 - Gl.Hs / 12
                    r2 = r - 0.075 * (hsElevDim.Value / 12)
                    r3 = r2 - 0.15 * (hsElevDim.Value / 12)

                    ' plane_xy is turned a quarter turn about Y before the height and thickness
                    ' dimensions are built on it.
                    plane_xy.Rotate(-Math.PI / 2, Vector3D.AxisY)
                    pt1 = New Point3D(r, 0, base_off + Gl.H / 24)
                    pt2 = New Point3D(r, 0, base_off - Gl.H / 24)
                    offpt = New Point3D(r3, 0, base_off)
                    Dim GHt As LinearDim
                    ' GHt spans plus and minus half of H around base_off, so it measures the full
                    ' lug height H.
                    GHt = New LinearDim(plane_xy, pt1, pt2, offpt, _elevationScale)
                    GHt.TextOverride = Unit_Len.SendStrToForm(Gl.H, Units_Form, True, False)
                    PartViewport.Entities.Add(GHt, Module_Eyeshot.LayerDimension + 1)

                    'Guylug Thickness
                    pt1 = New Point3D(r, 0, base_off + Gl.H / 24)
                    pt2 = New Point3D(r, 0, base_off + Gl.H / 24 - Gl.Ts / 12)
                    offpt = New Point3D(r2, 0, Gl.H / 24 + 0.1)
                    lin_dim = New LinearDim(plane_xy, pt1, pt2, offpt, _elevationScale)
                    lin_dim.TextOverride = Unit_Len.SendStrToForm(Gl.Ts, Units_Form, False, False)
                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)

                    Dim Plane_pipe As devDept.Geometry.Plane
                    Plane_pipe = devDept.Geometry.Plane.XY
                    Plane_pipe.Rotate(Math.PI / 2, Vector3D.AxisZ)
                    Dim rot As Double
                    ' DM.Orien(0) is in degrees and is converted to radians, so 90 gives pi/2; the
                    ' plate and washer thickness dimensions are turned about Z by that amount.
                    rot = (DM.Orien(0) * Math.PI) / 180

                    'Guylug Width
                    X2 = CSng(yoffset / 2.0 + (Gl.Hs + Gl.Hl) / 12.0)
                    pt1 = New Point3D(X2, Gl.Bt / 24.0, base_off)
                    pt2 = New Point3D(X2, -Gl.Bt / 24.0, base_off)
                    offpt = New Point3D(X2 + (1 * hsPlanDim.Value) / 12, 0, base_off)
                    ' Plate thickness Bt spans plus and minus half of Bt in Y at the pin center X,
                    ' with the line moved out by hsPlanDim/12.
                    lin_dim = New LinearDim(Plane_pipe, pt2, pt1, offpt, _dimensionScale)
                    lin_dim.Rotate(rot, Vector3D.AxisZ)
                    If Units_Form = "EN" Then
                        lin_dim.TextOverride = "Plate Thk= " & Unit_Len.SendStrToForm(Gl.Bt, Units_Form, True, False)
                    Else
                        lin_dim.TextOverride = "Plate Thk= " & Unit_Len.SendStrToForm(Gl.Bt, Units_Form, True, False)
                    End If

                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)

                    'Washer Thickness
                    pt1 = New Point3D(X2, -Gl.Bt / 24.0 - Gl.Pt / 12.0, base_off)
                    ' Washer thickness Pt spans from the plate face at -Bt/24 a further Pt/12
                    ' outward.
                    pt2 = New Point3D(X2, -Gl.Bt / 24.0, base_off)
                    offpt = New Point3D(X2 + 0.5 * hsPlanDim.Value / 12, -Gl.Bt / 12 - Gl.Pt / 12, base_off)
                    lin_dim = New LinearDim(Plane_pipe, pt2, pt1, offpt, _dimensionScale)
                    lin_dim.Rotate(rot, Vector3D.AxisZ)
                    lin_dim.TextOverride = "Washer Thk= " & Unit_Len.SendStrToForm(Gl.Pt, Units_Form, True, False)
                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)

                ElseIf GSet.GuyLug.EffGuyLugType() = "Single Lug" Then

                    Dim Gl = GSet.GuyLug

                    Dim r1, r2, r3 As Single
                    ' r1 to r4 are offsets below the lug bottom at -(B+Rs)/12, each one a further
                    ' quarter of hsElevDim/12.
                    r1 = CSng(-(Gl.B + Gl.Rs) / 12 - 0.25 * (hsElevDim.Value / 12))
                    r2 = CSng(-(Gl.B + Gl.Rs) / 12 - 0.5 * (hsElevDim.Value / 12))
                    r3 = CSng(-(Gl.B + Gl.Rs) / 12 - 0.75 * (hsElevDim.Value / 12))
                    Dim r4 As Single
                    r4 = CSng(-(Gl.B + Gl.Rs) / 12 - 1.0 * (hsElevDim.Value / 12))

                    ' Rt1 runs outward from yoffset/2 along the lug bottom, and the next dimension
                    ' continues with A from its end.
                    pt1 = New Point3D(yoffset / 2, base_off - (Gl.B + Gl.Rs) / 12, 0)
                    pt2 = New Point3D(yoffset / 2 + Gl.Rt1 / 12, -(Gl.B + Gl.Rs) / 12, 0)
                    offpt = New Point3D(yoffset / 2 + Gl.Rs / 24, base_off + r1, 0)
                    lin_dim = New LinearDim(plane_yz, pt1, pt2, offpt, _elevationScale)
                    lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleLeft

                    lin_dim.TextOverride = Unit_Len.SendStrToForm(Gl.Rt1, Units_Form, True, False)
                    lin_dim.Translate(0, -Gl.Bt / 24, 0)

                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)

                    pt1 = New Point3D(yoffset / 2 + Gl.Rt1 / 12, base_off - (Gl.B + Gl.Rs) / 12, 0)
                    pt2 = New Point3D(yoffset / 2 + Gl.Rt1 / 12 + Gl.A / 12, -(Gl.B + Gl.Rs) / 12, 0)
                    offpt = New Point3D(yoffset / 2 + (Gl.Rt1 + Gl.A) / 12, base_off + r2, 0)
                    lin_dim = New LinearDim(plane_yz, pt1, pt2, offpt, _elevationScale)
                    lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleLeft
                    lin_dim.TextOverride = Unit_Len.SendStrToForm(Gl.A, Units_Form, True, False)
                    lin_dim.Translate(0, -Gl.A / 24, 0)

                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)

                    lin_dim.Alignment = devDept.Eyeshot.Entities.Text.alignmentType.MiddleLeft
                    lin_dim.Translate(0, -Gl.Bt / 24, 0)

                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)

                    Dim rc As Single
                    Dim rt As Single
                    ' rc is the hole center at the end of Rt1 plus A; only selCircle.Center is
                    ' used by the radial and diametric dimensions below.
                    rc = CSng(yoffset / 2 + (Gl.Rt1 + Gl.A) / 12)
                    rt = CSng(hsElevDim.Value / 12 * 0.5)

                    Dim selCircle As Circle
                    pt2 = New Point3D(rc + rt * Math.Cos(-Math.PI / 4), base_off + rt * Math.Sin(-Math.PI / 4), 0)
                    pt3 = New Point3D(rc + rt * Math.Cos(Math.PI / 20), base_off + rt * Math.Sin(Math.PI / 20), 0)
                    pt4 = New Point3D(rc + rt * Math.Cos(-Math.PI / 6), base_off + rt * Math.Sin(-Math.PI / 6), 0)
                    selCircle = New Circle(plane_yz, New Point3D(rc, -Gl.Bt / 24 - Gl.Pt / 12 - 0.01, 0), Gl.Hd / 24)

                    'bolt radius
                    Dim rd1 As Module_Eyeshot.clsRadialDim
                    rd1 = New Module_Eyeshot.clsRadialDim
                    ' The radius B is built on Plane.XY and placed on LayerDimension, while the
                    ' diameter dimensions use Plane.ZX and LayerDimension + 1.
                    rd1.SetAll(devDept.Geometry.Plane.XY, selCircle.Center, Gl.B / 12, 2 * Gl.B / 12, -45.0, Unit_Len.SendStrToForm(Gl.B, Units_Form, True, False), Module_Eyeshot.LayerDimension, _elevationScale, True)
                    rd1.AddToViewport(PartViewport, -1)

                    'Pin Diameter
                    Dim dd1 As Module_Eyeshot.clsDiametricDim
                    dd1 = New Module_Eyeshot.clsDiametricDim
                    dd1.SetAll(devDept.Geometry.Plane.ZX, selCircle.Center, Gl.Hd / 12, (Gl.B / 12) * 2, -60.0, Unit_Len.SendStrToForm(Gl.Hd, Units_Form, True, False), Module_Eyeshot.LayerDimension + 1, _elevationScale, True)
                    dd1.AddToViewport(PartViewport, -1)

                    If Gl.Pd > 0 And Gl.Pt > 0 Then
                        Dim dd2 As Module_Eyeshot.clsDiametricDim
                        dd2 = New Module_Eyeshot.clsDiametricDim
                        dd2.SetAll(devDept.Geometry.Plane.ZX, selCircle.Center, Gl.Pd / 12, (Gl.B / 12) * 2, -20.0, Unit_Len.SendStrToForm(Gl.Pd, Units_Form, True, False), Module_Eyeshot.LayerDimension + 1, _elevationScale, True)
                        dd2.AddToViewport(PartViewport, -1)
                    End If

                    Dim rx, rx2, rx3, rx4 As Double
                    ' rx is the lug's outer edge at Rt1 + A + B beyond yoffset/2; rx2 to rx4 step
                    ' out by 0.3, 0.6 and 0.9 of hsElevDim/12, giving the thickness, height and
                    ' overall lines separate positions.
                    rx = yoffset / 2 + (Gl.Rt1 + Gl.A + Gl.B) / 12
                    rx2 = rx + 0.3 * (hsElevDim.Value / 12)
                    rx3 = rx + 0.6 * (hsElevDim.Value / 12)
                    rx4 = rx + 0.9 * (hsElevDim.Value / 12)

                    'Guylug Height
                    plane_xy.Rotate(-Math.PI / 2, Vector3D.AxisY)
                    ' Height D runs from the hole center X (rx minus B) at D above base_off to rx
                    ' at base_off.
                    pt1 = New Point3D(rx - Gl.B / 12, base_off + Gl.D / 12, 0)
                    pt2 = New Point3D(rx, base_off, 0)
                    offpt = New Point3D(rx3, base_off)
                    Dim GHt As LinearDim
                    GHt = New LinearDim(plane_xy, pt1, pt2, offpt, _elevationScale)
                    GHt.TextOverride = Unit_Len.SendStrToForm(Gl.D, Units_Form, True, False)

                    PartViewport.Entities.Add(GHt, Module_Eyeshot.LayerDimension + 1)

                    'Guylug Thickness
                    pt2 = New Point3D(rx, base_off + Gl.D / 12, 0)
                    ' Rt is measured upward from the top of D at rx.
                    pt1 = New Point3D(rx, base_off + Gl.D / 12 + Gl.Rt / 12, 0)
                    offpt = New Point3D(rx2, base_off + Gl.D / 12 + Gl.Rt / 12, 0)
                    lin_dim = New LinearDim(plane_xy, pt1, pt2, offpt, _elevationScale)
                    lin_dim.TextOverride = Unit_Len.SendStrToForm(Gl.Rt, Units_Form, True, False)

                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)

                    'Overall Height
                    rx = yoffset / 2 + Gl.Rt1 / 12
                    pt1 = New Point3D(rx, base_off + (Gl.A + Gl.Rt + Gl.Rs) / 12, 0)
                    pt2 = New Point3D(rx, base_off - (Gl.B + Gl.Rs) / 12, 0)
                    offpt = New Point3D(rx4, base_off + Gl.A / 12 + Gl.Rt / 12, 0)
                    lin_dim = New LinearDim(plane_xy, pt1, pt2, offpt, _elevationScale)
                    ' The overall label is computed as B + D + Rt + 2*Rs, separately from the
                    ' point span; B 2, D 6, Rt 1 and Rs 0.5 give 10.
                    lin_dim.TextOverride = Unit_Len.SendStrToForm(Gl.B + Gl.D + Gl.Rt + 2 * Gl.Rs, Units_Form, True, False)

                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)

                    Dim Plane_pipe As devDept.Geometry.Plane
                    Plane_pipe = devDept.Geometry.Plane.XY
                    Plane_pipe.Rotate(Math.PI / 2, Vector3D.AxisZ)

                    'Guylug Width
                    X2 = yoffset / 2 + (Gl.Rt1 + Gl.A + Gl.B) / 12
                    ' nos is zero, so the Rotate calls below leave the single-lug thickness
                    ' dimensions unturned, unlike the double-lug ones that follow DM.Orien(0).
                    Dim nos As Object
                    Dim GlugKnt As Integer
                    GlugKnt = 1
                    nos = 0

                    ' The single-lug plate and washer thickness dimensions take _elevationScale
                    ' for text, whereas the double-lug ones take _dimensionScale.
                    pt1 = New Point3D(X2, Gl.Bt / 24.0, base_off)
                    pt2 = New Point3D(X2, -Gl.Bt / 24.0, base_off)
                    offpt = New Point3D(X2 + (1 * hsPlanDim.Value) / 12, 0, base_off)
                    lin_dim = New LinearDim(Plane_pipe, pt2, pt1, offpt, _elevationScale)
                    lin_dim.Rotate(nos, Vector3D.AxisZ)
                    lin_dim.TextOverride = "Plate Thk= " & Unit_Len.SendStrToForm(Gl.Bt, Units_Form, True, False)

                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)

                    'Washer Thickness
                    pt1 = New Point3D(X2, -Gl.Bt / 24.0 - Gl.Pt / 12.0, base_off)
                    pt2 = New Point3D(X2, -Gl.Bt / 24.0, base_off)
                    offpt = New Point3D(X2 + 0.5 * hsPlanDim.Value / 12, -Gl.Bt / 12 - Gl.Pt / 12, base_off)
                    lin_dim = New LinearDim(Plane_pipe, pt2, pt1, offpt, _elevationScale)
                    lin_dim.Rotate(nos, Vector3D.AxisZ)
                    lin_dim.TextOverride = "Washer Thk= " & Unit_Len.SendStrToForm(Gl.Pt, Units_Form, True, False)

                    PartViewport.Entities.Add(lin_dim, Module_Eyeshot.LayerDimension + 1)
                End If

            End If

            ' The active change collection is updated with the viewport after every branch,
            ' including when DrawIndex matched none.
            GetActiveChangeCollection().Update_All_Changes(PartViewport)

            ' ZoomFit runs only when e is True and fits the view to every entity now in the
            ' viewport.
            If e Then PartViewport.ZoomFit()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
End Namespace
