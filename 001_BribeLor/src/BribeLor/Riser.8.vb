' Builds 3D solids for a riser's ladder, its optional cage and its vertical stiffeners in an
' Eyeshot viewport, draws a font test string on a paint surface, and gives the riser collection
' properties that pass one value to every riser. The drawing methods share one pattern. Each fills
' the pX/pY point arrays, chains Line and Arc curves into a closed CompositeCurve, makes a Region
' from it and extrudes that. It then places the solid by translating out from a shell radius taken
' from Diameters.FindDia, rotating to the orientation angle and turning it a quarter turn about X
' before adding it to a layer. Each method catches its own exceptions and, depending on
' GlobalState.ShowErrors, either rethrows them or logs them and switches auto-save off.
Imports System.Text
Imports MecaLibrary
Imports PLUSManaged.clsPLUSFEModel
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Geometry.Utility
Imports Bluebit.MatrixLibrary
Imports MecaLibrary.Module_Eyeshot
Imports MecaLibrary.MecaUnits
Imports ErrorLogging
Imports AppState
Imports Resources2

Namespace BribeLor
Partial Public Module Riser

    Partial Public Class clsRiser
        Implements ICloneable


#Region "Public Subs and Functions"

#Region "3D Stuff"

        ''' <summary>
        ''' Adds two side rails, a rung every Spacing_Rung and, when cage is True, cage hoops and
        ''' poles to LayerLadder. The ladder runs from elevation LadBot to LadTop, shifted by
        ''' Elev_Adj, and stands Length_Plat outside the shell radius at Orientation degrees around
        ''' the riser axis.
        ''' </summary>
        Public Sub DrawLadder(viewport As ViewportLayout, LadBot As Double, LadTop As Double, Orientation As Double, cage As Boolean)

            Try

                ' Fixed ladder dimensions in the model's length units. Rad_Hand is both the clear
                ' gap between the two rails and the rung length, and each rail is Wid_Hand by
                ' Thk_Hand in section.
                Dim Rad_Hand As Single = 1.3333333333333332
                Dim Wid_Side As Single = 2.5
                Dim Loc_Side As Single = 0.29166666666666669
                Dim Tol_Side As Single = 1.25
                Dim Tol_Rung As Single = 0.0625
                Dim Spacing_Rung As Single = 1
                Dim Wid_Hand As Single = 0.20833333333333334
                Dim Thk_Hand As Single = 0.041666666666666671
                Dim Wid_Plat As Single = 0.16666666666666669
                Dim Wid_mid_plat As Single = 0.020833333333333336
                Dim Tol_Plat_Side As Single = 0.083333333333333336
                Dim Thk_Plat As Single = 0.020833333333333336
                Dim Length_Plat As Single = 1
                Dim Ht_Cage_Start As Single = 7
                Dim Ht_Interval_Cage_Hoop As Single = 4
                Dim Rad_Cage As Single = 0.5
                Dim Distance_Start_Cage_Angle As Single = 10
                Dim Angle_Revolute As Single = 32


                ' NumPts here is the number of cage poles spread around the front arc. The point
                ' arrays have 21 slots, and at most indices 1 to 17 are used.
                Dim NumPts As Integer = 6
                Dim pX(20) As Double
                Dim pY(20) As Double
                Dim pZ(20) As Double


                Dim D_Bot As Single = Diameters.FindDia(LadBot, Thickness, False)   ' Must be inside diameter
                Dim D_Top As Single = Diameters.FindDia(LadTop, Thickness, False)
                Dim D_min As Single
                Dim R_Major As Single
                ' D_min ends up holding the larger of the two diameters, so R_Major is the radius
                ' of the wider end.
                If D_Bot > D_Top Then D_min = D_Bot Else D_min = D_Top
                R_Major = D_min / 2


                ' %%%%%%%%%%%%%%%%%%% Sides %%%%%%%%%%%%%%%%%%%%%%%%%%

                For i = 1 To 20
                    ' Clears the shared point arrays so that no point from an earlier profile
                    ' leaks into this one.
                    pX(i) = 0
                    pY(i) = 0
                    pZ(i) = 0
                Next

                ' Rail cross-section: a Wid_Hand by Thk_Hand rectangle whose inner face lies at y
                ' = Rad_Hand/2.
                pX(1) = -Wid_Hand / 2
                pY(1) = Rad_Hand / 2 + Thk_Hand
                pX(2) = pX(1)
                pY(2) = pY(1) - Thk_Hand
                pX(3) = -pX(1)
                pY(3) = pY(2)
                pX(4) = -pX(1)
                pY(4) = pY(1)


                Dim Curves = New List(Of ICurve)
                For i As Integer = 1 To 3
                    Curves.Add(New Line(pX(i), pY(i), pX(i + 1), pY(i + 1)))
                Next
                ' Close region
                Curves.Add(New Line(pX(4), pY(4), pX(1), pY(1)))


                Dim LadSide_Cv = New CompositeCurve(Curves)
                Dim LadSide_Reg = New Region(LadSide_Cv)
                ' Extruded along Z for the full ladder height, LadTop - LadBot.
                Dim LadSide_Solid1 As Solid = LadSide_Reg.ExtrudeAsSolid(New Vector3D(0, 0, LadTop - LadBot))
                LadSide_Solid1.Translate(R_Major + Length_Plat, 0, LadBot + Elev_Adj)

                ' Copy side for other side of ladder
                Dim LadSide_Solid2 As Solid = CType(LadSide_Solid1.Clone, Solid)
                ' Shifting by -(Rad_Hand + Thk_Hand) mirrors the first rail across y = 0. The
                ' second rail then spans y from -Rad_Hand/2 - Thk_Hand to -Rad_Hand/2, which
                ' leaves a clear gap of Rad_Hand.
                LadSide_Solid2.Translate(0, -Rad_Hand - Thk_Hand)

                ' Move ladder to proper location
                LadSide_Solid1.Rotate(DegToRad(Orientation), Vector3D.AxisZ)
                ' The rails are rotated about world Z only after the outward translation, so they
                ' swing around the riser axis to the Orientation angle. Rotating first would just
                ' spin each rail in place.
                LadSide_Solid2.Rotate(DegToRad(Orientation), Vector3D.AxisZ)

                ' Rotate Ladder to vertical
                LadSide_Solid1.Rotate(DegToRad(-90), Vector3D.AxisX)
                ' This quarter turn about X is the last transform applied to every ladder, cage
                ' and pole solid, so all parts stay aligned with one another.
                LadSide_Solid2.Rotate(DegToRad(-90), Vector3D.AxisX)

                viewport.Entities.Add(LadSide_Solid1, LayerLadder)
                viewport.Entities.Add(LadSide_Solid2, LayerLadder)


                ' &&&&&&&&&&&&&&&&&&&&&& Rungs &&&&&&&&&&&&&&&&&&&&&&&&&&
                Dim CurvesCir As New List(Of ICurve)
                CurvesCir.Add(New Circle(0.0, 0.0, 0.0, Tol_Rung / 2))
                Dim Cir_Cv = New CompositeCurve(CurvesCir)
                Dim Cir_Reg = New Region(Cir_Cv)
                ' The rung solid is extruded Rad_Hand long so that it spans the gap between the
                ' rails.
                Dim LadRung_Solid As Solid = LadSide_Reg.ExtrudeAsSolid(New Vector3D(0, 0, Rad_Hand))

                ' The -90° turn about X makes the extrusion run along +Y. The -Rad_Hand/2 shift
                ' then centres it across the gap, and the first rung sits one Spacing_Rung above
                ' the ladder bottom.
                LadRung_Solid.Rotate(-Math.PI / 2, Vector3D.AxisX)
                LadRung_Solid.Translate(R_Major + Length_Plat, -Rad_Hand / 2, LadBot + Elev_Adj + Spacing_Rung)
                LadRung_Solid.Rotate(DegToRad(Orientation), Vector3D.AxisZ)

                ' Int truncates toward a whole count. For example, a height of 20.5 gives 20 rungs
                ' at 1 through 20 above LadBot, with none at the very bottom.
                Dim NumRungs As Integer = Int((LadTop - LadBot) / Spacing_Rung)

                For i = 1 To NumRungs
                    Dim LadRung_New As Entity = CType(LadRung_Solid.Clone, Solid)
                    ' Each copy is raised before the quarter turn, while Z is still the ladder's
                    ' vertical.
                    LadRung_New.Translate(0, 0, Spacing_Rung * (i - 1))
                    LadRung_New.Rotate(DegToRad(-90), Vector3D.AxisX)
                    viewport.Entities.Add(LadRung_New, LayerLadder)
                Next

                ' \\\\\\\\\\\\\\\\\\\\\ Cage \\\\\\\\\\\\\\\\\\\\\\\\\\\\\
                If cage Then
                    ' -+-+-+-+-+-+-+-+-+- Hand Holds -+-+-+-+-+-+-+-+-+-+-+
                    For i = 1 To 20
                        pX(i) = 0
                        pY(i) = 0
                        pZ(i) = 0
                    Next

                    ' SW Corner of Baraket
                    pX(1) = -Wid_Hand / 2
                    pY(1) = Rad_Hand / 2 + Thk_Hand

                    ' Go Around Counterclockwise
                    pX(2) = -Loc_Side + Wid_mid_plat
                    pY(2) = pY(1)
                    pX(3) = pX(2)
                    pY(3) = Wid_Side / 2 - Wid_mid_plat
                    ' Points 4 and 5 lie at radius Wid_Side/2 - Wid_mid_plat, and points 12 and 13
                    ' lie at radius Wid_Side/2, both measured from point 17 at (Tol_Side, 0). The
                    ' two arcs therefore close a band Wid_mid_plat wide around the front of the
                    ' hoop.
                    pX(4) = Tol_Side
                    pY(4) = pY(3)
                    pX(5) = pX(4)
                    pY(5) = -pY(4)
                    pX(6) = pX(3)
                    pY(6) = -pY(3)
                    pX(7) = pX(2)
                    pY(7) = -pY(2)
                    ' NW corner of Baraket
                    pX(8) = pX(1)
                    pY(8) = -pY(1)
                    pX(9) = pX(8)
                    pY(9) = pY(8) + Wid_mid_plat
                    pX(10) = -Loc_Side
                    pY(10) = pY(9)
                    pX(11) = pX(10)
                    pY(11) = -Wid_Side / 2
                    pX(12) = pX(5)
                    pY(12) = pY(5) - Wid_mid_plat
                    pX(13) = pX(4)
                    pY(13) = -pY(12)
                    pX(14) = pX(11)
                    pY(14) = -pY(11)
                    pX(15) = pX(10)
                    pY(15) = -pY(10)
                    pX(16) = pX(1)
                    pY(16) = -pY(9)
                    pX(17) = Tol_Side
                    pY(17) = 0


                    ' The curves must follow the outline in order: 1 to 4, the inner arc from 4 to
                    ' 5, 5 to 12, the outer arc from 12 to 13, 13 to 16, and the closing line from
                    ' 16 to 1. This lets the CompositeCurve form one closed loop for the Region.
                    Dim CurvesCage = New List(Of ICurve)
                    For i As Integer = 1 To 3
                        CurvesCage.Add(New Line(pX(i), pY(i), pX(i + 1), pY(i + 1)))
                    Next
                    ' Arcs
                    CurvesCage.Add(New Arc(pX(17), pY(17), 0, Wid_Side / 2 - Wid_mid_plat, Math.PI / 2, -Math.PI / 2))
                    For i As Integer = 5 To 11
                        CurvesCage.Add(New Line(pX(i), pY(i), pX(i + 1), pY(i + 1)))
                    Next
                    CurvesCage.Add(New Arc(pX(17), pY(17), 0, Wid_Side / 2, Math.PI / 2, -Math.PI / 2))
                    For i As Integer = 13 To 15
                        CurvesCage.Add(New Line(pX(i), pY(i), pX(i + 1), pY(i + 1)))
                    Next
                    CurvesCage.Add(New Line(pX(16), pY(16), pX(1), pY(1)))


                    Dim Cage_Cv = New CompositeCurve(CurvesCage)
                    Dim Cage_Reg = New Region(Cage_Cv)
                    ' Each hoop is a slab Wid_Plat thick. The first one sits Ht_Cage_Start above
                    ' the ladder bottom.
                    Dim CageHandholds_Solid1 As Solid = Cage_Reg.ExtrudeAsSolid(New Vector3D(0, 0, Wid_Plat))
                    CageHandholds_Solid1.Translate(R_Major + Length_Plat, 0, LadBot + Elev_Adj + Ht_Cage_Start)
                    CageHandholds_Solid1.Rotate(DegToRad(Orientation), Vector3D.AxisZ)


                    ' ht_Start is the height of cage that remains above the cage start.
                    Dim ht_Start As Single = LadTop - LadBot - Ht_Cage_Start
                    Dim ht_cage As Single
                    Dim NumHoops As Integer = Int((ht_Start - Wid_Plat) / Ht_Interval_Cage_Hoop) + 1
                    ' When the ladder is no taller than Ht_Cage_Start, the jump skips the hoops,
                    ' and the ht_Start check at the poles then skips those too, so no cage is
                    ' drawn.
                    If ht_Start <= 0 Then GoTo Draw_Side_Poles


                    ' At least two hoops are used, which keeps NumHoops - 1 from being zero below.
                    ' For example, with a 20-tall ladder, ht_Start = 13 and (13 - 0.1667)/4 ≈
                    ' 3.21, which gives 4 hoops.
                    If ht_Start - Wid_Plat <= Ht_Interval_Cage_Hoop Then NumHoops = 2 Else NumHoops = Int((ht_Start - Wid_Plat) / Ht_Interval_Cage_Hoop) + 1

                    ' The spacing puts the first hoop at the cage start and the top of the last
                    ' hoop flush with LadTop. In the 20-tall example, 12.833/3 ≈ 4.28, so the last
                    ' hoop starts at 7 + 12.833 = 19.833.
                    ht_cage = (ht_Start - Wid_Plat) / (NumHoops - 1)

                    For i = 1 To NumHoops
                        Dim CageHandholds_New As Entity = CType(CageHandholds_Solid1.Clone, Solid)
                        CageHandholds_New.Translate(0, 0, ht_cage * (i - 1))
                        CageHandholds_New.Rotate(DegToRad(-90), Vector3D.AxisX)
                        viewport.Entities.Add(CageHandholds_New, LayerLadder)
                    Next


                    ' -+-+-+-+-+-+-+-+-+- Sides -+-+-+-+-+-+-+-+-+-+-+
Draw_Side_Poles:
                    ' The arrays are reset again because the pole profile reuses points 1 to 4,
                    ' and stale cage points would otherwise remain.
                    For i = 1 To 20
                        pX(i) = 0
                        pY(i) = 0
                        pZ(i) = 0
                    Next

                    ' Go Around Counterclockwise
                    pX(1) = Tol_Plat_Side / 2
                    pY(1) = -Thk_Plat / 2
                    pX(2) = -pX(1)
                    pY(2) = pY(1)
                    pX(3) = pX(2)
                    pY(3) = -pY(2)
                    pX(4) = pX(1)
                    pY(4) = -pY(1)

                    Dim Curves2 = New List(Of ICurve)
                    For i As Integer = 1 To 3
                        Curves2.Add(New Line(pX(i), pY(i), pX(i + 1), pY(i + 1)))
                    Next
                    ' Close region
                    Curves2.Add(New Line(pX(4), pY(4), pX(1), pY(1)))

                    Dim Pole_Cv = New CompositeCurve(Curves2)
                    Dim Pole_Reg = New Region(Pole_Cv)
                    ' Each pole is a Tol_Plat_Side by Thk_Plat bar that runs ht_Start from the
                    ' cage start up to the ladder top.
                    Dim Pole_Solid1 As Solid = Pole_Reg.ExtrudeAsSolid(New Vector3D(0, 0, ht_Start))
                    ' The Ht_Cage_Start lift here adds to the LadBot + Elev_Adj lift applied
                    ' later, so the poles begin at the same height as the first hoop.
                    Pole_Solid1.Translate(Tol_Side - Rad_Cage, -Wid_Side / 2 + Wid_mid_plat, Ht_Cage_Start)

                    Dim Pole_Solid2 As Solid = CType(Pole_Solid1.Clone, Solid)
                    ' Pole_Solid2 mirrors Pole_Solid1 to the opposite side of the cage width. It
                    ' also serves as the template for the poles spread around the arc.
                    Pole_Solid2.Translate(0, Wid_Side - Wid_mid_plat - Thk_Plat)

                    If ht_Start <= 0 Then
                        ' no poles
                    Else

                        ' The NumPts copies are rotated clockwise by 10°, 42°, 74°, 106°, 138° and
                        ' 170°, which spreads six poles around the front arc.
                        For i = 1 To NumPts
                            Dim Pole_New As Entity = CType(Pole_Solid2.Clone, Solid)
                            Pole_New.Translate(Rad_Cage, 0)
                            ' The pivot at (Tol_Side, 0, 0) is the arc centre, point 17 of the
                            ' hoop profile. The copies therefore follow the hoop's curve and not
                            ' the riser axis.
                            Pole_New.Rotate(DegToRad(-Distance_Start_Cage_Angle - Angle_Revolute * (i - 1)), Vector3D.AxisZ, New Point3D(Tol_Side, 0, 0))
                            Pole_New.Translate(R_Major + Length_Plat, 0, LadBot + Elev_Adj)
                            Pole_New.Rotate(DegToRad(Orientation), Vector3D.AxisZ)
                            Pole_New.Rotate(DegToRad(-90), Vector3D.AxisX)
                            viewport.Entities.Add(Pole_New, LayerLadder)
                        Next

                        ' Both straight side poles get the same outward move, orientation and
                        ' quarter turn as every other ladder part.
                        Pole_Solid1.Translate(R_Major + Length_Plat, 0, LadBot + Elev_Adj)
                        Pole_Solid1.Rotate(DegToRad(Orientation), Vector3D.AxisZ)
                        Pole_Solid1.Rotate(DegToRad(-90), Vector3D.AxisX)
                        viewport.Entities.Add(Pole_Solid1, LayerLadder)
                        Pole_Solid2.Translate(R_Major + Length_Plat, 0, LadBot + Elev_Adj)
                        Pole_Solid2.Rotate(DegToRad(Orientation), Vector3D.AxisZ)
                        Pole_Solid2.Rotate(DegToRad(-90), Vector3D.AxisX)
                        viewport.Entities.Add(Pole_Solid2, LayerLadder)
                    End If

                End If

            Catch ex As Exception
                ' With ShowErrors off, the exception propagates to the caller. Otherwise it is
                ' only logged to the export folder, and auto-save is disabled.
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try
        End Sub

        ''' <summary>
        ''' Draws Qty identical vertical stiffener plates from Bot to Top to LayerStiffRing, spaced
        ''' evenly around the riser and offset by Orientation degrees. Depth and Thk are divided by
        ''' 12 to get the plate's section.
        ''' </summary>
        Public Sub DrawVerticalStiff(viewport As ViewportLayout, Bot As Double, Top As Double, Qty As Integer, Depth As Double, Thk As Double, Orientation As Double)
            Dim pX(20) As Double
            Dim pY(20) As Double
            Dim pZ(20) As Double

            Try
                Dim D_Bot As Single = Diameters.FindDia(Bot, Thickness, False)   ' Must be inside diameter
                Dim D_Top As Single = Diameters.FindDia(Top, Thickness, False)
                Dim R_Major As Single

                ' Only the bottom inside diameter positions the plate. A taper is handled by
                ' tilting the plate, not by moving it.
                R_Major = D_Bot / 2

                For i = 1 To 20
                    pX(i) = 0
                    pY(i) = 0
                    pZ(i) = 0
                Next

                ' Half-widths of Depth/24 and Thk/24 give a rectangle Depth/12 by Thk/12 centred
                ' on the origin.
                pX(1) = Depth / 24
                pY(1) = Thk / 24
                pX(2) = -pX(1)
                pY(2) = pY(1)
                pX(3) = pX(2)
                pY(3) = -pY(2)
                pX(4) = pX(1)
                pY(4) = -pY(1)

                Dim Curves = New List(Of ICurve)
                For i As Integer = 1 To 3
                    Curves.Add(New Line(pX(i), pY(i), pX(i + 1), pY(i + 1)))
                Next
                ' Close region
                Curves.Add(New Line(pX(4), pY(4), pX(1), pY(1)))


                Dim VertStiff_Cv = New CompositeCurve(Curves)
                Dim VertStiff_Reg = New Region(VertStiff_Cv)
                Dim VertStiff_Solid As Solid = VertStiff_Reg.ExtrudeAsSolid(New Vector3D(0, 0, Top - Bot))

                If D_Bot <> D_Top Then
                    ' The tilt follows the shell's slope. For example, with D_Bot = 10, D_Top = 8
                    ' and a height of 20, the tilt is atan(1/20) ≈ 2.86°, leaning the plate inward
                    ' as it rises.
                    Dim Ang As Double = Math.Atan((D_Bot - D_Top) / 2 / (Top - Bot))
                    VertStiff_Solid.Rotate(-Ang, Vector3D.AxisY)
                End If

                ' The Depth/24 offset puts the plate's inner face on R_Major, so the plate stands
                ' out from the shell wall.
                VertStiff_Solid.Translate(R_Major + Depth / 24, 0, Bot + Elev_Adj)
                VertStiff_Solid.Rotate(-Math.PI / 2, Vector3D.AxisX)  '' Rotates point on outside of r_major

                For i = 1 To Qty
                    Dim VertStiff_New As Entity = CType(VertStiff_Solid.Clone, Solid)
                    VertStiff_New.Rotate(Orientation * Math.PI / 180, Vector3D.AxisY)
                    ' After the X turn, Y is vertical, so these rotations spin each copy around
                    ' the riser. For example, Qty = 4 gives steps of 0°, 90°, 180° and 270° added
                    ' to Orientation. When Qty is 0 or less, the loop does not run and nothing is
                    ' drawn.
                    VertStiff_New.Rotate((i - 1) * Math.PI * 2 / Qty, Vector3D.AxisY)
                    viewport.Entities.Add(VertStiff_New, LayerStiffRing)
                Next


            Catch ex As Exception
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try
        End Sub

#End Region

#Region "Printing/Exporting"

        ''' <summary>
        ''' Renders a font built from a string in StringTable twice: first as its culture-invariant
        ''' description in red at (10, 10), then as its current-culture description in blue at (10,
        ''' 30).
        ''' </summary>
        Private Sub DrawFontSample(ByVal e As System.Windows.Forms.PaintEventArgs)

            ' Draw a string onto the e.Graphics object so you can see that
            ' it is working.
            Try
                Dim p As System.ComponentModel.TypeConverter = System.ComponentModel.TypeDescriptor.GetConverter(GetType(Font))
                ' TypeConverter turns the font description text into a Font object, and the same
                ' converter writes it back out below.
                Dim sFont As Font = CType(p.ConvertFromString(StringTable.GetString(73008)), Font)


                Dim valueString As String = p.ConvertToInvariantString(sFont)
                Dim valueString2 As String = p.ConvertToString(sFont)

                e.Graphics.DrawString(valueString, sFont, Brushes.Red, 10, 10)
                e.Graphics.DrawString(valueString2, sFont, Brushes.Blue, 10, 30)
            Catch ex As Exception
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try
        End Sub

#End Region

#End Region

    End Class


    Partial Public Class clsRiser_Collection
        Inherits CollectionBase

        ''' <summary>
        ''' Holds the last stack height that was set or computed. Stack_Ht's getter uses it as its
        ''' starting value.
        ''' </summary>
        Private _stackHeightCache As Double
        Private _reportText As String


#Region "ReadOnly Properties"

        Public Property CheckOut As MecaLibrary.Meca_CheckOutput.clsCheckOutput_Collection
            Get
                Return _checkOutputs
            End Get
            Set(value As MecaLibrary.Meca_CheckOutput.clsCheckOutput_Collection)
                _checkOutputs = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the larger of the cached value and every riser's Stack_Ht, then
        ''' stores that result. Reading it therefore never returns less than the last value set or
        ''' read. For example, after setting 30 and lowering each riser to 25, the getter still
        ''' returns 30.
        ''' </summary>
        Public Property Stack_Ht As Double
            Get
                ' Use Get if you want the max height for the stack
                Stack_Ht = _stackHeightCache
                For Each Riser As clsRiser In List
                    If Riser.Stack_Ht > Stack_Ht Then Stack_Ht = Riser.Stack_Ht
                Next
                _stackHeightCache = Stack_Ht
                Return _stackHeightCache
            End Get
            Set(value As Double)
                ' Use Set if you want to set the heights for all risers to the same value
                _stackHeightCache = value
                ' The setter stores the value and also pushes it into every riser in the list.
                For Each Riser As clsRiser In List
                    Riser.Stack_Ht = value
                Next
            End Set
        End Property

        ' this property when set, will help calculate elevations of all the refrence elevations in riser collection
        ' so when settings is changed, just call this property to set it and it will automatically calculate
        Public Property RefElevs As MecaLibrary.Meca_RefElevs.clsRefElevs
            Set(value As MecaLibrary.Meca_RefElevs.clsRefElevs)
                ' Besides reaching each riser, the new reference elevations go to Unit_Elev,
                ' Unit_Elev1 and Unit_Elev2, so all elevation holders share one clsRefElevs
                ' object.
                _refElevations = value
                For Each Riser As clsRiser In List
                    Riser.RefElevs = value
                Next
                Unit_Elev.RefElevs = value
                Unit_Elev1.RefElevs = value
                Unit_Elev2.RefElevs = value
            End Set
            Get
                Return _refElevations
            End Get
        End Property

        Public Property Settings As Classes_Settings.clsSettings_Analysis
            Set(value As Classes_Settings.clsSettings_Analysis)
                ' Each riser in the list at the time of the call receives the new settings. A
                ' riser added later keeps whatever settings it already had until this is set
                ' again.
                _analysisSettings = value
                For Each Riser As clsRiser In List
                    Riser.Settings = value
                Next
            End Set
            Get
                Return _analysisSettings
            End Get
        End Property

        Public Property Codes As IxmeTo.Module_Codes.clsCodes
            Set(value As IxmeTo.Module_Codes.clsCodes)
                _codeList = value
                ' The code list is pushed to each riser just as settings and reference elevations
                ' are.
                For Each Riser As clsRiser In List
                    Riser.Codes = value
                Next
            End Set
            Get
                Return _codeList
            End Get
        End Property

        ''' <summary>
        ''' This property and the remaining ones only store and return a reference. Unlike Settings
        ''' or Codes, they pass nothing on to the risers.
        ''' </summary>
        Public Property Configs_NF As MecaLibrary.Meca_FEA.clsConfig_Collection
            Get
                Return _configsNf
            End Get
            Set(value As MecaLibrary.Meca_FEA.clsConfig_Collection)
                _configsNf = value
            End Set
        End Property

        Public Property Configs As MecaLibrary.Meca_FEA.clsConfig_Collection
            Get
                Return _configs
            End Get
            Set(value As MecaLibrary.Meca_FEA.clsConfig_Collection)
                _configs = value
            End Set
        End Property

        Public Property chg_MainViewport As MecaLibrary.Module_Eyeshot.clsEntityChange_Collection
            Get
                Return _entityChanges
            End Get
            Set(value As MecaLibrary.Module_Eyeshot.clsEntityChange_Collection)
                _entityChanges = value
            End Set
        End Property

        Public Property Defl_Criteria As IxmeTo.Module_Defl_Criteria.clsDefl_Criteria
            Get
                Return _deflCriteria
            End Get
            Set(value As IxmeTo.Module_Defl_Criteria.clsDefl_Criteria)
                _deflCriteria = value
            End Set
        End Property

        Public Property DynModes_All As MecaLibrary.Meca_FEA.clsDynMode_Collection
            Get
                Return _dynModes
            End Get
            Set(value As MecaLibrary.Meca_FEA.clsDynMode_Collection)
                _dynModes = value
            End Set
        End Property

#End Region

    End Class
End Module
End Namespace
