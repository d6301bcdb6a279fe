Imports System.Reflection
Imports BribeLor
Imports MecaLibrary
Imports MecaLibrary.MecaUnits

''' <summary>
''' The model editors of the attachments and details (jobs 30-40): each opens from its menu item
''' on a loaded model, shows the model's values, takes a change, writes it on OK and keeps it
''' through a save and a reopen.
''' </summary>
Public Class EditorTests2

    ''' <summary>Job 30: a pipe row typed into the riser piping grid is kept in the model and in the file.</summary>
    <Fact>
    Public Sub RiserPipingEditsTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim extra = Drive(Sub() m.RiserPiping.PerformClick(),
                              Sub(f)
                                  Dim g = FormDriver.Find(Of DataGridView)(f, "dgvPipingList")
                                  g.Rows.Add()
                                  g.Item("Desc", 0).Value = "Steam"
                                  g.Item("Bot_Elev", 0).Value = "5"
                                  g.Item("Top_Elev", 0).Value = "40"
                                  g.Item("Qty", 0).Value = "2"
                                  g.Item("Nom_Dia", 0).Value = "Custom"
                                  g.Item("Thk", 0).Value = "0.25"
                                  g.Item("Actual_Outer_Dia", 0).Value = "6.625"
                                  Click(f, "btnOk")
                              End Sub)
            Assert.Empty(extra)
            Assert.True(m.RiserPiping.Checked)
            Dim back = SaveAndReopen(m).Piping
            Assert.Equal(1, back.Count)
            Assert.Equal("Steam", back(0).Desc)
            Assert.Equal(40.0, back(0).Top_Elev, 3)
            Assert.Equal(5.0, back(0).Bot_Elev, 3)
            Assert.Equal(2.0, back(0).Qty, 3)
        Finally
            CloseMain(m)
        End Try
    End Sub
    ''' <summary>
    ''' Job 31: the refractory editor shows the model's lining, rejects a top above the stack with the
    ''' code's message, and keeps a new thickness through OK, save and reopen.
    ''' </summary>
    <Fact>
    Public Sub RefractoryEditsTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            m.CurrentRiser.Refractory.Add("Lining", 30, 0, 2, 125, "Internal", "Linear", 0)
            Dim shown As String = "", msgs As New List(Of String)
            Dim extra = Drive(Sub() m.Refractory.PerformClick(),
                              Sub(f)
                                  Dim g = FormDriver.Find(Of DataGridView)(f, "dgvRefactoryList")
                                  shown = g.Item("Top_Elev", 0).Value & "/" & g.Item("Thickness", 0).Value
                                  g.Item("Top_Elev", 0).Value = "60"
                                  Click(f, "btnOk", Note(msgs))
                                  g.Item("Top_Elev", 0).Value = "30"
                                  g.Item("Thickness", 0).Value = "3"
                                  Click(f, "btnOk")
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal("30.000/2.000", shown)
            Assert.Equal({"Error, Elevation 60 ft > 50.000 ft, which is not allowed.  Please revise Elevation."}, msgs)
            Assert.True(m.Refractory.Checked)
            Dim back = SaveAndReopen(m).Refractory
            Assert.Equal(1, back.Count)
            Assert.Equal(3.0, back(0).Thickness, 3)
            Assert.Equal(30.0, back(0).Top_Elev, 3)
            Assert.Equal("Internal", back(0).Location)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 32: a concentrated and a uniform attachment; the uniform one typed upside down is swapped
    ''' when the user says Yes to the code's question.
    ''' </summary>
    <Fact>
    Public Sub GeneralAttachmentsEditTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim msgs As New List(Of String)
            Dim extra = Drive(Sub() m.mnuGenAttach.PerformClick(),
                              Sub(f)
                                  Dim c = FormDriver.Find(Of DataGridView)(f, "dgvGeneralAttachmentsConcentratedLoadList")
                                  c.Rows.Add()
                                  c.Item("Description", 0).Value = "Valve"
                                  c.Item("Elev", 0).Value = "20"
                                  c.Item("Area", 0).Value = "4"
                                  c.Item("Wt", 0).Value = "500"
                                  Dim u = FormDriver.Find(Of DataGridView)(f, "dgvGeneralAttachmentsUniformLoadList")
                                  u.Rows.Add()
                                  u.Item("UniDescription", 0).Value = "Cable"
                                  u.Item("Top_Elev", 0).Value = "10"
                                  u.Item("Bot_Elev", 0).Value = "40"
                                  u.Item("UniArea", 0).Value = "0.5"
                                  u.Item("WtUni", 0).Value = "12"
                                  Click(f, "btnOk", Note(msgs, DialogResult.Yes))
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal({"Cable:  The bottom elevation (40 ft) > top elevation (10 ft) , do you want to swap it?"}, msgs)
            Assert.True(m.mnuGenAttach.Checked)
            Dim r = SaveAndReopen(m)
            Assert.Equal(1, r.GenAttachConc.Count)
            Assert.Equal(20.0, r.GenAttachConc(0).Elev, 3)
            Assert.Equal(500.0, r.GenAttachConc(0).Wt, 3)
            Assert.Equal("Dead", r.GenAttachConc(0).Type)
            Assert.Equal(1, r.GenAttachUni.Count)
            Assert.Equal(40.0, r.GenAttachUni(0).Top_Elev, 3)
            Assert.Equal(10.0, r.GenAttachUni(0).Bot_Elev, 3)
            Assert.Equal(12.0, r.GenAttachUni(0).WtUni, 3)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 33: a jacket with equal top and bottom is refused with the code's message; the corrected one
    ''' takes the form's defaults (0.25 ft off the shell, 5 psf), is drawn and kept in the file.
    ''' </summary>
    <Fact>
    Public Sub JacketEditsTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim msgs As New List(Of String)
            Dim extra = Drive(Sub() m.mnuJacket.PerformClick(),
                              Sub(f)
                                  Dim g = FormDriver.Find(Of DataGridView)(f, "dgvJacketList")
                                  g.Rows.Add()
                                  g.Item("Top_Elev", 0).Value = "10"
                                  g.Item("Bot_Elev", 0).Value = "10"
                                  Click(f, "btnOk", Note(msgs))
                                  g.Item("Top_Elev", 0).Value = "30"
                                  Click(f, "btnOk")
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal({"Error, the bottom elevation of an attachment is equal to or above the top elevation"}, msgs)
            Assert.True(m.mnuJacket.Checked)
            Assert.True(OnLayer(m, Module_Eyeshot.LayerJacket) > 0)
            Dim back = SaveAndReopen(m).Jackets
            Assert.Equal(1, back.Count)
            Assert.Equal(30.0, back(0).Top_Elev, 3)
            Assert.Equal(10.0, back(0).Bot_Elev, 3)
            Assert.Equal(0.25, back(0).Dist, 3)
            Assert.Equal(5.0, back(0).Wt, 3)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 34: a single flare tip needs a weight (the code's message); with one it is drawn and kept.
    ''' </summary>
    <Fact>
    Public Sub FlareTipEditsTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim msgs As New List(Of String)
            Dim extra = Drive(Sub() m.mnuFlareTip.PerformClick(),
                              Sub(f)
                                  FormDriver.Find(Of RadioButton)(f, "OptSingle").Checked = True
                                  FormDriver.Find(Of TextBox)(f, "txtLen").Text = "120"
                                  FormDriver.Find(Of TextBox)(f, "txtOD").Text = "30"
                                  FormDriver.Find(Of TextBox)(f, "txtWt").Text = ""
                                  Click(f, "OK", Note(msgs))
                                  FormDriver.Find(Of TextBox)(f, "txtWt").Text = "800"
                                  Click(f, "OK")
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal({"There must be a weight entered for the flare tip"}, msgs)
            Assert.True(m.mnuFlareTip.Checked)
            Assert.True(OnLayer(m, Module_Eyeshot.LayerFlare) > 0)
            Dim back = SaveAndReopen(m).Flare
            Assert.Equal("SINGLE", back.Type)
            Assert.Equal(120.0, back.Length, 3)
            Assert.Equal(30.0, back.Barrel_OD, 3)
            Assert.Equal(800.0, back.Wt, 3)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 35: an external load with no loads is refused with the code's message; a real one is kept
    ''' (shear, vertical and moment in their own places).
    ''' </summary>
    <Fact>
    Public Sub ExternalLoadsEditTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim msgs As New List(Of String)
            Dim extra = Drive(Sub() m.ExternalLoads.PerformClick(),
                              Sub(f)
                                  Dim g = FormDriver.Find(Of DataGridView)(f, "ExtLoadGrid")
                                  g.Rows.Add("Davit", "45", "Live", "0", "0", "0")
                                  Click(f, "OK", Note(msgs))
                                  g.Item("Shear", 0).Value = "1000"
                                  g.Item("Vertical", 0).Value = "2000"
                                  g.Item("Moment", 0).Value = "5000"
                                  Click(f, "OK")
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal({"Error, an entry was made with all zero loads"}, msgs)
            Assert.True(m.ExternalLoads.Checked)
            Dim back = SaveAndReopen(m).ExtLoads
            Assert.Equal(1, back.Count)
            Assert.Equal(45.0, back(0).Elev, 3)
            Assert.Equal("Live", back(0).LoadType)
            Assert.Equal(1000.0, back(0).Shear, 3)
            Assert.Equal(2000.0, back(0).Vertical, 3)
            Assert.Equal(5000.0, back(0).Moment, 3)
        Finally
            CloseMain(m)
        End Try
    End Sub
    ''' <summary>
    ''' Job 36: a round breech wider than the 3 ft stack is refused with the code's warning; a 2 ft wide
    ''' one takes the form's defaults (1 opening, 12 in projection), is drawn and kept in the file.
    ''' </summary>
    <Fact>
    Public Sub RoundBreechEditsTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim msgs As New List(Of String)
            Dim extra = Drive(Sub() m.mnuBreech.PerformClick(),
                              Sub(f)
                                  Dim g = FormDriver.Find(Of DataGridView)(f, "dgvBreechList")
                                  g.Rows.Add()
                                  g.Item("Elev", 0).Value = "20"
                                  g.Item("Ht", 0).Value = "4"
                                  g.Item("Wid", 0).Value = "5"
                                  g.Item("Thk", 0).Value = "0.5"
                                  Click(f, "btnOk", Note(msgs))
                                  g.Item("Wid", 0).Value = "2"
                                  Click(f, "btnOk")
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal({"Warning the Diameter of opening at 20 is wider than the stack.  This is impossible."}, msgs)
            Assert.True(m.mnuBreech.Checked)
            Assert.True(OnLayer(m, Module_Eyeshot.LayerBreech) > 0)
            Dim back = SaveAndReopen(m).Breech
            Assert.Equal(1, back.Count)
            Assert.Equal(20.0, back(0).Elev, 3)
            Assert.Equal(4.0, back(0).Ht, 3)
            Assert.Equal(2.0, back(0).Wid, 3)
            Assert.Equal(1, back(0).Qty)
            Assert.Equal(12.0, back(0).Proj, 3)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 38: a round nozzle whose repad is 25 % of its OD or more gets the code's warning and is kept
    ''' (8.625 in OD: 3 in >= 2.156 in); a nozzle above the stack is refused.
    ''' </summary>
    <Fact>
    Public Sub RoundNozzlesEditTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim msgs As New List(Of String)
            Dim extra = Drive(Sub() Menu(m, "mnuNozRound").PerformClick(),
                              Sub(f)
                                  Dim g = FormDriver.Find(Of DataGridView)(f, "dgvNozzleList")
                                  g.Rows.Add()
                                  g.Item("Elev", 0).Value = "55"
                                  g.Item("OD", 0).Value = "8.625"
                                  g.Item("Thk", 0).Value = "0.322"
                                  g.Item("Repad_Width", 0).Value = "1"
                                  g.Item("Repad_Thk", 0).Value = "0.375"
                                  Click(f, "btnOk", Note(msgs))
                                  g.Item("Elev", 0).Value = "25"
                                  g.Item("Repad_Width", 0).Value = "3"
                                  Click(f, "btnOk", Note(msgs))
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal(2, msgs.Count)
            Assert.Equal("Error, Elevation 55 ft > 50.000 ft, which is not allowed.  Please revise Elevation.", msgs(0))
            Assert.StartsWith("Warning, the width of the repad for the nozzle at Elevation 25 appears very large.", msgs(1))
            Assert.True(CType(Menu(m, "mnuNozRound"), ToolStripMenuItem).Checked)
            Dim back = SaveAndReopen(m).NozRound
            Assert.Equal(1, back.Count)
            Assert.Equal("Nozzle", back(0).Desc)
            Assert.Equal(25.0, back(0).Elev, 3)
            Assert.Equal(8.625, back(0).OD, 3)
            Assert.Equal(3.0, back(0).Repad_Width, 3)
            Assert.Equal(12.0, back(0).Projection, 3)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 37: the rectangular breech editor (its menu item is shown to a master user only, so it is
    ''' opened through its own LaunchForm as the handler does): an opening with its vertical stiffener
    ''' set in the stiffener form is kept in the model and the file; a cancelled visit with no
    ''' openings passes quietly.
    ''' </summary>
    <Fact>
    Public Sub RectangularBreechEditsTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim r = m.CurrentRiser
            Dim empty As New IxmeTo.frmBreech1Menu
            Dim extra = Drive(Sub() empty.LaunchForm(r.Breech1_col, r.Stack_Ht, 0, 0, m.Units, r.StiffRings, r.Diameters, r.Thickness),
                              Sub(f) Click(f, "btnCancel"))
            Assert.Empty(extra)
            Assert.True(empty.Cancel)
            Assert.Equal(0, r.Breech1_col.Count)

            Dim dlg As New IxmeTo.frmBreech1Menu
            extra = Drive(Sub() dlg.LaunchForm(r.Breech1_col, r.Stack_Ht, 0, 0, m.Units, r.StiffRings, r.Diameters, r.Thickness),
                          Sub(f)
                              Click(f, "btnAddRow")
                              Dim g = FormDriver.Find(Of DataGridView)(f, "dgvBreechList")
                              g.Item("Elevation", 0).Value = "15"
                              g.Item("Width1", 0).Value = "24"
                              g.Item("Height1", 0).Value = "36"
                              Within(Sub() f.GetType.GetMethod("dgvBreechList_CellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {g, New DataGridViewCellEventArgs(5, 0)}),
                                     Sub(s)
                                         FormDriver.Find(Of TextBox)(s, "txtExAboveOpening").Text = "6"
                                         Click(s, "btnOK")
                                     End Sub)
                              Click(f, "btnOk")
                          End Sub)
            Assert.Empty(extra)
            Assert.False(dlg.Cancel)
            Dim back = SaveAndReopen(m).Breech1_col
            Assert.Equal(1, back.Count)
            Assert.Equal(15.0, back(0).Elev, 3)
            Assert.Equal(24.0, back(0).Width, 3)
            Assert.Equal(36.0, back(0).Height, 3)
            Assert.Equal(6.0, back(0).VStiff_Ext_Above_Opening, 3)
            Assert.Equal("L2X2X1/4", back(0).VStiff.Size)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 39: the base plate's standard sizing needs a plate type (the code's message); for a single
    ''' plate under the 36 in stack and 1 in bolts (row 5 of the table: bolt to edge 2.25 in, edge
    ''' 1.75 in) it gives OD 36 + 2 (2.25 + 1.75) = 44 in, bolt circle 36 + 2 x 2.25 = 40.5 in, ID 34 in,
    ''' which OK writes into the model and the file.
    ''' </summary>
    <Fact>
    Public Sub BaseplateEditsTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim msgs As New List(Of String), sized As String = ""
            Dim extra = Drive(Sub() Menu(m, "mnuBP").PerformClick(),
                              Sub(f)
                                  Dim types = FormDriver.Find(Of ComboBox)(f, "cmbBaseplateTypes")
                                  types.SelectedItem = "None"
                                  Click(f, "cmdStd", Note(msgs))
                                  types.SelectedItem = "Single Baseplate"
                                  FormDriver.Find(Of TextBox)(f, "txtDbolt").Text = "1"
                                  Click(f, "cmdStd", Sub(b) Click(b, "btnOk"), Note(msgs, DialogResult.Yes))
                                  sized = String.Join("/", {"txtDoSPNG", "txtDbcSPNG", "txtDiSPNG"}.Select(Function(n) FormDriver.Find(Of TextBox)(f, n).Text))
                                  Click(f, "btnOk")
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal({"Please select a type of Baseplate before selecting the Standard menu.", "Do you wish to overwrite the existing data?"}, msgs)
            Assert.Equal("44.000/40.500/34.000", sized)
            Assert.True(CType(Menu(m, "mnuBP"), ToolStripMenuItem).Checked)
            Dim back = SaveAndReopen(m).Baseplate
            Assert.Equal("Single Baseplate", back.Type)
            Assert.Equal(44.0, back.OD, 3)
            Assert.Equal(40.5, back.BCD, 3)
            Assert.Equal(34.0, back.ID, 3)
            Assert.Equal(1.0, back.Dbolt, 3)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 40: the guy lug list shows the guy set of the model; its detail form refuses a lug above the
    ''' stack with the code's message and, corrected, hands the lug back to the guy set on OK.
    ''' </summary>
    <Fact>
    Public Sub GuyLugsEditTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim gs As New MecaLibrary.Module_Guys.clsGuySet With {.Elev = 40, .Dia = 0.75, .Type_Guy = "IWRC"}
            gs.GuyLug.Elevation = 40
            gs.GuyLug.GuyWireDia = 0.75
            m.CurrentRiser.Guys.GuySets.Add(gs)
            Dim dm As New MecaLibrary.Module_Guys.clsDMSet
            dm.SetAll("", 0, New ArrayList({30.0, 30.0, 30.0}), New ArrayList({0.0, 0.0, 0.0}), New ArrayList({0.0, 120.0, 240.0}))
            m.CurrentRiser.Guys.DMSets.Add(dm)
            Dim msgs As New List(Of String), shown As String = ""
            Dim extra = Drive(Sub() Menu(m, "GuyLengthMenuItem").PerformClick(),
                              Sub(f)
                                  Dim g = FormDriver.Find(Of DataGridView)(f, "dgvGuyLugList")
                                  shown = g.Item("Elevation", 0).Value & "/" & g.Item("GuyWireDia", 0).Value & "/" & g.Item("GuyWireType", 0).Value
                                  Within(Sub() f.GetType.GetMethod("dgvGuyLugList_CellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {g, New DataGridViewCellEventArgs(0, 0)}),
                                         Sub(d)
                                             FormDriver.Find(Of TextBox)(d, "txtElevation").Text = "60"
                                             Click(d, "btnOk", Note(msgs))
                                             FormDriver.Find(Of TextBox)(d, "txtElevation").Text = "45"
                                             FormDriver.Find(Of TextBox)(d, "txtSingleLugThickness").Text = "1.25"
                                             Click(d, "btnOk")
                                         End Sub)
                                  Click(f, "btnOk")
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal("40.000/0.750/Rope", shown)
            Assert.Equal({"Error, Elevation 60 ft > 50.000 ft, which is not allowed.  Please revise Elevation."}, msgs)
            Assert.Equal(45.0, m.CurrentRiser.Guys.GuySets(0).GuyLug.Elevation, 3)
            ' The lug's details survive a save and a reopen.
            Dim lug = m.CurrentRiser.Guys.GuySets(0).GuyLug, back = SaveAndReopen(m).Guys.GuySets(0).GuyLug
            Assert.Equal({"Single", "1.25"}, {back.GuyLugType, CStr(back.SingleLugThickness)})
            Assert.Equal(lug.Material, back.Material)
            Assert.True(CType(Menu(m, "GuyLengthMenuItem"), ToolStripMenuItem).Checked)
        Finally
            CloseMain(m)
        End Try
    End Sub
End Class
