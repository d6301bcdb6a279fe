Imports System.IO

''' <summary>
''' Project-file IO and general functions (issue 9): the FileIO routines of the program write a
''' model key by key and read it back; the interpolations of the code tables.
''' </summary>
Public Class FileIOTests

    ' Runs the routine once writing to a temp file, then once reading it (after Edit changes
    ' the text of the file, e.g. to drop a key as an older file would lack it).
    Private Shared Sub WriteThenRead(ByVal Write As Action(Of StreamWriter), ByVal Read As Action(Of StreamReader), Optional ByVal Edit As Func(Of String, String) = Nothing)
        Dim FileName As String = Path.GetTempFileName()
        Try
            Using sw As New StreamWriter(FileName)
                Write(sw)
            End Using
            If Edit IsNot Nothing Then File.WriteAllText(FileName, Edit(File.ReadAllText(FileName)))
            Using sr As New StreamReader(FileName)
                Read(sr)
            End Using
        Finally
            File.Delete(FileName)
        End Try
    End Sub

    <Fact>
    Public Sub MaterialsWrittenByTheirFileIOReadBackEqual()
        Dim Matls As New IxmeTo.Riser_Material.clsRisMatl_Collection
        Matls.Add("SA-516 ""70""", 120.5, 490, 650, 31200, 26400000.0, 17500, 0.0000072, -20, 38000, 29400000.0, 21000, 0.0000061, 68000, 70000, 0.875)
        Matls.Add("SA-36", 60.25, 489.5, 70, 36000, 29000000.0, 20000, 0.0000065, 32, 36000, 29000000.0, 20000, 0.0000065, 58000, 58000)
        Dim Back As New IxmeTo.Riser_Material.clsRisMatl_Collection
        Back.Add("old", 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)
        WriteThenRead(Sub(sw) Matls.FileIO("RISER1", Nothing, sw, "WRITE", False, 0, 0),
                      Sub(sr) Back.FileIO("RISER1", sr, Nothing, "READ", False, 0, 0))
        Assert.Equal(2, Back.Count)
        For i As Integer = 0 To 1
            For Each p In GetType(IxmeTo.Riser_Material.clsRisMatl).GetProperties()
                Assert.Equal(p.GetValue(Matls(i)), p.GetValue(Back(i)))
            Next
        Next
    End Sub

    <Fact>
    Public Sub OlderFileWithoutKeysKeepsTheDefaults()
        Dim Crit As New IxmeTo.Module_Defl_Criteria.clsDefl_Criteria
        Crit.SetAll(IxmeTo.Module_Defl_Criteria.DeflCriteria_Height, 150, 0.04, IxmeTo.Module_Defl_Criteria.DeflCriteria_Diameter, 120, 0.03)
        Dim Back As New IxmeTo.Module_Defl_Criteria.clsDefl_Criteria
        Back.SetAll("None", 1, 1, "None", 1, 1)
        ' The older file has no vortex criteria: its lines are dropped.
        WriteThenRead(Sub(sw) Crit.FileIO(Nothing, sw, "WRITE"),
                      Sub(sr) Back.FileIO(sr, Nothing, "READ"),
                      Function(s) String.Join(vbLf, s.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) Not l.StartsWith("DEFL_CRITERIA.Vortex"))))
        Assert.Equal("Height", Back.Static_Criteria)
        Assert.Equal(150.0, Back.Static_Height)
        Assert.Equal(0.04, Back.Static_Diameter)
        ' The defaults FileIO passes: Meca, 200, 0.05
        Assert.Equal("Meca", Back.Vortex_Criteria)
        Assert.Equal(200.0, Back.Vortex_Height)
        Assert.Equal(0.05, Back.Vortex_Diameter)
    End Sub

    <Fact>
    Public Sub SiteCoefficientInterpolatesInsideAndAtTheEnds()
        ' ASCE 7-10 Table 11.4-1, site class D: Fa = 1.6, 1.4, 1.2, 1.1, 1.0 at Ss = 0.25 ... 1.25
        Dim EQ As New IxmeTo.EQ_IBC12.clsEQ_IBC12
        EQ.SiteClass = "D"
        For Each c In {({0.6, 1.32}), ({0.5, 1.4}), ({1.0, 1.1}), ({1.125, 1.05}), ({0.3, 1.56})}
            EQ.Ss = c(0)
            ' 0.6: 1.4 + (1.2 - 1.4) * 0.1 / 0.25 = 1.32; 1.125: 1.1 - 0.1 * 0.5 = 1.05; 0.3: 1.6 - 0.2 * 0.2 = 1.56
            Assert.Equal(c(1), EQ.Calc_Fa(), 5)
        Next
    End Sub

    <Fact>
    Public Sub SagFactorInterpolatesOverFallingRanges()
        ' The table runs from high to low frequency and the damping steps from 0.2 down to 0.02.
        ' Freq 2.5 sits on a row (0.27, 0.18, 0.14, 0.11); damping 0.15 lies halfway between the
        ' 0.2 column (0.11) and the 0.1 column (0.14): 0.125.
        Assert.Equal(0.125, CDbl(BribeLor.Calcs.CalcSag(2.5F, 0.15F)), 5)
        ' Freq 1.875 lies halfway between rows 2.5 and 1.25; damping 0.05 is the 0.05 column end:
        ' (0.18 + 0.125) / 2 = 0.1525.
        Assert.Equal(0.1525, CDbl(BribeLor.Calcs.CalcSag(1.875F, 0.05F)), 5)
        ' Freq 3 between rows 3.333 (0.188) and 2.5 (0.18) in the 0.05 column, damping 0.075
        ' halfway to the 0.1 column (0.15 / 0.14), fraction 0.333/0.833 = 0.4 down the rows:
        ' 0.188 - 0.008 * 0.4 = 0.184802 and 0.15 - 0.01 * 0.4 = 0.146, then their mean 0.165401.
        Assert.Equal(0.165401, CDbl(BribeLor.Calcs.CalcSag(3.0F, 0.075F)), 4)
    End Sub
End Class
