Imports System.Reflection
Imports System.Threading

''' <summary>
''' Report jobs (13, 48, 49): printing the report text, the damping-pad material estimate and the
''' batch analysis of a folder, driven through the program's own handlers and forms.
''' </summary>
Public Class ReportJobsTests

    Private Shared Function DialogText(f As Form) As String
        Dim mf = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If mf IsNot Nothing Then Return CStr(mf.GetValue(f))
        If TypeOf f Is IxmeTo.frmCustomMessage Then Return "ERROR " & String.Join(" | ", {"txtMessage", "txtErrorMsg"}.SelectMany(Function(n) f.Controls.Find(n, True)).Select(Function(c) c.Text))
        Return f.Text
    End Function


    ''' <summary>A model with a single base plate of OD 60 in, ID 48 in and 8 bolts.</summary>
    Private Shared Function DampPad(mm As BribeLor.Mainmenu) As IxmeTo.Module_Damping.clsDampPadValretro
        With mm.CurrentRiser.Baseplate
            .Type = "Single Baseplate" : .OD = 60 : .ID = 48 : .NBolt = 8
        End With
        ' As Mainmenu's damping-pad handler hands it on.
        Return New IxmeTo.Module_Damping.clsDampPadValretro With {.BP = mm.CurrentRiser.Baseplate.Clone}
    End Function

    ''' <summary>The value of the first report line of the given name.</summary>
    Private Shared Function Line(o As MecaLibrary.MecaOutput.clsOutput_Collection, name As String) As Double
        For i As Integer = 0 To o.Count - 1
            If o(i).Name = name Then Return CDbl(o(i).Value)
        Next
        Throw New ArgumentException("no line " & name)
    End Function

    ''' <summary>
    ''' Job 13, error path: File > Print with no report file named (nothing saved) says so and opens
    ''' neither the report nor the print setup.
    ''' </summary>
    <Fact>
    Public Sub PrintWithoutASavedFileSaysSo()
        Dim mm = NewMainmenu()
        Try
            GS("ArchivePath") = Nothing
            Dim seen As New List(Of String)
            FormDriver.Answer(Sub() mm.PrintOutput_Click(Nothing, EventArgs.Empty),
                              Repeat(Sub(f)
                                         seen.Add(DialogText(f))
                                         f.Close()
                                     End Sub))
            Assert.Equal({"You have to save the file."}, seen.ToArray())
        Finally
            mm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Job 48: the damping-pad dialog offers the segment counts that divide the 8 bolts (1, 2, 4),
    ''' starts at 8/2 = 4, and OK hands them to Estimate_Nesting. By hand, Ro = 30, Ri = 24:
    ''' chord = π·60/4 − 2·(1/32) = 47.061 in, angle = 47.061/30 rad = 89.88°, width at OD =
    ''' 60·sin(44.94°) = 42.38 in, height = 30 − 24·cos(44.94°) = 13.01 in; across the length
    ''' int(96/42.63)·int(48/13.26) = 2·3 = 6 a sheet; the nested rows give 11 a sheet, so
    ''' 4/11 = 0.364 sheets.
    ''' </summary>
    <Fact>
    Public Sub DampPadEstimateNestsTheSegmentsOnTheSheet()
        Dim mm = NewMainmenu()
        Try
            Dim dp = DampPad(mm)
            Dim offered As Object() = Nothing, shown As String = Nothing
            FormDriver.Answer(Sub() Call New BribeLor.frmDampPadEst().LaunchForm(dp),
                              Sub(f)
                                  Dim cmb = CType(Member(f, "cmbNumSeg"), ComboBox)
                                  offered = cmb.Items.Cast(Of Object).ToArray()
                                  shown = cmb.Text
                                  CType(Member(f, "btnOK"), Button).PerformClick()
                              End Sub)
            Assert.Equal(New Object() {1, 2, 4}, offered)
            Assert.Equal("4", shown)
            Assert.Equal(4, dp.NumSeg)
            Dim o = dp.Estimate_Nesting()
            Assert.Equal(47.061, Line(o, "Chord_Len"), 3)
            Assert.Equal(89.881, Line(o, "Ang"), 3)
            Assert.Equal(42.382, Line(o, "Wod"), 3)
            Assert.Equal(13.012, Line(o, "Ht"), 3)
            Assert.Equal(11, Line(o, "W_NumSegSht"))
            Assert.Equal(6, Line(o, "L_NumSegSht"))
            Assert.Equal(4 / 11, Line(o, "Num_Sheets"), 6)
        Finally
            mm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Job 48, closed without OK: the estimate keeps its own inputs (one segment, 96 × 48 sheet), so
    ''' the segment is the whole ring less the cut-backs: chord = π·60 − 1/16 = 188.433 in; no row
    ''' fits across the length (48/(54 + 0.25) &lt; 1), and one segment takes the one sheet.
    ''' </summary>
    <Fact>
    Public Sub DampPadDialogClosedEstimatesFromItsOwnInputs()
        Dim mm = NewMainmenu()
        Try
            Dim dp = DampPad(mm)
            FormDriver.Answer(Sub() Call New BribeLor.frmDampPadEst().LaunchForm(dp), Sub(f) f.Close())
            Dim o = dp.Estimate_Nesting()
            Assert.Equal(1, Line(o, "NumSeg"))
            Assert.Equal(96, Line(o, "Len"))
            Assert.Equal(188.433, Line(o, "Chord_Len"), 3)
            Assert.Equal(0, Line(o, "L_NumSegSht"))
            Assert.Equal(1, Line(o, "Num_Sheets"))
        Finally
            mm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A source and a report folder named in the program's batch settings file, the report folder
    ''' holding a model that analyses (good.dxf) and one without diameters (bad.dxf) beside its
    ''' result file bad.H_L.
    ''' </summary>
    Private Shared Function BatchFolders(mm As BribeLor.Mainmenu) As String
        Dim root As String = IO.Path.Combine(IO.Path.GetTempPath(), "ReportJobs_" & Guid.NewGuid.ToString("N"))
        Dim src = IO.Path.Combine(root, "src"), dest = IO.Path.Combine(root, "dest")
        IO.Directory.CreateDirectory(src)
        IO.Directory.CreateDirectory(dest)
        Dim appData = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        IO.Directory.CreateDirectory(appData)
        IO.File.WriteAllText(IO.Path.Combine(appData, "BribeLor.xml"), "<Settings><Application Value=""" & src & """/><LastDirectory Value=""" & dest & """/></Settings>")
        BuildStack(mm, 10)
        GS("OutputPath") = IO.Path.Combine(dest, "good.dxf")
        mm.Risers.FileIO("WRITE")
        mm.CurrentRiser.Diameters.Clear()
        GS("OutputPath") = IO.Path.Combine(dest, "bad.dxf")
        mm.Risers.FileIO("WRITE")
        IO.File.WriteAllText(IO.Path.Combine(dest, "bad.H_L"), "result")
        Return root
    End Function

    ''' <summary>
    ''' Job 49 (reached by a master user only; BatchToolProcess itself has no gate): the batch
    ''' analyses each drawing of the report folder; the one that analyses goes to Good\, the one
    ''' that fails Error_Checking goes to Fail\ with its error log left in the report folder, and
    ''' the summary counts one of each.
    ''' </summary>
    <Fact>
    Public Sub BatchSortsTheFolderIntoGoodAndFail()
        Dim mm = NewMainmenu()
        Dim root As String = Nothing
        Try
            root = BatchFolders(mm)
            Dim seen As New List(Of String)
            FormDriver.Answer(Sub() mm.BatchToolProcess(),
                              Repeat(Sub(f)
                                         seen.Add(DialogText(f))
                                         If f.Name = "frmBatchFolders" Then FormDriver.Find(Of Button)(f, "btnOK").PerformClick() Else f.Close()
                                     End Sub))
            Dim dest = IO.Path.Combine(root, "dest")
            Assert.True(IO.File.Exists(IO.Path.Combine(dest, "Good", "good.dxf")))
            Assert.True(IO.File.Exists(IO.Path.Combine(dest, "Fail", "bad.dxf")))
            Assert.True(IO.File.Exists(IO.Path.Combine(dest, "baderror.txt")))
            Dim summary = seen.Single(Function(s) s.StartsWith("Process Completed"))
            Assert.Contains("Number Processed Successfully:  1", summary)
            Assert.Contains("Number Processed Unsuccessfully:  1", summary)
        Finally
            mm.Close()
            If root IsNot Nothing Then IO.Directory.Delete(root, True)
        End Try
    End Sub

    ''' <summary>Job 49: the folders dialog closed without OK stops the batch before any folder is touched.</summary>
    <Fact>
    Public Sub BatchFoldersDialogClosedTouchesNothing()
        Dim mm = NewMainmenu()
        Dim root As String = Nothing
        Try
            root = BatchFolders(mm)
            Dim seen As New List(Of String)
            FormDriver.Answer(Sub() mm.BatchToolProcess(),
                              Repeat(Sub(f)
                                         seen.Add(f.Name)
                                         f.Close()
                                     End Sub))
            Dim dest = IO.Path.Combine(root, "dest")
            Assert.Equal({"frmBatchFolders"}, seen.ToArray())
            Assert.False(IO.Directory.Exists(IO.Path.Combine(dest, "Good")))
            Assert.True(IO.File.Exists(IO.Path.Combine(dest, "good.dxf")))
            Assert.True(IO.File.Exists(IO.Path.Combine(dest, "bad.dxf")))
        Finally
            mm.Close()
            If root IsNot Nothing Then IO.Directory.Delete(root, True)
        End Try
    End Sub
End Class
