Imports System.Reflection
Imports BribeLor

''' <summary>
''' Drives the program's own main window in tests: opens it on a small stack, clicks its menu items
''' and the buttons of the editors they open (each modal form that opens going to the next answer,
''' the others noted and closed), and saves and reopens its model. Each test class runs in a process
''' of its own (tests/run.sh), so the lists kept here are one class's alone.
''' </summary>
Public Module EditorDriver

    ''' <summary>What opened under a Click beyond its answers.</summary>
    Private ReadOnly Stray As New List(Of String)
    ''' <summary>The dialogs answered during a Drive.</summary>
    Private ReadOnly Answered As New List(Of Form)

    ''' <summary>A field of the program's Friend module AppState.GlobalState.</summary>
    Public Property GS(ByVal name As String) As Object
        Get
            Return GetType(Mainmenu).Assembly.GetType("AppState.GlobalState").GetField(name, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Nothing)
        End Get
        Set(ByVal value As Object)
            GetType(Mainmenu).Assembly.GetType("AppState.GlobalState").GetField(name, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).SetValue(Nothing, value)
        End Set
    End Property

    ''' <summary>The program's own main window (My.Forms.Mainmenu), which the drawing code draws on.</summary>
    Public Function ProgramMainWindow() As Mainmenu
        Dim myProject As Type = GetType(Mainmenu).Assembly.GetType("My.MyProject")
        Dim forms As Object = myProject.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing)
        ' A window left by an earlier test is dropped (setting it to Nothing disposes it), so Load runs afresh.
        FormDriver.Answer(Sub() forms.GetType.GetProperty("Mainmenu").SetValue(forms, Nothing))
        Return CType(forms.GetType.GetProperty("Mainmenu").GetValue(forms), Mainmenu)
    End Function

    ''' <summary>
    ''' The main window, shown, holding a stack of the given height (ft; 50 ft unless told) of 3 ft
    ''' (36 in) diameter and 0.375 in shell.
    ''' </summary>
    Public Function OpenMain(Optional ByVal units As String = "ENGLISH", Optional ByVal height As Double = 50) As Mainmenu
        ' At start in limited mode no project file is named.
        GS("OutputPath") = ""
        Dim m As Mainmenu = ProgramMainWindow()
        FormDriver.Answer(Sub()
                              m.Show()
                              Application.DoEvents()
                          End Sub)
        m.CurrentRiser.Diameters.Add(0, 3)
        m.CurrentRiser.Diameters.Add(height, 3)
        m.CurrentRiser.Thickness.Add(0, 0.375)
        m.CurrentRiser.Thickness.Add(height, 0.375)
        m.CurrentRiser.Stack_Ht = height
        m.Units = units
        Return m
    End Function

    ''' <summary>Takes the main window down without its exit prompt.</summary>
    Public Sub CloseMain(ByVal m As Mainmenu)
        FormDriver.Answer(Sub() m.Dispose())
    End Sub

    ''' <summary>A menu item or tool button of the main window by its field name (some are Friend).</summary>
    Public Function Menu(ByVal m As Mainmenu, ByVal name As String) As ToolStripItem
        Return CType(GetType(Mainmenu).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(m), ToolStripItem)
    End Function

    ''' <summary>Writes the models to a temporary file and reads them back into a new collection.</summary>
    Public Function SaveAndReopenAll(ByVal m As Mainmenu) As Riser.clsRiser_Collection
        Dim path As String = IO.Path.GetTempFileName()
        Dim before As Object = GS("OutputPath")
        Try
            GS("OutputPath") = path
            m.Risers.FileIO("WRITE")
            Dim back As New Riser.clsRiser_Collection
            back.FileIO("READ")
            Return back
        Finally
            GS("OutputPath") = before
            IO.File.Delete(path)
        End Try
    End Function

    ''' <summary>Writes the model to a temporary file and reads it back: the first riser read.</summary>
    Public Function SaveAndReopen(ByVal m As Mainmenu) As Riser.clsRiser
        Return SaveAndReopenAll(m)(0)
    End Function

    ''' <summary>
    ''' Runs the action with the answers, and gives back what opened beyond them: the text of each
    ''' message box or error dialog, or the form's type name (each is closed).
    ''' </summary>
    Public Function Drive(ByVal act As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim extra As New List(Of String)
        Dim all As List(Of Action(Of Form)) = answers.Select(Function(a) CType(Sub(f)
                                                                                  Answered.Add(f)
                                                                                  a(f)
                                                                              End Sub, Action(Of Form))).ToList()
        For k As Integer = 1 To 8
            all.Add(Sub(f)
                        extra.Add(Describe(f))
                        f.Close()
                    End Sub)
        Next
        Stray.Clear()
        Answered.Clear()
        FormDriver.Answer(act, all.ToArray())
        extra.AddRange(Stray)
        ' The dialogs are disposed here, as Mono's finalizer of an undisposed dialog fails.
        For Each f As Form In Answered
            f.Dispose()
        Next
        Return extra
    End Function

    ''' <summary>The text of a message box or of the program's error dialog, else the form's type name.</summary>
    Public Function Describe(ByVal f As Form) As String
        If f.GetType.FullName.Contains("MessageBox") Then Return MsgText(f)
        If TypeOf f Is IxmeTo.frmCustomMessage Then Return "ERROR " & String.Join(" | ", {"txtMessage", "txtErrorMsg"}.SelectMany(Function(n) f.Controls.Find(n, True)).Select(Function(c) c.Text))
        Return f.GetType.Name
    End Function

    ''' <summary>The text of a message box (Mono's MessageBox form).</summary>
    Public Function MsgText(ByVal f As Form) As String
        Return CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    ''' <summary>An answer that notes a message box's text in the list and closes it with the given result.</summary>
    Public Function Note(ByVal list As List(Of String), Optional ByVal result As DialogResult = DialogResult.OK) As Action(Of Form)
        Return Sub(f)
                   list.Add(Describe(f))
                   f.DialogResult = result
               End Sub
    End Function

    ''' <summary>Number of drawn entities on the viewport layer of the given index.</summary>
    Public Function OnLayer(ByVal m As Mainmenu, ByVal layer As Integer) As Integer
        Dim vp = CType(GetType(Mainmenu).GetProperty("MainViewport", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(m), devDept.Eyeshot.ViewportLayout)
        Dim name As String = vp.Layers(layer).Name
        Return vp.Entities.Cast(Of devDept.Eyeshot.Entities.Entity).Count(Function(e) e.LayerName = name)
    End Function

    ''' <summary>A cell of the named grid of a form, by column name and row.</summary>
    Public Function Cell(ByVal f As Form, ByVal grid As String, ByVal col As String, ByVal row As Integer) As DataGridViewCell
        Return FormDriver.Find(Of DataGridView)(f, grid).Item(col, row)
    End Function

    ''' <summary>
    ''' Clicks a button of a form that is itself being answered, handing each modal form that the click
    ''' opens to the next of the answers (a form with no answer left is closed).
    ''' </summary>
    Public Sub Click(ByVal f As Form, ByVal button As String, ByVal ParamArray answers() As Action(Of Form))
        Within(Sub() FormDriver.Find(Of Button)(f, button).PerformClick(), answers)
    End Sub

    ''' <summary>Runs an action inside a form being answered, handing the modal forms it opens to the answers.</summary>
    Public Sub Within(ByVal act As Action, ByVal ParamArray answers() As Action(Of Form))
        Dim queue As New Queue(Of Action(Of Form))(answers)
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If o.Visible AndAlso o.Modal AndAlso Not before.Contains(o) Then
                                       before.Add(o)
                                       Answered.Add(o)
                                       If queue.Count > 0 Then
                                           queue.Dequeue()(o)
                                       Else
                                           Stray.Add(Describe(o))
                                           o.Close()
                                       End If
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

    ''' <summary>Runs the message loop until the condition holds or the time is up.</summary>
    Public Function Pump(ByVal cond As Func(Of Boolean), ByVal ms As Integer) As Boolean
        Dim sw = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            If cond() Then Return True
            Threading.Thread.Sleep(20)
        End While
        Return cond()
    End Function

    ''' <summary>The main window in limited mode with a new (blank) model, started as the program starts.</summary>
    Public Function NewMainmenu() As Mainmenu
        GS("IsLicensed") = True
        Dim mm As Mainmenu = Nothing
        FormDriver.Answer(Sub()
                              mm = New Mainmenu
                              mm.Show()
                              Pump(Function() Not mm.IsLoading, 10000)
                          End Sub,
                          Repeat(Sub(f)
                                     If f.Name <> "frmLimitedDemo" Then f.Close() : Return
                                     FormDriver.Find(Of RadioButton)(f, "rdNew").Checked = True
                                     FormDriver.Find(Of Button)(f, "btnOk").PerformClick()
                                 End Sub))
        Return mm
    End Function

    ''' <summary>
    ''' A uniform stack of demo height (260 ft), of the given OD (ft), wall 1/2 in, A-36 steel
    ''' (E 29000 ksi cold, 490 lb/ft³), fixed at its base.
    ''' </summary>
    Public Sub BuildStack(ByVal mm As Mainmenu, Optional ByVal od As Double = 10)
        Dim ht As Double = SecuritySoftware.Demo_Stack_Ht(mm.Units)
        With mm.CurrentRiser
            .Diameters.Clear()
            .Diameters.Add(ht, od)
            .Diameters.Add(0, od)
            .Thickness.Clear()
            .Thickness.Add(ht, 0.5)
            .RisMatls.Clear()
            .RisMatls.Add("A-36", ht, 490, 650, 28800, 26100000.0, 16000, 0.0000077, 70, 36000, 29000000.0, 21600, 0.0000064, 58000, 58000)
            .Stack_Ht = ht
        End With
    End Sub

    ''' <summary>The same answer for each of 20 modal forms.</summary>
    Public Function Repeat(ByVal answer As Action(Of Form)) As Action(Of Form)()
        Return Enumerable.Repeat(answer, 20).ToArray()
    End Function

    ''' <summary>The text of a message box, else the form's caption.</summary>
    Public Function DialogText(ByVal f As Form) As String
        Dim mf = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If mf IsNot Nothing Then Return CStr(mf.GetValue(f))
        Return f.Text
    End Function

    ''' <summary>A Friend control or component of a form, by its field name (designer names are hidden).</summary>
    Public Function Member(ByVal f As Object, ByVal name As String) As Object
        Return f.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(f)
    End Function

    ''' <summary>The report as plain text.</summary>
    Public Function ReportText(ByVal o As MecaLibrary.MecaOutput.clsOutput_Collection) As String
        Using rtb As New RichTextBox
            o.RTBAdd("", New MecaLibrary.MecaOutput.clsTOC_Collection, rtb, 0, False, 10, 64)
            Return rtb.Text
        End Using
    End Function

    ''' <summary>The index of the first text entity of the viewport holding the given text, or -1.</summary>
    Public Function TextIndex(ByVal vp As devDept.Eyeshot.ViewportLayout, ByVal part As String) As Integer
        For i As Integer = 0 To vp.Entities.Count - 1
            If TypeOf vp.Entities(i) Is devDept.Eyeshot.Entities.Text AndAlso CType(vp.Entities(i), devDept.Eyeshot.Entities.Text).TextString.Contains(part) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>The screen point of a point of the XY plane, solved from three ScreenToPlane answers.</summary>
    Public Function ScreenOf(ByVal vp As devDept.Eyeshot.ViewportLayout, ByVal p As devDept.Geometry.Point3D) As Point
        Dim o As devDept.Geometry.Point3D = Nothing, ex As devDept.Geometry.Point3D = Nothing, ey As devDept.Geometry.Point3D = Nothing
        vp.ScreenToPlane(New Point(0, 0), devDept.Geometry.Plane.XY, o)
        vp.ScreenToPlane(New Point(1, 0), devDept.Geometry.Plane.XY, ex)
        vp.ScreenToPlane(New Point(0, 1), devDept.Geometry.Plane.XY, ey)
        Dim a As Double = ex.X - o.X, b As Double = ey.X - o.X, c As Double = ex.Y - o.Y, d As Double = ey.Y - o.Y
        Dim det As Double = a * d - b * c, rx As Double = p.X - o.X, ry As Double = p.Y - o.Y
        Return New Point(CInt((d * rx - b * ry) / det), CInt((a * ry - c * rx) / det))
    End Function
End Module
