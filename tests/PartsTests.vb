Imports MecaLibrary

''' <summary>
''' Base plate, structural flanges, shapes and materials: the material data read at a temperature
''' (Material.xml, interpolated between its rows) and the shapes table (StrucShapes.xml).
''' </summary>
Public Class PartsTests

    ''' <summary>
    ''' The base-plate editor's material lookup: A-36 hot at 250 °F lies between the 200 °F and
    ''' 300 °F rows of the data (Fy 33 and 31.8 ksi, E 28800 and 28300 ksi), so Fy = 32.4 ksi and
    ''' E = 28550 ksi; cold at 70 °F, the first row: Fy 36 ksi, E 29400 ksi.
    ''' </summary>
    <Fact>
    Public Sub BaseplateMaterialLookupInterpolatesAtTemperature()
        Dim BP As New Baseplate_Module.clsBaseplate With {.Type = "Single Baseplate"}
        Dim R = GeometryTests.NewStack()
        FormDriver.Answer(
            Sub() Call New IxmeTo.frmBaseplate().LaunchForm(BP, 100, 0, 0, R.Diameters, R.Thickness, "ENGLISH"),
            Sub(f)
                FormDriver.Find(Of TextBox)(f, "txtBPMatl").Text = "A-36"
                FormDriver.Find(Of TextBox)(f, "txtTempH").Text = "250"
                FormDriver.Find(Of TextBox)(f, "txtTempC").Text = "70"
                ' The lookup opens its own dialog: clicked after this answer returns.
                f.BeginInvoke(Sub()
                                  FormDriver.Find(Of Button)(f, "cmdLookup").PerformClick()
                                  FormDriver.Find(Of Button)(f, "btnOk").PerformClick()
                              End Sub)
            End Sub,
            Sub(f) FormDriver.Find(Of Button)(f, "OK").PerformClick())
        Assert.Equal("A-36", BP.Material)
        Assert.Equal(250.0, BP.TempH)
        Assert.Equal(32400.0, BP.Fyh, 3)
        Assert.Equal(28550000.0, BP.Eh, 0)
        Assert.Equal(36000.0, BP.Fyc, 3)
        Assert.Equal(29400000.0, BP.Ec, 0)
        Assert.Equal(490.0, BP.Density, 3)
    End Sub

    ''' <summary>
    ''' Outside the temperatures of the data the nearest row is taken: A-36 at 32 °F gives the
    ''' 70 °F row (Fy 36 ksi), at 800 °F the 600 °F row (Fy 27.6 ksi); a name not in the data
    ''' gives nothing.
    ''' </summary>
    <Fact>
    Public Sub MaterialLookupOutsideTheTableTakesNearestRow()
        Assert.Equal(36.0, New Meca_Material.RetrieveMaterialProperties("A-36", 32, 1).YieldStress, 6)
        Assert.Equal(27.6, New Meca_Material.RetrieveMaterialProperties("A-36", 800, 1).YieldStress, 6)
        Dim Unknown As New Meca_Material.RetrieveMaterialProperties("NO-SUCH-STEEL", 250, 1)
        Assert.False(Unknown.Found)
        Assert.Equal(0.0, Unknown.YieldStress)
    End Sub

    ''' <summary>
    ''' The structural-flange editor fills a new flange with A-36 at its design temperature
    ''' (70 °F): Fy 36000 psi and E 29400000 psi in rows 15 and 16 of its grid.
    ''' </summary>
    <Fact>
    Public Sub NewStructuralFlangeGetsA36Properties()
        Dim Flanges As New StrucFlanges.clsStrucFlange_Collection
        Dim R = GeometryTests.NewStack()
        Dim Fy As String = "", E As String = ""
        FormDriver.Answer(
            Sub() Call New IxmeTo.frmStrucFlgMenu().LaunchForm(Flanges, 100, 0, 0, R.Diameters, R.Thickness, "ENGLISH"),
            Sub(f) f.BeginInvoke(
                Sub()
                    FormDriver.Find(Of Button)(f, "btnAddFlange").PerformClick()
                    Dim G = FormDriver.Find(Of DataGridView)(f, "dgvFlangData1")
                    Fy = CStr(G.Rows(15).Cells(G.Columns.Count - 1).Value)
                    E = CStr(G.Rows(16).Cells(G.Columns.Count - 1).Value)
                    FormDriver.Find(Of Button)(f, "btnCancel").PerformClick()
                End Sub))
        Assert.Equal(36000.0, Val(Fy), 3)
        Assert.Equal(29400000.0, Val(E), 0)
    End Sub

    ''' <summary>
    ''' A stiffening ring of a rolled angle gets its dimensions from the shapes table:
    ''' L4X4X1/2 (legs 4 in, t 0.5 in) is a 0.5 × 4 leg on the shell and a 3.5 × 0.5 leg standing
    ''' out, A = 2 + 1.75 = 3.75 in² (the AISC area); L4X4X3/8 would give 2.86 in².
    ''' </summary>
    <Fact>
    Public Sub RingOfRolledAngleTakesItsSizeFromShapesTable()
        Dim R = GeometryTests.NewStack()
        Dim Els As New ArrayList From {50.0}
        R.StiffRings.Add("American", "ANGLE", "Equal Angle w/ Leg Inward", "L4X4X1/2", "A-36", Nothing, Els, False, 0, False)
        R.SequenceAll(True, False, False)
        GeometryTests.DrawRings(R)
        Dim Ring = R.RiserStiffRings(0)
        Assert.Equal(3.75, Ring.Rectangles.Comb_Area, 4)
        ' Centroid from the shell: (2·0.25 + 1.75·(0.5 + 1.75))/3.75 = 1.1833 in.
        Assert.Equal(1.1833, Ring.Rectangles.Comb_Xc, 4)
    End Sub
End Class
