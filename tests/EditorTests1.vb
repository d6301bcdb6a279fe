Imports System.Reflection

''' <summary>
''' The model editors of the Loads and Derrick menus (jobs 17-29): each is opened from its menu item
''' of the main window on a small model, shows the model's values, takes a change on OK (and leaves
''' the model on Cancel), and rejects a value the code checks with the code's own message.
''' </summary>
Public Class EditorTests1

    ''' <summary>The texts of the message boxes the last Open showed.</summary>
    Private ReadOnly Messages As New List(Of String)

    ''' <summary>When set, a message box with a Yes button is answered Yes; otherwise it is closed.</summary>
    Private AnswerYes As Boolean

    ''' <summary>
    ''' The main window in limited mode (as the program runs with no licence) on a model of one
    ''' riser 100 ft tall, 5 ft across and 0.375 in thick, as the geometry editor leaves it.
    ''' </summary>
    Private Function Model(Optional ByVal units As String = "") As BribeLor.Mainmenu
        Dim gs As Type = GetType(BribeLor.Mainmenu).Assembly.GetType("AppState.GlobalState")
        gs.GetField("IsLicensed", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, True)
        ' A fresh start has no model file; a former test's demo choice would be opened again.
        gs.GetField("OutputPath", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static).SetValue(Nothing, "")
        ' The program's version, as the start-up sets it; the file sections read by it.
        MecaLibrary.Meca_Version.Ver.SetVer(5, 4, 8, 6, DateSerial(2019, 7, 31))
        Dim mm As New BribeLor.Mainmenu
        ' The limited-mode start asks for a demo model or a new one: a new one is chosen; its messages are closed.
        ' Before it, the load reads each command-line argument as a model file (the hidden extension matches every
        ' name) and gives the code's own message for each, so there are as many messages as the runner has arguments.
        Dim shown As New List(Of Form)
        Dim start As Action(Of Form) =
            Sub(f As Form)
                shown.Add(f)
                If f.GetType().Name = "frmLimitedDemo" Then
                    FormDriver.Find(Of RadioButton)(f, "rdNew").Checked = True
                    FormDriver.Find(Of Button)(f, "btnOk").PerformClick()
                Else
                    f.Close()
                End If
            End Sub
        FormDriver.Answer(Sub()
                              mm.Show()
                              For i As Integer = 1 To 20
                                  Application.DoEvents()
                              Next
                          End Sub, Enumerable.Repeat(start, 50).ToArray())
        shown.ForEach(Sub(f) f.Dispose())
        With mm.CurrentRiser
            .Stack_Ht = 100
            .Diameters.Add(100, 5) : .Diameters.Add(0, 5)
            .Thickness.Add(100, 0.375) : .Thickness.Add(0, 0.375)
        End With
        mm.Units = units
        Return mm
    End Function

    ''' <summary>Clicks the menu item; each modal form that opens goes to the next answer, message boxes are noted and closed.</summary>
    Private Sub Open(ByVal mm As BribeLor.Mainmenu, ByVal item As ToolStripMenuItem, ByVal ParamArray answers() As Action(Of Form))
        Messages.Clear()
        Dim q As New Queue(Of Action(Of Form))(answers)
        Dim noted As New HashSet(Of Form)
        ' Message boxes are noted and closed by a timer of their own, since they also open while an answer runs.
        Dim note As Func(Of Form, Boolean) =
            Function(f As Form) As Boolean
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text Is Nothing AndAlso f.GetType().Name <> "frmCustomMessage" Then Return False
                If noted.Add(f) Then
                    Messages.Add(If(text IsNot Nothing, CStr(text.GetValue(f)), "EXCEPTION " & FormDriver.Find(Of TextBox)(f, "txtMessage").Text))
                    Dim yes As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                    If AnswerYes AndAlso yes IsNot Nothing Then yes.PerformClick() Else f.Close()
                    ' After an unexpected error the dialogs still open are closed, so that the test ends and reports it.
                    If text Is Nothing Then Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
                End If
                Return True
            End Function
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Visible Then note(f)
                               Next
                           End Sub
        t.Start()
        Dim answered As New List(Of Form)
        Dim handler As Action(Of Form) =
            Sub(f As Form)
                answered.Add(f)
                If note(f) Then Return
                If q.Count > 0 Then q.Dequeue()(f) Else f.Close()
            End Sub
        Try
            FormDriver.Answer(Sub() item.PerformClick(), Enumerable.Repeat(handler, 20).ToArray())
        Finally
            t.Stop()
            t.Dispose()
            ' The closed dialogs are disposed here: Mono's finalizer fails on a form left to it.
            answered.Concat(noted).ToList().ForEach(Sub(f) f.Dispose())
        End Try
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("EXCEPTION"))
    End Sub

    ''' <summary>The main window's menu item of the given field name (some are Friend).</summary>
    Private Shared Function Menu(ByVal mm As BribeLor.Mainmenu, ByVal name As String) As ToolStripMenuItem
        Return CType(GetType(BribeLor.Mainmenu).GetProperty(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(mm), ToolStripMenuItem)
    End Function

    ''' <summary>Closes the main window without its save prompt (the edits are not the user's).</summary>
    Private Shared Sub Done(ByVal mm As BribeLor.Mainmenu)
        IxmeTo.Tracker_Module.IsDataChanged = False
        FormDriver.Answer(Sub() mm.Close())
    End Sub

    Private Shared Function Grid(ByVal f As Form, ByVal name As String) As DataGridView
        Return FormDriver.Find(Of DataGridView)(f, name)
    End Function

    ''' <summary>Answers a file dialog with the given path.</summary>
    Private Shared Function FileAnswer(ByVal path As String) As Action(Of Form)
        Return Sub(f As Form)
                   ' Mono's dialog lists its folder on a thread of its own; the answer waits for it to finish.
                   For i As Integer = 1 To 20
                       Application.DoEvents()
                       Threading.Thread.Sleep(25)
                   Next
                   f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
               End Sub
    End Function

    ''' <summary>The value cell of the row of the given parameter in a code grid.</summary>
    Private Shared Function Param(ByVal f As Form, ByVal grid As String, ByVal name As String) As DataGridViewCell
        Return FormDriver.Find(Of DataGridView)(f, grid).Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = name).Cells(2)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        FormDriver.Find(Of Button)(f, name).PerformClick()
    End Sub

    Private Shared Sub SetText(ByVal f As Form, ByVal name As String, ByVal text As String)
        FormDriver.Find(Of Control)(f, name).Text = text
    End Sub

    ''' <summary>Job 19: reference elevations; OK writes grade and base distance into the model's reference elevations.</summary>
    <Fact>
    Public Sub ReferenceElevationsEditorWritesGradeAndBase()
        Dim mm As BribeLor.Mainmenu = Model()
        Dim shown As String = Nothing
        Open(mm, Menu(mm, "mnuRefElevs"), Sub(f)
                                     shown = FormDriver.Find(Of TextBox)(f, "txtGrade").Text
                                     SetText(f, "txtGrade", "12")
                                     SetText(f, "txtRef", "3")
                                     Click(f, "btnCancel")
                                 End Sub)
        Assert.Equal(0.0, mm.Risers.RefElevs.Grade_Elev)
        Open(mm, Menu(mm, "mnuRefElevs"), Sub(f)
                                     SetText(f, "txtGrade", "12")
                                     SetText(f, "txtRef", "3")
                                     CType(FormDriver.Find(Of RadioButton)(f, "optPlantElev"), RadioButton).Checked = True
                                     Click(f, "btnOk")
                                 End Sub)
        Assert.Equal(12.0, mm.Risers.RefElevs.Grade_Elev)
        ' Plant elevations put the bottom of the structure at grade + base distance: 12 + 3 = 15 ft.
        Assert.Equal(15.0, mm.Risers.RefElevs.Elev_Adj, 6)
        Assert.True(Menu(mm, "mnuRefElevs").Checked)
        Done(mm)
    End Sub

    ''' <summary>Job 22: internal pressure by elevation, in the chosen units; a joint efficiency above 1 is refused.</summary>
    <Fact>
    Public Sub PressureEditorWritesPressureAndRefusesEfficiencyAboveOne()
        Dim mm As BribeLor.Mainmenu = Model("METRIC")
        Dim header As String = Nothing
        Open(mm, Menu(mm, "InternalPressureToolStripMenuItem"), Sub(f)
                                                           Dim g As DataGridView = Grid(f, "dgvPressureList")
                                                           header = g.Columns("Elevation").HeaderText & "|" & CStr(g.Item("Elevation", 0).Value)
                                                           g.Item("Pressure", 0).Value = "100"
                                                           g.Item("Joint_Efficiency_Circumferential", 0).Value = "1.2"
                                                           Click(f, "btnOk")
                                                           Assert.True(f.Visible, String.Join(" / ", Messages) & "#" & g.RowCount & "#" & String.Join(",", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value) & ":" & CStr(r.Cells(1).Value))))
                                                           g.Item("Joint_Efficiency_Circumferential", 0).Value = "0.85"
                                                           Click(f, "btnOk")
                                                       End Sub)
        ' The stack top, 100 ft, shows as 30.480 m.
        Assert.Equal("Elevation (m)|30.480", header)
        Assert.Single(Messages)
        Assert.StartsWith("Error, Circumferential 1.2 >= 1", Messages(0))
        Dim p As Object = mm.CurrentRiser.Pressures(0)
        ' 100 kPa = 100 / 6.894757 psi = 14.504 psi
        Assert.Equal(14.504, CDbl(p.Pressure), 3)
        Assert.Equal(0.85, CDbl(p.Circ_Joint_Eff), 6)
        Assert.True(Menu(mm, "InternalPressureToolStripMenuItem").Checked)
        Done(mm)
    End Sub
    ''' <summary>
    ''' Job 23: stack geometry; an elevation above the one over it is refused as it is typed, a new
    ''' diameter and thickness are written on OK and Cancel keeps the old ones. In limited mode the top
    ''' row is the demo height, 260 ft.
    ''' </summary>
    <Fact>
    Public Sub StackGeometryEditorWritesDiametersAndRefusesRisingElevations()
        Dim mm As BribeLor.Mainmenu = Model()
        Dim shown As String = Nothing
        Open(mm, Menu(mm, "mnuStackGeom"), Sub(f)
                                               Grid(f, "dgvDiaList").Item("Dia", 1).Value = "9"
                                               Click(f, "btnCancel")
                                           End Sub)
        Assert.Equal(5.0, mm.CurrentRiser.Diameters(1).Diameter)
        Open(mm, Menu(mm, "mnuStackGeom"), Sub(f)
                                               Dim g As DataGridView = Grid(f, "dgvDiaList")
                                               shown = CStr(g.Item("Elev", 0).Value) & "|" & CStr(g.Item("Elev", 1).Value) & "|" & CStr(g.Item("Dia", 1).Value)
                                               g.Item("Elev", 1).Value = "300"
                                               shown &= "|" & CStr(g.Item("Elev", 1).Value)
                                               g.Item("Elev", 1).Value = "0"
                                               g.Item("Dia", 1).Value = "6"
                                               Grid(f, "dgvThkList").Item("Thk", 1).Value = "0.5"
                                               Click(f, "btnOk")
                                           End Sub)
        Assert.Equal("260.000|0.000|5.000|", shown)
        Assert.Equal({"Diameter elevations must go from highest to lowest elevation. 300 is greater than 260.000"}, Messages)
        Assert.Equal(6.0, mm.CurrentRiser.Diameters(1).Diameter)
        Assert.Equal(0.5, mm.CurrentRiser.Thickness(1).Thickness)
        Assert.True(Menu(mm, "mnuStackGeom").Checked)
        Done(mm)
        ' The order check of OK: two elevations rising from top to bottom are not in order.
        Using f As New IxmeTo.frmStackDims
            Assert.False(f.SortedList(New ArrayList({100.0, 120.0}), 1))
            Assert.True(f.SortedList(New ArrayList({100.0, 60.0, 60.0, 0.0}), 3))
        End Using
    End Sub
    ''' <summary>
    ''' Job 17: design basis; the live load and wind speed are written on OK and kept on Cancel, and
    ''' the codes exported to a *.MSCODE file come back on import (after its Yes/No warning).
    ''' </summary>
    <Fact>
    Public Sub DesignBasisEditorWritesCodesAndExportsAndImportsThem()
        Dim mm As BribeLor.Mainmenu = Model()
        ' The file dialogs list a folder of the test's own: Mono's dialog fails to draw a long listing (BadAlloc,
        ' then its own error message blocks), as of a busy temporary folder.
        Dim dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "editors1-" & Guid.NewGuid().ToString("N"))).FullName
        Dim file As String = IO.Path.Combine(dir, "codes.MSCODE")
        Dim shown As String = Nothing
        Open(mm, Menu(mm, "Basis"), Sub(f)
                                        shown = CStr(Param(f, "dgLiveLoad", "LiveLoad").Value) & "|" & CStr(Param(f, "dgWind", "V").Value)
                                        Param(f, "dgLiveLoad", "LiveLoad").Value = "50"
                                        Click(f, "btnCancel")
                                    End Sub)
        Assert.Equal("100.00|120.00", shown)
        Assert.Equal(100.0, mm.Risers.Codes.LiveLoad.Live_Load)
        Try
            Open(mm, Menu(mm, "Basis"), Sub(f)
                                            Param(f, "dgLiveLoad", "LiveLoad").Value = "50"
                                            Param(f, "dgWind", "V").Value = "130"
                                            Click(f, "btnOk")
                                        End Sub)
            Assert.Equal(50.0, mm.Risers.Codes.LiveLoad.Live_Load)
            Assert.Equal(130.0, mm.Risers.Codes.Wind_ASCE705.V_Input)
            Assert.True(Menu(mm, "Basis").Checked)
            ' The steps run after the answer returns, so that the file dialogs they open get the next answers.
            Open(mm, Menu(mm, "Basis"), Sub(f) f.BeginInvoke(Sub()
                                                                 ' The file dialogs start in that folder (Mono's would start in the folder it last used).
                                                                 For Each d As String In {"SaveFileDialog1", "OpenFileDialog1"}
                                                                     CType(f.GetType().GetProperty(d, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), FileDialog).InitialDirectory = dir
                                                                 Next
                                                                 Click(f, "btnSave")
                                                                 Param(f, "dgLiveLoad", "LiveLoad").Value = "70"
                                                                 AnswerYes = True
                                                                 Click(f, "btnLoad")
                                                                 shown = CStr(Param(f, "dgLiveLoad", "LiveLoad").Value)
                                                                 Click(f, "btnOk")
                                                             End Sub), FileAnswer(file), FileAnswer(file))
            Assert.Equal("50.00", shown)
            Assert.Equal({"This will delete current codes values, do you wish to proceed? 'YES' to delete, 'NO' to keep current codes values."}, Messages)
            Assert.Equal(50.0, mm.Risers.Codes.LiveLoad.Live_Load)
        Finally
            AnswerYes = False
            IO.Directory.Delete(dir, True)
            Done(mm)
        End Try
    End Sub
    ''' <summary>
    ''' Job 28: guides and supports; a free-standing stack without a fixed base is refused (answered
    ''' No), an elevation above the top is refused, and a fixed base support is written on OK.
    ''' </summary>
    <Fact>
    Public Sub SupportEditorWritesFixedBaseAndRefusesOutOfRangeElevation()
        Dim mm As BribeLor.Mainmenu = Model()
        Dim kept As Boolean
        Open(mm, Menu(mm, "mnuGuide"), Sub(f)
                                           Dim g As DataGridView = Grid(f, "dgvSupportList")
                                           Click(f, "btnAddRow")
                                           g.EndEdit()
                                           g.Item("Elev", 0).Value = "150"
                                           g.Item("Desc", 0).Value = "Base"
                                           For Each c As String In {"Fx", "Fy", "Fz", "Mx", "My", "Mz"}
                                               g.Item(c, 0).Value = (c <> "Mx")
                                           Next
                                           Click(f, "btnOk")
                                           g.Item("Mx", 0).Value = True
                                           Click(f, "btnOk")
                                           kept = f.Visible
                                           g.Item("Elev", 0).Value = "0"
                                           Click(f, "btnOk")
                                       End Sub)
        Assert.True(kept)
        Assert.Equal(2, Messages.Count)
        Assert.StartsWith("Error: The stack being modelled appears to be a self supported (Free standing) stack, and therefore requires a fixed support at the base.", Messages(0))
        Assert.StartsWith("Error, Elevation 150 ft > 100", Messages(1))
        Assert.Equal(1, mm.CurrentRiser.RisSupports.Count)
        Dim s As Object = mm.CurrentRiser.RisSupports(0)
        Assert.Equal("Base|0|1|1", s.Desc & "|" & s.Elev & "|" & s.Mx & "|" & s.My)
        Assert.True(Menu(mm, "mnuGuide").Checked)
        Open(mm, Menu(mm, "mnuGuide"), Sub(f)
                                           Grid(f, "dgvSupportList").Item("Elev", 0).Value = "20"
                                           Click(f, "btnCancel")
                                       End Sub)
        Assert.Equal(0.0, CDbl(mm.CurrentRiser.RisSupports(0).Elev))
        Done(mm)
    End Sub

    ''' <summary>Job 26: vertical stiffeners; a bottom above the top is refused, a stiffener is written on OK.</summary>
    <Fact>
    Public Sub VerticalStiffenerEditorWritesStiffenerAndRefusesBottomAboveTop()
        Dim mm As BribeLor.Mainmenu = Model()
        Open(mm, Menu(mm, "mnuVStiff"), Sub(f)
                                            Dim g As DataGridView = Grid(f, "dgvVerticalStiffList")
                                            Click(f, "btnAddRow")
                                            g.EndEdit()
                                            g.Item("Bot_Elev", 0).Value = "40"
                                            g.Item("Top_Elev", 0).Value = "10"
                                            g.Item("Depth", 0).Value = "6"
                                            g.Item("Thk", 0).Value = "0.5"
                                            g.Item("Orientation", 0).Value = "0"
                                            Click(f, "btnOk")
                                            Click(f, "btnCancel")
                                        End Sub)
        Assert.Equal({"Error, the bottom elevation of an attachment is equal to or above the top elevation"}, Messages)
        Open(mm, Menu(mm, "mnuVStiff"), Sub(f)
                                            Dim g As DataGridView = Grid(f, "dgvVerticalStiffList")
                                            Click(f, "btnAddRow")
                                            g.EndEdit()
                                            g.Item("Bot_Elev", 0).Value = "10"
                                            g.Item("Top_Elev", 0).Value = "40"
                                            g.Item("Depth", 0).Value = "6"
                                            g.Item("Thk", 0).Value = "0.5"
                                            g.Item("Orientation", 0).Value = "0"
                                            Click(f, "btnOk")
                                        End Sub)
        Dim v As IxmeTo.VerStiff_Module.clsVerStiff = mm.CurrentRiser.VerStiffs(0)
        ' Blank quantity and shape factor take the code's defaults, 4 and 1.4.
        Assert.Equal("10|40|6|0.5|4|1.4", v.Bot_Elev & "|" & v.Top_Elev & "|" & v.Depth & "|" & v.Thk & "|" & v.Qty & "|" & v.Shape_Fac)
        Assert.True(Menu(mm, "mnuVStiff").Checked)
        Done(mm)
    End Sub

    ''' <summary>Job 21: shape factors; the ladder-and-platform override and manual riser factors are written, an elevation above the top is refused.</summary>
    <Fact>
    Public Sub ShapeFactorEditorWritesOverridesAndRefusesOutOfRangeElevation()
        Dim mm As BribeLor.Mainmenu = Model()
        Open(mm, Menu(mm, "ShapeFactorsToolStripMenuItem"), Sub(f)
                                                                FormDriver.Find(Of CheckBox)(f, "chbLPOverride").Checked = True
                                                                SetText(f, "txtLPShapeFac", "2.5")
                                                                FormDriver.Find(Of RadioButton)(f, "rbManually").Checked = True
                                                                Dim g As DataGridView = Grid(f, "dgvShapeFactorList")
                                                                If g.RowCount = 0 Then g.Rows.Add()
                                                                g.Item("Riser_Elev", 0).Value = "120"
                                                                g.Item("Riser", 0).Value = "0.8"
                                                                Click(f, "btnOk")
                                                                g.Item("Riser_Elev", 0).Value = "100"
                                                                Click(f, "btnOk")
                                                            End Sub)
        Assert.Single(Messages)
        Assert.StartsWith("Error, Elevation 120 ft > 100", Messages(0))
        Dim sf As IxmeTo.Module_ShapeFactors.clsShapeFactors = mm.Risers.Codes.Shape_Factors
        Assert.True(sf.Override_LandP)
        Assert.Equal(2.5, sf.LandP)
        Assert.Equal(100.0, CDbl(sf.Riser_Elev(0)))
        Assert.Equal(0.8, CDbl(sf.Riser(0)))
        Assert.True(Menu(mm, "ShapeFactorsToolStripMenuItem").Checked)
        Done(mm)
    End Sub
    ''' <summary>
    ''' Jobs 19, 22, 23, 28: the changes the editors write survive saving the model (Risers.FileIO
    ''' write) and reading it back into a new model.
    ''' </summary>
    <Fact>
    Public Sub EditorChangesSurviveSaveAndReopen()
        Dim mm As BribeLor.Mainmenu = Model()
        Dim gs As Type = GetType(BribeLor.Mainmenu).Assembly.GetType("AppState.GlobalState")
        Dim path As FieldInfo = gs.GetField("OutputPath", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static)
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "editors1-" & Guid.NewGuid().ToString("N") & ".m4stk")
        Try
            Open(mm, Menu(mm, "mnuRefElevs"), Sub(f)
                                                  SetText(f, "txtGrade", "12")
                                                  Click(f, "btnOk")
                                              End Sub)
            Open(mm, Menu(mm, "InternalPressureToolStripMenuItem"), Sub(f)
                                                                        Grid(f, "dgvPressureList").Item("Pressure", 0).Value = "15"
                                                                        Click(f, "btnOk")
                                                                    End Sub)
            Open(mm, Menu(mm, "mnuGuide"), Sub(f)
                                               Dim g As DataGridView = Grid(f, "dgvSupportList")
                                               Click(f, "btnAddRow")
                                               g.EndEdit()
                                               g.Item("Elev", 0).Value = "0"
                                               g.Item("Desc", 0).Value = "Base"
                                               For Each c As String In {"Fx", "Fy", "Fz", "Mx", "My", "Mz"}
                                                   g.Item(c, 0).Value = True
                                               Next
                                               Click(f, "btnOk")
                                           End Sub)
            Open(mm, Menu(mm, "mnuStackGeom"), Sub(f)
                                                   Grid(f, "dgvDiaList").Item("Dia", 1).Value = "6"
                                                   Click(f, "btnOk")
                                               End Sub)
            path.SetValue(Nothing, file)
            mm.Risers.FileIO("WRITE")
            Dim back As New BribeLor.Riser.clsRiser_Collection
            back.FileIO("open")
            Assert.Equal(12.0, back.RefElevs.Grade_Elev)
            Assert.Equal(15.0, CDbl(back(0).Pressures(0).Pressure))
            Assert.Equal("Base|0", back(0).RisSupports(0).Desc & "|" & back(0).RisSupports(0).Elev)
            Assert.Equal(6.0, back(0).Diameters(1).Diameter)
            Assert.Equal(0.375, back(0).Thickness(1).Thickness)
        Finally
            path.SetValue(Nothing, "")
            IO.File.Delete(file)
            Done(mm)
        End Try
    End Sub
End Class
