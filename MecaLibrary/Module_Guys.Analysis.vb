Imports System.IO

Namespace MecaLibrary

    Partial Public Module Module_Guys

        ''' <summary>Steel density, lb/in³.</summary>
        Private Const Steel_Dens As Double = 0.2836

        ''' <summary>
        ''' Equivalent (sag) modulus of a guy after Ernst: E / (1 + (w·Lh)²·A·E / (12·T³)), with w
        ''' the wire weight (kips/in), Lh the horizontal projection (in), T the tension (kips), E
        ''' in ksi and A in in². A slack guy (T &lt;= 0) keeps a thousandth of E.
        ''' </summary>
        Friend Function Ernst_Modulus(ByVal E As Double, ByVal A As Double, ByVal Wt_lb_ft As Double, ByVal Lh As Double, ByVal T As Double) As Double
            If T <= 0 Then Return E * 0.001
            Dim w As Double = Wt_lb_ft / 12000
            Return E / (1 + (w * Lh) ^ 2 * A * E / (12 * T ^ 3))
        End Function

        Partial Public Class clsGuySys

#Region "Geometry and pretension"
            ''' <summary>Radius of the guy pin from the stack centre at guy set i, ft.</summary>
            Private Function PinRadius(ByVal i As Integer, ByVal Diameters As Riser_Diameters.clsDiameter_Collection) As Double
                Dim G As clsGuySet = GuySets(i)
                Dim Dia As Double = Diameters.FindDia(G.Elev)
                Dim r As Double = 0
                If G.GuyLug IsNot Nothing Then r = G.GuyLug.Radius(Dia)
                If r <= 0 Then r = Dia / 2
                Return r
            End Function

            ''' <summary>
            ''' Pin-to-pin chord lengths of every guy (in): from the lug pin on the stack at the
            ''' guy elevation to the dead man, √(ΔR² + ΔH²).
            ''' </summary>
            Public Sub CalcGuyLen(ByVal Diameters As Riser_Diameters.clsDiameter_Collection, ByVal Thickness As Riser_Thickness.clsThickness_Collection)
                For i As Integer = 0 To NumGuys - 1
                    Dim G As clsGuySet = GuySets(i)
                    Dim D As clsDMSet = DMOf(i)
                    Dim rs As Double = PinRadius(i, Diameters)
                    G.LenPin.Clear()
                    G.LenHor.Clear()
                    For j As Integer = 0 To GuysPerSet - 1
                        Dim dR As Double = DMRadius(D, j) - rs
                        Dim dH As Double = G.Elev - DMElev(D, j)
                        G.LenPin.Add(Math.Sqrt(dR ^ 2 + dH ^ 2) * 12)
                        G.LenHor.Add(Math.Abs(dR) * 12)
                    Next
                Next
            End Sub

            ''' <summary>
            ''' Guy lengths, then each guy's pretension PT with the change from the stack's thermal
            ''' growth between the installation and the stack temperature: the lug rises
            ''' α·ΔT·Elev, which stretches the guy by that rise times ΔH/L.
            ''' Also the unstressed lengths that the FEA tensions are measured against.
            ''' </summary>
            Public Sub GuyPTandThermal(ByVal Diameters As Riser_Diameters.clsDiameter_Collection, ByVal Thickness As Riser_Thickness.clsThickness_Collection,
                                       ByVal RisElems As Riser_Elements.clsRisElem_Collection)
                CalcGuyLen(Diameters, Thickness)
                For i As Integer = 0 To NumGuys - 1
                    Dim G As clsGuySet = GuySets(i)
                    Dim D As clsDMSet = DMOf(i)
                    If G.Modulus <= 0 Then G.Modulus = DefaultModulus(G.Type_Guy)
                    Dim Rise As Double = Settings.Alpha * (Settings.Temp_Stack - Settings.Temp_Install) * G.Elev * 12
                    G.PTs.Clear()
                    G.L0.Clear()
                    For j As Integer = 0 To GuysPerSet - 1
                        Dim L As Double = G.LenPin(j)
                        Dim dH As Double = (G.Elev - DMElev(D, j)) * 12
                        Dim Lh As Double = G.LenHor(j)
                        Dim Eeq As Double = Ernst_Modulus(G.Modulus, G.Area, G.Wt, Lh, G.Pretension)
                        Dim dT As Double = 0
                        If L > 0 Then dT = Eeq * G.Area * (Rise * dH / L) / L
                        Dim T As Double = Math.Max(G.Pretension + dT, 0)
                        G.PTs.Add(T)
                        Dim EA As Double = Ernst_Modulus(G.Modulus, G.Area, G.Wt, Lh, T) * G.Area
                        G.L0.Add(If(EA > 0, L / (1 + T / EA), L))
                    Next
                Next
            End Sub

            Private Function DMRadius(ByVal D As clsDMSet, ByVal j As Integer) As Double
                If Symmetrical Or j >= D.Count Then Return D.Radius(0)
                Return D.Radius(j)
            End Function

            Private Function DMElev(ByVal D As clsDMSet, ByVal j As Integer) As Double
                If Symmetrical Or j >= D.Count Then Return D.Elev(0)
                Return D.Elev(j)
            End Function

            Private Function DMOrien(ByVal D As clsDMSet, ByVal j As Integer) As Double
                If j >= D.Count Then Return D.Orien(0) + j * 360.0# / Math.Max(GuysPerSet, 1)
                Return D.Orien(j)
            End Function
#End Region

#Region "FEA model"
            Private Shared Function NextJointNum(ByVal Joints As Meca_FEA.clsJoint_Collection) As Integer
                Dim n As Integer = 0
                For k As Integer = 0 To Joints.Count - 1
                    n = Math.Max(n, CInt(Joints.Item(k).Num))
                Next
                Return n + 1
            End Function

            Private Shared Function NextMembNum(ByVal Members As Meca_FEA.clsMemb_Collection) As Integer
                Dim n As Integer = 0
                For k As Integer = 0 To Members.Count - 1
                    n = Math.Max(n, CInt(Members.Item(k).Num))
                Next
                Return n + 1
            End Function

            ''' <summary>One joint per guy at its dead man (stack along Y, inches).</summary>
            Public Sub Add_Joints_DM(ByRef Joints As Meca_FEA.clsJoint_Collection, ByVal Xshift As Double, ByVal Yshift As Double, ByVal Zshift As Double)
                Dim Num As Integer = NextJointNum(Joints)
                For i As Integer = 0 To NumGuys - 1
                    Dim G As clsGuySet = GuySets(i)
                    Dim D As clsDMSet = DMOf(i)
                    G.JointDM.Clear()
                    For j As Integer = 0 To GuysPerSet - 1
                        Dim a As Double = DMOrien(D, j) * Math.PI / 180
                        Dim R As Double = DMRadius(D, j) * 12
                        Joints.Add(Num, R * Math.Cos(a) + Xshift, DMElev(D, j) * 12 + Yshift, R * Math.Sin(a) + Zshift, 0,
                                   "GuySet " & (i + 1).ToString & " DM " & (j + 1).ToString)
                        G.JointDM.Add(Num)
                        Num += 1
                    Next
                Next
            End Sub

            ''' <summary>
            ''' One joint per guy at its lug pin, at the pin radius in the guy's direction; the
            ''' stack joint at the guy elevation is looked up for the links to the pins.
            ''' </summary>
            Public Sub Add_Joints_Dummy(ByRef Joints As Meca_FEA.clsJoint_Collection, ByVal Diameters As Riser_Diameters.clsDiameter_Collection,
                                        ByVal Xshift As Double, ByVal Yshift As Double, ByVal Zshift As Double)
                Dim Num As Integer = NextJointNum(Joints)
                For i As Integer = 0 To NumGuys - 1
                    Dim G As clsGuySet = GuySets(i)
                    Dim D As clsDMSet = DMOf(i)
                    Dim rs As Double = PinRadius(i, Diameters) * 12
                    G.JointStack = Joints.FindJointNum(0, G.Elev, 0)
                    G.JointDummy.Clear()
                    For j As Integer = 0 To GuysPerSet - 1
                        Dim a As Double = DMOrien(D, j) * Math.PI / 180
                        Joints.Add(Num, rs * Math.Cos(a) + Xshift, G.Elev * 12 + Yshift, rs * Math.Sin(a) + Zshift, 0,
                                   "GuySet " & (i + 1).ToString & " Lug " & (j + 1).ToString)
                        G.JointDummy.Add(Num)
                        Num += 1
                    Next
                Next
            End Sub

            ''' <summary>One cable member per guy from its lug pin to its dead man.</summary>
            Public Sub Add_Membs_Guy(ByRef Members As Meca_FEA.clsMemb_Collection, ByVal Joints As Meca_FEA.clsJoint_Collection, ByVal Hot As Boolean,
                                     ByRef Tensions As clsGuyTension_Collection)
                Dim Num As Integer = NextMembNum(Members)
                For i As Integer = 0 To NumGuys - 1
                    Dim G As clsGuySet = GuySets(i)
                    G.MembGuy.Clear()
                    For j As Integer = 0 To GuysPerSet - 1
                        Members.Add(Num, G.JointDummy(j), G.JointDM(j), MembType_Cable, Joints)
                        G.MembGuy.Add(Num)
                        ' Cold guys carry the installation pretension, hot ones the thermal change too.
                        Dim T As Double = If(Hot, G.PT(j), G.Pretension)
                        Set_Cable_Props(Members(Members.Count - 1), G, j, T)
                        Num += 1
                    Next
                Next
            End Sub

            ''' <summary>One stiff link per guy from the stack joint out to the lug pin joint.</summary>
            Public Sub Add_Membs_Dummy(ByRef Members As Meca_FEA.clsMemb_Collection, ByVal Joints As Meca_FEA.clsJoint_Collection)
                Dim Num As Integer = NextMembNum(Members)
                For i As Integer = 0 To NumGuys - 1
                    Dim G As clsGuySet = GuySets(i)
                    G.MembDummy.Clear()
                    For j As Integer = 0 To GuysPerSet - 1
                        Members.Add(Num, G.JointStack, G.JointDummy(j), MembType_Dummy, Joints)
                        G.MembDummy.Add(Num)
                        Set_Dummy_Props(Members(Members.Count - 1))
                        Num += 1
                    Next
                Next
            End Sub

            ''' <summary>Guy masses (wire weight along each cable member) for the dynamic analysis.</summary>
            Public ReadOnly Property Masses() As MembJointLoads.clsMembJointLoad_Collection
                Get
                    Dim M As New MembJointLoads.clsMembJointLoad_Collection
                    For i As Integer = 0 To NumGuys - 1
                        Dim G As clsGuySet = GuySets(i)
                        For j As Integer = 0 To G.MembGuy.Count - 1
                            M.AddMembUni_lb_per_in(Name:="GuySet " & (i + 1).ToString & " Guy " & (j + 1).ToString, MemNum:=G.MembGuy(j),
                                                   lb_per_in:=G.Wt / 12, Comments:="Guy wire")
                        Next
                    Next
                    Return M
                End Get
            End Property

            ''' <summary>Each guy's starting tension for a load case: its pretension PT at the pin-to-pin length.</summary>
            Public Sub Set_Initial_Tensions(ByVal LoadInfo As Meca_LoadInfo.clsLoadInfo, ByVal LoadsCombo As Meca_Loading.clsLoadCombo_Collection,
                                            ByRef Tensions As clsGuyTension_Collection)
                If Tensions Is Nothing Then Tensions = New clsGuyTension_Collection
                For i As Integer = 0 To NumGuys - 1
                    Dim G As clsGuySet = GuySets(i)
                    For j As Integer = 0 To GuysPerSet - 1
                        Tensions.Add(i, j, LoadInfo.LoadNum, G.PT(j), G.Len_PinToPin(j))
                    Next
                Next
            End Sub

            ''' <summary>
            ''' New guy tensions from the deflected joints: the stretch of each guy's chord over its
            ''' unstressed length times its sag-corrected E·A; a guy cannot push, so the tension
            ''' stays at or above zero.
            ''' </summary>
            Public Sub Calc_New_Tensions(ByVal LoadNum As Integer, ByVal MembEndForces As Meca_FEA.clsMembEndForce_Collection,
                                         ByVal Joints As Meca_FEA.clsJoint_Collection, ByRef Tensions As clsGuyTension_Collection,
                                         ByVal PrimaryLoad As Boolean)
                For i As Integer = 0 To NumGuys - 1
                    Dim G As clsGuySet = GuySets(i)
                    For j As Integer = 0 To Math.Min(GuysPerSet, G.MembGuy.Count) - 1
                        Dim J1 As Meca_FEA.clsJoint = Joints.FindInst(G.JointDummy(j))
                        Dim J2 As Meca_FEA.clsJoint = Joints.FindInst(G.JointDM(j))
                        Dim dX As Double = J2.X - J1.X, dY As Double = J2.Y - J1.Y, dZ As Double = J2.Z - J1.Z
                        Dim L As Double = Math.Sqrt(dX ^ 2 + dY ^ 2 + dZ ^ 2)
                        Dim Lh As Double = Math.Sqrt(dX ^ 2 + dZ ^ 2)
                        Dim Last As clsGuyTension = Tensions.LastIteration(i, j, LoadNum)
                        Dim T0 As Double = If(Last Is Nothing, G.PT(j), Last.Tension)
                        Dim L0 As Double = If(j < G.L0.Count, G.L0(j), G.Len_PinToPin(j))
                        Dim EA As Double = Ernst_Modulus(G.Modulus, G.Area, G.Wt, Lh, T0) * G.Area
                        Dim T As Double = 0
                        If L0 > 0 Then T = Math.Max(EA * (L - L0) / L0, 0)
                        Tensions.Add(i, j, LoadNum, T, L)
                    Next
                Next
            End Sub

            ''' <summary>Cable properties for guy j of set G under tension T: area, sag modulus (psi), no bending.</summary>
            Friend Shared Sub Set_Cable_Props(ByVal Memb As Meca_FEA.clsMemb, ByVal G As clsGuySet, ByVal j As Integer, ByVal T As Double)
                Dim Lh As Double = If(j < G.LenHor.Count, G.LenHor(j), G.Len_PinToPin(j))
                With Memb
                    .MembType = MembType_Cable
                    .Ax = G.Area
                    .E = Ernst_Modulus(G.Modulus, G.Area, G.Wt, Lh, T) * 1000
                    .G = 12000000
                    .Iy = G.Area ^ 2 / (4 * Math.PI) * 0.001
                    .Iz = .Iy
                    .J = 2 * .Iy
                    .Dens = 0
                End With
            End Sub

            Friend Shared Sub Set_Dummy_Props(ByVal Memb As Meca_FEA.clsMemb)
                With Memb
                    .MembType = MembType_Dummy
                    .Ax = 100
                    .E = 29000000
                    .G = 12000000
                    .Iy = 10000
                    .Iz = 10000
                    .J = 20000
                    .Dens = 0
                End With
            End Sub
#End Region

#Region "Weights"
            ''' <summary>
            ''' Weight of the guy lugs with their rings and bands, per guy set, added as dead
            ''' joint loads at the guy elevations. Wt (lb) and Elev (ft, its centre of gravity).
            ''' </summary>
            Public Sub WtGuyLug_COG(ByRef Output As MecaOutput.clsOutput_Collection, ByRef Wt As Double, ByRef Elev As Double, ByVal Units As String,
                                    ByRef TOC As MecaOutput.clsTOC_Collection, ByVal Diameters As Riser_Diameters.clsDiameter_Collection,
                                    ByVal Thickness As Riser_Thickness.clsThickness_Collection, ByRef RisMasses As MembJointLoads.clsRisMembJointLoad_Collection)
                Dim Desc As New ArrayList, Elevs As New ArrayList, Wts As New ArrayList
                Wt = 0 : Elev = 0
                For i As Integer = 0 To NumGuys - 1
                    Dim G As clsGuySet = GuySets(i)
                    Dim L As Meca_GuyLug.clsGuyLugDetail = G.GuyLug
                    If L Is Nothing Then Continue For
                    Dim Din As Double = Diameters.FindDia(G.Elev) * 12
                    Dim V As Double = 0
                    If CStr(L.GuyLugType) = "Double" Then
                        ' Two rings of radial width Hs and thickness Ts, and one plate per guy
                        ' between them reaching Hl + R out, less the hole.
                        V += 2 * Math.PI * (Din + L.Hs) * L.Hs * L.Ts
                        Dim Plate As Double = (L.H - 2 * L.Ts) * (L.Hs + L.Hl) + Math.PI * L.R ^ 2 / 2 - Math.PI * (L.Hd / 2) ^ 2
                        V += GuysPerSet * Math.Max(Plate, 0) * L.Bt
                    Else
                        ' Band of thickness Rt1 over D + B + Rt + 2Rs, and the ring of width
                        ' A + B and thickness Rt on it.
                        V += Math.PI * (Din + L.Rt1) * L.Rt1 * (L.D + L.B + L.Rt + 2 * L.Rs)
                        V += Math.PI * (Din + 2 * L.Rt1 + L.A + L.B) * (L.A + L.B) * L.Rt
                    End If
                    Dim W As Double = V * Steel_Dens
                    If W <= 0 Then Continue For
                    Desc.Add("Guy lug set " & (i + 1).ToString)
                    Elevs.Add(G.Elev)
                    Wts.Add(W)
                    Wt += W
                    Elev += W * G.Elev
                    RisMasses.AddJointLd("Guy lug set " & (i + 1).ToString, G.Elev, W, "Dead", W)
                Next
                If Wt > 0 Then Elev = Elev / Wt
                WtTable(Output, TOC, Units, "Guy Lugs and Bands", Desc, Elevs, Wts, Wt, Elev)
            End Sub

            ''' <summary>
            ''' Weight of the guy wires carried by the stack: half of each wire's weight hangs on
            ''' its lug, added as dead joint loads at the guy elevations. CalcGuyLen must run first.
            ''' </summary>
            Public Sub WtGuyWires_COG(ByRef Output As MecaOutput.clsOutput_Collection, ByRef Wt As Double, ByRef Elev As Double, ByVal Units As String,
                                      ByRef TOC As MecaOutput.clsTOC_Collection, ByRef RisMasses As MembJointLoads.clsRisMembJointLoad_Collection)
                Dim Desc As New ArrayList, Elevs As New ArrayList, Wts As New ArrayList
                Wt = 0 : Elev = 0
                For i As Integer = 0 To NumGuys - 1
                    Dim G As clsGuySet = GuySets(i)
                    Dim W As Double = 0
                    For j As Integer = 0 To G.LenPin.Count - 1
                        W += G.Wt * G.LenPin(j) / 12 / 2
                    Next
                    If W <= 0 Then Continue For
                    Desc.Add("Guy wires set " & (i + 1).ToString)
                    Elevs.Add(G.Elev)
                    Wts.Add(W)
                    Wt += W
                    Elev += W * G.Elev
                    RisMasses.AddJointLd("Guy wires set " & (i + 1).ToString, G.Elev, W, "Dead", W)
                Next
                If Wt > 0 Then Elev = Elev / Wt
                WtTable(Output, TOC, Units, "Guy Wires", Desc, Elevs, Wts, Wt, Elev)
            End Sub

            Private Shared Sub WtTable(ByVal Output As MecaOutput.clsOutput_Collection, ByVal TOC As MecaOutput.clsTOC_Collection, ByVal Units As String,
                                       ByVal Title As String, ByVal Desc As ArrayList, ByVal Elevs As ArrayList, ByVal Wts As ArrayList,
                                       ByVal Wt As Double, ByVal COG As Double)
                If Wt <= 0 Then Exit Sub
                Desc.Add("Total")
                Elevs.Add(COG)
                Wts.Add(Wt)
                Dim T As New MecaTables.clsTableData
                With T
                    .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, Desc, "ENGLISH", Units)
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elevs, "ENGLISH", Units)
                    .Cols.AddCol("Weight", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, Wts, "ENGLISH", Units)
                    .SetAll("", "", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, False, True, True)
                End With
                Output.AddWtCog(Title, Wt, COG, TOC)
                Output.AddTable(T)
                Output.AddBlank()
            End Sub
#End Region

        End Class

    End Module

End Namespace
