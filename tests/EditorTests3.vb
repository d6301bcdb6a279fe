Imports System.Reflection
Imports BribeLor
Imports MecaLibrary
Imports MecaLibrary.MecaUnits

''' <summary>
''' The load, damping, stiffening ring and ladder editors (jobs 18, 20, 27, 29): each is opened from
''' its menu item of the main window on a small model, takes a change through its own forms, writes
''' it into the model on OK and keeps it through a save and a reopen.
''' </summary>
Public Class EditorTests3

    ''' <summary>A menu item of the main window by its field name, as a menu item.</summary>
    Private Shared Function Item(ByVal m As Mainmenu, ByVal name As String) As ToolStripMenuItem
        Return CType(Menu(m, name), ToolStripMenuItem)
    End Function

    ''' <summary>
    ''' Job 18: on a model the analysis has weighed (fixed base, A36 shell), the load combination
    ''' editor shows the design code's standard set; switched to manual with a stress factor of 1.33
    ''' on the first row, OK keeps that set in the model and the file. D+O+P keeps its own factors
    ''' (dead, operating, pressure), not those of the vortex combination built after it.
    ''' </summary>
    <Fact>
    Public Sub LoadCombinationsEditTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim r = m.CurrentRiser
            r.RisMatls.Add("A36", 50, 490, 70, 36000, 29000000.0, 20000, 0.0000065, 70, 36000, 29000000.0, 20000, 0.0000065, 58000, 58000)
            r.RisSupports.Add("Base", 0, 1, 1, 1, 1, 1, 1, 0)
            Dim shown As New List(Of String)
            Dim extra = Drive(Sub() Menu(m, "mnuLoadCombo").PerformClick(),
                              Sub(f)
                                  Dim g = FormDriver.Find(Of DataGridView)(f, "dgCombos")
                                  shown.AddRange(g.Rows.Cast(Of DataGridViewRow).Select(Function(w) CStr(w.Cells("Description").Value)))
                                  FormDriver.Find(Of RadioButton)(f, "rdManual").Checked = True
                                  g.Item("SF", 0).Value = "1.33"
                                  Click(f, "btnOk")
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal({"D+W", "D+L+W", "D+V", "D+L+V", "D+O+P", "D+V"}, shown)
            Dim back = SaveAndReopenAll(m).LoadCombos
            Assert.False(back.Automatic)
            Assert.Equal(6, back.Count)
            Assert.Equal(1.33, back(0).SF, 3)
            Assert.Equal("D+O+P", back(4).Desc_Long)
            Assert.Equal(1.0, back(4).Load_Factors.Get_Factor("Dead"), 3)
            Assert.Equal(1.0, back(4).Load_Factors.Get_Factor("Pressure"), 3)
            Assert.Equal(0.0, back(4).Load_Factors.Get_Factor("Vortex"), 3)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' CICIND 2010 stress with a seismic code: the service combination D+W keeps its own factors (dead 1,
    ''' wind 1), not those of the seismic combinations built after it from the same factor list.
    ''' </summary>
    <Fact>
    Public Sub CicindServiceWindCombinationKeepsItsFactors()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim r = m.CurrentRiser
            r.RisMatls.Add("A36", 50, 490, 70, 36000, 29000000.0, 20000, 0.0000065, 70, 36000, 29000000.0, 20000, 0.0000065, 58000, 58000)
            r.RisSupports.Add("Base", 0, 1, 1, 1, 1, 1, 1, 0)
            m.Risers.Codes.Stress = "Code_Stress_CICIND10"
            m.Risers.Codes.Seismic = "Code_Seismic_IBC12"
            ' Kept as a manual set on OK, so the model holds the combinations the code built.
            Dim extra = Drive(Sub() Menu(m, "mnuLoadCombo").PerformClick(),
                              Sub(f)
                                  FormDriver.Find(Of RadioButton)(f, "rdManual").Checked = True
                                  Click(f, "btnOk")
                              End Sub)
            Assert.Empty(extra)
            Dim dw = m.Risers.LoadCombos.Cast(Of Meca_Loading.clsLoadCombo).Single(Function(c) c.Desc_Long = "D+W")
            Assert.Equal({1.0, 1.0, 0.0}, {dw.Load_Factors.Get_Factor("Dead"), dw.Load_Factors.Get_Factor("Wind"), dw.Load_Factors.Get_Factor("Seismic")})
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 20: strakes chosen without strake data are refused with the code's message, as is a strake
    ''' of zero width; the standard strake of the 50 ft stack of 3 ft diameter (top 50 ft, bottom
    ''' 2/3 x 50 = 33.333 ft, pitch 5 x 3 = 15 ft, width 0.1 x 36 = 3.6 in, 0.109 in thick, shape
    ''' factor 1.4) is kept, with manual structural damping, in the model and the file.
    ''' </summary>
    <Fact>
    Public Sub StrakesEditTheDampingCriteria()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim msgs As New List(Of String)
            Dim extra = Drive(Sub() m.StrucDamp.PerformClick(),
                              Sub(f)
                                  FormDriver.Find(Of RadioButton)(f, "optStrake").Checked = True
                                  Click(f, "btnOk", Note(msgs))
                                  Click(f, "cmdDamping", Sub(s)
                                                             Click(s, "btnOk", Note(msgs))
                                                             Click(s, "Std")
                                                             Click(s, "btnOk")
                                                         End Sub)
                                  Click(f, "btnOk")
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal({"Error, you have selected strakes but the strake information is incomplete.", "Error, the width of the strake can not be zero."}, msgs)
            Assert.True(m.StrucDamp.Checked)
            Dim d = SaveAndReopen(m).Damp_Criteria
            Assert.Equal("Strakes", d.Vortex_Device)
            Assert.Equal("MANUAL", d.Criteria_Struc)
            Dim s1 As IxmeTo.Module_Strake.clsStrake = d.Strakes(0)
            Assert.Equal(50.0, s1.Top, 3)
            Assert.Equal(33.333, s1.Bot, 3)
            Assert.Equal(15.0, s1.Pitch, 3)
            Assert.Equal(3.6, s1.Width, 3)
            Assert.Equal(0.109, s1.Thick, 3)
            Assert.Equal(1.4, s1.Shape, 3)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>Adds a ring through the stiffener menu, spaced by the auto spacing; gives the spacing shown.</summary>
    Private Shared Function AddSpacedRing(ByVal m As Mainmenu) As String
        Dim spacing As String = ""
        Dim extra = Drive(Sub() Item(m, "mnuStiffRing").PerformClick(),
                          Sub(f)
                              Click(f, "btnAddRow", Sub(s)
                                                        Click(s, "btnAutoRingSpacing", Sub(a)
                                                                                           spacing = FormDriver.Find(Of TextBox)(a, "txtRingSpacing").Text
                                                                                           Click(a, "btnOk")
                                                                                       End Sub)
                                                        Click(s, "btnOK")
                                                    End Sub)
                              Click(f, "btnOk")
                              If f.Visible Then f.Close()
                          End Sub)
        Assert.Empty(extra)
        Return spacing
    End Function

    ''' <summary>
    ''' Job 27: a ring added in the stiffener menu and defined in its selection form takes the auto
    ''' spacing of ASME STS-1 (5 D for D up to 3.5 ft: 5 x 3 = 15 ft) from the top of the 50 ft stack
    ''' down, at 50, 35, 20 and 5 ft, and is kept in the model and the file.
    ''' </summary>
    <Fact>
    Public Sub StiffeningRingsTakeTheAutoSpacing()
        Dim m As Mainmenu = OpenMain()
        Try
            Assert.Equal("15.000", AddSpacedRing(m))
            Assert.True(Item(m, "mnuStiffRing").Checked)
            Dim back = SaveAndReopen(m).StiffRings
            Assert.Equal(1, back.Count)
            Assert.Equal("L2X2X1/4", back(0).Size)
            Assert.Equal("A-36", back(0).Material)
            Assert.Equal({50.0, 35.0, 20.0, 5.0}, back(0).Elevations.Cast(Of Object).Select(Function(e) Math.Round(CDbl(e), 3)).ToArray())
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 27, the auto spacing under the CICIND standard: L = 0.56 D sqrt(D / t), with the diameter
    ''' and the shell in one unit (D = 36 in, t = 0.375 in): 0.56 x 3 ft x sqrt(96) = 16.461 ft; the
    ''' spacing as shown steps the rings down from the top: 50, 33.539, 17.078 and 0.617 ft. In a
    ''' session with earlier changes (no change tracker on the form) OK still closes the menu.
    ''' </summary>
    <Fact>
    Public Sub AutoRingSpacingUnderCICINDTakesDiameterOverThickness()
        Dim m As Mainmenu = OpenMain()
        Try
            m.Risers.Codes.Standard = IxmeTo.Module_Codes.Code_Std_CICIND10
            IxmeTo.Tracker_Module.IsDataChanged = True
            Assert.Equal("16.461", AddSpacedRing(m))
            Assert.Equal({50.0, 33.539, 17.078, 0.617}, m.CurrentRiser.StiffRings(0).Elevations.Cast(Of Object).Select(Function(e) Math.Round(CDbl(e), 3)).ToArray())
        Finally
            IxmeTo.Tracker_Module.IsDataChanged = False
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' Job 29: the generator on the 50 ft stack of 3 ft diameter (top 50 - 12 = 38 ft, rest platforms
    ''' every 30 ft) gives a caged ladder from 0 to 35 ft at 0 deg and one from 30 to 38 ft at
    ''' round(3 x 360 / (pi x 3)) = 115 deg, a rest platform at 30 ft from round(1.25 x 360 / (pi x 3))
    ''' = 48 to 48 + 115 = 163 deg and a full one at 38 ft, weighing (165 d + 1150)(c / 360) =
    ''' 1645 x 115 / 360 = 525 lb and 1645 lb. Cancel leaves the model; a platform above the stack is
    ''' refused with the code's message.
    ''' </summary>
    <Fact>
    Public Sub LaddersAndPlatformsAreGenerated()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim msgs As New List(Of String)
            Dim generate As Action(Of Form) = Sub(f) Click(f, "btnAutoGenerate", Sub(g) Click(g, "btnGenerate", Note(msgs, DialogResult.Yes)))
            Dim extra = Drive(Sub() Item(m, "mnuLadAndPlat").PerformClick(),
                              Sub(f)
                                  generate(f)
                                  Click(f, "btnCancel")
                              End Sub)
            Assert.Empty(extra)
            Assert.Equal(0, m.CurrentRiser.Ladders.Count + m.CurrentRiser.Platforms.Count)

            msgs.Clear()
            extra = Drive(Sub() Item(m, "mnuLadAndPlat").PerformClick(),
                          Sub(f)
                              generate(f)
                              Dim p = FormDriver.Find(Of DataGridView)(f, "dgvPlatformList")
                              p.Item("Elev", 1).Value = "60"
                              Click(f, "btnOk", Note(msgs))
                              p.Item("Elev", 1).Value = "38"
                              Click(f, "btnOk")
                          End Sub)
            Assert.Empty(extra)
            Assert.Equal(2, msgs.Count)
            Assert.Equal("Error, Elevation 60 ft > 50.000 ft, which is not allowed.  Please revise Elevation.", msgs(1))
            Assert.True(Item(m, "mnuLadAndPlat").Checked)
            Dim r = SaveAndReopen(m)
            Assert.Equal({"0/35/0/Caged Ladder Only", "30/38/115/Caged Ladder Only"},
                         r.Ladders.Cast(Of IxmeTo.Ladder.clsLadder).Select(Function(l) l.Bot & "/" & l.Top & "/" & l.Orientation & "/" & l.Type).ToArray())
            Assert.Equal({"30/48/163/525", "38/0/360/1645"},
                         r.Platforms.Cast(Of IxmeTo.Platform_Module.clsPlatform).Select(Function(p) p.Elev & "/" & p.Start_Ang & "/" & p.End_Ang & "/" & p.Weight).ToArray())
        Finally
            CloseMain(m)
        End Try
    End Sub
End Class
