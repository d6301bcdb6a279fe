Imports MecaLibrary
Imports MecaLibrary.Riser_Elements

''' <summary>
''' Stack geometry: the riser cut into elements by elevation (001's sequence), the section
''' properties of its tube elements, and a stiffening ring acting with its strip of shell.
''' </summary>
Public Class GeometryTests

    ''' <summary>A 100 ft stack of 4 ft OD: 3/8 in shell above 40 ft, 1/2 in below, 1/8 in corrosion.</summary>
    Friend Shared Function NewStack() As BribeLor.Riser.clsRiser
        Dim R As New BribeLor.Riser.clsRiser
        R.Diameters.Add(100, 4)
        R.Diameters.Add(0, 4)
        R.Thickness.Add(100, 0.375)
        R.Thickness.Add(40, 0.5)
        R.Corrosion.Add(100, 0.125)
        R.RisMatls.Add("A-36", 100, 490, 650, 27600, 26700000.0, 16600, 0.0000074, 70, 36000, 29400000.0, 16600, 0.0000064, 58000, 58000)
        R.Settings.Element_Size = 25
        Return R
    End Function

    ''' <summary>
    ''' The rings of the stack set up as the main window's drawing of them does (in a viewport
    ''' with the stiffening-ring layer).
    ''' </summary>
    Friend Shared Sub DrawRings(ByVal R As BribeLor.Riser.clsRiser)
        Dim VP As New devDept.Eyeshot.ViewportLayout
        Dim Old As Integer = Module_Eyeshot.LayerStiffRing
        Module_Eyeshot.LayerStiffRing = VP.Layers.Add("StiffRing", Color.Blue)
        Try
            R.DrawStiffRing(VP, New IxmeTo.Module_Codes.clsCodes)
        Finally
            Module_Eyeshot.LayerStiffRing = Old
        End Try
    End Sub

    <Fact>
    Public Sub SequenceCutsStackAtThicknessChangeAndElementSize()
        Dim R = NewStack()
        R.SequenceAll(True, False, False)
        ' Tops from 100 ft down in steps of at most 25 ft, with a cut at the thickness change
        ' at 40 ft: 100, 75, 50, 40, 15 (the last element reaches down to 0).
        Dim Tops = R.RisElems.Cast(Of clsRisElem).Select(Function(E) E.Elev).ToArray()
        Assert.Equal(New Double() {100, 75, 50, 40, 15}, Tops)
        ' An element takes the thickness of the shell below its top.
        Dim Thks = R.RisElems.Cast(Of clsRisElem).Select(Function(E) E.Thk).ToArray()
        Assert.Equal(New Double() {0.375, 0.375, 0.375, 0.5, 0.5}, Thks)
        Assert.Equal(10.0, R.RisElems.RisLen(R.RisElems(2)), 6)
        Assert.Equal(15.0, R.RisElems.RisLen(R.RisElems(4)), 6)
        Assert.Equal(2, R.RisElems.FindIndex(45))
    End Sub

    <Fact>
    Public Sub TubeElementHasPublishedSectionProperties()
        Dim R = NewStack()
        R.SequenceAll(True, False, False)
        Dim E As clsRisElem = R.RisElems.FindElem(20)
        ' OD 48 in, t 0.5 in, ID 47 in: A = π/4·(48² − 47²) = 74.613 in², I = π/64·(48⁴ − 47⁴)
        ' = 21045.5 in⁴, S = I/24 = 876.90 in³, r = √(I/A) = 16.795 in.
        Assert.Equal(74.613, E.Area(False), 3)
        Assert.Equal(21045.5, E.MomOfInertia(False), 1)
        Assert.Equal(876.9, E.SecMod(False), 2)
        Assert.Equal(16.795, E.RadOfGyration(False), 3)
        ' Corroded by 1/8 in on the inside, ID 47.25 in: A = π/4·(48² − 47.25²) = 56.107 in²,
        ' I = π/64·(48⁴ − 47.25⁴) = 15908.3 in⁴.
        Assert.Equal(56.107, E.Area(True), 3)
        Assert.Equal(15908.3, E.MomOfInertia(True), 1)
    End Sub

    <Fact>
    Public Sub RingActsWithEffectiveStripOfShell()
        Dim R = NewStack()
        Dim Els As New ArrayList From {50.0}
        R.StiffRings.Add("American", "FLAT", "", "", "A-36", Nothing, Els, False, 0, False)
        R.StiffRings(0).Flat_Depth = 4
        R.StiffRings(0).Flat_Thk = 0.5
        R.SequenceAll(True, False, False)
        DrawRings(R)
        Dim Ring = R.RiserStiffRings(0)
        Assert.Equal(50.0, Ring.Elevation)
        ' Shell 48 in OD, t = 0.375 in. Uncorroded, the effective width is
        ' 1.56·√(24·0.375) = 4.68 in. Bar 4 × 0.5 at x̄ = 2, strip 0.375 × 4.68 at x̄ = −0.1875:
        ' A = 2 + 1.755 = 3.755 in², x̄ = (4 − 0.32906)/3.755 = 0.97761 in,
        ' I = 0.5·4³/12 + 2·(2 − 0.97761)² + 4.68·0.375³/12 + 1.755·(0.1875 + 0.97761)² = 7.1602 in⁴.
        Dim S = Ring.SectProp(False)
        Assert.Equal(3.755, S.Comb_Area, 3)
        Assert.Equal(0.97761, S.Comb_Xc, 4)
        Assert.Equal(7.1602, S.Comb_Iy, 3)
    End Sub

    <Fact>
    Public Sub SequenceCutsStackAtGuyLugEdges()
        Dim R = NewStack()
        Dim G As New MecaLibrary.Module_Guys.clsGuySet With {.Elev = 80}
        With G.GuyLug
            .GuyLugType = "Single"
            .DistFromTopOfLugToHole = 4
            .StiffeningRingThickness = 0.5
            .RepadBandExtensionAboveOrBelowLug = 1.5
            .RadiusOfLug = 3
        End With
        R.Guys.GuySets.Add(G)
        R.SequenceAll(True, False, False)
        ' A single lug reaches (D + Rt + Rs)/12 = (4 + 0.5 + 1.5)/12 = 0.5 ft above the guy
        ' elevation and (B + Rs)/12 = (3 + 1.5)/12 = 0.375 ft below it; below the lug the 39.625 ft
        ' down to 40 ft is cut at 25 ft.
        Dim Tops = R.RisElems.Cast(Of clsRisElem).Select(Function(E) E.Elev).ToArray()
        Assert.Equal(New Double() {100, 80.5, 80, 79.625, 54.625, 40, 15}, Tops)
    End Sub
End Class
