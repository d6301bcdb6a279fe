Imports System.Drawing.Printing
Imports System.Reflection
Imports BribeLor
Imports MecaLibrary
Imports MecaLibrary.Module_Guys

''' <summary>
''' The hardware of the guy sets: the hardware editor (Details > Guy Wire Hardware, job 41) and the
''' hardware sheets printed from File > Print Guy Wire (job 14).
''' </summary>
Public Class GuyHardwareTests

    ''' <summary>What opened under a Within beyond its answers.</summary>
    Private Shared ReadOnly Stray As New List(Of String)

    ''' <summary>
    ''' The main window, shown, holding a 100 ft stack of 3 ft diameter with two guy sets of three
    ''' 1/2 in EXIWRC wires to one dead-man set, as the guy-wire editor leaves them: set 1 at 80 ft
    ''' with its defaults (spelter at the stack, no shackle, a 2 in x 24 in jaw-jaw turnbuckle and
    ''' rope clips at the dead man); set 2 at 50 ft, of 3/4 in wire (1/2 in rope takes no take-up), with rope clips and a 25 t G-213 shackle at the
    ''' stack and a 48 in take-up at the dead man.
    ''' </summary>
    Private Shared Function OpenMain() As Mainmenu
        Dim m As Mainmenu = EditorDriver.OpenMain("ENGLISH", 100)
        Dim Guys As New clsGuySys
        Dim DM As New clsDMSet
        DM.SetAll("Deadman Set #1", 1, New ArrayList From {62.5, 62.5, 62.5}, New ArrayList From {0.0, 0.0, 0.0}, New ArrayList From {0.0, 120.0, 240.0})
        Guys.DMSets.Add(DM)
        For Each Elev As Double In {80.0, 50.0}
            Dim G As New clsGuySet With {.Elev = Elev, .Dia = 0.5, .Type_Guy = "EXIWRC", .DM_Num = 0, .Eff = 0.8, .StkEff = 1, .DeMEff = 0.8}
            G.GetWtAreaBS()
            G.Hardware.GuyTerm = "Spelter"
            G.Hardware.ShackleSize = "N/A"
            G.Hardware.Adj = "Turnbuckle"
            G.Hardware.AdjType = "Jaw-Jaw"
            G.Hardware.AdjSize = "2X24"
            G.Hardware.EndTerm = "Rope Clips"
            Guys.GuySets.Add(G)
        Next
        Guys.GuySets(1).Dia = 0.75
        Guys.GuySets(1).GetWtAreaBS()
        With Guys.GuySets(1).Hardware
            .GuyTerm = "Rope Clips"
            .ShackleSize = "G-213/S-213 25"
            .Adj = "Take Up"
            .AdjType = "Open Strand"
            .AdjSize = "48"
            .EndTerm = "Not Applicable"
        End With
        m.CurrentRiser.Guys = Guys
        ' As after the guy-wire editor: the guyed menus follow the model.
        m.ProgSelectionChanged()
        m.UpdateMainMenu()
        Return m
    End Function

    ''' <summary>Writes the model to a temporary file and reads it back into a new collection.</summary>
    Private Shared Function SaveAndReopen(ByVal m As Mainmenu) As Riser.clsRiser
        Dim path As String = IO.Path.GetTempFileName()
        Try
            GS("OutputPath") = path
            m.Risers.FileIO("WRITE")
            Dim back As New Riser.clsRiser_Collection
            back.FileIO("READ")
            Return back(0)
        Finally
            GS("OutputPath") = ""
            IO.File.Delete(path)
        End Try
    End Function

    ''' <summary>The text of a message box or of the program's error dialog, else the form's type name.</summary>
    Private Shared Function Describe(ByVal f As Form) As String
        If f.GetType.FullName.Contains("MessageBox") Then Return CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
        If TypeOf f Is IxmeTo.frmCustomMessage Then Return "ERROR " & FormDriver.Find(Of Control)(f, "txtErrorMsg").Text
        Return f.GetType.Name
    End Function

    ''' <summary>
    ''' Runs an action inside a form being answered; each modal form it opens is noted in Stray and
    ''' closed (a form answer runs in a timer tick that does not re-enter).
    ''' </summary>
    Private Shared Sub Within(ByVal act As Action)
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If o.Visible AndAlso o.Modal AndAlso Not before.Contains(o) Then
                                       before.Add(o)
                                       Stray.Add(Describe(o))
                                       o.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Job 41: the hardware editor opens from its menu item on the model's guys and shows them (one
    ''' row per guy set), takes a turnbuckle of 1 in x 12 in for set 1 and a G-213 shackle of 8.5 t
    ''' (17000 lb / 2000) for set 2, writes them to the model on Ok, and they survive a save and a
    ''' reopen.
    ''' </summary>
    <Fact>
    Public Sub HardwareEditorWritesTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim shown As New List(Of String)
            Stray.Clear()
            FormDriver.Answer(Sub() m.GuyWireMenu.PerformClick(),
                              Sub(f)
                                  For r As Integer = 0 To 1
                                      shown.Add(String.Join(";", {"dgvGuySetNo", "dgvGuyElv", "dgvGuyWireDia", "dgvGuyWireType", "dgvGuyTermination", "ShackleSize"}.Select(Function(c) CStr(Cell(f, "dgvStackConn", c, r).Value))) & "|" &
                                                String.Join(";", {"dgvDAdjst", "dgvDEndTerm", "dgvDAdjType", "dgvDAdjSize"}.Select(Function(c) CStr(Cell(f, "dgvDeadManConn", c, r).Value))))
                                  Next
                                  Cell(f, "dgvDeadManConn", "dgvDAdjSize", 0).Value = "1X12"
                                  Cell(f, "dgvStackConn", "ShackleSize", 1).Value = "G-213/S-213 8.5"
                                  Within(Sub() FormDriver.Find(Of Button)(f, "cmdOk").PerformClick())
                              End Sub)
            Assert.Empty(Stray)
            Assert.Equal({"1;80.000;0.5;EXIWRC;Spelter;N/A|Turnbuckle;Rope Clips;Jaw-Jaw;2X24",
                          "2;50.000;0.75;EXIWRC;Rope Clips;G-213/S-213 25|Take Up;Not Applicable;Open Strand;48"}, shown)
            For Each Guys As clsGuySys In {m.CurrentRiser.Guys, SaveAndReopen(m).Guys}
                Assert.Equal("1X12", Guys.GuySets(0).Hardware.AdjSize)
                Assert.Equal("N/A", Guys.GuySets(0).Hardware.ShackleSize)
                Assert.Equal("G-213/S-213 8.5", Guys.GuySets(1).Hardware.ShackleSize)
                Assert.Equal("48", Guys.GuySets(1).Hardware.AdjSize)
            Next
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>
    ''' The editor's rule for a rope-clip termination: it needs a shackle, so "N/A" is refused with
    ''' the code's own message and the cell goes back to the default 25 t G-213. Cancel then leaves
    ''' the model as it was, with a size changed before it.
    ''' </summary>
    <Fact>
    Public Sub RopeClipsRefuseNoShackleAndCancelKeepsTheModel()
        Dim m As Mainmenu = OpenMain()
        Try
            Dim back As String = Nothing
            Stray.Clear()
            FormDriver.Answer(Sub() m.GuyWireMenu.PerformClick(),
                              Sub(f)
                                  Cell(f, "dgvDeadManConn", "dgvDAdjSize", 0).Value = "1X12"
                                  Within(Sub() Cell(f, "dgvStackConn", "ShackleSize", 1).Value = "N/A")
                                  back = CStr(Cell(f, "dgvStackConn", "ShackleSize", 1).Value)
                                  Within(Sub() FormDriver.Find(Of Button)(f, "cmdCancel").PerformClick())
                              End Sub)
            Assert.Equal({"You can not select this option, please select proper size"}, Stray)
            Assert.Equal("G-213/S-213 25", back)
            Assert.Equal("2X24", m.CurrentRiser.Guys.GuySets(0).Hardware.AdjSize)
            Assert.Equal("G-213/S-213 25", m.CurrentRiser.Guys.GuySets(1).Hardware.ShackleSize)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>True where the page shows the text at (x, y) as the sheet draws its notes (Times New Roman 6).</summary>
    Private Shared Function Shows(ByVal page As Bitmap, ByVal text As String, ByVal x As Single, ByVal y As Single) As Boolean
        Using expect As New Bitmap(page.Width, page.Height)
            Using g As Graphics = Graphics.FromImage(expect)
                g.Clear(Color.White)
                g.DrawString(text, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, x, y)
            End Using
            For px As Integer = CInt(x) To CInt(x) + 250
                For py As Integer = CInt(y) + 1 To CInt(y) + 14
                    If expect.GetPixel(px, py).ToArgb <> page.GetPixel(px, py).ToArgb Then Return False
                Next
            Next
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Job 14: File > Print Guy Wire sets up the model and prints its guy sets' hardware. Here no
    ''' printer is installed, so the print ends in Mono's own "No printers are installed." shown by
    ''' the handler. The sheet's page handler, given the model's guys by the same call and drawn on
    ''' a letter page (850 x 1100), gives one page per guy set, each with its hardware in the
    ''' hardware notes, which start at half the width and 43 % down (473) in lines of 2 x 0.00727 x
    ''' 1100 = 16: set 1's jaw-jaw turnbuckle with rope clips lists 11 clip and thimble lines, then
    ''' its classification (line 12, y 665) and size (line 13, y 681); set 2's take-up its
    ''' classification first (line 1, y 489).
    ''' </summary>
    <Fact>
    Public Sub PrintGuyWirePrintsAPagePerGuySet()
        Dim m As Mainmenu = OpenMain()
        Try
            Stray.Clear()
            FormDriver.Answer(Sub() m.PrintGuyWireMenuItem.PerformClick(),
                              Sub(f) f.DialogResult = DialogResult.OK,
                              Sub(f)
                                  Stray.Add(Describe(f))
                                  f.Close()
                              End Sub)
            Assert.Equal({"ERROR No printers are installed."}, Stray)

            ' The sheet class sits in a Friend module of the program.
            Dim Sheet As Object = Activator.CreateInstance(GetType(Mainmenu).Assembly.GetType("BribeLor.PrintGuyHardware+clsPrintGuyHardware"))
            FormDriver.Answer(Sub() Sheet.PrintGuyWireHardware(m.Risers(0).Guys, CStr(m.Units)), Sub(f) f.Close())
            Dim Pages As New List(Of Bitmap)
            Dim More As Boolean = True
            While More AndAlso Pages.Count < 5
                Dim page As New Bitmap(850, 1100)
                Using g As Graphics = Graphics.FromImage(page)
                    g.Clear(Color.White)
                    Dim e As New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                    Sheet.PrintGW_PrintPage(Nothing, e)
                    More = e.HasMorePages
                End Using
                Pages.Add(page)
            End While
            Assert.Equal(2, Pages.Count)
            Assert.True(Shows(Pages(0), "Classification:Jaw-Jaw", 425, 665))
            Assert.True(Shows(Pages(0), "Size: 2X24", 425, 681))
            Assert.False(Shows(Pages(1), "Size: 2X24", 425, 681))
            Assert.True(Shows(Pages(1), "Classification:Open Strand", 425, 489))
        Finally
            CloseMain(m)
        End Try
    End Sub
End Class
