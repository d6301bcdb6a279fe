' Builds the 3D Eyeshot scene of a riser: guy wires and their lugs, stiffening rings revolved from
' rectangular cross sections, jacket cones, and a top-level redraw routine. stackdrawing is the
' entry point. For each drawing flag that is set, it empties that flag's layer and then calls the
' matching draw routine, so repeated calls replace geometry instead of stacking copies. Every
' vertical position is shifted by the shared Elev_Adj. Each routine catches its own exceptions:
' when AppState.GlobalState.ShowErrors is False the exception is rethrown, otherwise it is logged
' to the export folder and autosave is switched off.
Option Strict Off
Option Explicit On

Imports Module_Eyeshot = MecaLibrary.Module_Eyeshot
Imports MecaLibrary.Module_Eyeshot
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Support_Reactions
Imports MecaLibrary.StrucFlanges
Imports MecaLibrary.Meca_GuyLug
Imports MecaLibrary.Stiffening_Rings
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports MecaLibrary.Module_Guys
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports devDept.Serialization
Imports MecaLibrary.Riser_Thickness
Imports MecaLibrary.Skirt_Module
Imports MecaLibrary.Module_Junction
Imports MecaLibrary.Damper_Support_Module
Imports MecaLibrary.Riser_Diameters
Imports MecaLibrary.Module_Rectangle
Imports devDept.Geometry

Namespace BribeLor
Partial Public Module Riser

    Partial Public Class clsRiser
        Implements ICloneable

#Region "Drawing"

        ''' <summary>
        ''' Adds one Bar entity to the guy wire layer for every guy in every guy set, then draws the
        ''' side lug for that set according to its lug type.
        ''' </summary>
        Public Sub DrawGuyWires(ByVal viewport As ViewportLayout)

            Try
                Dim Bar As Bar
                Dim X, Y, Z, X_K, Y_K, Z_L As Single
                Dim R_Lug As Single     'Radius of Lug location where guy wire bar will start at, in inches

                Dim i, j As Integer
                Dim DMSet As clsDMSet
                With Guys


                    ' GuySets is zero-based, so loop counter i maps to entry i - 1. Each set picks
                    ' its anchor data from Guys.DMSets using the set's DM_Num as the index.
                    For i = 1 To .NumGuys

                        With .GuySets(i - 1)
                            DMSet = Guys.DMSets(.DM_Num)

                            ' j indexes the DMSet's Radius, Orien and Elev arrays in parallel, so
                            ' each array needs at least GuysPerSet entries.
                            For j = 0 To Guys.GuysPerSet - 1

                                'Find Center Point of Guy Wire
                                X = DMSet.Radius(j) * Math.Cos(Utility.DegToRad(DMSet.Orien(j)))      'Inches
                                ' Converts the anchor's polar position to Cartesian in the X-Z
                                ' plane, with Y as the vertical axis. Example: Radius 100 at Orien
                                ' 90 gives X ≈ 0 and Z = 100.
                                Z = DMSet.Radius(j) * Math.Sin(Utility.DegToRad(DMSet.Orien(j)))      'Inches
                                ' Elev_Adj shifts the anchor elevation into the same vertical
                                ' frame as the rest of the drawn riser.
                                Y = DMSet.Elev(j) + Elev_Adj     'Inches

                                'Find Center Point of the Guy Lug
                                R_Lug = .GuyLug.Radius(Diameters.FindDia(.Elev))
                                ' The lug end uses the same orientation as the anchor but sits at
                                ' the lug radius for the riser diameter at the guy set's
                                ' elevation. The wire therefore runs along a single azimuth from
                                ' the anchor to the shell.
                                X_K = R_Lug * Math.Cos(Utility.DegToRad(DMSet.Orien(j)))      'Inches
                                Z_L = R_Lug * Math.Sin(Utility.DegToRad(DMSet.Orien(j)))      'Inches
                                Y_K = .Elev + Elev_Adj    'Inches
                                ' The bar's third argument is .Dia / 24, which is half of Dia
                                ' divided by 12. Example: Dia 0.75 gives 0.03125.
                                Bar = New Bar(X, Y, Z, X_K, Y_K, Z_L, .Dia / 24, 8)

                                Bar.ColorMethod = colorMethodType.byLayer
                                Bar.Color = ColorGuyWires

                                viewport.Entities.Add(Bar, Module_Eyeshot.LayerGuyWires)

                            Next


                            'Draw the side lug to attach the guy wire to
                            If .GuyLug.EffGuyLugType = "Double Lug" Then
                                ' The lug type must match "Double Lug" or "Single Lug" exactly;
                                ' any other value draws no lug. The lug routines receive the main
                                ' form's viewport and the zero-based set index i - 1.
                                Call DrawGuyLugDouble(My.Forms.Mainmenu.MainViewport, .Elev + Elev_Adj, False, False, i - 1)
                            ElseIf .GuyLug.EffGuyLugType = "Single Lug" Then
                                Call DrawGuyLugSingle(My.Forms.Mainmenu.MainViewport, .Elev + Elev_Adj, False, False, i - 1)
                            End If
                        End With

                    Next

                End With
            Catch ex As Exception
                ' When ShowErrors is False the exception propagates to the caller; otherwise it is
                ' logged and autosave is disabled so the failed state is not saved automatically.
                If Not AppState.GlobalState.ShowErrors Then Throw ex
                ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                AppState.GlobalState.IsAutoSave = False
            End Try

        End Sub


        ''' <summary>
        ''' Rebuilds the riser's stiffening ring list, then draws each ring's rectangular cross
        ''' sections as full 360° surfaces of revolution about the vertical axis.
        ''' </summary>
        Public Sub DrawStiffRing(ByVal viewport As ViewportLayout, ByVal Codes As IxmeTo.Module_Codes.clsCodes)
            Try

                Dim R As Double
                Dim i, j As Integer
                Dim Str As String

                ' Setup must run before the loop, because it repopulates RiserStiffRings from the
                ' current rings, flanges, stress code, guys, diameters, thickness, baseplate,
                ' supports and elements.
                Call RiserStiffRings.Setup(StiffRings, StrucFlanges, Codes.Stress, Guys, Diameters, Thickness, Baseplate, RisSupports, RisElems, True, True)

                For i = 0 To RiserStiffRings.Count - 1
                    Dim RingObj As clsRiserStiffeningRing = RiserStiffRings.Item(i)
                    Dim Elev As Double = RingObj.Elevation
                    ' Only rings above elevation zero whose Ring_Type is exactly "Stiffen" are
                    ' drawn; every other entry is skipped.
                    If Elev > 0.0# And RingObj.Ring_Type = "Stiffen" Then


                        Dim Dia As Single = Diameters.FindDia(Elev)
                        Dim Thk As Double = Nothing
                        If RingObj.InsideOfTheStack = True Then
                            Thk = Thickness.FindThk(Elev)
                            ' Rings inside the stack are revolved about the inner face, so the
                            ' wall thickness is removed from both sides. Thk is divided by 12 to
                            ' match Dia's units. Example: Dia 10 and Thk 0.5 give 10 - 2·0.5/12 ≈
                            ' 9.9167, so R ≈ 4.958.
                            Dia -= 2.0# * Thk / 12
                        End If
                        R = Dia / 2
                        ' Fills RingObj.Rectangles with the cross-section rectangles read just
                        ' below.
                        RingObj.Setup_Rectangles(False, Str)

                        Dim Rects As clsRectangle_Collection = RingObj.Rectangles
                        For j = 0 To Rects.Count - 1

                            Dim RectObj As clsRectangle = Rects.Item(j)
                            With RectObj

                                ' Rectangles with zero or negative width or height are skipped, so
                                ' no degenerate region is revolved.
                                If .Dx > 0 And .Dy > 0 Then
                                    ' The corners come from the rectangle's centre (Xc, Yc) and
                                    ' size (Dx, Dy), divided by 12 and offset outward by R in the
                                    ' XY plane. Example: R 5, Xc 2 and Dx 4 give X from 5 to 5 +
                                    ' 4/12 ≈ 5.333.
                                    Dim P1 As New Point3D(R + (.Xc - .Dx / 2) / 12, (.Yc - .Dy / 2) / 12, 0.0#)
                                    Dim P2 As New Point3D(R + (.Xc + .Dx / 2) / 12, (.Yc - .Dy / 2) / 12, 0.0#)
                                    Dim P3 As New Point3D(R + (.Xc + .Dx / 2) / 12, (.Yc + .Dy / 2) / 12, 0.0#)
                                    Dim P4 As New Point3D(R + (.Xc - .Dx / 2) / 12, (.Yc + .Dy / 2) / 12, 0.0#)
                                    Dim RectPath As LinearPath = New LinearPath(P1, P2, P3, P4, P1)
                                    Dim Group As New List(Of Entity)
                                    Dim Region As New Entities.Region(RectPath)
                                    ' Revolving about Vector3D.AxisY through the origin sweeps the
                                    ' closed profile once around the riser centreline.
                                    Dim RevolveSurfs() As Surface = Region.RevolveAsSurface(0, 2 * Math.PI, Vector3D.AxisY, Point3D.Origin)


                                    Group.AddRange(RevolveSurfs)
                                    For Each E As Entity In Group
                                        ' Translation to the ring's elevation happens after
                                        ' revolving, so the revolution axis stays at the origin.
                                        E.Translate(0.0#, Elev + Elev_Adj, 0.0#)
                                    Next

                                    viewport.Entities.AddRange(Of Entity)(Group, Module_Eyeshot.LayerStiffRing)

                                End If
                            End With
                        Next
                    End If
                Next


            Catch ex As Exception
                If Not AppState.GlobalState.ShowErrors Then Throw ex
                ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                AppState.GlobalState.IsAutoSave = False
            End Try


        End Sub

        ''' <summary>
        ''' Draws a cone around each drawing element that lies within a jacket's elevation span. The
        ''' cone is offset outward from the element's outside diameter by the jacket's Dist.
        ''' </summary>
        Public Sub DrawJacket(ByVal viewport As ViewportLayout)

            Dim Top_Dia, Bot_Dia As Double
            Dim i As Integer
            Dim R1, R2, H As Double
            Dim El As clsRisElem

            Try
                For Each Jk As IxmeTo.Jacket.clsJacket In Jackets
                    With Jk

                        ' Exit Sub leaves the whole method, so a jacket with both elevations zero
                        ' also ends drawing for every jacket after it.
                        If .Top_Elev = 0 And .Bot_Elev = 0 Then Exit Sub

                        Top_Dia = Diameters.FindDia(.Top_Elev, Thickness, False)
                        Bot_Dia = Diameters.FindDia(.Bot_Elev, Thickness, False)
                        ' Walks the drawing elements. Each one provides a top elevation, a bottom
                        ' elevation, and a second element looked up by that bottom elevation,
                        ' whose OD is used at the cone's lower end.
                        For i = 0 To Elems_Drawing.Count - 1
                            El = Elems_Drawing(i)
                            Dim Elev As Double = Elems_Drawing.El(i)
                            Dim ElBot As Double = Elems_Drawing.ElBot(El)
                            Dim El2 As clsRisElem = Elems_Drawing.FindElem_ElBot(ElBot)
                            Dim OD1 As Double = Elems_Drawing.OD(i)
                            Dim OD2 As Double = El2.OD

                            ' Only elements entirely between the jacket's bottom and top
                            ' elevations are drawn, and only when ElevMatch reports that the
                            ' element's top and bottom differ, which leaves out zero-height cones.
                            If Elev <= .Top_Elev And ElBot >= .Bot_Elev And ElevMatch(Elev, ElBot) = False Then
                                ' Both cone sizes are OD plus twice Dist. Example: OD1 4 with Dist
                                ' 0.25 gives 4.5 at the top end.
                                R2 = OD1 + .Dist * 2.0#
                                R1 = OD2 + .Dist * 2.0#
                                H = Elev - ElBot
                                Call DrawCone(viewport, R2, R1, 1.0# / 96.0#, H, 0, ElBot + Elev_Adj, 0.0#, Module_Eyeshot.LayerJacket)
                            End If
                        Next

                    End With
                Next
            Catch ex As Exception
                If Not AppState.GlobalState.ShowErrors Then Throw ex
                ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                AppState.GlobalState.IsAutoSave = False
            End Try


        End Sub

        ''' <summary>
        ''' Redraws the riser scene. On a full redraw (Flags.All) the viewport and labels are
        ''' cleared and every flag is turned on. After that, each set flag empties its layer and
        ''' redraws it. Msg records which section is running.
        ''' </summary>
        Public Sub stackdrawing(ByVal viewport As ViewportLayout, ByRef Flags As clsDwgFlags, ByRef frmMainMenu As Mainmenu, ByVal Codes As IxmeTo.Module_Codes.clsCodes, ByVal Risers As clsRiser_Collection)
            If Flags.All Then
                ' The saved viewport configuration is loaded only while AverageValue and Offset
                ' are both zero. Both are set to nonzero values a few lines later, so later full
                ' redraws skip this load.
                If AppState.GlobalState.AverageValue = 0 And AppState.GlobalState.Offset = 0 Then Call ViewSettings.ViewSettings2.LoadViewportConfig(viewport)
                frmMainMenu.LayerInitialize()
            End If

            Dim Msg As String = ""
            Cursor.Current = Cursors.WaitCursor
            Dim i As Integer
            Try
                AppState.GlobalState.AverageValue = 0.01
                AppState.GlobalState.Offset = 20.0


                viewport.Backface.ColorMethod = backfaceColorMethodType.LayerColor

                'turn off lighting for hidden lines. turn off dashed lines so it looks like a wireframe
                viewport.HiddenLines.Lighting = False
                viewport.HiddenLines.ColorMethod = hiddenLinesColorMethodType.SingleColor
                ' This assignment replaces the SingleColor setting on the line above, so hidden
                ' lines take entity or layer colours.
                viewport.HiddenLines.ColorMethod = devDept.Eyeshot.hiddenLinesColorMethodType.UseEntityOrLayerColor
                viewport.HiddenLines.DashedHiddenLines = False


                ' A full redraw resets the scroll bars, removes all entities and labels, and sets
                ' every flag with AllTrue before SequenceAll runs. Every section below then
                ' executes.
                If Flags.All Then
                    Call frmMainMenu.InitializeScrollBars()
                    viewport.Entities.Clear()
                    viewport.Labels.Clear()
                    Flags.AllTrue()
                    Call SequenceAll(False)
                End If

                ' With no stack height or no diameters there is nothing to draw, so the viewport
                ' is only invalidated.
                If Stack_Ht = 0 Or Me.Diameters.Count = 0 Then
                    viewport.Invalidate()
                    Exit Sub
                End If

                viewport.DisplayMode = displayType.Rendered
                viewport.Camera.ProjectionMode = projectionType.Perspective

                ' The dimension section draws the elevations as well, so it runs DrawElevs even
                ' when Flags.Elevations is off.
                If Flags.Dimension Then
                    Msg = "Error Drawing Dimensions"
                    viewport.Layers.Empty(Module_Eyeshot.LayerDimension)
                    Call DrawDimensions(viewport)


                    'Draw the elevations
                    Call DrawElevs(viewport)
                End If

                If Flags.Elevations Then
                    viewport.Layers.Empty(Module_Eyeshot.LayerElevations)
                    Call DrawElevs(viewport)
                End If

                If Flags.Flare Then
                    Msg = "Error Drawing Flare"
                    viewport.Layers.Empty(Module_Eyeshot.LayerFlare)

                    'Draw the flare in the FLARE layer
                    Call DrawFlare(viewport)

                End If

                ' Sets the viewport progress bar to 5 before the stack section runs.
                viewport.ProgressBar.Value = 5

                If Flags.Stack Then
                    Msg = "Error Drawing Stack"
                    viewport.Layers.Empty(Module_Eyeshot.LayerStack)

                    'Draw the stack with the stack in the STACK layer
                    Call DrawStack(viewport)

                    'make the bottom of the baseplate fit on the screen
                    viewport.ZoomFit()
                End If

                If Flags.Jacket Then
                    Msg = "Error Drawing Jacket"
                    viewport.Layers.Empty(Module_Eyeshot.LayerJacket)

                    'Draw the Jacket in the JACKET layer
                    Call DrawJacket(viewport)

                End If

                If Flags.GuyWire Then
                    Msg = "Error Drawing GuyWire"
                    viewport.Layers.Empty(Module_Eyeshot.LayerGuyWires)
                    viewport.Layers.Empty(Module_Eyeshot.LayerGuyLug)

                    'Draw the Riser Guy Wires
                    Call DrawGuyWires(viewport)

                    'make the bottom of the baseplate fit on the screen
                    viewport.ZoomFit()
                End If

                If Flags.Material Then
                    Msg = "Error Drawing Material"
                    viewport.Layers.Empty(Module_Eyeshot.LayerMaterial)

                    'Draw the Material in the MATERIAL layer
                    Call DrawMaterial(viewport)

                End If

                If Flags.Thickness Then
                    Msg = "Error Drawing Thick."
                    viewport.Layers.Empty(Module_Eyeshot.LayerThickness)

                    'Draw the Thickness in the THICKNESS layer
                    Call DrawThickness(viewport)

                End If

                If Flags.StrucFlg Then
                    'draw the structural flanges
                    Msg = "Error Drawing Strucflg"
                    viewport.Layers.Empty(Module_Eyeshot.LayerStrucFlg)

                    ' Structural flanges at elevation zero or above are drawn at their elevation
                    ' shifted by Elev_Adj. Negative elevations are skipped.
                    For i = 0 To Me.StrucFlanges.Count - 1
                        With Me.StrucFlanges.Item(i)
                            If .Elev >= 0 Then Call DrawStrucFlg(My.Forms.Mainmenu.MainViewport, Me.Elev_Adj + .Elev, , , i)
                        End With
                    Next i
                End If

                If Flags.Breech Then
                    Msg = "Error Drawing Breech"
                    viewport.Layers.Empty(Module_Eyeshot.LayerBreech)
                    Call DrawBreechRect(viewport)
                    Call DrawNozRound(viewport)

                End If

                If Flags.Platform Then
                    Msg = "Error Drawing Platform"
                    viewport.Layers.Empty(Module_Eyeshot.LayerPlatform)

                    'we must cycle through each platform and draw it.  We will not draw it if elev is zero
                    'declare a variable to hold the previous platform elevation so that we can sort platforms for multiple orientations
                    Dim PrevP_Elev As Double
                    ' Platforms are drawn in collection order until the first one whose elevation
                    ' is exactly zero, which ends the loop. Negative elevations are skipped and
                    ' the loop continues past them. Start and end angles are converted from
                    ' degrees to radians.
                    For Each Pf As IxmeTo.Platform_Module.clsPlatform In Platforms
                        With Pf

                            'if  the platform elevation is greater than zero then draw it
                            If .Elev > 0 Then

                                PrevP_Elev = 0  'set the previous elevation to 0

                                Call DrawPlatform(My.Forms.Mainmenu.MainViewport, Me.Elev_Adj + (.Elev), .Width, Utility.DegToRad(.Start_Ang), Utility.DegToRad(.End_Ang))

                                'else if the platform elevation is zero then exit the for loop
                            ElseIf .Elev = 0 Then

                                Exit For

                            End If

                        End With

                    Next Pf
                End If


                If Flags.Ladder Then
                    Msg = "Error Drawing Ladder"
                    viewport.Layers.Empty(Module_Eyeshot.LayerLadder)
                    Dim Is_Cage As Boolean

                    'cycle through the ladders and draw them
                    For i = 0 To Me.Ladders.Count - 1
                        With Ladders(i)

                            If .Top > 0 Then
                                ' Ladders whose type starts with "CAGE", in any letter case, are
                                ' drawn with a cage.
                                If UCase(Mid(.Type, 1, 4)) = "CAGE" Then
                                    Is_Cage = True
                                Else
                                    Is_Cage = False
                                End If
                                Call DrawLadder(My.Forms.Mainmenu.MainViewport, .Bot, .Top, .Orientation, Is_Cage)

                            End If
                        End With

                    Next
                End If

                If Flags.StiffRIng Then
                    Msg = "Error Drawing StiffRing"
                    viewport.Layers.Empty(Module_Eyeshot.LayerStiffRing)
                    Call DrawStiffRing(viewport, Codes)

                    'draw the vertical stiffeners
                    Msg = "Error Drawing Vertical Stiffeners"
                    ' Vertical stiffeners are drawn in the same stiffening ring section. Only
                    ' those with a top elevation above zero are drawn.
                    For Each Stiffener As IxmeTo.VerStiff_Module.clsVerStiff In Me.VerStiffs
                        With Stiffener
                            If .Top_Elev > 0 Then Call DrawVerticalStiff(My.Forms.Mainmenu.MainViewport, .Bot_Elev, .Top_Elev, .Qty, .Depth, .Thk, .Orientation)
                        End With

                    Next Stiffener
                End If

                If Flags.Damper Then
                    Msg = "Error Drawing Damper"
                    viewport.Layers.Empty(Module_Eyeshot.LayerDamper)

                    'Draw the TLD Damper
                    If Me.Damp_Criteria.Vortex_Device = "TLD" Then Call DrawTLD(My.Forms.Mainmenu.MainViewport)

                    'Draw the TMD Damper
                    Msg = "Error drawing TMD"
                    If Me.Damp_Criteria.Vortex_Device = "TMD" Then Call DrawTMD(My.Forms.Mainmenu.MainViewport)

                    'Draw Strakes if the Damper criteria is set
                    Msg = "Error drawing Strake"
                    If Me.Damp_Criteria.Vortex_Device = "Strakes" And Not Me.Damp_Criteria.Strakes Is Nothing Then
                        ' DrawStrakes is retried with a count that starts at 200 and drops by one
                        ' after each call. The loop stops when it returns True or after the call
                        ' made with 2, so there are at most 199 attempts.
                        Dim Cnt As Integer = 200

                        Dim resp As Boolean
                        Do
                            resp = DrawStrakes(My.Forms.Mainmenu.MainViewport, Cnt)

                            Cnt -= 1
                        Loop Until resp = True Or Cnt = 1
                    End If

                End If

                'we must draw the baseplate and supports
                If Flags.Baseplate Then
                    Msg = "Error Drawing Baseplate"
                    viewport.Layers.Empty(Module_Eyeshot.LayerBaseplate)


                    ' Baseplate type "WOBP" draws no baseplate.
                    If Me.Baseplate.Type <> "WOBP" Then
                        Call DrawBaseplate(My.Forms.Mainmenu.MainViewport, Me.Elev_Adj, 0)
                    End If
                End If

                If Flags.Supports Then
                    Msg = "Error Drawing Supports"
                    viewport.Layers.Empty(Module_Eyeshot.LayerGuide)
                    ' Each support is drawn as a guide at its elevation, using its Fx and Fz
                    ' values.
                    For i = 0 To Me.RisSupports.Count - 1
                        With RisSupports.Item(i)
                            Call DrawGuide(My.Forms.Mainmenu.MainViewport, .Elev, .Fx, .Fz)
                        End With
                    Next
                End If

                ' After dimensions or elevations are redrawn, the riser collection's change
                ' tracker applies its pending changes to the main viewport.
                If (Flags.Dimension Or Flags.Elevations) Then
                    With Risers.chg_MainViewport
                        .Update_All_Changes(My.Forms.Mainmenu.MainViewport)
                    End With

                End If

                ' Regen rebuilds the entities' graphics data before Refresh and Invalidate repaint
                ' the view. Zoom-to-fit is applied only on a full redraw.
                viewport.Entities.Regen()
                viewport.Refresh()
                viewport.Invalidate()
                If Flags.All Then viewport.ZoomFit()

                Cursor.Current = Cursors.Default
            Catch ex As Exception
                ' Entities added before the failure are still regenerated and fitted to the view
                ' before the exception is rethrown or logged.
                viewport.Entities.Regen()
                viewport.ZoomFit()
                If Not AppState.GlobalState.ShowErrors Then Throw ex
                ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                AppState.GlobalState.IsAutoSave = False
                Cursor.Current = Cursors.Default
            End Try

        End Sub

#End Region

    End Class

End Module
End Namespace
