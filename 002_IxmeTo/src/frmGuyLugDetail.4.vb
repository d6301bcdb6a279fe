' Draws a dimensioned 2D profile of a guy lug in the Eyeshot viewport vpGuyLug. The lug is one of
' two types: single, with a pad, a repad band, a lug plate with a hole and an optional cheek
' plate; or double, with two stiffeners, a lug plate bounded by tangent lines and an arc, a hole
' and an optional cheek plate. Draw_GuyLug reads lengths from the form's text boxes and adds
' regions directly to the viewport. It gathers linear, diametric and radial dimension objects into
' three collections and adds them only after the geometry, then refreshes. The button and
' text-change handlers call it only when the hole diameter text parses to a positive number. The
' viewport mouse handlers pass selection, dragging and text editing to Chg_Viewport objects
' through the shared EntityIndex and MoveFrom fields.
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports MecaLibrary.MecaUnits
Imports MecaLibrary
Imports MecaLibrary.Module_Eyeshot
Imports MecaLibrary.Meca_GuyLug
Imports MecaLibrary.Valretro_Line
Partial Public Class frmGuyLugDetail
    Inherits System.Windows.Forms.Form

#Region "Class Variables"
#End Region

#Region "Subs - Draw GuyLug"
    ''' <summary>
    ''' Rebuilds the whole drawing from the current text box values each time it is called. Because
    ''' the entities are cleared first, repeated calls from every keystroke or drag do not stack
    ''' geometry. Any exception is caught and ignored, so a bad value leaves a partial or empty
    ''' drawing and shows no message.
    ''' </summary>
    Public Sub Draw_GuyLug()
        Dim LinearDimC As New clsLinearDimCollection
        Dim DiaDimC As New clsDiametricDim_Collection
        Dim RadDimC As New clsRadialDim_Collection
        ' Every dimension SetAll call below and LayerKeyedCollection read
        ' Module_Eyeshot.LayerDimension, so it is assigned before anything is built.
        Module_Eyeshot.LayerDimension = LayerDimension
        Try
            vpGuyLug.Entities.Clear()

            ' This test is an exact, case-sensitive match on the combo's text, so any other text,
            ' including empty, takes the double-type branch. The handlers instead compare
            ' SelectedItem ignoring case.
            If cmbGuyLugType.Text = "Single" Then
                Dim StiffnessRingThk As Double = Unit_Len.GetValFromForm(txtStiffeningRingThickness.Text, Units_Form, False)
                Dim RepadBandThk As Double = Unit_Len.GetValFromForm(txtRepadBandThickness.Text, Units_Form, False)
                Dim RepadBandExtension As Double = Unit_Len.GetValFromForm(txtDistFromODOfRepadToHole.Text, Units_Form, False)
                Dim LugRadius As Double = Unit_Len.GetValFromForm(txtRadiusOfLug.Text, Units_Form, False)
                Dim DistFromTopOfLugToHole As Double = Unit_Len.GetValFromForm(txtDistFromTopOfLugToHole.Text, Units_Form, False)
                Dim ExtensionOfRepadBand As Double = Unit_Len.GetValFromForm(txtRepadBandExtensionAboveOrBelowLug.Text, Units_Form, False)
                Dim HoleDiaInLugPlate As Double = Unit_Len.GetValFromForm(txtSingleHoleDiameter.Text, Units_Form, False)
                Dim CheekPlateOD As Double = Unit_Len.GetValFromForm(txtCheekPlateOD.Text, Units_Form, False)
                Dim CheekPlateThickness As Double = Unit_Len.GetValFromForm(txtCheekPlateThickness.Text, Units_Form, False)

                ' The pad rectangle has width RepadBandExtension + LugRadius and height
                ' StiffnessRingThk, and its corner sits at (RepadBandThk, DistFromTopOfLugToHole),
                ' the top edge of the lug plate. With band thickness 0.5, hole distance 3,
                ' extension 2, radius 4 and ring 1, the pad spans x 0.5 to 6.5 and y 3 to 4.
                Dim X_Pad_Dim As Double = RepadBandExtension + LugRadius
                Dim Y_Pad_Dim As Double = StiffnessRingThk
                Dim X_Pad As Double = RepadBandThk
                Dim Y_Pad As Double = DistFromTopOfLugToHole
                ' The text height is 5% of the pad width, for example 0.25 * (6 / 5) = 0.3 for a
                ' width of 6.
                Dim DimText_Ht As Double = 0.25 * ((RepadBandExtension + LugRadius) / 5)

                ' Drawing stops when any of these four inputs is zero. The entities were already
                ' cleared and the viewport is not refreshed, so the earlier picture is dropped.
                ' Negative values are not caught here.
                If RepadBandExtension = 0 Or LugRadius = 0 Or DistFromTopOfLugToHole = 0 Or HoleDiaInLugPlate = 0 Then
                    Exit Sub
                End If

                ' When the stiffening ring thickness is zero, the pad and both of its dimensions
                ' are left out.
                If X_Pad_Dim > 0 And Y_Pad_Dim > 0 Then
                    Dim rgnPad As New RectangularRegion(X_Pad, Y_Pad, X_Pad_Dim, Y_Pad_Dim)
                    vpGuyLug.Entities.Add(rgnPad)

                    'Dimensioning
                    Dim LinearDim1 As New clsLinearDim
                    Dim LinearDim2 As New clsLinearDim
                    ' Measures the pad width along the pad's top edge at y =
                    ' DistFromTopOfLugToHole + StiffnessRingThk. The text is centred horizontally
                    ' and raised by half the hole distance.
                    LinearDim1.SetAll(Plane.XY, New Point3D(X_Pad, Y_Pad + StiffnessRingThk, 0), New Point3D(X_Pad + RepadBandExtension + LugRadius, Y_Pad + StiffnessRingThk, 0),
                                      New Point3D(X_Pad + 0.5 * (RepadBandExtension + LugRadius), Y_Pad + StiffnessRingThk + DistFromTopOfLugToHole / 2, 0),
                                      Unit_Len.SendStrToForm(RepadBandExtension + LugRadius, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)

                    ' Measures the ring thickness down the pad's right edge. The text is pushed
                    ' half a lug radius further right.
                    LinearDim2.SetAll(Plane.XY, New Point3D(RepadBandThk + RepadBandExtension + LugRadius, DistFromTopOfLugToHole + StiffnessRingThk, 0),
                                      New Point3D(RepadBandThk + RepadBandExtension + LugRadius, DistFromTopOfLugToHole, 0),
                                      New Point3D(RepadBandThk + RepadBandExtension + LugRadius + 0.5 * LugRadius, DistFromTopOfLugToHole + StiffnessRingThk / 2, 0),
                                      Unit_Len.SendStrToForm(StiffnessRingThk, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                    LinearDimC.Add(LinearDim1)
                    LinearDimC.Add(LinearDim2)
                End If

                ' The repad band is a vertical strip from x = 0 to RepadBandThk. It reaches
                ' ExtensionOfRepadBand below the lug bottom (y = -LugRadius) and the same amount
                ' above the pad top. With radius 4, hole distance 3, extension 1 and ring 1, it
                ' spans y -5 to 5, a height of 10.
                If ExtensionOfRepadBand > 0 And RepadBandThk > 0 Then
                    Dim X_RepadBand_Dim As Double = RepadBandThk
                    Dim Y_RepadBand_Dim As Double = LugRadius + DistFromTopOfLugToHole + ExtensionOfRepadBand * 2 + StiffnessRingThk
                    Dim X_RepadBand As Double = 0
                    Dim Y_RepadBand As Double = -LugRadius - ExtensionOfRepadBand
                    Dim rgnRepadBand As New RectangularRegion(X_RepadBand, Y_RepadBand, X_RepadBand_Dim, Y_RepadBand_Dim)
                    vpGuyLug.Entities.Add(rgnRepadBand)

                    Dim LinearDim3 As New clsLinearDim 'Linear Dimension to find the Ext of Repad Band
                    Dim LinearDim5 As New clsLinearDim 'Linear Dimension to find the repadbandthickness 
                    Dim LinearDim6 As New clsLinearDim ' Linear Dimension to find the repadbandextension above lug
                    Dim LinearDim7 As New clsLinearDim
                    ' Overall band height along x = 0. Its label repeats the sum used for
                    ' Y_RepadBand_Dim. The text is offset left by half of RepadBandExtension, not
                    ' by the band's own extension.
                    LinearDim3.SetAll(Plane.XY, New Point3D(0, -LugRadius - ExtensionOfRepadBand, 0),
                                      New Point3D(0, DistFromTopOfLugToHole + StiffnessRingThk + ExtensionOfRepadBand, 0),
                                      New Point3D(0 - RepadBandExtension / 2, 0, 0),
                                      Unit_Len.SendStrToForm(2 * ExtensionOfRepadBand + LugRadius + DistFromTopOfLugToHole + StiffnessRingThk, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)

                    ' Measures the band thickness across its top end, with the text placed left of
                    ' the band and a quarter of the hole distance higher.
                    LinearDim5.SetAll(Plane.XY, New Point3D(0, DistFromTopOfLugToHole + StiffnessRingThk + ExtensionOfRepadBand, 0),
                                      New Point3D(RepadBandThk, DistFromTopOfLugToHole + StiffnessRingThk + ExtensionOfRepadBand, 0),
                                      New Point3D(-RepadBandThk, DistFromTopOfLugToHole + StiffnessRingThk + ExtensionOfRepadBand + 0.25 * DistFromTopOfLugToHole, 0),
                                      Unit_Len.SendStrToForm(RepadBandThk, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)

                    ' Dimensions 6 and 7 show the band's overhang above the pad top and below the
                    ' lug bottom, both drawn on the band's left face at x = 0.
                    LinearDim6.SetAll(Plane.XY, New Point3D(0, DistFromTopOfLugToHole + StiffnessRingThk + ExtensionOfRepadBand, 0),
                                      New Point3D(0, DistFromTopOfLugToHole + StiffnessRingThk, 0),
                                      New Point3D(-0.25 * RepadBandExtension, DistFromTopOfLugToHole + StiffnessRingThk + 0.5 * StiffnessRingThk, 0),
                                      Unit_Len.SendStrToForm(ExtensionOfRepadBand, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)

                    LinearDim7.SetAll(Plane.XY, New Point3D(0, -LugRadius, 0), New Point3D(0, -LugRadius - ExtensionOfRepadBand, 0),
                                      New Point3D(-0.25 * RepadBandExtension, -LugRadius - 0.5 * ExtensionOfRepadBand, 0),
                                      Unit_Len.SendStrToForm(ExtensionOfRepadBand, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)

                    LinearDimC.Add(LinearDim3)
                    LinearDimC.Add(LinearDim5)
                    LinearDimC.Add(LinearDim6)
                    LinearDimC.Add(LinearDim7)
                End If

                ' The arrays hold 21 slots, but only indices 1 to 6 are filled; slot 0 is left
                ' unused. With band 0.5, hole distance 3, extension 2 and radius 4 the points are
                ' P1 (0.5,3), P2 (6.5,3), P3 (6.5,0), P4 (2.5,-4), P5 (0.5,-4) and P6 (2.5,0). P6
                ' is both the hole centre and the centre of the lug arc.
                Dim LPointsX(20) As Double
                Dim LPointsY(20) As Double
                Dim Z As Single = 0.0F
                LPointsX(1) = RepadBandThk
                LPointsY(1) = DistFromTopOfLugToHole
                LPointsX(2) = RepadBandThk + RepadBandExtension + LugRadius
                LPointsY(2) = LPointsY(1)
                LPointsX(3) = LPointsX(2)
                LPointsY(3) = LPointsY(2) - DistFromTopOfLugToHole
                LPointsX(4) = LPointsX(3) - LugRadius
                LPointsY(4) = LPointsY(3) - LugRadius
                LPointsX(5) = LPointsX(4) - RepadBandExtension
                LPointsY(5) = LPointsY(4)
                LPointsX(6) = LPointsX(4)
                LPointsY(6) = LPointsY(3)

                ' Reversing the circle makes it wind clockwise, opposite to the counter-clockwise
                ' outer loop, so the region treats it as a hole.
                Dim HoleCircle As New Circle(LPointsX(6), LPointsY(6), 0, HoleDiaInLugPlate / 2)
                HoleCircle.Reverse()
                Dim Ln1 As New Entities.Line(LPointsX(1), LPointsY(1), LPointsX(5), LPointsY(5))
                Dim Ln2 As New Entities.Line(LPointsX(5), LPointsY(5), LPointsX(4), LPointsY(4))
                Dim ptCircCenter As New Point2D(LPointsX(6), LPointsY(6))
                ' The quarter arc runs from -90° to 0° about P6, so it starts at P4, directly
                ' below the centre, and ends at P3, directly to its right. This joins the bottom
                ' edge to the right edge.
                Dim Arc1 As New Arc(Plane.XY, ptCircCenter, LugRadius, -Math.PI / 2, 0)
                Dim Ln3 As New Entities.Line(LPointsX(3), LPointsY(3), LPointsX(2), LPointsY(2))
                Dim Ln4 As New Entities.Line(LPointsX(2), LPointsY(2), LPointsX(1), LPointsY(1))

                ' The segment order must chain end to start to close the loop: P1→P5→P4, then the
                ' arc to P3, then P3→P2→P1.
                Dim curvesLugPlate As New CompositeCurve(Ln1, Ln2, Arc1, Ln3, Ln4)
                Dim regLugPlate As New Region(curvesLugPlate, HoleCircle)
                vpGuyLug.Entities.Add(regLugPlate)

                ' The cheek plate is a disc concentric with the hole. Its thickness only gates
                ' whether it is drawn and never sets its size.
                If CheekPlateOD > 0 And CheekPlateThickness > 0 Then
                    Dim CheekPlate As New CircularRegion(ptCircCenter, CheekPlateOD / 2)
                    vpGuyLug.Entities.Add(CheekPlate)
                End If
                'Dimension
                Dim ExtensionOfRepadBandDim As New clsLinearDim
                Dim LinearDimSingle1 As New clsLinearDim
                Dim DiameterDim As New clsDiametricDim
                Dim DiamHoleinLugPlateDim As New clsDiametricDim
                Dim LugRadDim As New clsRadialDim
                ' Spans the straight part of the bottom edge, from the band face to where the arc
                ' starts. The text is placed one lug radius below the edge.
                ExtensionOfRepadBandDim.SetAll(Plane.XY, New Point3D(RepadBandThk, -LugRadius, 0), New Point3D(RepadBandThk + RepadBandExtension, -LugRadius, 0),
                                                New Point3D(RepadBandThk + 0.5 * RepadBandExtension, -LugRadius - 1 * LugRadius, 0),
                                                Unit_Len.SendStrToForm(RepadBandExtension, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                ' The radial and both diametric dimensions are anchored at P6, lifted to z = 0.1.
                ' Each gets its own angle (-60, -40, -20) so their leaders do not overlap.
                LugRadDim.SetAll(Plane.XY, New Point3D(RepadBandThk + RepadBandExtension, 0, Z + 0.1), LugRadius, LugRadius * 1.75, -60,
                                 Unit_Len.SendStrToForm(LugRadius, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                ' Measures from the hole centre line (y = 0) up to the plate's top edge along the
                ' right edge, with the text one lug radius further right.
                LinearDimSingle1.SetAll(Plane.XY, New Point3D(RepadBandThk + RepadBandExtension + LugRadius, 0, 0),
                                        New Point3D(RepadBandThk + RepadBandExtension + LugRadius, DistFromTopOfLugToHole, 0),
                                        New Point3D(RepadBandThk + RepadBandExtension + LugRadius + 1 * LugRadius, 0.5 * DistFromTopOfLugToHole, 0),
                                        Unit_Len.SendStrToForm(DistFromTopOfLugToHole, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                If CheekPlateOD > 0 And CheekPlateThickness > 0 Then
                    DiameterDim.SetAll(Plane.XY, New Point3D(RepadBandThk + RepadBandExtension, 0, Z + 0.1), CheekPlateOD, LugRadius * 1.75, -40,
                                      Unit_Len.SendStrToForm(CheekPlateOD, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                    DiaDimC.Add(DiameterDim)
                End If

                DiamHoleinLugPlateDim.SetAll(Plane.XY, New Point3D(RepadBandThk + RepadBandExtension, 0, Z + 0.1), HoleDiaInLugPlate, LugRadius * 1.75, -20,
                                  Unit_Len.SendStrToForm(HoleDiaInLugPlate, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                ' Once the early exit is passed, these four dimensions are always collected; only
                ' the cheek plate diameter is optional.
                LinearDimC.Add(ExtensionOfRepadBandDim)
                LinearDimC.Add(LinearDimSingle1)
                DiaDimC.Add(DiamHoleinLugPlateDim)
                RadDimC.Add(LugRadDim)


            Else
                'Double Type
                Dim LugHt As Double = Unit_Len.GetValFromForm(txtLugHeight.Text, Units_Form, False)
                Dim DistEdgeOfStiffner As Double = Unit_Len.GetValFromForm(txtDistFromEdgeOfStiffenerToHole.Text, Units_Form, False)
                Dim LugRad As Double = Unit_Len.GetValFromForm(txtLugRadius.Text, Units_Form, False)
                Dim HoleDiaInLugPlate As Double = Unit_Len.GetValFromForm(txtHoleDiameter.Text, Units_Form, False)
                Dim ThickCheekPlate As Double = Unit_Len.GetValFromForm(txtThicknessOfCheekPlate.Text, Units_Form, False)
                Dim ODCheckPlate As Double = Unit_Len.GetValFromForm(txtODOfCheckPlate.Text, Units_Form, False)
                Dim DepthOfStiff As Double = Unit_Len.GetValFromForm(txtDepthOfStiffeners.Text, Units_Form, False)
                Dim ThickOfStiff As Double = Unit_Len.GetValFromForm(txtThicknessOfStiffeners.Text, Units_Form, False)

                ' LugTHT is the clear height between the two stiffeners, for example lug height 10
                ' minus two stiffeners of 1 gives 8. The stiffeners sit just above and just below
                ' this gap, from x = 0 to DepthOfStiff, symmetric about y = 0.
                Dim LugTHT As Double = LugHt - 2.0 * ThickOfStiff
                If DepthOfStiff > 0 And ThickOfStiff > 0 Then

                    Dim rgnStiff As New RectangularRegion(0, LugTHT / 2, DepthOfStiff, ThickOfStiff)
                    vpGuyLug.Entities.Add(rgnStiff)

                    Dim rgnStiff1 As New RectangularRegion(0, -LugTHT / 2 - ThickOfStiff, DepthOfStiff, ThickOfStiff)
                    vpGuyLug.Entities.Add(rgnStiff1)
                End If


                Dim LPointsX(20) As Double
                Dim LPointsY(20) As Double

                ' P1 and P2 are the gap's left corners on x = 0. P3 is its top-right corner at the
                ' stiffener tip, where the upper tangent line starts.
                LPointsX(1) = 0
                LPointsY(1) = -LugTHT / 2
                LPointsX(2) = 0
                LPointsY(2) = LugTHT / 2
                LPointsX(3) = DepthOfStiff
                LPointsY(3) = LPointsY(2)

                ' Dist_of_RightEdge is the distance from P3 to the hole centre, and
                ' DistBetweenPtAndCircle is the tangent length sqrt(d² - R²). Theta is the angle
                ' at P3 between straight down and the line to the centre, and Phi is the angle
                ' between that line and the tangent. Example: edge distance 4, half gap 3, radius
                ' 2 gives d = 5, tangent ≈ 4.583, Theta ≈ 0.927, Phi ≈ 0.412 and Alpha ≈ 1.339.
                Dim Dist_of_RightEdge As Double = (DistEdgeOfStiffner ^ 2.0 + (LugTHT / 2) ^ 2.0) ^ 0.5
                Dim DistBetweenPtAndCircle As Double = (Dist_of_RightEdge ^ 2 - (LugRad) ^ 2) ^ 0.5
                Dim Theta As Double = Math.Atan((DistEdgeOfStiffner / (LugTHT / 2)))
                Dim Phi As Double = Math.Atan(LugRad / DistBetweenPtAndCircle)
                Dim Alpha As Double = Theta + Phi
                ' Continuing that example, P4 ≈ P3 + (4.46, -1.05), which lies (0.46, 1.95) from
                ' the centre, exactly radius 2 from it. P4 is therefore the upper tangent point.
                LPointsX(4) = LPointsX(3) + (DistBetweenPtAndCircle * Math.Sin(Alpha))
                LPointsY(4) = LPointsY(3) - (DistBetweenPtAndCircle * Math.Cos(Alpha))
                ' When the lug radius exceeds the distance from P3 to the centre, the square root
                ' yields NaN. The point then falls back to one unit right of P3.
                If Double.IsNaN(LPointsX(4)) Then LPointsX(4) = LPointsX(3) + 1
                If Double.IsNaN(LPointsY(4)) Then LPointsY(4) = LPointsY(3)

                'This is the Center of the Lug Radius

                LPointsX(5) = DistEdgeOfStiffner + DepthOfStiff
                LPointsY(5) = 0
                LPointsX(6) = LPointsX(4)
                LPointsY(6) = -LPointsY(4)
                LPointsX(7) = DepthOfStiff
                LPointsY(7) = -LugTHT / 2

                Dim Ln1 As New Entities.Line(LPointsX(1), LPointsY(1), LPointsX(2), LPointsY(2))
                Dim Ln2 As New Entities.Line(LPointsX(2), LPointsY(2), LPointsX(3), LPointsY(3))
                Dim Ln3 As New Entities.Line(LPointsX(3), LPointsY(3), LPointsX(4), LPointsY(4))
                Dim MidPtOfLugCirc As New Point2D(LPointsX(5), LPointsY(5))
                Dim PtB As New Point2D(LPointsX(4), LPointsY(4))
                Dim PtA As New Point2D(LPointsX(6), LPointsY(6))
                ' The arc is centred on P5 and joins the two tangent points around the far side of
                ' the lug.
                Dim Arc1 As New Arc(Plane.XY, MidPtOfLugCirc, PtA, PtB)
                Dim Ln4 As New Entities.Line(LPointsX(6), LPointsY(6), LPointsX(7), LPointsY(7))
                Dim Ln5 As New Entities.Line(LPointsX(7), LPointsY(7), LPointsX(1), LPointsY(1))
                ' The closed outline runs P1→P2→P3→P4, then the arc, then P6→P7→P1.
                Dim crvLugRegion As New CompositeCurve(Ln1, Ln2, Ln3, Arc1, Ln4, Ln5)
                ' The plate outline is only added as a region together with its hole, so a hole
                ' diameter of zero leaves the lug plate undrawn.
                If HoleDiaInLugPlate > 0 Then
                    Dim HoleinLug As New Circle(Plane.XY, New Point2D(LPointsX(5), LPointsY(5)), HoleDiaInLugPlate / 2)
                    HoleinLug.Reverse()
                    Dim HoleinLugRegion As New Region(crvLugRegion, HoleinLug)
                    vpGuyLug.Entities.Add(HoleinLugRegion)
                End If

                ' The cheek plate disc shares the hole centre. It is drawn only when both its OD
                ' and its thickness are positive.
                If ODCheckPlate > 0 And ThickCheekPlate > 0 Then
                    Dim CheckPlate As New CircularRegion(MidPtOfLugCirc, ODCheckPlate / 2)
                    vpGuyLug.Entities.Add(CheckPlate)
                End If

                'Dimension
                Dim LinearLugHt As New clsLinearDim
                Dim DistOfEdgeOfstiffness As New clsLinearDim
                Dim LinearDepthOfStiff As New clsLinearDim
                Dim LinearThickOfStiff As New clsLinearDim
                Dim RadialAlphaDim As New clsRadialDim
                Dim TheLinearLugRadThickDim As New clsLinearDim
                Dim DiaHoleinLugPlateDim As New clsDiametricDim
                Dim DiaODCheckPlateDim As New clsDiametricDim

                ' The text height is 5% of the lug height, for example 0.5 for a lug height of 10.
                ' Dist, dist1 and DistText place labels at fractions of the overall width (depth
                ' plus edge distance) and of the height.
                Dim DimText_Ht As Double = 0.25 * (LugHt / 5)
                Dim Dist As Double = -(DepthOfStiff + DistEdgeOfStiffner) / 2
                Dim dist1 As Double = LugHt / 2 * 1.5
                Dim DistText As Double = -(DepthOfStiff + DistEdgeOfStiffner) / 4

                ' The witness lines sit at x = -0.25, and the -0.5 and +0.25 offsets used below
                ' are fixed drawing units, so they do not scale with the lug size.
                LinearLugHt.SetAll(Plane.XY, New Point3D(-0.25, -LugHt / 2, 0), New Point3D(-0.25, LugHt / 2, 0), New Point3D(Dist, 0, 0), Unit_Len.SendStrToForm(LugHt, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                If ThickOfStiff > 0 Then
                    ' The two stiffener thickness dimensions measure inward from the top and
                    ' bottom faces (±LugHt/2). Their text is nudged 0.5 toward the centre.
                    LinearThickOfStiff.SetAll(Plane.XY, New Point3D(-0.25, LugHt / 2 - ThickOfStiff, 0), New Point3D(-0.25, LugHt / 2, 0), New Point3D(DistText, LugHt / 2 - ThickOfStiff - 0.5, 0), Unit_Len.SendStrToForm(ThickOfStiff, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                    TheLinearLugRadThickDim.SetAll(Plane.XY, New Point3D(-0.25, -LugHt / 2 + ThickOfStiff, 0), New Point3D(-0.25, -LugHt / 2, 0), New Point3D(DistText, -LugHt / 2 + ThickOfStiff + 0.5, 0), Unit_Len.SendStrToForm(ThickOfStiff, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                    LinearDimC.Add(LinearThickOfStiff)
                    LinearDimC.Add(TheLinearLugRadThickDim)
                End If

                ' The edge-to-hole label is placed below the lug at 1.3 times half the lug height.
                Dim Dist2 As Double = -(LugHt / 2) * 1.3


                If DepthOfStiff > 0 Then
                    LinearDepthOfStiff.SetAll(Plane.XY, New Point3D(0, LugHt / 2 + 0.25, 0), New Point3D(DepthOfStiff, LugHt / 2 + 0.25, 0), New Point3D(0.4 * DepthOfStiff, dist1, 0), Unit_Len.SendStrToForm(DepthOfStiff, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                    LinearDimC.Add(LinearDepthOfStiff)
                End If
                If DistEdgeOfStiffner > 0 Then
                    DistOfEdgeOfstiffness.SetAll(Plane.XY, New Point3D(DepthOfStiff, -0.5, 0), New Point3D(DepthOfStiff + DistEdgeOfStiffner, -0.5, 0), New Point3D(DepthOfStiff + 0.4 * DistEdgeOfStiffner, Dist2, 0), Unit_Len.SendStrToForm(DistEdgeOfStiffner, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                    LinearDimC.Add(DistOfEdgeOfstiffness)
                End If

                ' The hole diameter and lug radius dimensions are always collected here, anchored
                ' at the hole centre at angles 30 and 0. The optional cheek plate dimension uses
                ' -30.
                DiaHoleinLugPlateDim.SetAll(Plane.XY, New Point3D(DepthOfStiff + DistEdgeOfStiffner, 0, 0.1), HoleDiaInLugPlate, LugRad * 1.75, 30, Unit_Len.SendStrToForm(HoleDiaInLugPlate, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                RadialAlphaDim.SetAll(Plane.XY, New Point3D(DistEdgeOfStiffner + DepthOfStiff, 0, 0.1), LugRad, LugRad * 1.75, 0, Unit_Len.SendStrToForm(LugRad, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)

                If ODCheckPlate > 0 Then
                    DiaODCheckPlateDim.SetAll(Plane.XY, New Point3D(DepthOfStiff + DistEdgeOfStiffner, 0, 0.1), ODCheckPlate, LugRad * 1.75, -30, Unit_Len.SendStrToForm(ODCheckPlate, Units_Form, True), Module_Eyeshot.LayerDimension, DimText_Ht)
                    DiaDimC.Add(DiaODCheckPlateDim)
                End If

                LinearDimC.Add(LinearLugHt)
                RadDimC.Add(RadialAlphaDim)
                DiaDimC.Add(DiaHoleinLugPlateDim)

            End If
            'Draw the above input for guylug assy
            If Not LinearDimC Is Nothing Then
                For Counter As Integer = 0 To LinearDimC.Count - 1
                    Dim LinearDimCol As clsLinearDim = LinearDimC.Item(Counter)
                    LinearDimCol.AddToViewport(vpGuyLug, Units_Form, -1)
                Next
            End If

            If Not DiaDimC Is Nothing Then
                For Counter As Integer = 0 To DiaDimC.Count - 1
                    Dim DiaDimCol As clsDiametricDim = DiaDimC.Item(Counter)
                    DiaDimCol.AddToViewport(vpGuyLug, -1)
                Next
            End If

            If Not RadDimC Is Nothing Then
                For Counter As Integer = 0 To RadDimC.Count - 1
                    Dim RadDimCol As clsRadialDim = RadDimC.Item(Counter)
                    RadDimCol.AddToViewport(vpGuyLug, -1)
                Next
            End If
            ' Pending viewport changes are applied before the redraw. CreateControl makes sure the
            ' control exists so that Invalidate has something to repaint.
            Chg_Viewport.Update_All_Changes(vpGuyLug)
            vpGuyLug.CreateControl()
            vpGuyLug.Invalidate()
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Button Draw Clicked"
    Private Sub btnDrawing_Click(sender As System.Object, e As System.EventArgs) Handles btnDrawing.Click
        Try
            Dim HoleDia As Double = 0.0
            ' The selected type is compared ignoring case. Any type other than Single or Double
            ' leaves HoleDia at 0, so nothing is drawn.
            If cmbGuyLugType.SelectedItem.ToString.ToLower.Equals("Single".ToLower) Then
                If Not (txtSingleHoleDiameter.Text Is Nothing) AndAlso Not String.IsNullOrEmpty(txtSingleHoleDiameter.Text.Trim) Then
                    HoleDia = Convert.ToDouble(txtSingleHoleDiameter.Text.Trim)
                End If
            ElseIf cmbGuyLugType.SelectedItem.ToString.ToLower.Equals("Double".ToLower) Then
                If Not (txtHoleDiameter.Text Is Nothing) AndAlso Not String.IsNullOrEmpty(txtHoleDiameter.Text.Trim) Then
                    HoleDia = Convert.ToDouble(txtHoleDiameter.Text.Trim)
                End If
            End If
            ' A zero or negative hole diameter skips the redraw and leaves the previous drawing on
            ' screen.
            If HoleDia > 0 Then
                Draw_GuyLug()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
#End Region
#Region "Text Change - Should Draw Again"
    ''' <summary>
    ''' Redraws whenever any listed lug dimension text changes, using the same hole-diameter gate as
    ''' the Draw button.
    ''' </summary>
    Private Sub txtAll_TextChanged(sender As Object, e As EventArgs) Handles txtLugThickness.TextChanged, txtCheekPlateThickness.TextChanged, txtCheekPlateOD.TextChanged, txtRepadBandThickness.TextChanged, txtRepadBandExtensionAboveOrBelowLug.TextChanged, txtStiffeningRingThickness.TextChanged, txtSingleHoleDiameter.TextChanged, txtHoleDiameter.TextChanged, txtODOfCheckPlate.TextChanged, txtThicknessOfCheekPlate.TextChanged, txtThicknessOfStiffeners.TextChanged, txtSingleFilletWeldLegSize.TextChanged, txtFilletWeldLegSize.TextChanged, txtDepthOfStiffeners.TextChanged, txtDistFromTopOfLugToHole.TextChanged, txtRadiusOfLug.TextChanged, txtDistFromODOfRepadToHole.TextChanged, txtLugHeight.TextChanged, txtDistFromEdgeOfStiffenerToHole.TextChanged, txtLugRadius.TextChanged, txtSingleLugThickness.TextChanged
        Try
            ' While either flag is set, redrawing is suppressed, which prevents a cascade of
            ' redraws as the form fills or closes its fields.
            If IsOkOrCanncelClick OrElse IsFormLoading Then Exit Sub
            Dim HoleDia As Double = 0.0
            If cmbGuyLugType.SelectedItem.ToString.ToLower.Equals("Single".ToLower) Then
                If Not (txtSingleHoleDiameter.Text Is Nothing) AndAlso Not String.IsNullOrEmpty(txtSingleHoleDiameter.Text.Trim) Then
                    HoleDia = Convert.ToDouble(txtSingleHoleDiameter.Text.Trim)
                End If
            ElseIf cmbGuyLugType.SelectedItem.ToString.ToLower.Equals("Double".ToLower) Then
                If Not (txtHoleDiameter.Text Is Nothing) AndAlso Not String.IsNullOrEmpty(txtHoleDiameter.Text.Trim) Then
                    HoleDia = Convert.ToDouble(txtHoleDiameter.Text.Trim)
                End If
            End If
            ' Because this runs on every keystroke, an intermediate entry that cannot be parsed,
            ' such as a lone "-", raises a message before the value is finished.
            If HoleDia > 0 Then
                Draw_GuyLug()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
#End Region
#Region "Viewport Functions"
    Private Sub vpGuyLug_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles vpGuyLug.MouseDown
        Try
            ' The value returned at mouse down is kept in MoveFrom and used as the starting
            ' reference for later MouseMove calls on the same entity.
            MoveFrom = GuyLug_Col(index).Chg_Viewport.MouseDown(vpGuyLug, EntityIndex, e, LayerKeyedCollection)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    'When the mouse is draged the text change is updated
    Private Sub vpGuyLug_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles vpGuyLug.MouseMove
        Try
            ' Dragging is handled only for the left button, when the viewport has no active action
            ' and the pointer is outside its toolbar.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If vpGuyLug.ActionMode <> actionType.None Then Exit Sub
                If vpGuyLug.ToolBar.Contains(e.Location) Then Exit Sub
                GuyLug_Col(index).Chg_Viewport.MouseMove(vpGuyLug, EntityIndex, e, MoveFrom, LayerKeyedCollection)

                ' After the move is applied, only diameter and radius entities trigger a full
                ' rebuild of the drawing; other entity types keep their moved state as is.
                Select Case Chg_Viewport.Entity_Type(EntityIndex)
                    Case "DIAMETER", "RADIUS"
                    Case Else
                        Exit Sub
                End Select

                Draw_GuyLug()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    'The text in the eyeshot viewport is allowed to change with a help of the dialog box which opens when it is clicked.
    'If the value is changed in eshot then that value is updated in dictionary and also in textbox of the form
    Private Sub vpGuyLug_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles vpGuyLug.MouseDoubleClick
        Try
            ' Text editing opens only when an entity is currently selected; -1 means none.
            If EntityIndex <> -1 AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
                Viewport_ChangeText()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a fresh one-item list holding the dimension layer name, which is passed to the
    ''' Chg_Viewport mouse calls on each event.
    ''' </summary>
    Private Function LayerKeyedCollection() As ArrayList
        Dim ListKC As New ArrayList
        ListKC.Add(Module_Eyeshot.LayerDimension)
        Return ListKC
    End Function
    'Entity Change
    Public Sub Viewport_ChangeText()
        Try
            ' Any error is rethrown to the caller; from the double-click handler it ends up in the
            ' message form.
            Chg_Viewport.Change_Text(EntityIndex)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    'Entity Delete
    Public Sub Viewport_Delete()
        Try
            ' Removes the entity at EntityIndex through Chg_Viewport and rethrows any error to the
            ' caller.
            Chg_Viewport.Delete(EntityIndex)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    'Setting the ActionMode to none when mouse up
    Private Sub vpGuyLug_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Ending a box selection here returns ActionMode to None, which MouseMove requires
            ' before it handles dragging again.
            If vpGuyLug.ActionMode = actionType.SelectByBox Then
                vpGuyLug.ActionMode = actionType.None
                vpGuyLug.Invalidate()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region
End Class
