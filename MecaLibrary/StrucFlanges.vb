' Holds the bolted flange rings placed along the stack and carries them through file storage,
' weight and centre-of-gravity totals, reporting and a strength check of bolts and plate. Each
' clsStrucFlange is a plain set of dimensions and material values that can compute its own weight.
' clsStrucFlange_Collection keeps the flanges in insertion order and does all the I/O and
' reporting. FileIO reads or writes the list under keys built from a caller-given prefix, while
' FileIO_v5295 rebuilds it from an older sectioned file and fills in fixed material values. Wt_COG
' passes each weight on as a joint load, and StrucFlg_Analysis needs an FEA model whose elements
' cover the flange elevations.
Namespace MecaLibrary
    ''' <summary>
    ''' Structural (bolted) flanges of the stack: a flange ring bolted to its mate, optionally
    ''' with gussets. Dimensions in inches, elevations in ft, stresses in psi.
    ''' </summary>
    Public Module StrucFlanges

        ''' <summary>Set by the flange editor when it is closed with Cancel.</summary>
        Public IsCancelFlage As Boolean

        ''' <summary>
        ''' One flange joint, kept as a pair of identical rings; its properties only store values,
        ''' and Weight is the one member that computes anything from them.
        ''' </summary>
        Public Class clsStrucFlange
            Private _Elev As Double
            ''' <summary>Elevation of the flange (ft).</summary>
            Public Property Elev() As Double
                Get
                    Return _Elev
                End Get
                Set(ByVal value As Double)
                    _Elev = value
                End Set
            End Property
            Private _Dod As Double
            ''' <summary>Outside diameter of the flange (in).</summary>
            Public Property Dod() As Double
                Get
                    Return _Dod
                End Get
                Set(ByVal value As Double)
                    _Dod = value
                End Set
            End Property
            Private _Dbc As Double
            ''' <summary>Bolt circle diameter (in).</summary>
            Public Property Dbc() As Double
                Get
                    Return _Dbc
                End Get
                Set(ByVal value As Double)
                    _Dbc = value
                End Set
            End Property
            Private _Dbolt As Double
            ''' <summary>Bolt diameter (in).</summary>
            Public Property Dbolt() As Double
                Get
                    Return _Dbolt
                End Get
                Set(ByVal value As Double)
                    _Dbolt = value
                End Set
            End Property
            Private _Tf As Double
            ''' <summary>Flange thickness (in).</summary>
            Public Property Tf() As Double
                Get
                    Return _Tf
                End Get
                Set(ByVal value As Double)
                    _Tf = value
                End Set
            End Property
            Private _Tw As Double
            ''' <summary>Weld size, flange to shell (in).</summary>
            Public Property Tw() As Double
                Get
                    Return _Tw
                End Get
                Set(ByVal value As Double)
                    _Tw = value
                End Set
            End Property
            Private _Hg As Double
            ''' <summary>Gusset height (in).</summary>
            Public Property Hg() As Double
                Get
                    Return _Hg
                End Get
                Set(ByVal value As Double)
                    _Hg = value
                End Set
            End Property
            Private _Tg As Double
            ''' <summary>Gusset thickness (in).</summary>
            Public Property Tg() As Double
                Get
                    Return _Tg
                End Get
                Set(ByVal value As Double)
                    _Tg = value
                End Set
            End Property
            Private _Sg As Double
            ''' <summary>Gusset spacing (in).</summary>
            Public Property Sg() As Double
                Get
                    Return _Sg
                End Get
                Set(ByVal value As Double)
                    _Sg = value
                End Set
            End Property
            Private _Fys As Double
            ''' <summary>Yield stress of the flange (psi).</summary>
            Public Property Fys() As Double
                Get
                    Return _Fys
                End Get
                Set(ByVal value As Double)
                    _Fys = value
                End Set
            End Property
            Private _Ef As Double
            ''' <summary>Modulus of the flange (psi).</summary>
            Public Property Ef() As Double
                Get
                    Return _Ef
                End Get
                Set(ByVal value As Double)
                    _Ef = value
                End Set
            End Property
            Private _Fw As Double
            ''' <summary>Strength of the weld metal (psi).</summary>
            Public Property Fw() As Double
                Get
                    Return _Fw
                End Get
                Set(ByVal value As Double)
                    _Fw = value
                End Set
            End Property
            Private _Eb As Double
            ''' <summary>Modulus of the bolts (psi).</summary>
            Public Property Eb() As Double
                Get
                    Return _Eb
                End Get
                Set(ByVal value As Double)
                    _Eb = value
                End Set
            End Property
            Private _Fu As Double
            ''' <summary>Ultimate tensile strength of the bolts (psi).</summary>
            Public Property Fu() As Double
                Get
                    Return _Fu
                End Get
                Set(ByVal value As Double)
                    _Fu = value
                End Set
            End Property
            Private _Fp As Double
            ''' <summary>Bolt pretension, % of the bolt strength.</summary>
            Public Property Fp() As Double
                Get
                    Return _Fp
                End Get
                Set(ByVal value As Double)
                    _Fp = value
                End Set
            End Property
            ''' <summary>
            ''' Weight compares this text exactly and case-sensitively with "With Gussets", so any
            ''' other spelling is weighed as having no gussets.
            ''' </summary>
            Private _Type As String = "No Gussets"
            ''' <summary>"No Gussets" or "With Gussets".</summary>
            Public Property Type() As String
                Get
                    Return _Type
                End Get
                Set(ByVal value As String)
                    _Type = value
                End Set
            End Property
            Private _Flangetype As String = "Plate Flange"
            ''' <summary>Kind of flange, e.g. "Plate Flange".</summary>
            Public Property Flangetype() As String
                Get
                    Return _Flangetype
                End Get
                Set(ByVal value As String)
                    _Flangetype = value
                End Set
            End Property
            Private _NonimalPipeSize As String = ""
            ''' <summary>Nominal pipe size of a standard flange.</summary>
            Public Property NonimalPipeSize() As String
                Get
                    Return _NonimalPipeSize
                End Get
                Set(ByVal value As String)
                    _NonimalPipeSize = value
                End Set
            End Property
            Private _Matl As String = "A-36"
            ''' <summary>Flange material.</summary>
            Public Property Matl() As String
                Get
                    Return _Matl
                End Get
                Set(ByVal value As String)
                    _Matl = value
                End Set
            End Property
            Private _Bolt_Matl As String = "A-325"
            ''' <summary>Bolt material.</summary>
            Public Property Bolt_Matl() As String
                Get
                    Return _Bolt_Matl
                End Get
                Set(ByVal value As String)
                    _Bolt_Matl = value
                End Set
            End Property
            Private _Nbolt As Integer
            ''' <summary>Number of bolts.</summary>
            Public Property Nbolt() As Integer
                Get
                    Return _Nbolt
                End Get
                Set(ByVal value As Integer)
                    _Nbolt = value
                End Set
            End Property
            ''' <summary>
            ''' Each new flange starts with its own empty change collection, but Clone copies only
            ''' the reference, so a clone and its source share this object.
            ''' </summary>
            Private _Chg_Viewport As New Module_Eyeshot.clsEntityChange_Collection
            ''' <summary>Edits made to the flange drawing.</summary>
            Public Property Chg_Viewport() As Module_Eyeshot.clsEntityChange_Collection
                Get
                    Return _Chg_Viewport
                End Get
                Set(ByVal value As Module_Eyeshot.clsEntityChange_Collection)
                    _Chg_Viewport = value
                End Set
            End Property

            ''' <summary>Weight of the pair of flange rings and the gussets (lb), on a shell of outside diameter OD (in).</summary>
            Public Function Weight(ByVal OD As Double) As Double
                ' Volume of two full annular rings between the shell OD and the flange OD, both in
                ' inches; for example Dod = 30, OD = 24 and Tf = 1 give 2·0.7854·(900 − 576) ≈
                ' 508.9 in³.
                Dim Ring As Double = 2 * Math.PI / 4 * (Dod ^ 2 - OD ^ 2) * Tf
                ' Bolt holes through both rings, one per bolt in each, at bolt diameter; 12 bolts
                ' of 1 in with Tf = 1 remove 2·12·0.7854 ≈ 18.8 in³.
                Dim Holes As Double = 2 * Nbolt * Math.PI / 4 * Dbolt ^ 2 * Tf
                Dim Gus As Double = 0
                ' Gussets are taken as rectangular plates of height Hg and radial length (Dod −
                ' OD)/2, two per bolt on each ring; with 12 bolts, Tg = 0.5, Hg = 6 and the sizes
                ' above this gives 4·12·0.5·6·3 = 432 in³.
                If Type = "With Gussets" Then Gus = 2 * 2 * Nbolt * Tg * Hg * (Dod - OD) / 2
                ' The net ring volume is floored at zero so that a shell OD at or above Dod cannot
                ' give a negative weight; the gusset volume is not floored. The factor 0.2836 per
                ' cubic inch gives pounds: the example ring is 490.1·0.2836 ≈ 139 lb, and the
                ' gussets add ≈ 122.5 lb.
                Return Math.Max(Ring - Holes, 0) * 0.2836 + Gus * 0.2836
            End Function

            ''' <summary>
            ''' MemberwiseClone copies every value field, so changing the clone's numbers or strings
            ''' leaves the source untouched, but Chg_Viewport stays the same shared object.
            ''' </summary>
            Public Function Clone() As clsStrucFlange
                Return DirectCast(Me.MemberwiseClone, clsStrucFlange)
            End Function
        End Class

        ''' <summary>
        ''' Untyped CollectionBase list exposed as a typed list of flanges; the rest of the program
        ''' reaches the flanges only through these members.
        ''' </summary>
        Public Class clsStrucFlange_Collection
            Inherits CollectionBase

            Public Sub Add(ByVal Inst As clsStrucFlange)
                List.Add(Inst)
            End Sub

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsStrucFlange
                Get
                    Return CType(List.Item(index), clsStrucFlange)
                End Get
            End Property

            ''' <summary>Outside diameter of the largest flange (in).</summary>
            Public Function Dod() As Double
                Dim D As Double = 0
                For Each F As clsStrucFlange In List
                    D = Math.Max(D, F.Dod)
                Next
                Return D
            End Function

            ''' <summary>Edits made to the drawing of the first flange.</summary>
            Public Function Chg_Viewport() As Module_Eyeshot.clsEntityChange_Collection
                ' For an empty list this returns a new collection that the list does not keep, so
                ' edits made to it are lost.
                If List.Count = 0 Then Return New Module_Eyeshot.clsEntityChange_Collection
                Return Item(0).Chg_Viewport
            End Function

            ''' <summary>
            ''' Each flange is cloned, so positions and numbers can change independently of the
            ''' source list, while the change collections inside stay shared.
            ''' </summary>
            Public Function Clone() As clsStrucFlange_Collection
                Dim Inst As New clsStrucFlange_Collection
                For Each F As clsStrucFlange In List
                    Inst.Add(F.Clone)
                Next
                Return Inst
            End Function

            ''' <summary>
            ''' Elevations come back boxed, in list order and unsorted, one entry per flange.
            ''' </summary>
            Public Function Arraylist_Elev() As ArrayList
                Dim AL As New ArrayList
                For Each F As clsStrucFlange In List
                    AL.Add(F.Elev)
                Next
                Return AL
            End Function

            ''' <summary>
            ''' Reads or writes the flanges. When extracting the part between BotEl and TopEl,
            ''' only the flanges in it are written, measured from BotEl.
            ''' </summary>
            Public Sub FileIO(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter,
                              ByVal ReadOrWrite As String, ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double)
                ' On WRITE, Items is the set that is actually saved; on READ it is filled below
                ' with blank flanges that receive the values read.
                Dim Items As New List(Of clsStrucFlange)
                If ReadOrWrite = "WRITE" Then
                    For Each F As clsStrucFlange In List
                        If Not Extract Then
                            Items.Add(F)
                        ElseIf F.Elev <= TopEl And F.Elev >= BotEl Then
                            Dim F2 As clsStrucFlange = F.Clone
                            F2.Elev = F.Elev - BotEl
                            Items.Add(F2)
                        End If
                    Next
                End If
                ' On WRITE the count saved is the filtered count, so a reader sees just as many
                ' entries as follow.
                Dim Cnt As Integer = Items.Count
                ' Count key comes first and each field after it in a fixed order under a key built
                ' from Variable, the index and the field name, so reading has to use the same
                ' Variable as the write.
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_StrucFlg_Count", Cnt, 0)
                If ReadOrWrite = "READ" Then
                    ' Reading replaces the whole list, and each flange is added only after all of
                    ' its fields and drawing edits are read.
                    List.Clear()
                    For i As Integer = 0 To Cnt - 1
                        Items.Add(New clsStrucFlange)
                    Next
                End If
                For i As Integer = 0 To Cnt - 1
                    Dim F As clsStrucFlange = Items(i)
                    Dim K As String = Variable & "_StrucFlg_" & MecaGeneral.StrInt(i) & "_"
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Elev", F.Elev, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Nbolt", F.Nbolt, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Dod", F.Dod, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Dbc", F.Dbc, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Dbolt", F.Dbolt, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Tf", F.Tf, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Tw", F.Tw, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Hg", F.Hg, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Tg", F.Tg, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Sg", F.Sg, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Fys", F.Fys, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Ef", F.Ef, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Fw", F.Fw, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Eb", F.Eb, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Fu", F.Fu, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Fp", F.Fp, 0)
                    ' These defaults match the field initializers, so a file without these keys
                    ' gives the same strings as a new flange.
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Type", F.Type, "No Gussets")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Flangetype", F.Flangetype, "Plate Flange")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "NonimalPipeSize", F.NonimalPipeSize, "")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Matl", F.Matl, "A-36")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Bolt_Matl", F.Bolt_Matl, "A-325")
                    ' Drawing edits are stored under the same per-flange prefix, so they stay
                    ' linked to their flange by index.
                    F.Chg_Viewport.FileIO(K, objSR, objSW, ReadOrWrite)
                    If ReadOrWrite = "READ" Then List.Add(F)
                Next
            End Sub

            ''' <summary>
            ''' Reads the flanges of an old (v5295) file: section "=structural flanges", a count
            ''' and per flange: elevation, OD, bolt circle, number of bolts, bolt diameter,
            ''' thickness, gusset height, gusset thickness.
            ''' </summary>
            Public Sub FileIO_v5295(ByVal filename As String, ByVal VersionNumber As Integer)
                ' V holds the section's raw values in order: the count first, then eight values
                ' per flange.
                Dim V As List(Of String) = Meca_RefElevs.Read_v5295_Section(filename, "structural flanges")
                ' If the section is missing or empty the method returns before clearing, so any
                ' flanges already loaded are kept.
                If V Is Nothing OrElse V.Count = 0 Then Exit Sub
                Dim Cnt As Integer = CInt(Val(V(0)))
                List.Clear()
                For i As Integer = 0 To Cnt - 1
                    ' Flange i starts at V(1 + 8·i); for example the third flange (i = 2) uses
                    ' V(17) to V(24).
                    Dim k As Integer = 1 + 8 * i
                    ' Stops at the first flange whose eight values are not all present, so a count
                    ' larger than the data gives only the complete flanges.
                    If k + 7 > V.Count - 1 Then Exit For
                    Dim F As New clsStrucFlange
                    F.Elev = Val(V(k)) : F.Dod = Val(V(k + 1)) : F.Dbc = Val(V(k + 2)) : F.Nbolt = CInt(Val(V(k + 3)))
                    F.Dbolt = Val(V(k + 4)) : F.Tf = Val(V(k + 5)) : F.Hg = Val(V(k + 6)) : F.Tg = Val(V(k + 7))
                    ' Gussets are assumed only when both gusset height and thickness are positive;
                    ' Sg and Tw stay at zero.
                    F.Type = If(F.Hg > 0 And F.Tg > 0, "With Gussets", "No Gussets")
                    ' The older format carries no material data, so every flange read this way
                    ' gets these fixed values, in psi for stresses and moduli and in percent for
                    ' Fp.
                    F.Fys = 36000 : F.Ef = 29300000 : F.Eb = 29300000 : F.Fw = 70000 : F.Fu = 90000 : F.Fp = 75
                    List.Add(F)
                Next
            End Sub

            ''' <summary>
            ''' Weight and centre of gravity of the flanges; each is added to RisMasses as a dead
            ''' joint load at its elevation.
            ''' </summary>
            Public Sub Wt_COG(ByRef Output As MecaOutput.clsOutput_Collection, ByRef Wt As Double, ByRef COG As Double, ByVal Units As String,
                              ByVal Diameters As Riser_Diameters.clsDiameter_Collection, ByVal Thickness As Riser_Thickness.clsThickness_Collection,
                              ByRef RisMasses As MembJointLoads.clsRisMembJointLoad_Collection, ByRef TOC As MecaOutput.clsTOC_Collection)
                ' Wt and COG are outputs; they are reset so that totals from an earlier call do
                ' not carry over.
                Wt = 0
                COG = 0
                Dim L_El As New ArrayList, L_Wt As New ArrayList
                For Each F As clsStrucFlange In List
                    ' Shell diameter at the flange elevation, multiplied by 12 so it is in inches
                    ' like the flange sizes passed to Weight.
                    Dim OD As Double = Diameters.FindDia(F.Elev, Thickness, False) * 12
                    Dim W As Double = F.Weight(OD)
                    ' Flanges of zero weight are left out of the total, the COG, the table and the
                    ' joint loads.
                    If W <= 0 Then Continue For
                    Wt += W
                    ' COG builds up as a weight-weighted sum of elevations; 139 lb at 10 ft and
                    ' 261 lb at 50 ft give (1390 + 13050)/400 = 36.1 ft after the division below.
                    COG += W * F.Elev
                    L_El.Add(F.Elev)
                    L_Wt.Add(W)
                    If RisMasses IsNot Nothing Then RisMasses.AddJointLd("Structural Flange", F.Elev, W, "Dead", W)
                Next
                ' The guard avoids dividing by zero when no flange has weight, and COG then stays
                ' at 0.
                If Wt > 0 Then COG /= Wt
                ' Output is created even when nothing is added, so a caller that passed Nothing
                ' always gets a collection back.
                If Output Is Nothing Then Output = New MecaOutput.clsOutput_Collection
                If L_El.Count = 0 Then Exit Sub
                ' The text "Total" in the elevation column and Wt in the weight column make the
                ' table's last row the sum of the rows above.
                L_El.Add("Total")
                L_Wt.Add(Wt)
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("Elev", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_El, "ENGLISH", Units)
                    .Cols.AddCol("Weight", "", MecaUnits.Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Wt, "ENGLISH", Units)
                    .SetAll("", "", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, False, True, True)
                End With
                ' The weight and COG summary goes in first, followed by the detail table and a
                ' blank line.
                Output.AddWtCog("Structural Flanges", Wt, COG, TOC)
                Output.AddTable(Tab)
                Output.AddBlank()
            End Sub

            ''' <summary>Report of the flange data.</summary>
            Public Function Generate_Output(ByVal Units As String, ByVal Diameters As Riser_Diameters.clsDiameter_Collection,
                                            ByVal Thickness As Riser_Thickness.clsThickness_Collection) As MecaOutput.clsOutput_Collection
                Dim Out As New MecaOutput.clsOutput_Collection
                ' With no flanges the report is an empty collection and no table is built.
                If List.Count = 0 Then Return Out
                ' Twelve parallel columns, one per reported field, each filled in list order so
                ' that row n of every column is flange n.
                Dim C(11) As ArrayList
                For k As Integer = 0 To 11
                    C(k) = New ArrayList
                Next
                For Each F As clsStrucFlange In List
                    C(0).Add(F.Elev) : C(1).Add(F.Type) : C(2).Add(F.Dod) : C(3).Add(F.Dbc) : C(4).Add(F.Nbolt) : C(5).Add(F.Dbolt)
                    ' Yield stress is divided by 1000 to go from psi to the thousands of psi that
                    ' the large-stress unit column shows.
                    C(6).Add(F.Tf) : C(7).Add(F.Hg) : C(8).Add(F.Tg) : C(9).Add(F.Matl) : C(10).Add(F.Bolt_Matl) : C(11).Add(F.Fys / 1000)
                Next
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("Elev", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, C(0), "ENGLISH", Units)
                    .Cols.AddCol("Type", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, C(1), "ENGLISH", Units)
                    .Cols.AddCol("OD", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, C(2), "ENGLISH", Units)
                    .Cols.AddCol("BC", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, C(3), "ENGLISH", Units)
                    .Cols.AddCol("N", "Bolts", MecaUnits.Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, C(4), "ENGLISH", Units)
                    .Cols.AddCol("Bolt", "Dia", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, C(5), "ENGLISH", Units)
                    .Cols.AddCol("Thk", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, C(6), "ENGLISH", Units)
                    .Cols.AddCol("Gusset", "Ht", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, C(7), "ENGLISH", Units)
                    .Cols.AddCol("Gusset", "Thk", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, C(8), "ENGLISH", Units)
                    .Cols.AddCol("Matl", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, C(9), "ENGLISH", Units)
                    .Cols.AddCol("Bolt", "Matl", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, C(10), "ENGLISH", Units)
                    .Cols.AddCol("Fy", "", MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, C(11), "ENGLISH", Units)
                    .SetAll("    Structural Flanges", "Structural Flanges:", "", 4, 80, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                End With
                Out.AddTable(Tab)
                Out.AddBlank()
                Return Out
            End Function

            ''' <summary>
            ''' Checks each flange under the worst member end forces of the element above it:
            ''' bolt tension T = 4·M/(N·BC) − W/N against 0.75·Fu·Ab/Ω (ASD, Ω = 2) or φ·0.75·Fu·Ab
            ''' (φ = 0.75); flange bending between the shell and the bolt circle, M = T·(BC − OD)/2
            ''' over the bolt pitch p = π·BC/N, giving the required thickness √(6·M/(p·Fb)),
            ''' Fb = 0.75·Fy (ASD) or 0.9·Fy; and, unless disabled, the bolt pitch of at least 3
            ''' bolt diameters.
            ''' </summary>
            Public Function StrucFlg_Analysis(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal LoadCombos As Meca_Loading.clsLoadCombo_Collection,
                                              ByVal StressCode As String, ByRef TOC As MecaOutput.clsTOC_Collection, ByVal Units As String,
                                              ByVal ASD As Boolean, ByVal DisableFlgBoltSpacing As Boolean,
                                              ByRef CheckOut As Meca_CheckOutput.clsCheckOutput_Collection) As MecaOutput.clsOutput_Collection
                Dim Out As New MecaOutput.clsOutput_Collection
                ' No flanges give an empty report, and CheckOut is not touched.
                If List.Count = 0 Then Return Out
                Dim L_El As New ArrayList, L_M As New ArrayList, L_W As New ArrayList, L_T As New ArrayList, L_Ta As New ArrayList
                Dim L_tr As New ArrayList, L_p As New ArrayList, L_UC As New ArrayList, L_Res As New ArrayList
                For Each F As clsStrucFlange In List
                    ' Flanges at or below elevation zero, or with no bolts or no bolt circle, are
                    ' skipped; the last two would otherwise divide by zero in T and Pitch.
                    If F.Elev <= 0 Or F.Nbolt <= 0 Or F.Dbc <= 0 Then Continue For
                    ' The element index is capped at the last element, so a flange above the top
                    ' of the model is checked against the top element.
                    Dim Index As Integer = Math.Min(FEA.RisElems.FindIndex(F.Elev), FEA.RisElems.Count - 1)
                    Dim El As Riser_Elements.clsRisElem = FEA.RisElems(Index)
                    Dim W As Double = 0, V As Double = 0, M As Double = 0
                    ' W, V and M are filled with the largest end forces of the element's member;
                    ' with inch sizes, M is in inch-pounds and W in pounds.
                    Riser_Elements.Max_Memb_End_Forces(FEA, El.MembNum, 1, W, V, M)
                    ' A bolt circle of N bolts on diameter BC has section modulus N·BC/4, so M
                    ' gives the largest bolt tension, and the axial load shared by N bolts is
                    ' taken off; the result is floored at zero. Example: M = 1,200,000 in-lb, N =
                    ' 12, BC = 30, W = 24,000 lb gives 13,333 − 2,000 = 11,333 lb.
                    Dim T As Double = Math.Max(4 * M / (F.Nbolt * F.Dbc) - W / F.Nbolt, 0)
                    Dim Ab As Double = Math.PI / 4 * F.Dbolt ^ 2
                    ' With Fu = 90,000 psi and a 1 in bolt (Ab = 0.7854 in²), ASD allows
                    ' 0.75·90,000·0.7854/2 ≈ 26,507 lb, so the example bolt unity is about 0.43.
                    Dim Ta As Double = If(ASD, 0.75 * F.Fu * Ab / 2, 0.75 * 0.75 * F.Fu * Ab)
                    ' Element OD is multiplied by 12 so that it is in inches, like BC.
                    Dim OD As Double = El.OD * 12
                    ' Each bolt's tension is spread over one bolt pitch of plate: π·30/12 ≈ 7.854
                    ' in in the example.
                    Dim Pitch As Double = Math.PI * F.Dbc / F.Nbolt
                    Dim Fb As Double = If(ASD, 0.75, 0.9) * F.Fys
                    Dim t_req As Double = 0
                    ' The flange is treated as a plate strip of width Pitch that cantilevers (BC −
                    ' OD)/2 from the shell and carries the bolt force T at its tip; with OD = 24,
                    ' Fb = 27,000 psi the example needs √(204,000/212,058) ≈ 0.98 in. A bolt
                    ' circle inside the shell gives a zero arm.
                    If Fb > 0 Then t_req = Math.Sqrt(6 * T * Math.Max(F.Dbc - OD, 0) / 2 / (Pitch * Fb))
                    ' Unity is the larger of the bolt ratio and the thickness ratio; a zero
                    ' allowable or zero thickness adds nothing, so the example gives max(0.43,
                    ' 0.98) = 0.98.
                    Dim UC As Double = Math.Max(If(Ta > 0, T / Ta, 0), If(F.Tf > 0, t_req / F.Tf, 0))
                    Dim Res As String = If(UC <= 1, "PASS", "FAIL")
                    ' The pitch rule changes only the result text, so UC and the values passed to
                    ' CheckOut do not show a pitch failure.
                    If Not DisableFlgBoltSpacing And Pitch < 3 * F.Dbolt Then Res = "FAIL, pitch < 3d"
                    ' Reported elevations include the model's elevation offset, while the element
                    ' search above uses the stored elevation.
                    L_El.Add(F.Elev + FEA.RisElems.Elev_Adj)
                    ' Moment is divided by 12,000 and forces by 1,000, turning inch-pounds into
                    ' kip-feet and pounds into kips for the large-unit columns.
                    L_M.Add(M / 12000)
                    L_W.Add(W / 1000)
                    L_T.Add(T / 1000)
                    L_Ta.Add(Ta / 1000)
                    L_tr.Add(t_req)
                    L_p.Add(Pitch)
                    L_UC.Add(UC)
                    L_Res.Add(Res)
                Next
                ' Only elevations and unities go to the check summary, in the same order as the
                ' table rows.
                If CheckOut IsNot Nothing Then CheckOut.AddLists("Struc Flange Unity", L_El, L_UC)
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("Elev", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_El, "ENGLISH", Units)
                    .Cols.AddCol("M", "", MecaUnits.Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_M, "ENGLISH", Units)
                    .Cols.AddCol("W", "", MecaUnits.Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_W, "ENGLISH", Units)
                    .Cols.AddCol("T", "Bolt", MecaUnits.Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_T, "ENGLISH", Units)
                    .Cols.AddCol("T", "Allow", MecaUnits.Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Ta, "ENGLISH", Units)
                    .Cols.AddCol("t", "Req'd", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, L_tr, "ENGLISH", Units)
                    .Cols.AddCol("Pitch", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, L_p, "ENGLISH", Units)
                    .Cols.AddCol("Unity", "", MecaUnits.Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, L_UC, "ENGLISH", Units)
                    .Cols.AddCol("Result", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_Res, "ENGLISH", Units)
                    ' The notes print the formulas with the ASD or strength factors chosen above,
                    ' so they always match the numbers in the table.
                    .AddNote("T = 4*M/(N*BC) - W/N;  T Allow = 0.75*Fu*Ab" & If(ASD, "/2", "*0.75"))
                    .AddNote("t Req'd = sqrt(6*T*(BC-OD)/2/(Pitch*Fb)), Fb = " & If(ASD, "0.75", "0.9") & "*Fy")
                    .SetAll("    Structural Flange Analysis", "Structural Flange Analysis:", "", 4, 80, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                End With
                Out.AddTable(Tab)
                Out.AddBlank()
                Return Out
            End Function
        End Class

    End Module
End Namespace
