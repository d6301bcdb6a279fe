' Holds the geometry and materials of a stack's base plate in one class and checks it under the
' forces at the base. Calculation_All reads the member end forces of the lowest riser element for
' each combined load and feeds moment, weight and shear into Calculation. It then builds a report
' table from the results that Calculation leaves in the object's properties, so those properties
' have to be read right after each call. Weight feeds Wt_COG, which also adds the plate as a dead
' joint load. WindArea adds the width that sticks out beside the gussets to the riser elements,
' and FileIO reads or writes every input field through one shared sequence of keys.
Namespace MecaLibrary
    ''' <summary>
    ''' The base plate of the stack with its anchor bolts, gussets and chairs, and the check of
    ''' the bolts, the concrete and the plate under the forces at the base. Dimensions in
    ''' inches, stresses in psi.
    ''' </summary>
    Public Module Baseplate_Module

        Public Class clsBaseplate
            ''' <summary>
            ''' Each input property wraps a private field, so that FileIO can pass the field itself
            ''' to LineIO by reference and have it filled on read.
            ''' </summary>
            Private _OD As Double = 0
            ''' <summary>Outside diameter of the base plate (in).</summary>
            Public Property OD() As Double
                Get
                    Return _OD
                End Get
                Set(ByVal value As Double)
                    _OD = value
                End Set
            End Property
            Private _ID As Double = 0
            ''' <summary>Inside diameter of the base plate (in).</summary>
            Public Property ID() As Double
                Get
                    Return _ID
                End Get
                Set(ByVal value As Double)
                    _ID = value
                End Set
            End Property
            Private _BCD As Double = 0
            ''' <summary>Bolt circle diameter (in).</summary>
            Public Property BCD() As Double
                Get
                    Return _BCD
                End Get
                Set(ByVal value As Double)
                    _BCD = value
                End Set
            End Property
            Private _Dbolt As Double = 0
            ''' <summary>Anchor bolt diameter (in).</summary>
            Public Property Dbolt() As Double
                Get
                    Return _Dbolt
                End Get
                Set(ByVal value As Double)
                    _Dbolt = value
                End Set
            End Property
            Private _At As Double = 0
            ''' <summary>Tensile stress area of one bolt (in²).</summary>
            Public Property At() As Double
                Get
                    Return _At
                End Get
                Set(ByVal value As Double)
                    _At = value
                End Set
            End Property
            Private _Dbh As Double = 0
            ''' <summary>Bolt hole diameter in the base plate (in).</summary>
            Public Property Dbh() As Double
                Get
                    Return _Dbh
                End Get
                Set(ByVal value As Double)
                    _Dbh = value
                End Set
            End Property
            Private _Tb As Double = 0
            ''' <summary>Base plate thickness (in).</summary>
            Public Property Tb() As Double
                Get
                    Return _Tb
                End Get
                Set(ByVal value As Double)
                    _Tb = value
                End Set
            End Property
            Private _Hg As Double = 0
            ''' <summary>Gusset height (in).</summary>
            Public Property Hg() As Double
                Get
                    Return _Hg
                End Get
                Set(ByVal value As Double)
                    _Hg = value
                End Set
            End Property
            Private _Tg As Double = 0
            ''' <summary>Gusset thickness (in).</summary>
            Public Property Tg() As Double
                Get
                    Return _Tg
                End Get
                Set(ByVal value As Double)
                    _Tg = value
                End Set
            End Property
            Private _Wg As Double = 0
            ''' <summary>Distance between the two gussets of a bolt (in).</summary>
            Public Property Wg() As Double
                Get
                    Return _Wg
                End Get
                Set(ByVal value As Double)
                    _Wg = value
                End Set
            End Property
            Private _Tt As Double = 0
            ''' <summary>Thickness of the top ring of a continuous chair (in).</summary>
            Public Property Tt() As Double
                Get
                    Return _Tt
                End Get
                Set(ByVal value As Double)
                    _Tt = value
                End Set
            End Property
            Private _Pt As Double = 0
            ''' <summary>Top plate thickness (in).</summary>
            Public Property Pt() As Double
                Get
                    Return _Pt
                End Get
                Set(ByVal value As Double)
                    _Pt = value
                End Set
            End Property
            Private _Pl As Double = 0
            ''' <summary>Top plate length, radial (in).</summary>
            Public Property Pl() As Double
                Get
                    Return _Pl
                End Get
                Set(ByVal value As Double)
                    _Pl = value
                End Set
            End Property
            Private _Pw As Double = 0
            ''' <summary>Top plate width (in).</summary>
            Public Property Pw() As Double
                Get
                    Return _Pw
                End Get
                Set(ByVal value As Double)
                    _Pw = value
                End Set
            End Property
            Private _Pdh As Double = 0
            ''' <summary>Top plate hole diameter (in).</summary>
            Public Property Pdh() As Double
                Get
                    Return _Pdh
                End Get
                Set(ByVal value As Double)
                    _Pdh = value
                End Set
            End Property
            Private _Fw As Double = 0.25
            ''' <summary>Fillet weld leg size (in).</summary>
            Public Property Fw() As Double
                Get
                    Return _Fw
                End Get
                Set(ByVal value As Double)
                    _Fw = value
                End Set
            End Property
            Private _TempC As Double = 70
            ''' <summary>Cold temperature (°F).</summary>
            Public Property TempC() As Double
                Get
                    Return _TempC
                End Get
                Set(ByVal value As Double)
                    _TempC = value
                End Set
            End Property
            Private _TempH As Double = 70
            ''' <summary>Hot temperature (°F).</summary>
            Public Property TempH() As Double
                Get
                    Return _TempH
                End Get
                Set(ByVal value As Double)
                    _TempH = value
                End Set
            End Property
            Private _Fbolt As Double = 58000
            ''' <summary>Allowable tensile stress of the bolts (psi).</summary>
            Public Property Fbolt() As Double
                Get
                    Return _Fbolt
                End Get
                Set(ByVal value As Double)
                    _Fbolt = value
                End Set
            End Property
            ''' <summary>
            ''' Calculation uses Fyh and Eh when its Hot argument is True, and Fyc and Ec otherwise.
            ''' </summary>
            Private _Fyc As Double = 36000
            ''' <summary>Yield stress, cold (psi).</summary>
            Public Property Fyc() As Double
                Get
                    Return _Fyc
                End Get
                Set(ByVal value As Double)
                    _Fyc = value
                End Set
            End Property
            Private _Fyh As Double = 36000
            ''' <summary>Yield stress, hot (psi).</summary>
            Public Property Fyh() As Double
                Get
                    Return _Fyh
                End Get
                Set(ByVal value As Double)
                    _Fyh = value
                End Set
            End Property
            Private _Ec As Double = 29300000
            ''' <summary>Modulus, cold (psi).</summary>
            Public Property Ec() As Double
                Get
                    Return _Ec
                End Get
                Set(ByVal value As Double)
                    _Ec = value
                End Set
            End Property
            Private _Eh As Double = 29300000
            ''' <summary>Modulus, hot (psi).</summary>
            Public Property Eh() As Double
                Get
                    Return _Eh
                End Get
                Set(ByVal value As Double)
                    _Eh = value
                End Set
            End Property
            Private _Density As Double = 490
            ''' <summary>Density of the plate (lb/ft³).</summary>
            Public Property Density() As Double
                Get
                    Return _Density
                End Get
                Set(ByVal value As Double)
                    _Density = value
                End Set
            End Property
            Private _u As Double = 0.3
            ''' <summary>Poisson's ratio.</summary>
            Public Property u() As Double
                Get
                    Return _u
                End Get
                Set(ByVal value As Double)
                    _u = value
                End Set
            End Property
            ''' <summary>
            ''' Together with the bolt modulus this gives the modular ratio N; with the defaults,
            ''' 29,300,000 / 3,000,000 ≈ 9.77.
            ''' </summary>
            Private _Econc As Double = 3000000
            ''' <summary>Modulus of the concrete (psi).</summary>
            Public Property Econc() As Double
                Get
                    Return _Econc
                End Get
                Set(ByVal value As Double)
                    _Econc = value
                End Set
            End Property
            Private _Fc As Double = 1000
            ''' <summary>Allowable bearing stress of the concrete (psi).</summary>
            Public Property Fc() As Double
                Get
                    Return _Fc
                End Get
                Set(ByVal value As Double)
                    _Fc = value
                End Set
            End Property
            Private _Spacing As Double = 8
            ''' <summary>Bolt spacing, in bolt diameters.</summary>
            Public Property Spacing() As Double
                Get
                    Return _Spacing
                End Get
                Set(ByVal value As Double)
                    _Spacing = value
                End Set
            End Property
            ''' <summary>
            ''' Added to the required plate thickness in Calculation.
            ''' </summary>
            Private _CA As Double = 0
            ''' <summary>Corrosion allowance (in).</summary>
            Public Property CA() As Double
                Get
                    Return _CA
                End Get
                Set(ByVal value As Double)
                    _CA = value
                End Set
            End Property
            Private _Type As String = "None"
            ''' <summary>"None", "Single Baseplate", "Single Baseplate with Gussets", "Chair Continuous Plates" or "Chair Segmented Plate".</summary>
            Public Property Type() As String
                Get
                    Return _Type
                End Get
                Set(ByVal value As String)
                    _Type = value
                End Set
            End Property
            Private _Material As String = "A-36"
            ''' <summary>Plate material.</summary>
            Public Property Material() As String
                Get
                    Return _Material
                End Get
                Set(ByVal value As String)
                    _Material = value
                End Set
            End Property
            Private _Bolt_Matl As String = "A-307 Gr. C"
            ''' <summary>Bolt material.</summary>
            Public Property Bolt_Matl() As String
                Get
                    Return _Bolt_Matl
                End Get
                Set(ByVal value As String)
                    _Bolt_Matl = value
                End Set
            End Property
            Private _NBolt As Integer = 4
            ''' <summary>Number of anchor bolts.</summary>
            Public Property NBolt() As Integer
                Get
                    Return _NBolt
                End Get
                Set(ByVal value As Integer)
                    _NBolt = value
                End Set
            End Property
            Private _Num_Gusset As Integer = 2
            ''' <summary>Gussets per bolt (1 or 2; 0 without gussets).</summary>
            Public Property Num_Gusset() As Integer
                Get
                    Return _Num_Gusset
                End Get
                Set(ByVal value As Integer)
                    _Num_Gusset = value
                End Set
            End Property
            ''' <summary>
            ''' With no initializer this starts False, so a new object uses the neutral-axis
            ''' iteration.
            ''' </summary>
            Private _TensionSTS As Boolean
            ''' <summary>
            ''' True: bolt tension from the rigid plate rule 4·M/(N·BCD) − W/N; False: from the
            ''' neutral axis of the bolts and the concrete (Brownell and Young).
            ''' </summary>
            Public Property TensionSTS() As Boolean
                Get
                    Return _TensionSTS
                End Get
                Set(ByVal value As Boolean)
                    _TensionSTS = value
                End Set
            End Property
            Private _Chg_Viewport As New Module_Eyeshot.clsEntityChange_Collection
            ''' <summary>Edits made to the base plate drawing.</summary>
            Public Property Chg_Viewport() As Module_Eyeshot.clsEntityChange_Collection
                Get
                    Return _Chg_Viewport
                End Get
                Set(ByVal value As Module_Eyeshot.clsEntityChange_Collection)
                    _Chg_Viewport = value
                End Set
            End Property

            ''' <summary>Values of k (neutral axis depth / bolt circle) of the last calculation, one per iteration.</summary>
            Public Property List_Kval As New ArrayList
            ''' <summary>Values of the concrete constant Cc of the last calculation, one per iteration.</summary>
            Public Property List_Cc As New ArrayList
            ''' <summary>Equivalent steel thickness of the bolts on the bolt circle, N·At/(π·BCD) (in).</summary>
            Public Property tt1 As Double
            ''' <summary>Width of concrete bearing less tt1 (in).</summary>
            Public Property tt2 As Double
            ''' <summary>Modular ratio Es/Ec of the bolts to the concrete.</summary>
            Public Property N As Double
            ''' <summary>True when the last calculation found the base plate overstressed or could not be done.</summary>
            Public Property IsError As Boolean
            ''' <summary>Results of the last calculation: bolt load (lb), bolt stress, concrete stress, required thickness (in), unity.</summary>
            Public Property Bolt_Load As Double
            ''' <summary>
            ''' Set only when Calculation gets past its guard on bolt data; an early exit leaves the
            ''' previous call's values in place.
            ''' </summary>
            Public Property Bolt_Stress As Double
            Public Property Conc_Stress As Double
            Public Property Tb_Req As Double
            Public Property Unity As Double

            ''' <summary>
            ''' MemberwiseClone copies fields shallowly, so the two ArrayLists are cloned to give
            ''' the copy its own iteration history. Chg_Viewport is not cloned, so the copy and the
            ''' original share one collection.
            ''' </summary>
            Public Function Clone() As clsBaseplate
                Dim Inst As clsBaseplate = DirectCast(Me.MemberwiseClone, clsBaseplate)
                Inst.List_Kval = CType(List_Kval.Clone, ArrayList)
                Inst.List_Cc = CType(List_Cc.Clone, ArrayList)
                Return Inst
            End Function

            ''' <summary>Tensile area of a bolt: At, or 0.7854·(d − 0.9743/n)² with n = 8 threads per inch.</summary>
            Private Function Bolt_Area() As Double
                ' A positive At is used as given. Otherwise the thread formula with 8 threads per
                ' inch applies; Dbolt 1 gives 0.7854·(1 − 0.1218)² ≈ 0.606 in².
                If At > 0 Then Return At
                ' A diameter of zero or less gives an area of 0, which makes Calculation stop with
                ' "bolts are not defined".
                If Dbolt <= 0 Then Return 0
                Return 0.7854 * (Dbolt - 0.9743 / 8) ^ 2
            End Function

            ''' <summary>The lowest riser element, the one standing on the base plate.</summary>
            Public Function Find_RisElem(ByVal FEA As Meca_RisFEA.clsRisFEA) As Riser_Elements.clsRisElem
                Return FEA.RisElems.FindElem_ElBot(0)
            End Function

            ''' <summary>
            ''' Checks the base under moment M (in-lb), weight W (lb, down) and shear V (lb).
            ''' Bolt tension: with TensionSTS, T = 4·M/(N·BCD) − W/N; otherwise the bolts and the
            ''' concrete are two rings on the bolt circle (radius r) and the neutral axis is found
            ''' by iteration: for k, cos α = 1 − 2k, the concrete and bolt resultants are
            ''' Cc = 2(sin α − α cos α)/(1 − cos α) and Ct = 2((π − α) cos α + sin α)/(1 + cos α),
            ''' their distances from the centre zc = r(α − sin α cos α)/(2(sin α − α cos α)) and
            ''' zt = r((π − α) + sin α cos α)/(2((π − α) cos α + sin α)); Ft = (M − W·zc)/(zc + zt),
            ''' Fc = Ft + W, fs = Ft/(tt1·r·Ct), fc = Fc/((tt2 + n·tt1)·r·Cc) and the next
            ''' k = 1/(1 + fs/(n·fc)). The plate: a cantilever of the bearing width outside the
            ''' shell, t = l·√(3·fc/(0.75·Fy)).
            ''' </summary>
            Public Sub Calculation(ByVal RisElem As Riser_Elements.clsRisElem, ByVal Hot As Boolean, ByVal M As Double, ByVal W As Double,
                                   ByVal V As Double, ByVal LoadNum As Integer, ByVal Config As Meca_FEA.clsConfig,
                                   ByVal WorstCase As Meca_WorstCase.clsWorstCase_Collection, ByRef MsgBoxStr As String,
                                   ByVal Units As String, ByRef TOC As MecaOutput.clsTOC_Collection)
                ' The lists are emptied so that they hold only this call's iterations.
                List_Kval.Clear()
                List_Cc.Clear()
                IsError = False
                Dim Ab As Double = Bolt_Area()
                Dim r As Double = BCD / 2
                ' Without bolts, bolt area or bolt circle, the divisions below would be by zero.
                ' The call sets IsError, adds one zero to each list so they are never empty, and
                ' leaves the result properties as they were.
                If NBolt <= 0 Or Ab <= 0 Or r <= 0 Then
                    IsError = True
                    MsgBoxStr &= "Base plate: bolts are not defined." & vbNewLine
                    List_Kval.Add(0.0)
                    List_Cc.Add(0.0)
                    Exit Sub
                End If
                Dim Fy As Double = If(Hot, Fyh, Fyc)
                Dim Es As Double = If(Hot, Eh, Ec)
                ' An Econc of zero or less falls back to a ratio of 10.
                N = If(Econc > 0, Es / Econc, 10)
                ' Spreads the bolt area round the bolt circle as a thin ring: 4 bolts of 0.606 in²
                ' on BCD 24 give 2.424/(π·24) ≈ 0.0321 in.
                tt1 = NBolt * Ab / (Math.PI * BCD)
                Dim Width As Double = (OD - ID) / 2
                ' Bearing ring width less the bolt ring, clamped at 0; OD 30 and ID 18 give width
                ' 6 and tt2 ≈ 5.968.
                tt2 = Math.Max(Width - tt1, 0)
                ' Only the size of the moment counts; its direction is dropped.
                M = Math.Abs(M)
                Dim Ft As Double, f_s As Double, f_c As Double
                If TensionSTS Then
                    ' M 1,200,000 in-lb, W 20,000 lb, 4 bolts, BCD 24: 4·1,200,000/96 = 50,000,
                    ' less 20,000/4 = 5,000, gives T = 45,000 lb per bolt.
                    Dim T As Double = 4 * M / (NBolt * BCD) - W / NBolt
                    ' A negative T means the weight outweighs the moment and there is no uplift,
                    ' so T is clamped at 0. Ft counts the half of the bolts taken in tension, and
                    ' f_s is per bolt: 45,000/0.606 ≈ 74,300 psi.
                    Ft = Math.Max(T, 0) * NBolt / 2
                    f_s = Math.Max(T, 0) / Ab
                    Dim Abear As Double = Math.PI / 4 * (OD ^ 2 - ID ^ 2)
                    Dim Sbear As Double = Math.PI / 32 * (OD ^ 4 - ID ^ 4) / Math.Max(OD, 0.0001)
                    ' Concrete stress of a hollow circular section, W/A + M/S. With OD 30 and ID
                    ' 18, A ≈ 452.4 in² and S ≈ 2,307 in³, so the numbers above give 44.2 + 520.1
                    ' ≈ 564 psi. The Max keeps the divisor of S non-zero when OD is 0.
                    f_c = If(Abear > 0, W / Abear, 0) + If(Sbear > 0, M / Sbear, 0)
                    ' No iteration runs here, so one zero goes into each list to keep them from
                    ' being empty.
                    List_Kval.Add(0.0)
                    List_Cc.Add(0.0)
                Else
                    ' Starting guess: the same formula as the update below, with the allowables in
                    ' place of the stresses. An Fc under 1 is taken as 1. The defaults give
                    ' 58,000/(9.77·1,000) ≈ 5.94, so k ≈ 0.144.
                    Dim k As Double = 1 / (1 + Fbolt / (N * Math.Max(Me.Fc, 1)))
                    For Iter As Integer = 1 To 50
                        ' Keeping k in [0.001, 0.999] keeps cos α in [−0.998, 0.998], so neither 1
                        ' − cos α nor 1 + cos α in the divisors reaches zero.
                        k = Math.Min(Math.Max(k, 0.001), 0.999)
                        ' k 0.5 gives cos α 0 and α π/2, the neutral axis through the centre. Then
                        ' Cc = Ct = 2 and zc = zt = π·r/4, which is about 9.42 for r 12.
                        Dim cosA As Double = 1 - 2 * k
                        Dim a As Double = Math.Acos(cosA), sinA As Double = Math.Sin(a)
                        Dim Cc As Double = 2 * (sinA - a * cosA) / (1 - cosA)
                        Dim Ct As Double = 2 * ((Math.PI - a) * cosA + sinA) / (1 + cosA)
                        Dim zc As Double = r * (a - sinA * cosA) / (2 * (sinA - a * cosA))
                        Dim zt As Double = r * ((Math.PI - a) + sinA * cosA) / (2 * ((Math.PI - a) * cosA + sinA))
                        ' Each trial k and its Cc are recorded before the stresses are worked out
                        ' from them, so the last entry is the k behind the final stresses. A
                        ' converged kNew is not added.
                        List_Kval.Add(k)
                        List_Cc.Add(Cc)
                        ' Moment balance: the weight at the centre takes W·zc off the moment, and
                        ' the bolt force acts over zc + zt. With k 0.5 and r 12, M 1,200,000 and W
                        ' 20,000 give (1,200,000 − 188,500)/18.85 ≈ 53,660 lb.
                        Ft = (M - W * zc) / (zc + zt)
                        ' Zero or negative tension means the weight holds the whole base down. The
                        ' stresses switch to the hollow-section formula and the loop ends at once.
                        If Ft <= 0 Then
                            ' The whole base is in compression.
                            Ft = 0
                            f_s = 0
                            Dim Abear As Double = Math.PI / 4 * (OD ^ 2 - ID ^ 2)
                            Dim Sbear As Double = Math.PI / 32 * (OD ^ 4 - ID ^ 4) / Math.Max(OD, 0.0001)
                            f_c = If(Abear > 0, W / Abear, 0) + If(Sbear > 0, M / Sbear, 0)
                            Exit For
                        End If
                        ' The concrete resultant carries the bolt tension plus the weight.
                        Dim Fcomp As Double = Ft + W
                        ' Stress equals the resultant over ring thickness times r times the
                        ' coefficient; 53,660/(0.0321·12·2) ≈ 69,500 psi for the trial above.
                        f_s = Ft / (tt1 * r * Ct)
                        ' The bolt ring counts n times in compression: 5.968 + 9.77·0.0321 ≈ 6.28,
                        ' so f_c = 73,660/(6.28·12·2) ≈ 489 psi.
                        f_c = Fcomp / ((tt2 + N * tt1) * r * Cc)
                        ' For the trial above, 69,500/(9.77·489) ≈ 14.6 gives kNew ≈ 0.064, so the
                        ' next trial moves the axis.
                        Dim kNew As Double = 1 / (1 + f_s / (N * f_c))
                        ' Stops once k changes by less than 0.0001. If that never happens, the
                        ' stresses of the 50th trial stand.
                        If Math.Abs(kNew - k) < 0.0001 Then
                            k = kNew
                            Exit For
                        End If
                        k = kNew
                    Next
                End If
                Conc_Stress = f_c
                Bolt_Stress = f_s
                ' Stress times the area of one bolt, so Bolt_Load is per bolt; in the rigid-plate
                ' branch it equals T.
                Bolt_Load = f_s * Ab
                ' Plate thickness: the bearing width outside the shell as a cantilever.
                Dim ShellOD As Double = If(RisElem IsNot Nothing, RisElem.OD * 12, ID)
                Dim l As Double = Math.Max((OD - ShellOD) / 2, 0)
                ' OD 30 and a shell of 24 give l = 3. With f_c 489 and Fy 36,000 that is
                ' 3·√(1,467/27,000) ≈ 0.70 in, plus CA. An Fy of zero or less leaves CA alone.
                Tb_Req = If(Fy > 0, l * Math.Sqrt(3 * f_c / (0.75 * Fy)), 0) + CA
                ' Unity is the largest of the three ratios; a ratio is skipped when its allowable
                ' or its thickness is zero or less.
                Unity = 0
                If Fbolt > 0 Then Unity = Math.Max(Unity, f_s / Fbolt)
                If Me.Fc > 0 Then Unity = Math.Max(Unity, f_c / Me.Fc)
                If Tb > 0 Then Unity = Math.Max(Unity, Tb_Req / Tb)
                If Unity > 1 Then
                    IsError = True
                    ' Appended, so MsgBoxStr gathers the messages of every call it is passed to.
                    MsgBoxStr &= "Base plate overstressed for load " & MecaGeneral.StrInt(LoadNum) & ", unity " & Format(Unity, "0.000") & vbNewLine
                End If
            End Sub

            ''' <summary>
            ''' Checks the base for each load combination of a solved model, with the forces at the
            ''' foot of the lowest member.
            ''' </summary>
            Public Function Calculation_All(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal LoadCombos As Meca_Loading.clsLoadCombo_Collection,
                                            ByVal ASD As Boolean, ByRef TOC As MecaOutput.clsTOC_Collection, ByVal Units As String,
                                            ByRef CheckOut As Meca_CheckOutput.clsCheckOutput_Collection) As MecaOutput.clsOutput_Collection
                Dim Out As New MecaOutput.clsOutput_Collection
                ' No base plate type, or no element to stand on, gives an empty collection.
                If Type = "None" Or Type = "" Then Return Out
                Dim El As Riser_Elements.clsRisElem = Find_RisElem(FEA)
                If El Is Nothing Then Return Out
                Dim L_Load As New ArrayList, L_M As New ArrayList, L_W As New ArrayList, L_V As New ArrayList, L_T As New ArrayList
                Dim L_fs As New ArrayList, L_fc As New ArrayList, L_tb As New ArrayList, L_UC As New ArrayList, L_Res As New ArrayList
                Dim Msg As String = ""
                ' The model is used through Object, so LoadInfo, MemberEndForces and their members
                ' are bound late and resolved only when each line runs.
                Dim F As Object = FEA
                For Each LI As Object In F.LoadInfo
                    ' Primary loads are skipped, so only combinations are checked.
                    If LI.PrimaryLoad Then Continue For
                    Dim MF As Object = F.MemberEndForces.GetForces(El.MembNum, 2, MecaGeneral.StrInt(LI.LoadNum), 0)
                    ' A load without forces is skipped and gets no row, so the table can have
                    ' fewer rows than loads.
                    If MF Is Nothing Then Continue For
                    ' Fx is negated to give W as a downward load. Shear and moment are the
                    ' resultants of their two transverse parts, so My 3 and Mz 4 give 5.
                    Dim W As Double = -CDbl(MF.Fx)
                    Dim V As Double = Math.Sqrt(CDbl(MF.Fy) ^ 2 + CDbl(MF.Fz) ^ 2)
                    Dim M As Double = Math.Sqrt(CDbl(MF.My) ^ 2 + CDbl(MF.Mz) ^ 2)
                    ' Calculation overwrites the result properties, which are read straight after
                    ' it below.
                    Calculation(El, FEA.Config.Hot, M, W, V, CInt(LI.LoadNum), FEA.Config, Nothing, Msg, Units, TOC)
                    L_Load.Add(CStr(LI.LoadDesc_Long))
                    ' For the table, in-lb ÷ 12,000 gives ft-kips, lb ÷ 1,000 gives kips and psi ÷
                    ' 1,000 gives ksi; the concrete stress stays in psi.
                    L_M.Add(M / 12000)
                    L_W.Add(W / 1000)
                    L_V.Add(V / 1000)
                    L_T.Add(Bolt_Load / 1000)
                    L_fs.Add(Bolt_Stress / 1000)
                    L_fc.Add(Conc_Stress)
                    L_tb.Add(Tb_Req)
                    L_UC.Add(Unity)
                    ' A unity of exactly 1 still passes.
                    L_Res.Add(If(Unity <= 1, "PASS", "FAIL"))
                Next
                If CheckOut IsNot Nothing Then CheckOut.AddLists("Baseplate Unity", L_Load, L_UC)
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("Load", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_Load, "ENGLISH", Units)
                    .Cols.AddCol("M", "", MecaUnits.Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_M, "ENGLISH", Units)
                    .Cols.AddCol("W", "", MecaUnits.Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_W, "ENGLISH", Units)
                    .Cols.AddCol("V", "", MecaUnits.Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_V, "ENGLISH", Units)
                    .Cols.AddCol("Bolt", "Load", MecaUnits.Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_T, "ENGLISH", Units)
                    .Cols.AddCol("fs", "Bolt", MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_fs, "ENGLISH", Units)
                    .Cols.AddCol("fc", "Conc", MecaUnits.Unit_Stress, HorizontalAlignment.Right, HorizontalAlignment.Center, L_fc, "ENGLISH", Units)
                    .Cols.AddCol("Tb", "Req'd", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, L_tb, "ENGLISH", Units)
                    .Cols.AddCol("Unity", "", MecaUnits.Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, L_UC, "ENGLISH", Units)
                    .Cols.AddCol("Result", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_Res, "ENGLISH", Units)
                    .AddNote(If(TensionSTS, "Bolt load = 4*M/(N*BCD) - W/N", "Bolt load from the neutral axis of bolts and concrete (Brownell and Young)"))
                    .AddNote("Tb Req'd = l*sqrt(3*fc/(0.75*Fy)) + CA, l = (OD - shell OD)/2")
                    .SetAll("    Base Plate Analysis", "Base Plate Analysis:", "", 4, 80, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                End With
                Out.AddTable(Tab)
                Out.AddBlank()
                Return Out
            End Function

            ''' <summary>Weight of the plate, gussets, top plates and chair ring (lb).</summary>
            Public Function Weight(ByVal ShellOD As Double) As Double
                If Type = "None" Or Type = "" Then Return 0
                ' Ring volume less the bolt holes, in in³.
                Dim V As Double = Math.PI / 4 * (OD ^ 2 - ID ^ 2) * Tb - NBolt * Math.PI / 4 * Dbh ^ 2 * Tb
                ' Gussets run radially from the shell to the plate edge.
                Dim GusLen As Double = Math.Max((OD - ShellOD) / 2, 0)
                ' Every type except "Single Baseplate" counts gussets, the chair types included; a
                ' negative Num_Gusset counts as 0.
                If Type <> "Single Baseplate" Then V += NBolt * Math.Max(Num_Gusset, 0) * Tg * Hg * GusLen
                If Type.StartsWith("Chair") Then
                    If Type = "Chair Continuous Plates" Then
                        ' A continuous chair adds a full ring of the thicker of Tt and Pt.
                        V += Math.PI / 4 * (OD ^ 2 - ShellOD ^ 2) * Math.Max(Tt, Pt)
                    Else
                        ' A segmented chair adds one top plate per bolt, less its hole.
                        V += NBolt * (Pl * Pw - Math.PI / 4 * Pdh ^ 2) * Pt
                    End If
                End If
                ' lb/ft³ ÷ 1728 gives lb/in³. OD 30, ID 18, Tb 1 and no holes give 452.4 in³ ×
                ' 490/1728 ≈ 128.3 lb.
                Return Math.Max(V, 0) * Density / 1728
            End Function

            ''' <summary>
            ''' Weight and centre of gravity of the base plate; it is added to RisMasses as a dead
            ''' joint load at its centre of gravity.
            ''' </summary>
            Public Sub Wt_COG(ByRef Output As MecaOutput.clsOutput_Collection, ByRef Wt As Double, ByRef COG As Double, ByVal Units As String,
                              ByRef RisMasses As MembJointLoads.clsRisMembJointLoad_Collection,
                              ByVal Diameters As Riser_Diameters.clsDiameter_Collection, ByVal Thickness As Riser_Thickness.clsThickness_Collection,
                              ByRef TOC As MecaOutput.clsTOC_Collection, ByVal PadType As String, ByVal PadThk As Double,
                              ByVal WashThk As Double, ByVal Elev_Base As Double)
                Wt = 0
                COG = 0
                ' Output is ByRef, so a collection made here reaches the caller.
                If Output Is Nothing Then Output = New MecaOutput.clsOutput_Collection
                ' The diameter is scaled by 12 into inches to match the plate.
                Dim ShellOD As Double = Diameters.FindDia(0.01, Thickness, False) * 12
                Wt = Weight(ShellOD)
                ' A weight of zero or less leaves Wt and COG at 0 and adds no load and no table.
                If Wt <= 0 Then Exit Sub
                ' The plate lies at the base, the gussets and chairs above it.
                Dim Plate As Double = (Math.PI / 4 * (OD ^ 2 - ID ^ 2) * Tb) * Density / 1728
                ' Weighted mean height in inches, then ÷ 12 into feet above Elev_Base. Wt 200,
                ' plate 128.3, Tb 1 and Hg 12 give (64.2 + 71.7·7)/200 ≈ 2.83 in, that is
                ' Elev_Base + 0.236 ft.
                COG = Elev_Base + (Plate * Tb / 2 + (Wt - Plate) * (Tb + Hg / 2)) / Wt / 12
                If RisMasses IsNot Nothing Then RisMasses.AddJointLd("Baseplate", COG, Wt, "Dead", Wt)
                Dim L_D As New ArrayList From {Type}, L_W As New ArrayList From {Wt}, L_C As New ArrayList From {COG}
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("Base Plate", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_D, "ENGLISH", Units)
                    .Cols.AddCol("Elev COG", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_C, "ENGLISH", Units)
                    .Cols.AddCol("Weight", "", MecaUnits.Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, L_W, "ENGLISH", Units)
                    .SetAll("", "", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, False, True, True)
                End With
                Output.AddWtCog("Base Plate", Wt, COG, TOC)
                Output.AddTable(Tab)
                Output.AddBlank()
            End Sub

            ''' <summary>
            ''' Wind area of the gussets and chairs: their width outside the shell is added to the
            ''' elements up to the top of the gussets (above the enclosure).
            ''' </summary>
            Public Function WindArea(ByRef RisElems As Riser_Elements.clsRisElem_Collection, ByVal RefElevs As Meca_RefElevs.clsRefElevs,
                                     ByVal Units As String) As MecaOutput.clsOutput_Collection
                Dim Out As New MecaOutput.clsOutput_Collection
                If Type = "None" Or Type = "" Or Hg <= 0 Then Return Out
                ' Top of the gussets in feet, compared directly with the element bottoms below; Tb
                ' 1 and Hg 12 give 1.083.
                Dim Top As Double = (Tb + Hg) / 12
                Dim L_Top As New ArrayList, L_Bot As New ArrayList, L_A As New ArrayList
                For Each E As Riser_Elements.clsRisElem In RisElems
                    Dim Bot As Double = RisElems.ElBot(E)
                    ' Elements that start at or above the gusset top get nothing.
                    If Bot >= Top Then Continue For
                    ' Elements whose top is at or below the enclosure elevation are skipped.
                    If RefElevs IsNot Nothing AndAlso E.Elev <= RefElevs.Encl_Elev Then Continue For
                    ' Share of the element's height below the gusset top, at most 1; an element
                    ' from 0 to 2 ft with Top 1.083 gives 0.54. The Max keeps a zero-height
                    ' element from dividing by zero.
                    Dim Frac As Double = Math.Min(1, (Top - Bot) / Math.Max(E.Elev - Bot, 0.0001))
                    ' Plate width beyond the element in feet, never negative, scaled by that
                    ' share: a 30 in plate on a 2 ft element gives 0.5·0.54 = 0.27.
                    Dim A As Double = Math.Max(OD / 12 - E.OD, 0) * Frac
                    ' Added to what is already there, so each call on the same elements adds
                    ' again.
                    E.WindAreas.Attach += A
                    L_Top.Add(E.Elev)
                    L_Bot.Add(Bot)
                    L_A.Add(A)
                Next
                If L_A.Count = 0 Then Return Out
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("Elev Top", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Top, "ENGLISH", Units)
                    .Cols.AddCol("Elev Bot", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Bot, "ENGLISH", Units)
                    .Cols.AddCol("Area", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_A, "ENGLISH", Units)
                    .SetAll("    Base Plate", "Wind Area: Base Plate", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, False)
                End With
                Out.AddTable(Tab)
                Out.AddBlank()
                Return Out
            End Function

            ''' <summary>Report of the base plate data.</summary>
            Public Function Generate_Output(ByVal Units As String, ByVal Diameters As Riser_Diameters.clsDiameter_Collection,
                                            ByVal Thickness As Riser_Thickness.clsThickness_Collection) As MecaOutput.clsOutput_Collection
                Dim Out As New MecaOutput.clsOutput_Collection
                If Type = "None" Or Type = "" Then Return Out
                Dim L_N As New ArrayList, L_V As New ArrayList
                ' Collects name and value pairs in parallel lists for the two table columns.
                Dim AddRow = Sub(Name As String, Value As String)
                                 L_N.Add(Name)
                                 L_V.Add(Value)
                             End Sub
                AddRow("Type", Type)
                AddRow("Material", Material)
                AddRow("OD", MecaUnits.Unit_Len.SendStrToForm(OD, Units, True, False))
                AddRow("ID", MecaUnits.Unit_Len.SendStrToForm(ID, Units, True, False))
                AddRow("Thickness", MecaUnits.Unit_Len.SendStrToForm(Tb, Units, True, False))
                AddRow("Bolt circle", MecaUnits.Unit_Len.SendStrToForm(BCD, Units, True, False))
                AddRow("Bolts", MecaGeneral.StrInt(NBolt) & " x " & MecaUnits.Unit_Len.SendStrToForm(Dbolt, Units, True, False) & " " & Bolt_Matl)
                AddRow("Bolt allowable", MecaUnits.Unit_Stress.SendStrToForm(Fbolt, Units, True, False))
                ' The same type test as Weight, so gusset rows appear exactly for the types whose
                ' weight counts gussets.
                If Type <> "Single Baseplate" Then
                    AddRow("Gussets per bolt", MecaGeneral.StrInt(Num_Gusset))
                    AddRow("Gusset height", MecaUnits.Unit_Len.SendStrToForm(Hg, Units, True, False))
                    AddRow("Gusset thickness", MecaUnits.Unit_Len.SendStrToForm(Tg, Units, True, False))
                End If
                If Type.StartsWith("Chair") Then
                    AddRow("Top plate", MecaUnits.Unit_Len.SendStrToForm(Pl, Units, True, False) & " x " &
                           MecaUnits.Unit_Len.SendStrToForm(Pw, Units, True, False) & " x " & MecaUnits.Unit_Len.SendStrToForm(Pt, Units, True, False))
                End If
                AddRow("Concrete allowable", MecaUnits.Unit_Stress.SendStrToForm(Fc, Units, True, False))
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("Base Plate", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_N, "ENGLISH", Units)
                    .Cols.AddCol("", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_V, "ENGLISH", Units)
                    .SetAll("    Base Plate", "Base Plate:", "", 4, 80, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                End With
                Out.AddTable(Tab)
                Out.AddBlank()
                Return Out
            End Function

            ''' <summary>Reads or writes the base plate data.</summary>
            Public Sub FileIO(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter,
                              ByVal ReadOrWrite As String, ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double)
                ' Each key is Variable, then "_BP_", then the field name. Reading and writing run
                ' through one sequence, so the order of these calls is the file layout for both.
                Dim K As String = Variable & "_BP_"
                ' The private fields go in by reference so a read fills them. The defaults match
                ' the field initializers.
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Type", _Type, "None")
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Material", _Material, "A-36")
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Bolt_Matl", _Bolt_Matl, "A-307 Gr. C")
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "OD", _OD, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "ID", _ID, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "BCD", _BCD, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Dbolt", _Dbolt, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "At", _At, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Dbh", _Dbh, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Tb", _Tb, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Hg", _Hg, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Tg", _Tg, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Wg", _Wg, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Tt", _Tt, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Pt", _Pt, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Pl", _Pl, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Pw", _Pw, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Pdh", _Pdh, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Fw", _Fw, 0.25)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "TempC", _TempC, 70)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "TempH", _TempH, 70)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Fbolt", _Fbolt, 58000)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Fyc", _Fyc, 36000)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Fyh", _Fyh, 36000)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Ec", _Ec, 29300000)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Eh", _Eh, 29300000)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Density", _Density, 490)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "u", _u, 0.3)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Econc", _Econc, 3000000)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Fc", _Fc, 1000)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Spacing", _Spacing, 8)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "CA", _CA, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "NBolt", _NBolt, 4)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Num_Gusset", _Num_Gusset, 2)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "TensionSTS", _TensionSTS, False)
                ' The drawing edits follow the plain fields under the same key prefix.
                Chg_Viewport.FileIO(K, objSR, objSW, ReadOrWrite)
            End Sub

            ''' <summary>
            ''' Reads the base plate of an old (v5295) file: section "=baseplate" with type, OD, ID,
            ''' bolt circle, number of bolts, bolt diameter, thickness, gusset height and thickness.
            ''' </summary>
            Public Sub FileIO_v5295(ByVal filename As String, ByVal VersionNumber As Integer)
                Dim V As List(Of String) = Meca_RefElevs.Read_v5295_Section(filename, "baseplate")
                ' Fewer than nine values leaves the object unchanged.
                If V Is Nothing OrElse V.Count < 9 Then Exit Sub
                Type = V(0)
                ' Val reads a leading number and returns 0 for text that does not start with one.
                ' CInt rounds the bolt count. Fields not listed here keep their values.
                OD = Val(V(1)) : ID = Val(V(2)) : BCD = Val(V(3)) : NBolt = CInt(Val(V(4)))
                Dbolt = Val(V(5)) : Tb = Val(V(6)) : Hg = Val(V(7)) : Tg = Val(V(8))
            End Sub
        End Class

    End Module
End Namespace
