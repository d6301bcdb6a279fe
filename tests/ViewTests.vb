Imports System.IO
Imports System.Reflection
Imports System.Drawing.Printing
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports MecaLibrary

''' <summary>
''' The main window's view tools on a drawn stack: units, self-supported or guyed mode, view
''' direction, projection and shading, rebuild and reset, picture and model exports, the printed
''' page, colours, layers, the scale sliders, the label context menu and the side panel.
''' </summary>
Public Class ViewTests

    Private Const Any As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static

    ''' <summary>The program's main window: the default instance the drawing code draws on.</summary>
    Private Shared Function MainForm() As BribeLor.Mainmenu
        Dim my As Type = GetType(BribeLor.Mainmenu).Assembly.GetType("My.MyProject")
        Dim forms As Object = my.GetProperty("Forms", Any).GetValue(Nothing)
        Return CType(forms.GetType.GetProperty("Mainmenu").GetValue(forms), BribeLor.Mainmenu)
    End Function

    ''' <summary>A control, component or field of the main window by its name.</summary>
    Private Shared Function Part(Of T)(ByVal mm As BribeLor.Mainmenu, ByVal name As String) As T
        Dim f As FieldInfo = GetType(BribeLor.Mainmenu).GetField(name, Any)
        If f IsNot Nothing Then Return CType(f.GetValue(mm), T)
        Return CType(GetType(BribeLor.Mainmenu).GetProperty(name, Any).GetValue(mm), T)
    End Function

    Private Shared Function State(ByVal name As String) As Object
        Return GetType(BribeLor.Mainmenu).Assembly.GetType("AppState.GlobalState").GetField(name, Any).GetValue(Nothing)
    End Function

    Friend Shared Sub Click(ByVal mm As BribeLor.Mainmenu, ByVal name As String, ByVal ParamArray answers() As Action(Of Form))
        FormDriver.Answer(Sub() Part(Of Object)(mm, name).PerformClick(), answers)
    End Sub

    ''' <summary>Raises a protected On... event method of a control, as the control does for the user.</summary>
    Private Shared Sub Raise(ByVal c As Object, ByVal onEvent As String, ByVal e As EventArgs)
        c.GetType.GetMethod(onEvent, Any, Nothing, {e.GetType}, Nothing).Invoke(c, New Object() {e})
    End Sub

    Private Shared Function Button(ByVal f As Form, ByVal text As String) As Button
        Return f.Controls.OfType(Of Button)().First(Function(b) b.Text = text)
    End Function

    ''' <summary>
    ''' A new project (File > New, not saved) with a 100 ft stack of 2 ft OD and 1/2 in A36 shell,
    ''' fixed at its base, drawn by the Rebuild button; the side panel is opened.
    ''' </summary>
    Friend Shared Function NewStack() As BribeLor.Mainmenu
        ' As SecuritySoftware.MainStartup does, so the saved view settings carry a version line.
        Meca_Version.Ver.SetVer(5, 4, 8, 6, DateSerial(2019, 7, 31))
        Dim mm As BribeLor.Mainmenu = MainForm()
        If Not mm.Visible Then
            FormDriver.Answer(Sub()
                                  mm.Show()
                                  Application.DoEvents()
                              End Sub)
        End If
        FormDriver.Answer(Sub() mm.NewFile_Click(Nothing, EventArgs.Empty))
        Dim R As BribeLor.Riser.clsRiser = mm.CurrentRiser
        R.Diameters.Add(100, 2)
        R.Thickness.Add(100, 0.5)
        R.RisMatls.Add("A36", 100, 490, 70, 36000, 29000000.0, 20000, 0.0000065, 70, 36000, 29000000.0, 20000, 0.0000065, 58000, 58000)
        R.RisSupports.Add("Base", 0, 1, 1, 1, 1, 1, 1, 0)
        Click(mm, "tbRebuild")
        If Part(Of SplitContainer)(mm, "SplitContainer1").Panel2Collapsed Then Click(mm, "btnCollapse")
        Return mm
    End Function

    Private Shared Function Viewport(ByVal mm As BribeLor.Mainmenu) As ViewportLayout
        Return Part(Of ViewportLayout)(mm, "MainViewport")
    End Function

    ''' <summary>Fills a Save As dialog with a file name (and a file type) and saves.</summary>
    Friend Shared Function SaveAs(ByVal file As String, Optional ByVal typeIndex As Integer = -1) As Action(Of Form)
        Return Sub(f)
                   ' Mono's dialog lists its folder on a thread of its own, which fails if the dialog closes first: it is let finish.
                   For i As Integer = 1 To 20
                       Application.DoEvents()
                       Threading.Thread.Sleep(25)
                   Next
                   Dim combos As List(Of ComboBox) = f.Controls.OfType(Of ComboBox)().ToList()
                   If typeIndex >= 0 Then combos(0).SelectedIndex = typeIndex
                   combos(1).Text = file
                   ' Posted, so a message the dialog shows on Save is answered in turn.
                   f.BeginInvoke(New MethodInvoker(Sub() Button(f, "Save").PerformClick()))
               End Sub
    End Function

    ''' <summary>Answers a colour dialog with a colour.</summary>
    Private Shared Function PickColor(ByVal c As Color) As Action(Of Form)
        Return Sub(f)
                   CType(f.GetType.GetField("owner", Any).GetValue(f), ColorDialog).Color = c
                   Button(f, "OK").PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' The view buttons turn the camera (each button's handler names the renderer's view it sets:
    ''' the stack stands along Y, so its front view is the renderer's Top); projection and shading
    ''' set their modes, hidden lines without the background light. Rotate-face turns the camera on
    ''' the next mouse move over the drawing and then switches itself off.
    ''' </summary>
    <Fact>
    Public Sub ViewProjectionShadingAndRotateSetTheViewport()
        Dim mm As BribeLor.Mainmenu = NewStack()
        Dim vp As ViewportLayout = Viewport(mm)
        For Each v In {("tbFront", viewType.Top), ("tbTop", viewType.Front), ("tbBottom", viewType.Back), ("tbRight", viewType.Bottom),
                       ("tbLeft", viewType.Right), ("tbBack", viewType.Left), ("IsoButton", viewType.Isometric)}
            Click(mm, v.Item1)
            Assert.Equal(v.Item2, vp.ActiveViewport.ViewType)
        Next
        Click(mm, "tbParallel")
        Assert.Equal(devDept.Graphics.projectionType.Orthographic, vp.Camera.ProjectionMode)
        Click(mm, "tbPerspective")
        Assert.Equal(devDept.Graphics.projectionType.Perspective, vp.Camera.ProjectionMode)
        For Each s In {("tbWireframe", displayType.Wireframe, True), ("tbHiddenLines", displayType.HiddenLines, False),
                       ("tbShaded", displayType.Shaded, True), ("tbRendered", displayType.Rendered, True)}
            Click(mm, s.Item1)
            Assert.Equal(s.Item2, vp.DisplayMode)
            Assert.Equal(s.Item3, vp.Light3.Active)
        Next

        Dim rotate As ToolStripButton = Part(Of ToolStripButton)(mm, "tbRotateFace")
        rotate.Checked = True
        Assert.Equal(Cursors.Hand, vp.Cursor)
        FormDriver.Answer(Sub() Raise(vp, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 20, 20, 0)))
        Assert.False(rotate.Checked)
        Assert.Equal(Cursors.Default, vp.Cursor)
    End Sub

    ''' <summary>
    ''' A units radio button takes the unit system from the program's string table (hidden here, so
    ''' both give the same, English, units), hands it to the project and redraws the whole model.
    ''' The Units menu stores the metric choice in Units.txt in the application data folder.
    ''' </summary>
    <Fact>
    Public Sub UnitsSwitchRedrawsAndStoresTheChoice()
        Dim mm As BribeLor.Mainmenu = NewStack()
        Dim vp As ViewportLayout = Viewport(mm)
        Dim drawn As Integer = vp.Entities.Count
        mm.Units = "METRIC"
        vp.Entities.Clear()
        FormDriver.Answer(Sub() Part(Of RadioButton)(mm, "rdMetric").Checked = True)
        Assert.Equal(Resources2.StringTable.GetString(34154), mm.Units)
        Assert.Equal(mm.Units, mm.Risers.Units)
        Assert.Equal(drawn, vp.Entities.Count)

        Dim file As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Units.txt")
        Click(mm, "Metric")
        Assert.True(Part(Of ToolStripMenuItem)(mm, "Metric").Checked)
        Assert.False(Part(Of ToolStripMenuItem)(mm, "English").Checked)
        Assert.Equal("METRIC", System.IO.File.ReadAllText(file).Trim())
        FormDriver.Answer(Sub() Part(Of RadioButton)(mm, "rdEnglish").Checked = True)
    End Sub

    ''' <summary>
    ''' Self-supported hides the guy wire editor and print items and, with no guys on the riser,
    ''' disables the guy menus; guyed shows the guy wire editor again (a licence for both modes).
    ''' </summary>
    <Fact>
    Public Sub SelfSupportedAndGuyedModesSwitchTheGuyMenus()
        Dim mm As BribeLor.Mainmenu = NewStack()
        Click(mm, "tbSelfSupported")
        Assert.False(Part(Of ToolStripMenuItem)(mm, "GuyWire").Available)
        Assert.False(Part(Of ToolStripMenuItem)(mm, "PrintGuyWireMenuItem").Available)
        Assert.False(Part(Of ToolStripMenuItem)(mm, "GuyWireMenu").Enabled)
        Assert.False(Part(Of ToolStripMenuItem)(mm, "GuyLengthMenuItem").Enabled)
        Click(mm, "tbGuyWireSupported")
        Assert.True(Part(Of ToolStripMenuItem)(mm, "GuyWire").Available)
        Assert.True(Part(Of ToolStripMenuItem)(mm, "tbGuyWireSupported").Checked)
        Assert.True(mm.DwgFlags.GuyWire)
    End Sub

    ''' <summary>
    ''' Rebuild draws the whole model again. Reset asks first: No keeps the user's label changes,
    ''' Yes forgets them and redraws the labels as computed.
    ''' </summary>
    <Fact>
    Public Sub RebuildRedrawsAndResetForgetsLabelChangesOnYes()
        Dim mm As BribeLor.Mainmenu = NewStack()
        Dim vp As ViewportLayout = Viewport(mm)
        Dim drawn As Integer = vp.Entities.Count
        vp.Entities.Clear()
        Click(mm, "tbRebuild")
        Assert.Equal(drawn, vp.Entities.Count)

        Dim i As Integer = TextIndex(vp, "100.00")
        mm.Risers.chg_MainViewport.VP = vp
        mm.Risers.chg_MainViewport.Delete(i)
        Click(mm, "btnResetGraphics", Sub(f) Button(f, "No").PerformClick())
        Assert.Equal(1, mm.Risers.chg_MainViewport.Count)
        Assert.False(vp.Entities(i).Visible)
        Click(mm, "btnResetGraphics", Sub(f) Button(f, "Yes").PerformClick())
        Assert.Equal(0, mm.Risers.chg_MainViewport.Count)
        Assert.True(vp.Entities(i).Visible)
    End Sub


    ''' <summary>
    ''' The drawing's print page (PrintDocument.PrintPage) draws the stack from the front into the
    ''' page without an error and gives the screen its own viewport back.
    ''' </summary>
    <Fact>
    Public Sub PrintedPageHoldsTheDrawingAndTheScreenViewIsKept()
        Dim mm As BribeLor.Mainmenu = NewStack()
        Dim vp As ViewportLayout = Viewport(mm)
        Dim screen As Viewport = vp.Viewports(0)
        Dim doc As PrintDocument = Part(Of PrintDocument)(mm, "PrintDocument")
        Dim errors As Integer = 0
        Using page As New Bitmap(850, 1100)
            Using g As Graphics = Graphics.FromImage(page)
                g.Clear(Color.White)
                Dim e As New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                FormDriver.Answer(Sub() Raise(doc, "OnPrintPage", e), Sub(f)
                                                                          errors += 1
                                                                          f.Close()
                                                                      End Sub)
            End Using
            Assert.Equal(0, errors)
            Dim inked As Integer = 0
            For y As Integer = 0 To page.Height - 1 Step 5
                For x As Integer = 0 To page.Width - 1 Step 5
                    If page.GetPixel(x, y).ToArgb <> Color.White.ToArgb Then inked += 1
                Next
            Next
            Assert.True(inked > 1000, "the page holds " & inked & " inked samples")
        End Using
        Assert.Same(screen, vp.Viewports(0))
    End Sub

    ''' <summary>
    ''' Colours are kept in the view settings file and come back on the next redraw: a background
    ''' picked in the background dialog, and the standard colours (the historic set) on Yes.
    ''' </summary>
    <Fact>
    Public Sub BackgroundAndStandardColoursAreKept()
        Dim mm As BribeLor.Mainmenu = NewStack()
        Dim vp As ViewportLayout = Viewport(mm)
        Dim ini As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "BribeLor.ViewSettings.ini")
        Click(mm, "btnStdColors", Sub(f) Button(f, "Yes").PerformClick())
        Assert.Equal(Color.LightGray.ToArgb, Module_Eyeshot.ColorStack.ToArgb)
        Assert.Equal(Color.FromArgb(152, 185, 206).ToArgb, vp.Background.TopColor.ToArgb)

        Click(mm, "btnChangeBackgroundColor",
              Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                         f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Top" OrElse (b.Tag IsNot Nothing AndAlso CInt(b.Tag) = 0)).PerformClick()
                                                         Button(f, "&Ok").PerformClick()
                                                     End Sub)),
              PickColor(Color.Orange))
        Assert.Equal(Color.Orange.ToArgb, vp.Background.TopColor.ToArgb)
        ' Lines: version, two view values, then 21 colours; the top background is the 19th colour.
        Assert.Equal(Color.Orange.ToArgb, CInt(System.IO.File.ReadAllLines(ini)(21)))
        Click(mm, "tbRebuild")
        Assert.Equal(Color.Orange.ToArgb, vp.Background.TopColor.ToArgb)
        Assert.Equal(Color.LightGray.ToArgb, vp.Layers("Stack").Color.ToArgb)
        Click(mm, "btnStdColors", Sub(f) Button(f, "Yes").PerformClick())
    End Sub

    ''' <summary>
    ''' The layer list holds the drawing's layers (not the viewport's default layer): unchecking a
    ''' layer hides it, checking shows it; a double-click gives the clicked layer the picked colour,
    ''' which is kept for the next drawings.
    ''' </summary>
    <Fact>
    Public Sub LayerListTogglesAndRecoloursItsLayer()
        Dim mm As BribeLor.Mainmenu = NewStack()
        Dim vp As ViewportLayout = Viewport(mm)
        Dim list As ListView = Part(Of ListView)(mm, "layerListView")
        Assert.Equal({"Stack", "BasePlate", "Dimension", "Elevations", "Material"}, list.Items.Cast(Of ListViewItem).Take(5).Select(Function(it) it.Text).ToArray())
        Assert.Equal(17, list.Items.Count)

        FormDriver.Answer(Sub() list.Items(0).Checked = False)
        Assert.False(vp.Layers("Stack").Visible)
        FormDriver.Answer(Sub() list.Items(0).Checked = True)
        Assert.True(vp.Layers("Stack").Visible)

        Dim baseplate As Integer = vp.Layers("BasePlate").Color.ToArgb
        list.Items(0).Selected = True
        FormDriver.Answer(Sub() Raise(list, "OnDoubleClick", EventArgs.Empty), PickColor(Color.Orange))
        Assert.Equal(Color.Orange.ToArgb, vp.Layers("Stack").Color.ToArgb)
        Assert.Equal(Color.Orange.ToArgb, Module_Eyeshot.ColorStack.ToArgb)
        Assert.Equal(baseplate, vp.Layers("BasePlate").Color.ToArgb)
        Click(mm, "btnStdColors", Sub(f) Button(f, "Yes").PerformClick())
    End Sub

    ''' <summary>
    ''' The sliders' ranges follow the top diameter: for 2 ft, hsElev runs 10 to 250 at 20
    ''' (elevation text 0.5 D + 1.0 D / 2 = 2 ft from the axis; max 2 x 1.25 x 5 x D x 10). Moving it
    ''' to 50 redraws the elevation texts 5 ft from the axis.
    ''' </summary>
    <Fact>
    Public Sub ElevationSliderPlacesTheElevationTexts()
        Dim mm As BribeLor.Mainmenu = NewStack()
        Dim vp As ViewportLayout = Viewport(mm)
        Dim hs As ScrollBar = Part(Of ScrollBar)(mm, "hsElev")
        Assert.Equal({10, 250, 20}, {hs.Minimum, hs.Maximum, hs.Value})
        hs.Value = 50
        FormDriver.Answer(Sub() Raise(hs, "OnScroll", New ScrollEventArgs(ScrollEventType.EndScroll, 50)))
        Dim texts = vp.Entities.Where(Function(e) e.LayerName = "Elevations").OfType(Of Text).ToList()
        Assert.NotEmpty(texts)
        Assert.All(texts, Sub(t) Assert.Equal(5.0, t.InsertionPoint.X, 6))
    End Sub

    ''' <summary>
    ''' The drawing's context menu (right-click on a label): Move Text asks for a new text, Delete
    ''' hides the label; both are written with the project and read back.
    ''' </summary>
    <Fact>
    Public Sub ContextMenuRenamesAndDeletesLabelsKeptWithTheProject()
        Dim mm As BribeLor.Mainmenu = NewStack()
        Dim vp As ViewportLayout = Viewport(mm)
        Click(mm, "tbFront")
        Dim top As Integer = TextIndex(vp, "100.00"), bottom As Integer = TextIndex(vp, " 0.00")
        For Each pick In {(top, 0), (bottom, 1)}
            Dim t As Text = CType(vp.Entities(pick.Item1), Text)
            Dim at As Point = ScreenOf(vp, t.InsertionPoint) + New Size(3, 3)
            Raise(vp, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, at.X, at.Y, 0))
            FormDriver.Answer(Sub() vp.ContextMenu.MenuItems(pick.Item2).PerformClick(),
                              Sub(f)
                                  f.Controls.OfType(Of TextBox)().First().Text = "STACK TOP"
                                  Button(f, "OK").PerformClick()
                              End Sub)
        Next
        Assert.Equal("STACK TOP", CType(vp.Entities(top), Text).TextString)
        Assert.False(vp.Entities(bottom).Visible)

        Dim file As String = Path.Combine(Path.GetTempPath(), "ViewTests_" & Guid.NewGuid.ToString("N") & ".m4stk")
        Dim back As New BribeLor.Riser.clsRiser_Collection
        Try
            GetType(BribeLor.Mainmenu).Assembly.GetType("AppState.GlobalState").GetField("OutputPath", Any).SetValue(Nothing, file)
            FormDriver.Answer(Sub() mm.Risers.FileIO("WRITE"))
            FormDriver.Answer(Sub() back.FileIO("READ"))
        Finally
            System.IO.File.Delete(file)
        End Try
        Dim kept = back.chg_MainViewport.Cast(Of Module_Eyeshot.clsEntityChange).ToList()
        Assert.Equal("STACK TOP", kept.Single(Function(c) c.Index = top).NewText)
        Assert.True(kept.Single(Function(c) c.Index = bottom).Deleted)
    End Sub

    ''' <summary>The collapse button hides and shows the side panel in turn.</summary>
    <Fact>
    Public Sub CollapseButtonTogglesTheSidePanel()
        Dim mm As BribeLor.Mainmenu = NewStack()
        Dim split As SplitContainer = Part(Of SplitContainer)(mm, "SplitContainer1")
        Click(mm, "btnCollapse")
        Assert.True(split.Panel2Collapsed)
        Click(mm, "btnCollapse")
        Assert.False(split.Panel2Collapsed)
    End Sub
End Class

''' <summary>
''' The picture and model exports (jobs 54, 55), in a process of their own: Mono's save dialog can
''' stay blocked after the other view tests' dialogs in the same process.
''' </summary>
Public Class ExportTests

    ''' <summary>
    ''' The picture goes to the clipboard; the 3-D model is written as STL (the preselected type)
    ''' or IGES (the type picked in the dialog).
    ''' </summary>
    <Fact>
    Public Sub PictureAndModelExportsWriteTheirOutput()
        Dim mm As BribeLor.Mainmenu = ViewTests.NewStack()
        Clipboard.Clear()
        ViewTests.Click(mm, "tbCopy")
        Assert.True(Clipboard.ContainsImage())

        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ViewTests_" & Guid.NewGuid.ToString("N"))).FullName
        Dim stl As String = Path.Combine(dir, "stack.stl")
        Dim igs As String = Path.ChangeExtension(stl, ".igs")
        ' The handler's dialog starts in "C:\", which is no folder here, so Mono's dialog opens the folder it
        ' used last (kept in its settings, shared by every process): it is made the test's own small folder,
        ' since a long listing (a busy temporary folder) fails to draw and leaves the dialog blocked on its message.
        Type.GetType("System.Windows.Forms.MWFConfig, System.Windows.Forms").GetMethod("SetValue", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, New Object() {"FileDialog", "LastFolder", dir})
        Try
            ViewTests.Click(mm, "BtnExport", ViewTests.SaveAs(stl))
            Assert.StartsWith("solid", System.IO.File.ReadAllText(stl))
            ViewTests.Click(mm, "BtnExport", ViewTests.SaveAs(igs, 2))
            Assert.True(New FileInfo(igs).Length > 0)
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
