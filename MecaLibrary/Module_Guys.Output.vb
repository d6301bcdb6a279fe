' Passes guy tensions back to the finite element members, builds the guy system's report tables,
' and reads and writes the guy system in project files. Set_Guy_Memb_Props and
' Set_Dummy_Memb_Props find members by number and hand each one to clsGuySys, using the last
' tension recorded for a load so that cable properties follow the analysis from one iteration to
' the next. Generate_Output, GuyWire_Results and GuyLugAnal each fill parallel ArrayLists, one
' entry per row, and pass them as table columns, so every list of a table must get the same number
' of entries in the same order. FileIO serves both directions through one call sequence, with
' locals carrying the values. FileIO_v5295 imports a plain text guys section that begins with an
' =guys line.
Imports System.IO

Namespace MecaLibrary

    Partial Public Module Module_Guys

        Partial Public Class clsGuySet_Collection

            ''' <summary>
            ''' Linear search by member number. It returns Nothing when no member has Num, and
            ''' callers skip that member.
            ''' </summary>
            Private Shared Function FindMemb(ByVal Members As Meca_FEA.clsMemb_Collection, ByVal Num As Integer) As Meca_FEA.clsMemb
                For k As Integer = 0 To Members.Count - 1
                    If CInt(Members.Item(k).Num) = Num Then Return Members.Item(k)
                Next
                Return Nothing
            End Function

            ''' <summary>
            ''' Sets each guy member's properties for its latest tension of load LoadNum (its
            ''' pretension when none was found yet): the sag modulus follows the tension.
            ''' </summary>
            Public Sub Set_Guy_Memb_Props(ByRef Members As Meca_FEA.clsMemb_Collection, ByVal LoadNum As Integer, ByVal Tensions As clsGuyTension_Collection)
                ' Guy set i and guy j index both the MembGuy list and the tension records, so the
                ' j-th member of a set is taken as its j-th guy.
                For i As Integer = 0 To Count - 1
                    Dim G As clsGuySet = Item(i)
                    For j As Integer = 0 To G.MembGuy.Count - 1
                        Dim M As Meca_FEA.clsMemb = FindMemb(Members, G.MembGuy(j))
                        If M Is Nothing Then Continue For
                        ' Pretension PT(j) is the starting tension. It is replaced by the tension
                        ' of the last recorded iteration for this load once one exists, so on the
                        ' first pass every guy starts at its pretension.
                        Dim T As Double = G.PT(j)
                        If Tensions IsNot Nothing Then
                            Dim Last As clsGuyTension = Tensions.LastIteration(i, j, LoadNum)
                            If Last IsNot Nothing Then T = Last.Tension
                        End If
                        ' The chosen tension goes to Set_Cable_Props, which sets the member's
                        ' properties for that tension.
                        clsGuySys.Set_Cable_Props(M, G, j, T)
                    Next
                Next
            End Sub

            ''' <summary>Sets the stiff link properties of every link from the stack to a lug pin.</summary>
            Public Sub Set_Dummy_Memb_Props(ByRef Members As Meca_FEA.clsMemb_Collection, ByVal LoadNum As Integer, ByVal Tensions As clsGuyTension_Collection)
                For i As Integer = 0 To Count - 1
                    Dim G As clsGuySet = Item(i)
                    For j As Integer = 0 To G.MembDummy.Count - 1
                        Dim M As Meca_FEA.clsMemb = FindMemb(Members, G.MembDummy(j))
                        ' Links get the same stiff properties for every load, whatever the
                        ' tensions are.
                        If M IsNot Nothing Then clsGuySys.Set_Dummy_Props(M)
                    Next
                Next
            End Sub
        End Class

        Partial Public Class clsGuySys

#Region "Output"
            ''' <summary>Input echo of the guy system: the guy sets, their hardware and the dead men.</summary>
            Public Function Generate_Output(ByVal Dir_Angle As Double, ByVal Install_Temp As Double, ByVal Units As String) As MecaOutput.clsOutput_Collection
                ' A header and one summary line, then three tables: the guy sets, their hardware
                ' and the dead men.
                Dim Output As New MecaOutput.clsOutput_Collection
                With Output
                    .AddHdr("Guy Wires", "Guy Wire Input", "", "NEUTRAL")
                    .AddLine("Guys per set: " & GuysPerSet.ToString & If(Symmetrical, ", symmetrical", ", not symmetrical") &
                             ", wind directions every " & Unit_Deg.SendStrToForm(Dir_Angle, Units, True, False) &
                             ", installation temperature " & Unit_Temperature.SendStrToForm(Install_Temp, Units, True, False))
                    .AddBlank()

                    ' One list per column, each filled once per guy set in set order, so row k of
                    ' every column belongs to set k.
                    Dim SetNo As New ArrayList, El As New ArrayList, Dia As New ArrayList, Typ As New ArrayList, BSs As New ArrayList
                    Dim PTs As New ArrayList, Mods As New ArrayList, Areas As New ArrayList, Wts As New ArrayList, Effs As New ArrayList, DMs As New ArrayList
                    Dim StkT As New ArrayList, Shk As New ArrayList, AdjL As New ArrayList, AdjS As New ArrayList, EndT As New ArrayList
                    For i As Integer = 0 To NumGuys - 1
                        Dim G As clsGuySet = GuySets(i)
                        SetNo.Add(i + 1) : El.Add(G.Elev) : Dia.Add(G.Dia) : Typ.Add(G.Type_Guy) : BSs.Add(G.BS)
                        ' DM_Num is zero-based; adding 1 shows the dead-man set number counted
                        ' from 1.
                        PTs.Add(G.Pretension) : Mods.Add(G.Modulus) : Areas.Add(G.Area) : Wts.Add(G.Wt) : Effs.Add(G.Eff) : DMs.Add(G.DM_Num + 1)
                        StkT.Add(G.Hardware.GuyTerm) : Shk.Add(G.Hardware.ShackleSize) : AdjL.Add(G.Hardware.Adj)
                        AdjS.Add(G.Hardware.AdjSize) : EndT.Add(G.Hardware.EndTerm)
                    Next
                    Dim T As New MecaTables.clsTableData
                    With T
                        .Cols.AddCol("Set", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, SetNo, "ENGLISH", Units)
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, El, "ENGLISH", Units)
                        .Cols.AddCol("Dia", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Dia, "ENGLISH", Units)
                        .Cols.AddCol("Type", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, Typ, "ENGLISH", Units)
                        .Cols.AddCol("Break", "Str", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, BSs, "ENGLISH", Units)
                        .Cols.AddCol("Pre-", "tension", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, PTs, "ENGLISH", Units)
                        .Cols.AddCol("E", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Mods, "ENGLISH", Units)
                        .Cols.AddCol("Area", "", Unit_Len_2, HorizontalAlignment.Right, HorizontalAlignment.Center, Areas, "ENGLISH", Units)
                        .Cols.AddCol("Lin Wt", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, Wts, "ENGLISH", Units)
                        .Cols.AddCol("Eff", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Effs, "ENGLISH", Units)
                        .Cols.AddCol("DM", "Set", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, DMs, "ENGLISH", Units)
                        .SetAll("    Guy Wires", "Guy Wires", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                    End With
                    .AddTable(T)
                    .AddBlank()

                    Dim H As New MecaTables.clsTableData
                    With H
                        ' SetNo is reused, so this table has one row per guy set in the same order
                        ' as the first table.
                        .Cols.AddCol("Set", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, SetNo, "ENGLISH", Units)
                        .Cols.AddCol("Stack", "Term", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, StkT, "ENGLISH", Units)
                        .Cols.AddCol("Shackle", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, Shk, "ENGLISH", Units)
                        .Cols.AddCol("Adjuster", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, AdjL, "ENGLISH", Units)
                        .Cols.AddCol("Adj", "Size", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, AdjS, "ENGLISH", Units)
                        .Cols.AddCol("Deadman", "Term", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, EndT, "ENGLISH", Units)
                        .SetAll("    Guy Hardware", "Guy Wire Hardware", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                    End With
                    .AddTable(H)
                    .AddBlank()

                    Dim DSet As New ArrayList, DGuy As New ArrayList, DRad As New ArrayList, DEl As New ArrayList, DOr As New ArrayList
                    ' One row per dead man per guy: 2 dead-man sets with 3 guys per set give 6
                    ' rows, from DM Set 1 Guy 1 to DM Set 2 Guy 3. Each dead-man set must hold
                    ' GuysPerSet radii, elevations and orientations.
                    For d As Integer = 0 To NumDM - 1
                        For j As Integer = 0 To GuysPerSet - 1
                            DSet.Add(d + 1) : DGuy.Add(j + 1)
                            DRad.Add(DMSets(d).Radius(j)) : DEl.Add(DMSets(d).Elev(j)) : DOr.Add(DMSets(d).Orien(j))
                        Next
                    Next
                    Dim DTab As New MecaTables.clsTableData
                    With DTab
                        .Cols.AddCol("DM Set", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, DSet, "ENGLISH", Units)
                        .Cols.AddCol("Guy", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, DGuy, "ENGLISH", Units)
                        .Cols.AddCol("Radius", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, DRad, "ENGLISH", Units)
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, DEl, "ENGLISH", Units)
                        .Cols.AddCol("Orien", "", Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, DOr, "ENGLISH", Units)
                        .SetAll("    Guy Deadmen", "Guy Deadmen", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                    End With
                    .AddTable(DTab)
                    .AddBlank()
                End With
                Return Output
            End Function

            ''' <summary>
            ''' Guy tensions of every load case against the guy strength: breaking strength times
            ''' the end efficiency, over 2 for ASD or times 0.6 otherwise.
            ''' </summary>
            Public Function GuyWire_Results(ByVal LoadInfo As Meca_LoadInfo.clsLoadInfo_Collection, ByVal ASD As Boolean, ByRef TOC As MecaOutput.clsTOC_Collection,
                                            ByVal Units As String, ByVal Tensions As clsGuyTension_Collection,
                                            ByRef CheckOut As Meca_CheckOutput.clsCheckOutput_Collection) As MecaOutput.clsOutput_Collection
                Dim Output As New MecaOutput.clsOutput_Collection
                Dim Ld As New ArrayList, SetNo As New ArrayList, Guy As New ArrayList, Ten As New ArrayList, Lens As New ArrayList
                Dim Allow As New ArrayList, Ratio As New ArrayList
                Dim MaxRatio As Double = 0
                ' Rows run load by load, then set, then guy. A guy with no recorded tension for a
                ' load gets no row. Tensions must not be Nothing here.
                For Each Li As Meca_LoadInfo.clsLoadInfo In LoadInfo
                    For i As Integer = 0 To NumGuys - 1
                        Dim G As clsGuySet = GuySets(i)
                        ' The allowable depends only on the set, so it is computed once per set
                        ' for each load.
                        Dim A As Double = GuyAllowable(G, ASD)
                        For j As Integer = 0 To GuysPerSet - 1
                            Dim t As clsGuyTension = Tensions.LastIteration(i, j, Li.LoadNum)
                            If t Is Nothing Then Continue For
                            Ld.Add(Li.LoadDesc_Long) : SetNo.Add(i + 1) : Guy.Add(j + 1)
                            ' ActualLength is divided by 12 before it goes into the Length column.
                            Ten.Add(t.Tension) : Lens.Add(t.ActualLength / 12) : Allow.Add(A)
                            ' A zero allowable gives a ratio of 0 instead of a division by zero,
                            ' so such a guy never raises MaxRatio. With BS_Eff 100 in ASD the
                            ' allowable is 50, and a tension of 40 gives 0.8.
                            Dim r As Double = If(A > 0, t.Tension / A, 0)
                            Ratio.Add(r)
                            ' MaxRatio starts at 0 and keeps the highest ratio over every load,
                            ' set and guy.
                            MaxRatio = Math.Max(MaxRatio, r)
                        Next
                    Next
                Next
                With Output
                    .AddHdr("Guy Wire Tensions", "Guy Wire Tensions", If(ASD, "Allowable = BS x Eff / 2", "Design strength = 0.6 x BS x Eff"), "NEUTRAL")
                    Dim TTab As New MecaTables.clsTableData
                    With TTab
                        .Cols.AddCol("Load", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, Ld, "ENGLISH", Units)
                        .Cols.AddCol("Set", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, SetNo, "ENGLISH", Units)
                        .Cols.AddCol("Guy", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, Guy, "ENGLISH", Units)
                        .Cols.AddCol("Length", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Lens, "ENGLISH", Units)
                        .Cols.AddCol("Tension", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Ten, "ENGLISH", Units)
                        .Cols.AddCol("Allow", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Allow, "ENGLISH", Units)
                        .Cols.AddCol("Ratio", "", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Ratio, "ENGLISH", Units)
                        .SetAll("    Guy Wire Tensions", "Guy Wire Tensions", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                    End With
                    .AddTable(TTab)
                    ' A ratio of exactly 1 still reads OK.
                    .AddLine("Maximum guy tension ratio = " & Format(MaxRatio, "0.000") & If(MaxRatio <= 1, "  OK", "  OVERSTRESSED"))
                    .AddBlank()
                End With
                Return Output
            End Function

            Friend Shared Function GuyAllowable(ByVal G As clsGuySet, ByVal ASD As Boolean) As Double
                ' BS_Eff over 2 for ASD, otherwise 0.6 times BS_Eff; for BS_Eff 90 that is 45 or
                ' 54.
                Return If(ASD, G.BS_Eff / 2, 0.6 * G.BS_Eff)
            End Function

            ''' <summary>
            ''' Guy lugs under the largest guy tension of their set: bearing stress on the pin hole
            ''' and shear stress on the two tear-out planes from the hole to the lug edge.
            ''' </summary>
            Public Function GuyLugAnal(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal ASD As Boolean, ByVal Units As String, ByRef TOC As MecaOutput.clsTOC_Collection,
                                       ByRef CheckOut As Meca_CheckOutput.clsCheckOutput_Collection) As MecaOutput.clsOutput_Collection
                Dim Output As New MecaOutput.clsOutput_Collection
                ' With no guy sets the output is empty, with no header.
                If NumGuys = 0 Then Return Output
                Dim Tensions As clsGuyTension_Collection = FEA.GuyTensions
                Dim SetNo As New ArrayList, Typ As New ArrayList, Tmax As New ArrayList, fb As New ArrayList, fv As New ArrayList
                For i As Integer = 0 To NumGuys - 1
                    Dim G As clsGuySet = GuySets(i)
                    Dim L As Meca_GuyLug.clsGuyLugDetail = G.GuyLug
                    ' Sets without a lug detail get no row.
                    If L Is Nothing Then Continue For
                    ' Without FEA tensions the pretension is used; otherwise the largest tension
                    ' of the set from the analysis.
                    Dim T As Double = If(Tensions Is Nothing, G.Pretension, Tensions.MaxTension(i))
                    Dim tPl As Double, Rl As Double, Hd As Double
                    ' A Double lug takes its thickness from Bt and its edge distance from R; any
                    ' other type takes them from Pt and B. Hd is the hole in both cases.
                    If CStr(L.GuyLugType) = "Double" Then
                        tPl = L.Bt : Rl = L.R : Hd = L.Hd
                    Else
                        tPl = L.Pt : Rl = L.B : Hd = L.Hd
                    End If
                    SetNo.Add(i + 1)
                    Typ.Add(CStr(L.GuyLugType))
                    Tmax.Add(T)
                    ' Bearing is T over hole diameter times thickness; T 30 on a 2 in. hole in a 1
                    ' in. plate gives 15.
                    fb.Add(If(Hd * tPl > 0, T / (Hd * tPl), 0))
                    ' Tear-out acts on two planes, each running from the hole edge to the lug
                    ' edge, a length of R minus half the hole. With R 4, Hd 2 and t 1 each plane
                    ' is 3 long, so 30 / (2 x 3 x 1) = 5. Zero or negative geometry gives 0
                    ' instead of a division.
                    fv.Add(If((Rl - Hd / 2) * tPl > 0, T / (2 * (Rl - Hd / 2) * tPl), 0))
                Next
                With Output
                    .AddHdr("Guy Lugs", "Guy Lug Stresses", "", "NEUTRAL")
                    Dim Tb As New MecaTables.clsTableData
                    With Tb
                        .Cols.AddCol("Set", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, SetNo, "ENGLISH", Units)
                        .Cols.AddCol("Lug", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, Typ, "ENGLISH", Units)
                        .Cols.AddCol("Max", "Tension", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Tmax, "ENGLISH", Units)
                        .Cols.AddCol("Bearing", "fp", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fb, "ENGLISH", Units)
                        .Cols.AddCol("Tear-out", "fv", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fv, "ENGLISH", Units)
                        .SetAll("    Guy Lugs", "Guy Lug Stresses", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                    End With
                    .AddTable(Tb)
                    .AddBlank()
                End With
                Return Output
            End Function
#End Region

#Region "File IO"
            ''' <summary>
            ''' Reads or writes the guy system. With Extract (writing), only guy sets between BotEl
            ''' and TopEl are written, their elevations shifted down by BotEl.
            ''' </summary>
            Public Sub FileIO(ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String,
                              Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)
                ' Every key starts with Variable and _Guys_, so several guy systems can share a
                ' file under different prefixes.
                Dim k As String = Variable & "_Guys_"
                Dim Reading As Boolean = (ReadOrWrite = "READ")
                Dim Keep As New List(Of Integer)
                ' Keep lists the sets to write. When reading it stays empty, and the set count
                ' comes from the file.
                If Not Reading Then
                    For i As Integer = 0 To NumGuys - 1
                        ' With Extract, only sets with BotEl ≤ Elev ≤ TopEl are kept, both ends
                        ' included; without it every set is kept.
                        If Not Extract OrElse (GuySets(i).Elev >= BotEl And GuySets(i).Elev <= TopEl) Then Keep.Add(i)
                    Next
                End If
                ' Elevations are shifted only when writing an extract, so the extracted piece
                ' starts at 0: a set at 120 with BotEl 100 is written at 20. Reading never shifts.
                Dim Shift As Double = If(Extract And Not Reading, BotEl, 0)

                ' The header values pass through locals. When writing they carry the current
                ' values; when reading they are copied into the object just below.
                Dim nSets As Integer = Keep.Count
                Dim nDM As Integer = NumDM
                Dim nPer As Integer = GuysPerSet
                Dim Sym As Integer = If(Symmetrical, 1, 0)
                Dim Ori As Integer = CInt(Orien)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "NumSets", nSets, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "NumDM", nDM, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "GuysPerSet", nPer, 3)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "Symmetrical", Sym, 1)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "Orien", Ori, 0)
                If Reading Then
                    ' Clear must run before the dead men and sets are added, or the items read
                    ' would be appended to the old ones.
                    Clear()
                    GuysPerSet = nPer
                    Symmetrical = (Sym <> 0)
                    Orien = CType(Ori, SelectOrien)
                End If
                ' Settings are handled right after the header, under the same Variable.
                Settings.FileIO(Variable, objSR, objSW, ReadOrWrite)

                ' Every dead-man set is written, even when extracting, and its elevations get the
                ' same shift as the guy sets.
                For d As Integer = 0 To nDM - 1
                    Dim DMs As clsDMSet = If(Reading, New clsDMSet, DMSets(d))
                    Dim Rads As New ArrayList, Els As New ArrayList, Ors As New ArrayList
                    For j As Integer = 0 To nPer - 1
                        ' When reading, DMs is new, so these starting values only hold places for
                        ' what the file gives.
                        Dim r As Double = DMs.Radius(j), e As Double = DMs.Elev(j) - Shift, o As Double = DMs.Orien(j)
                        ' Keys carry both indexes; with Variable "A", the second dead man's third
                        ' radius is A_Guys_DM1_Radius2.
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "DM" & d.ToString & "_Radius" & j.ToString, r, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "DM" & d.ToString & "_Elev" & j.ToString, e, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "DM" & d.ToString & "_Orien" & j.ToString, o, 0)
                        Rads.Add(r) : Els.Add(e) : Ors.Add(o)
                    Next
                    If Reading Then
                        ' SetAll receives the dead-man index d as its number.
                        DMs.SetAll("", d, Rads, Els, Ors)
                        DMSets.Add(DMs)
                    End If
                Next

                For n As Integer = 0 To nSets - 1
                    ' When writing, n walks the kept sets, so extracted sets are renumbered 0, 1,
                    ' 2 in the file whatever their original indexes. Their DM_Num values are
                    ' written unchanged.
                    Dim G As clsGuySet = If(Reading, New clsGuySet, GuySets(Keep(n)))
                    Dim s As String = k & "Set" & n.ToString & "_"
                    Dim El As Double = G.Elev - Shift
                    ' Nothing strings become empty strings before they are written.
                    Dim Dia As Double = G.Dia, Typ As String = If(G.Type_Guy, ""), BS As Double = G.BS, Pre As Double = G.Pretension
                    Dim Md As Double = G.Modulus, Ar As Double = G.Area, Wt As Double = G.Wt, Eff As Double = G.Eff
                    Dim SE As Double = G.StkEff, DE As Double = G.DeMEff, DMn As Integer = G.DM_Num
                    Dim Hw As clsGuyHardware = G.Hardware
                    Dim GT As String = If(Hw.GuyTerm, ""), SS As String = If(Hw.ShackleSize, ""), Ad As String = If(Hw.Adj, "")
                    Dim AT As String = If(Hw.AdjType, ""), AS_ As String = If(Hw.AdjSize, ""), ET As String = If(Hw.EndTerm, "")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Elev", El, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Dia", Dia, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Type", Typ, "EXIWRC")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "BS", BS, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Pretension", Pre, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Modulus", Md, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Area", Ar, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Wt", Wt, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Eff", Eff, 0.8)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "StkEff", SE, 1)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "DeMEff", DE, 0.8)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "DM_Num", DMn, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "GuyTerm", GT, "Spelter")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "ShackleSize", SS, "N/A")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Adj", Ad, "Turnbuckle")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "AdjType", AT, "Jaw-Jaw")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "AdjSize", AS_, "")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "EndTerm", ET, "Rope Clips")
                    ' The set's guy lug details, as the guy lug editor leaves them.
                    With If(G.GuyLug, New Meca_GuyLug.clsGuyLugDetail)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_Type", .GuyLugType, "None")
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_Description", .GuyLugDescription, "")
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_Material", .Material, "A-36")
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_IsWireRope", .IsWireRope, True)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_IsValidData", .IsValidData, False)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_DistFromODOfRepadToHole", .DistFromODOfRepadToHole, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_RadiusOfLug", .RadiusOfLug, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_DistFromTopOfLugToHole", .DistFromTopOfLugToHole, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_SingleLugThickness", .SingleLugThickness, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_SingleHoleDiameter", .SingleHoleDiameter, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_StiffeningRingThickness", .StiffeningRingThickness, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_RepadBandThickness", .RepadBandThickness, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_RepadBandExtensionAboveOrBelowLug", .RepadBandExtensionAboveOrBelowLug, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_CheekPlateThickness", .CheekPlateThickness, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_CheekPlateOD", .CheekPlateOD, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_SingleFilletWeldLegSize", .SingleFilletWeldLegSize, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_LugHeight", .LugHeight, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_DistFromEdgeOfStiffenerToHole", .DistFromEdgeOfStiffenerToHole, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_LugRadius", .LugRadius, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_LugThickness", .LugThickness, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_HoleDiameter", .HoleDiameter, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_ThicknessOfCheekPlate", .ThicknessOfCheekPlate, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_ODOfCheckPlate", .ODOfCheckPlate, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_DepthOfStiffeners", .DepthOfStiffeners, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_ThicknessOfStiffeners", .ThicknessOfStiffeners, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, s & "Lug_FilletWeldLegSize", .FilletWeldLegSize, 0)
                    End With
                    If Reading Then
                        ' The values read are copied into the new set only after every key of the
                        ' set has been read.
                        G.Elev = El : G.Dia = Dia : G.Type_Guy = Typ : G.BS = BS : G.Pretension = Pre
                        G.Modulus = Md : G.Area = Ar : G.Wt = Wt : G.Eff = Eff : G.StkEff = SE : G.DeMEff = DE : G.DM_Num = DMn
                        ' Hw is the same object as G.Hardware, so filling it fills the set's
                        ' hardware.
                        Hw.GuyTerm = GT : Hw.ShackleSize = SS : Hw.Adj = Ad : Hw.AdjType = AT : Hw.AdjSize = AS_ : Hw.EndTerm = ET
                        ' A lug detail on the set takes its elevation and wire diameter from the
                        ' set, so the two agree.
                        If G.GuyLug IsNot Nothing Then
                            G.GuyLug.Elevation = El
                            G.GuyLug.GuyWireDia = Dia
                        End If
                        GuySets.Add(G)
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Reads the guys from a file of the 5.2 format: after the line "=guys", the number of
            ''' guy sets and guys per set, then per set its elevation, wire diameter, wire type,
            ''' breaking strength, pretension and efficiency followed by each guy's dead-man
            ''' radius, elevation and orientation (one dead-man set per guy set). A file without
            ''' that section leaves the guys as they are.
            ''' </summary>
            Public Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)
                ' Uses the Visual Basic file-number functions. The Finally closes the file on
                ' every path, including the early exit when no section is found.
                Dim f As Integer = FreeFile()
                FileOpen(f, filename, OpenMode.Input)
                Try
                    Dim Found As Boolean = False
                    Do While Not EOF(f)
                        Dim Ln As String = MecaFileIO.StripQuotesEnds(LineInput(f)).Trim
                        ' The line is trimmed, and the text after = is compared with guys ignoring
                        ' case, so =guys and = GUYS both start the section.
                        If Ln.StartsWith("=") AndAlso Ln.Substring(1).Trim.Equals("guys", StringComparison.OrdinalIgnoreCase) Then
                            Found = True
                            Exit Do
                        End If
                    Loop
                    If Not Found Then Exit Sub
                    Dim nSets As Integer, nPer As Integer
                    Input(f, nSets)
                    Input(f, nPer)
                    ' The guys are cleared only after the section is found, so a file without it
                    ' leaves them intact.
                    Clear()
                    ' A count of zero or less keeps the current GuysPerSet, which then also sets
                    ' how many dead-man triples are read per set.
                    If nPer > 0 Then GuysPerSet = nPer
                    For i As Integer = 0 To nSets - 1
                        Dim G As New clsGuySet
                        Dim El, Dia, BS, Pre, Eff As Double
                        Dim Typ As String = ""
                        Input(f, El) : Input(f, Dia) : Input(f, Typ) : Input(f, BS) : Input(f, Pre) : Input(f, Eff)
                        G.Elev = El : G.Dia = Dia : G.Type_Guy = Typ : G.BS = BS : G.Pretension = Pre : G.Eff = Eff
                        ' The file carries no modulus, so it comes from the wire type.
                        G.Modulus = DefaultModulus(Typ)
                        ' Types starting with USER skip GetWtAreaBS.
                        If Not Typ.StartsWith("USER") Then G.GetWtAreaBS()
                        ' A positive breaking strength from the file replaces whatever GetWtAreaBS
                        ' left; zero keeps the looked-up value.
                        If BS > 0 Then G.BS = BS
                        Dim Rads As New ArrayList, Els As New ArrayList, Ors As New ArrayList
                        For j As Integer = 0 To GuysPerSet - 1
                            Dim r, e, o As Double
                            Input(f, r) : Input(f, e) : Input(f, o)
                            Rads.Add(r) : Els.Add(e) : Ors.Add(o)
                        Next
                        ' Each guy set gets its own dead-man set at the same index, so DM_Num
                        ' equals i.
                        Dim D As New clsDMSet
                        D.SetAll("", i, Rads, Els, Ors)
                        DMSets.Add(D)
                        G.DM_Num = i
                        GuySets.Add(G)
                    Next
                Finally
                    FileClose(f)
                End Try
            End Sub
#End Region

        End Class

    End Module

End Namespace
