' Draws one riser structural flange, chosen by Index, into an Eyeshot viewport. It reads the shell
' diameter and thickness at the flange elevation, then adds optional stack stubs, then builds the
' flange solid through DrawFlange with an optional mated copy. For "CylSupport" flanges it also
' extrudes a closed six-point profile and copies it around the vertical axis. Sizes in
' StrucFlanges are divided by 12 before drawing.
Option Explicit On
Imports MecaLibrary.ExportFileModule
Imports Databases.TableModule
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports System.Drawing
Imports MecaLibrary
Imports MecaLibrary.Beams
Imports MecaLibrary.Plates
Imports MecaLibrary.Module_Eyeshot
Imports MecaLibrary.Shapes
Imports MecaLibrary.BoltGroups
Imports MecaLibrary.utilities
Imports MecaLibrary.MaterialsProperties
Imports MecaLibrary.StrucFlanges
Imports MecaLibrary.Baseplate_Module

Namespace BribeLor
Partial Public Module Riser


    Partial Public Class clsRiser

        Implements ICloneable



        'MOD 8 REV 1
        Public Sub DrawStrucFlg(ByVal viewport As devDept.Eyeshot.ViewportLayout, ByVal BaseDist As Double, Optional ByVal DisplayDimension As Boolean = False, Optional ByVal DisplayStack As Boolean = False, Optional ByVal Index As Integer = 0, Optional ByVal Mate As Boolean = False)
            Try

                Dim ColorBeam As System.Drawing.Color = System.Drawing.Color.PowderBlue
                With StrucFlanges.Item(Index)
                    ' A flange with no outside or bolt-circle diameter is skipped silently, with
                    ' nothing drawn and no error.
                    If .Dod <= 0 Or .Dbc <= 0 Then Exit Sub
                    'CHG 9.24.2020
                    Dim dia As Single 'REV 9.23.2020
                    dia = Diameters.FindDia(.Elev, Thickness, False)

                    Dim radBC As Single = dia / 2
                    Dim FlangeThickStruc As Single 'REV 9.23.2020
                    FlangeThickStruc = Thickness.FindThk(.Elev) / 12
                    ' If no thickness is found, 0.020833334 is used, which is 0.25 divided by 12.
                    If FlangeThickStruc = 0 Then FlangeThickStruc = 0.020833334F

                    Dim HeightAdj As Single
                    If Baseplate.Hg > 0 Then
                        ' For example, a baseplate Hg of 6 gives HeightAdj = 2 * 6 / 12 = 1.0,
                        ' which is the same as the default when Hg is not positive.
                        HeightAdj = 2 * Baseplate.Hg / 12
                    Else
                        HeightAdj = 1
                    End If
                    If DisplayStack = True Then
                        DrawCone(viewport, dia, dia, FlangeThickStruc, HeightAdj, 0, 0, 0, LayerStack)
                        If Mate = True Then
                            ' The mated stub goes at Elev_Adj - HeightAdj, not at the origin.
                            DrawCone(viewport, dia, dia, FlangeThickStruc, HeightAdj, 0, Elev_Adj - HeightAdj, 0, LayerStack)
                        End If
                    End If
                    Dim Height As Double
                    ' In stack view the flange is drawn at height 0, beside the stubs; otherwise
                    ' it sits at its own elevation offset by Elev_Adj.
                    If DisplayStack = True Then
                        Height = 0
                    Else
                        Height = .Elev + Elev_Adj
                    End If
                    'mod 5.1.04 
                    Dim SldFlgStruc As New Solid
                    ' This check comes after the stack stubs are added, so on exit those cones
                    ' stay in the viewport.
                    If .Elev > Stack_Ht Then
                        MsgBox("The structural flange is not within the limits of the stack height.")
                        Exit Sub
                    End If
                    'REV 9.23.2020
                    'CHG 9.24.2020
                    DrawFlange(viewport, .Dod / 12, dia, .Dbc / 12, .Nbolt, (.Dbolt + 0.125) / 12, .Tf / 12, 0, Height, 0, LayerStrucFlg, 0, SldFlgStruc)
                    If Mate = True Then
                        ' A Nothing BoxSize means DrawFlange built no geometry, so no mated copy
                        ' is made. Otherwise the copy is shifted down by one flange thickness.
                        If SldFlgStruc.BoxSize IsNot Nothing Then
                            Dim NewSldFlg As Solid = SldFlgStruc.Clone
                            NewSldFlg.Translate(0, -.Tf / 12, 0)
                            viewport.Entities.Add(NewSldFlg, LayerStrucFlg)
                        End If

                    End If
                    DrawElev(viewport, LayerElevations, .Elev)

                    Dim x(20) As Double
                    Dim y(20) As Double
                    Dim z(20) As Double
                    Dim miter As Double = (2 * Math.PI) / .Nbolt
                    If .Type = "CylSupport" Then
                        Dim BeadDist As Single = 0.5
                        ' Points 1 to 6 close a profile. It rises from the shell radius at height
                        ' Hg down to a 0.5 bead offset, slopes out to the base, and runs out to
                        ' half of Dod. It then goes up by Sg and back in at height Hg.
                        x(1) = radBC
                        y(1) = .Hg / 12
                        x(2) = x(1)
                        y(2) = BeadDist / 12
                        x(3) = x(2) + BeadDist / 12
                        y(3) = 0
                        x(4) = .Dod / 24
                        y(4) = 0
                        x(5) = x(4)
                        y(5) = .Sg / 12
                        x(6) = x(1) + .Sg / 12
                        y(6) = y(1)
                        Dim crv As New List(Of ICurve)
                        Dim i As Integer
                        For i = 1 To 5
                            crv.Add(New Line(x(i), y(i), x(i + 1), y(i + 1)))
                        Next
                        crv.Add(New Line(x(6), y(6), x(1), y(1)))
                        Dim lwp As New CompositeCurve(crv)
                        lwp.Reverse()
                        ' The shift by Tf puts the profile on top of the flange, and the Tg/2
                        ' shift in z centres the later extrusion of -Tg on the profile plane.
                        lwp.Translate(0, .Tf / 12, .Tg / 24)
                        Dim reg As New devDept.Eyeshot.Entities.Region(lwp)
                        Dim sldBead As Solid = reg.ExtrudeAsSolid(New Vector3D(0, 0, -.Tg / 12), 0.01)
                        Dim sldBeadPositive As Solid
                        sldBeadPositive = sldBead.Clone

                        ' Turning the clone by pi about X mirrors the profile to the underside of
                        ' the flange.
                        sldBeadPositive.Rotate(Math.PI, Vector3D.AxisX)
                        sldBead.Translate(0, Height, 0)
                        ' The half-miter turn places the first pair between bolts. For example, 8
                        ' bolts give a miter of 45 degrees and an offset of 22.5 degrees.
                        sldBead.Rotate(miter / 2, Vector3D.AxisY)
                        sldBeadPositive.Translate(0, Height, 0)
                        sldBeadPositive.Rotate(miter / 2, Vector3D.AxisY)
                        viewport.Entities.Add(sldBead, LayerStrucFlg)
                        viewport.Entities.Add(sldBeadPositive, LayerStrucFlg)


                        Dim miter2 As Double = (2 * Math.PI) / (2 * .Nbolt)
                        ' Each pass adds one more turned copy, so the last pass (j = Nbolt - 1)
                        ' turns a full circle onto the first bead. The underside copies are added
                        ' only when mating.
                        For j As Integer = 0 To .Nbolt - 1
                            Dim NewBead As Entity = sldBead.Clone
                            NewBead.Rotate(miter * (j + 1), Vector3D.AxisY, Point3D.Origin)
                            viewport.Entities.Add(NewBead, LayerStrucFlg)
                            If Mate = True Then
                                Dim NewBeadPositive As Entity = sldBeadPositive.Clone
                                NewBeadPositive.Rotate(miter * (j + 1), Vector3D.AxisY, Point3D.Origin)
                                viewport.Entities.Add(NewBeadPositive, LayerStrucFlg)
                            End If

                        Next


                    End If
                End With


            Catch ex As Exception

                ' Unless ShowErrors is set, the exception is rethrown to the caller. Otherwise it
                ' is logged to the export folder and auto-save is turned off.
                If Not AppState.GlobalState.ShowErrors Then Throw ex
                ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                AppState.GlobalState.IsAutoSave = False
            End Try
        End Sub 'DrawStrucFlg

    End Class


End Module
End Namespace
