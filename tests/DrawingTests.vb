Imports System.IO
Imports System.Reflection
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

''' <summary>
''' The main window's stack drawing on the viewport stand-in, and the user's moves and text changes
''' of its labels (Mainmenu's viewport mouse handlers, kept with the project file).
''' </summary>
Public Class DrawingTests

    ''' <summary>The program's main window: the default instance the drawing code draws on.</summary>
    Friend Shared Function MainForm() As BribeLor.Mainmenu
        Dim my As Type = GetType(BribeLor.Mainmenu).Assembly.GetType("My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(forms.GetType.GetProperty("Mainmenu").GetValue(forms), BribeLor.Mainmenu)
    End Function

    Private Shared Function Viewport(ByVal mm As BribeLor.Mainmenu) As ViewportLayout
        Return CType(GetType(BribeLor.Mainmenu).GetProperty("MainViewport", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(mm), ViewportLayout)
    End Function

    ''' <summary>
    ''' A new project (File > New) with a 40 ft stack: 3 ft OD from 40 ft down to 20 ft, a cone to
    ''' 5 ft OD at 10 ft, 5 ft OD down to the base; 1/4 in shell. Drawn by UpdateMainMenu.
    ''' </summary>
    Friend Shared Function DrawDemoStack() As BribeLor.Mainmenu
        Dim mm As BribeLor.Mainmenu = MainForm()
        If Not mm.Visible Then FormDriver.Answer(Sub() mm.Show())
        FormDriver.Answer(Sub() mm.NewFile_Click(Nothing, EventArgs.Empty))
        Dim R As BribeLor.Riser.clsRiser = mm.CurrentRiser
        R.Stack_Ht = 40
        R.Diameters.Add(40, 3)
        R.Diameters.Add(20, 3)
        R.Diameters.Add(10, 5)
        R.Thickness.Add(40, 0.25)
        mm.DwgFlags.AllTrue()
        FormDriver.Answer(Sub() mm.UpdateMainMenu())
        Return mm
    End Function

    Private Shared Function OnLayer(ByVal vp As ViewportLayout, ByVal layer As String) As List(Of Entity)
        Return vp.Entities.Where(Function(e) e.LayerName = layer).ToList()
    End Function

    ''' <summary>Raises a mouse event of the viewport, as the control does for the user.</summary>
    Private Shared Sub Mouse(ByVal vp As ViewportLayout, ByVal onEvent As String, ByVal at As Point, Optional ByVal clicks As Integer = 1)
        GetType(Control).GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vp, New Object() {New MouseEventArgs(MouseButtons.Left, clicks, at.X, at.Y, 0)})
    End Sub

    ''' <summary>Answers the Change Text box with a new text.</summary>
    Private Shared Function TypeText(ByVal s As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox)().First().Text = s
                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' The stack is drawn as hollow cones on layer Stack, one per element from the top down, sized by
    ''' its outside diameters and heights: 40-20 ft at 3 ft (3 x 20), the cone 20-10 ft widening to
    ''' 5 ft (5 x 10), 10-0 ft at 5 ft (5 x 10). The constant sections get their diameter dimensions,
    ''' each element its elevation, the shell its thickness, on their own layers.
    ''' </summary>
    <Fact>
    Public Sub StackIsDrawnWithConesDimensionsAndElevations()
        Dim vp As ViewportLayout = Viewport(DrawDemoStack())

        Assert.Equal({"Default", "Stack", "BasePlate", "Dimension", "Elevations", "Material", "Thickness"}, vp.Layers.Take(7).Select(Function(l) l.Name).ToArray())
        Dim cones As List(Of Entity) = OnLayer(vp, "Stack")
        Assert.All(cones, Sub(e) Assert.IsType(Of Solid)(e))
        Assert.Equal({"3x20", "5x10", "5x10"}, cones.Select(Function(e) Math.Round(e.BoxSize.X, 3) & "x" & Math.Round(e.BoxSize.Y, 3)).ToArray())
        Dim dims As List(Of Entity) = OnLayer(vp, "Dimension")
        Assert.Equal({"3.000 ft OD", "5.000 ft OD"}, dims.Select(Function(e) String.Join(" ", CType(e, LinearDim).TextOverride.Split({" "c}, StringSplitOptions.RemoveEmptyEntries))).ToArray())
        Assert.Equal(3.0, CType(dims(0), LinearDim).Value, 6)
        Assert.Equal({"40.00 ft", "20.00 ft", "10.00 ft", "0.00 ft"}, OnLayer(vp, "Elevations").OfType(Of Text).Select(Function(t) t.TextString.Trim()).ToArray())
        Assert.Equal("0.250 in", CType(OnLayer(vp, "Thickness").Single(), Dimension).TextOverride.Trim())
    End Sub

    ''' <summary>
    ''' A label dragged with the mouse and renamed with a double-click (Mainmenu's viewport handlers)
    ''' keeps its place and text when the project is written, read back and drawn again.
    ''' </summary>
    <Fact>
    Public Sub MovedAndRenamedLabelIsKeptWithTheProject()
        Dim mm As BribeLor.Mainmenu = DrawDemoStack()
        Dim vp As ViewportLayout = Viewport(mm)
        Dim i As Integer = TextIndex(vp, "40.00")
        Dim label As Text = CType(vp.Entities(i), Text)
        Dim at As Point = ScreenOf(vp, label.InsertionPoint) + New Size(3, 3)
        Dim was As Point3D = CType(label.InsertionPoint.Clone(), Point3D)

        Mouse(vp, "OnMouseDown", at)
        Mouse(vp, "OnMouseMove", at + New Size(60, -20))
        FormDriver.Answer(Sub() Mouse(vp, "OnMouseDoubleClick", at + New Size(60, -20), 2), TypeText("TOP OF STACK"))
        Dim moved As Point3D = CType(label.InsertionPoint.Clone(), Point3D)
        Assert.True(moved.DistanceTo(was) > 1, "the label did not follow the mouse")
        Assert.Equal("TOP OF STACK", label.TextString)

        Dim file As String = Path.Combine(Path.GetTempPath(), "DrawingTests_" & Guid.NewGuid.ToString("N") & ".m4stk")
        Try
            GetType(BribeLor.Mainmenu).Assembly.GetType("AppState.GlobalState").GetField("OutputPath", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, file)
            FormDriver.Answer(Sub() mm.Risers.FileIO("WRITE"))
            Dim back As New BribeLor.Riser.clsRiser_Collection
            FormDriver.Answer(Sub() back.FileIO("READ"))
            mm.Risers = back
            mm.CurrentRiser = back(0)
            mm.DwgFlags.AllTrue()
            FormDriver.Answer(Sub() mm.UpdateMainMenu())
        Finally
            System.IO.File.Delete(file)
        End Try

        Dim redrawn As Text = CType(vp.Entities(i), Text)
        Assert.NotSame(label, redrawn)
        Assert.Equal("TOP OF STACK", redrawn.TextString)
        Assert.True(redrawn.InsertionPoint.DistanceTo(moved) < 0.000001, "moved to " & redrawn.InsertionPoint.ToString & ", not " & moved.ToString)
    End Sub

    ''' <summary>
    ''' Only labels (layers Dimension, Elevations, Material, Thickness) move: a press and drag on the
    ''' stack body picks a cone but moves nothing, a double-click on it asks for no text, and no
    ''' change is kept.
    ''' </summary>
    <Fact>
    Public Sub StackBodyIsNotMovedOrRenamed()
        Dim mm As BribeLor.Mainmenu = DrawDemoStack()
        Dim vp As ViewportLayout = Viewport(mm)
        Dim at As Point = ScreenOf(vp, New Point3D(0, 15, 0))
        Assert.IsType(Of Solid)(vp.Entities(vp.GetEntityUnderMouseCursor(at)))
        vp.Entities.UpdateBoundingBox()
        Dim boxMin As Point3D = CType(vp.Entities.BoxMin.Clone(), Point3D)
        Dim asked As Boolean = False

        Mouse(vp, "OnMouseDown", at)
        Mouse(vp, "OnMouseMove", at + New Size(60, -20))
        FormDriver.Answer(Sub() Mouse(vp, "OnMouseDoubleClick", at + New Size(60, -20), 2),
                          Sub(f)
                              asked = True
                              f.Close()
                          End Sub)
        vp.Entities.UpdateBoundingBox()
        Assert.False(asked, "a text was asked for the stack body")
        Assert.True(vp.Entities.BoxMin.DistanceTo(boxMin) < 0.000001, "the drawing moved")
        Assert.Equal(0, mm.Risers.chg_MainViewport.Count)
    End Sub
End Class
