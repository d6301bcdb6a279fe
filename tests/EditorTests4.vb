Imports System.Reflection
Imports BribeLor
Imports MecaLibrary
Imports MecaLibrary.MecaUnits

''' <summary>
''' The editors of the shell materials (job 24) and of the structural flanges (job 42), and the part
''' detail drawing (job 43): each opens from its menu item or tool button on a loaded model, takes a
''' change through its own controls, and writes it to the model (kept through a save and a reopen)
''' or draws the part from it.
''' </summary>
Public Class EditorTests4

    ''' <summary>A button of a form whose controls have no name (frmMaterials), by its text.</summary>
    Private Shared Function Btn(ByVal f As Form, ByVal text As String) As Button
        Return f.Controls.OfType(Of Button).First(Function(b) b.Text = text)
    End Function

    ''' <summary>Closes a dialog its answer left open, so a failed step cannot leave it waiting.</summary>
    Private Shared Sub Shut(ByVal f As Form)
        If f.Visible Then f.Close()
    End Sub

    ''' <summary>
    ''' Job 24: two material zones added in the shell materials editor (the top one runs from the
    ''' stack top, 50 ft), the lower one's elevation typed and its properties looked up in the
    ''' material database, are kept in the model and in the file. SA-516 70 at 70 F
    ''' (data/Material.xml, ASME II-D): yield 38 ksi (Table Y-1), allowable 20.0 ksi (Table 1A).
    ''' </summary>
    <Fact>
    Public Sub ShellMaterialsEditTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim extra = Drive(Sub() Menu(m, "Matl").PerformClick(),
                              Sub(f)
                                  Dim g As DataGridView = f.Controls.OfType(Of DataGridView).Single()
                                  Btn(f, "&Add Row").PerformClick()
                                  Btn(f, "&Add Row").PerformClick()
                                  ' Typed as a user types: into the cell's edit box.
                                  g.CurrentCell = g.Item(0, 1)
                                  g.BeginEdit(True)
                                  g.EditingControl.Text = "20"
                                  g.EndEdit()
                                  Within(Sub() Btn(f, "&Lookup").PerformClick(),
                                         Sub(l)
                                             FormDriver.Find(Of ComboBox)(l, "cbMaterialSpecification").Text = "A-516-70"
                                             FormDriver.Find(Of Button)(l, "OK").PerformClick()
                                             Shut(l)
                                         End Sub)
                                  Btn(f, "&Ok").PerformClick()
                                  Shut(f)
                              End Sub)
            Assert.Empty(extra)
            Assert.True(CType(Menu(m, "Matl"), ToolStripMenuItem).Checked)
            For Each matls In {m.CurrentRiser.RisMatls, SaveAndReopen(m).RisMatls}
                Assert.Equal(2, matls.Count)
                Assert.Equal(50.0, matls(0).Elev, 3)
                Assert.Equal("A-516-70", matls(1).Spec)
                Assert.Equal(20.0, matls(1).Elev, 3)
                Assert.Equal(38000.0, matls(1).Hot_Fy, 0)
                Assert.Equal(20000.0, matls(1).Hot_Allow, 0)
            Next
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 24: Cancel leaves the model's materials as they were; and from the same editor, the
    ''' material database's save into the maker's table asks for its password and, given none,
    ''' says so and writes nothing (no password is typed).
    ''' </summary>
    <Fact>
    Public Sub ShellMaterialsCancelAndTheDatabaseSaveNeedsItsPassword()
        Dim m As Mainmenu = OpenMain()
        Dim file As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Material.xml")
        Dim before As String = IO.File.ReadAllText(file)
        Dim said As New List(Of String)
        Try
            Dim extra = Drive(Sub() Menu(m, "Matl").PerformClick(),
                              Sub(f)
                                  Dim g As DataGridView = f.Controls.OfType(Of DataGridView).Single()
                                  Btn(f, "&Add Row").PerformClick()
                                  g.CurrentCell = g.Item(0, 0)
                                  Within(Sub() Btn(f, "&Lookup").PerformClick(),
                                         Sub(l)
                                             Within(Sub() FormDriver.Find(Of Button)(l, "btnMaterialDatabase").PerformClick(),
                                                    Sub(db)
                                                        Within(Sub() FormDriver.Find(Of Button)(db, "btSaveDataMecaDatabase").PerformClick(),
                                                               Sub(p)
                                                                   Within(Sub() FormDriver.Find(Of Button)(p, "btnProceed").PerformClick(),
                                                                          Sub(msg)
                                                                              said.Add(Describe(msg))
                                                                              msg.Close()
                                                                          End Sub)
                                                                   FormDriver.Find(Of Button)(p, "btnClose").PerformClick()
                                                                   Shut(p)
                                                               End Sub)
                                                        Shut(db)
                                                    End Sub)
                                             FormDriver.Find(Of Button)(l, "Cancel").PerformClick()
                                             Shut(l)
                                         End Sub)
                                  Btn(f, "&Cancel").PerformClick()
                                  Shut(f)
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal({"Please enter password."}, said)
            Assert.Equal(before, IO.File.ReadAllText(file))
            Assert.Equal(0, m.CurrentRiser.RisMatls.Count)
            Assert.False(CType(Menu(m, "Matl"), ToolStripMenuItem).Checked)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>Fills flange column 1 of the structural flange editor: elevation, Do, Dbc, Tf, Tw, N, Dbolt.</summary>
    Private Shared Sub FillFlange(ByVal f As Form, ByVal elev As String)
        Dim g = FormDriver.Find(Of DataGridView)(f, "dgvFlangData1")
        Dim values As New Dictionary(Of Integer, String) From {{0, elev}, {2, "54"}, {3, "48"}, {4, "1"}, {5, "0.25"}, {7, "24"}, {8, "0.75"}}
        For Each kv In values
            g.Item(1, kv.Key).Value = kv.Value
        Next
    End Sub

    ''' <summary>
    ''' Job 42: a flange added in the structural flange editor is kept in the model and in the file,
    ''' and under ASCE 10-97 the bolt spacing is checked: pi * Dbc / N = pi * 48 / 24 = 6.28 in,
    ''' above the 6 in the code check allows, so the program says so.
    ''' </summary>
    <Fact>
    Public Sub StructuralFlangeEditsTheModelAndChecksTheBoltSpacing()
        Dim m As Mainmenu = OpenMain()
        m.CurrentRiser.Codes.Stress = "ASCE 10-97"
        Try
            Dim extra = Drive(Sub() Menu(m, "StructuralFlangeMenu").PerformClick(),
                              Sub(f)
                                  Click(f, "btnAddFlange")
                                  FillFlange(f, "20")
                                  Click(f, "btnOk")
                                  Shut(f)
                              End Sub)
            Assert.Equal({"Too many bolts for code checking."}, extra)
            For Each flanges In {m.CurrentRiser.StrucFlanges, SaveAndReopen(m).StrucFlanges}
                Assert.Equal(1, flanges.Count)
                Dim flg As MecaLibrary.StrucFlanges.clsStrucFlange = flanges(0)
                Assert.Equal(20.0, flg.Elev, 3)
                Assert.Equal(54.0, flg.Dod, 3)
                Assert.Equal(48.0, flg.Dbc, 3)
                Assert.Equal(24, flg.Nbolt)
                Assert.Equal("No Gussets", flg.Type)
            Next
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 42: a flange above the top of the 50 ft stack is refused with the editor's own message,
    ''' and the editor stays open; Cancel then leaves the model without the flange (so the bolt
    ''' check, which runs after a Cancel too, finds nothing to say).
    ''' </summary>
    <Fact>
    Public Sub StructuralFlangeAboveTheStackIsRefusedAndCancelLeavesTheModel()
        Dim m As Mainmenu = OpenMain()
        m.CurrentRiser.Codes.Stress = "ASCE 10-97"
        Dim said As New List(Of String)
        Dim stillOpen As Boolean
        Try
            Dim extra = Drive(Sub() Menu(m, "StructuralFlangeMenu").PerformClick(),
                              Sub(f)
                                  Click(f, "btnAddFlange")
                                  FillFlange(f, "60")
                                  Click(f, "btnOk", Sub(msg)
                                                        said.Add(Describe(msg))
                                                        msg.Close()
                                                    End Sub)
                                  stillOpen = f.Visible
                                  Click(f, "btnCancel")
                                  Shut(f)
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal({"Error, a structural flange is above the top of the stack (strucflange #1)"}, said)
            Assert.True(stillOpen)
            Assert.Equal(0, m.CurrentRiser.StrucFlanges.Count)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 42: Standard Values on a flange column (picked by its header) takes the dimensions of a
    ''' standard flange from its table (data/ANSI_B16_5_150.xml): ASME B16.5 Class 150, NPS 24:
    ''' O.D. 32.00 in, bolt circle 29.50 in, 20 bolts of 1-1/4 in, thickness 1.81 in; the fillet
    ''' weld defaults to the shell less 1/16 (0.375 - 0.0625 = 0.3125 in). The bolt spacing,
    ''' pi * 29.5 / 20 = 4.63 in, is within the 6 in of ASCE 10-97, so nothing is said.
    ''' </summary>
    <Fact>
    Public Sub StructuralFlangeStandardValuesComeFromTheAnsiTable()
        Dim m As Mainmenu = OpenMain()
        m.CurrentRiser.Codes.Stress = "ASCE 10-97"
        Try
            Dim extra = Drive(Sub() Menu(m, "StructuralFlangeMenu").PerformClick(),
                              Sub(f)
                                  Click(f, "btnAddFlange")
                                  Dim header = FormDriver.Find(Of DataGridView)(f, "dgvFlangType")
                                  f.GetType.GetMethod("dgvFlangType_ColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f,
                                      {header, New DataGridViewCellMouseEventArgs(1, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))})
                                  Click(f, "btnStandardValues", Sub(sd)
                                                                    FormDriver.Find(Of ComboBox)(sd, "cmbStandard").Text = "ANSI B16.5 150# Flange"
                                                                    FormDriver.Find(Of ComboBox)(sd, "cmbNominalPipeSize").Text = "24"
                                                                    FormDriver.Find(Of TextBox)(sd, "txtElev1").Text = "20"
                                                                    FormDriver.Find(Of Button)(sd, "OK").PerformClick()
                                                                    Shut(sd)
                                                                End Sub)
                                  Click(f, "btnOk")
                                  Shut(f)
                              End Sub)
            Assert.Empty(extra)
            Dim flg As MecaLibrary.StrucFlanges.clsStrucFlange = m.CurrentRiser.StrucFlanges(0)
            Assert.Equal(20.0, flg.Elev, 3)
            Assert.Equal(32.0, flg.Dod, 3)
            Assert.Equal(29.5, flg.Dbc, 3)
            Assert.Equal(1.81, flg.Tf, 3)
            Assert.Equal(20, flg.Nbolt)
            Assert.Equal(1.25, flg.Dbolt, 3)
            Assert.Equal(0.313, flg.Tw, 3)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' The size (ft) of each entity that the part drawing (toolBaseplate) puts on its base plate
    ''' layer, the window closed with its own button.
    ''' </summary>
    Private Shared Function BaseplatePart(ByVal m As Mainmenu) As List(Of devDept.Geometry.Vector3D)
        Dim sizes As New List(Of devDept.Geometry.Vector3D)
        Dim extra = Drive(Sub() Menu(m, "toolBaseplate").PerformClick(),
                          Sub(f)
                              Dim vp = FormDriver.Find(Of devDept.Eyeshot.ViewportLayout)(f, "PartViewport")
                              sizes.AddRange(vp.Entities.Cast(Of devDept.Eyeshot.Entities.Entity).Where(Function(e) e.LayerName = "Baseplate").Select(Function(e) e.BoxSize))
                              Click(f, "cmdClose")
                              Shut(f)
                          End Sub)
        Assert.Empty(extra)
        Return sizes
    End Function

    ''' <summary>
    ''' Job 43: the part drawing of a welded-flange base plate is built from the model: the flange
    ''' ring is OD across and Tb thick (48 in = 4 ft, 1.5 in = 0.125 ft) with two gussets a bolt
    ''' (8 bolts: 1 + 16 solids); a larger plate with more bolts (60 in = 5 ft, 12 bolts: 1 + 24)
    ''' changes the drawing on the next visit.
    ''' </summary>
    <Fact>
    Public Sub PartDrawingIsBuiltFromTheBasePlate()
        Dim m As Mainmenu = OpenMain()
        Try
            With m.CurrentRiser.Baseplate
                .Type = "Welded Flange" : .OD = 48 : .ID = 30 : .BCD = 42 : .NBolt = 8 : .Dbh = 1.25
                .Tb = 1.5 : .Hg = 9 : .Tg = 0.5 : .Num_Gusset = 2
            End With
            Dim part = BaseplatePart(m)
            Assert.Equal(17, part.Count)
            Assert.Equal(4.0, part(0).X, 6)
            Assert.Equal(0.125, part(0).Y, 6)
            Assert.Equal(4.0, part(0).Z, 6)
            m.CurrentRiser.Baseplate.OD = 60
            m.CurrentRiser.Baseplate.NBolt = 12
            part = BaseplatePart(m)
            Assert.Equal(25, part.Count)
            Assert.Equal(5.0, part(0).X, 6)
            Assert.Equal(5.0, part(0).Z, 6)
        Finally
            CloseMain(m)
        End Try
    End Sub
End Class
