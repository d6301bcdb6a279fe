' Builds the ASME STS-1-2016 circumferential stiffening-ring report for a stack, and holds the
' record and collection classes for STS shell stresses, allowables and intermediate variables.
' Stiff_Ring_Static takes the rings in list order and finds the riser elements around each ring.
' It takes the largest OD and the smallest yield and modulus among them, derives the required
' area, moment of inertia and section modulus from the wind pressure, and writes two report tables
' into an output collection. Its working values sit in instance fields of clsStress_STS16, so each
' call overwrites the previous call's values. clsActual_STS, clsAllow_STS and clsVariable_STS are
' filled through SetAll, and each has a CollectionBase wrapper whose indexer returns Nothing past
' the end.
Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.ReportFormatting
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Soil_Elements
Imports MecaLibrary.Base_Plate
Imports MecaLibrary.Stress_Factors
Imports MecaLibrary.Stiffening_Rings
Imports MecaLibrary.Load_Report
Imports MecaLibrary.MecaTables
Imports MecaLibrary.LoadCombo
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Meca_FEA
Imports IxmeTo.ASME
Imports MecaLibrary.IBC_12


Partial Public Module Code_STS
#Region "STS Classes"
    Partial Public Class clsStress_STS16

        ''' <summary>
        ''' Header text set during Stiff_Ring_Static; the two header strings keep the last values
        ''' assigned there.
        ''' </summary>
        Private Stress_Ratio_Hdr As String
        Private Strange_Ratio_Hrs As String
        ''' <summary>
        ''' fh, fc, fb and fa hold the current ring's required section modulus, allowable
        ''' circumferential stress, required inertia and required area. After the loop they keep the
        ''' last ring's values.
        ''' </summary>
        Private fh As Single
        Private fc As Single
        Private fb As Single
        Private fa As Single
        ''' <summary>
        ''' Ratios of required to provided area, inertia and section modulus, stored as Single, so
        ''' results are rounded to single precision.
        ''' </summary>
        Private fb_Req As Single
        Private fa_Req As Single
        Private fc_Req As Single
        ''' <summary>
        ''' Largest of the three ratios for the current ring; a value of 1 or more marks the ring as
        ''' failing.
        ''' </summary>
        Private WorstRatio As Single
        ''' <summary>
        ''' Per-ring verdict with a trailing space, "Pass " or "FAIL ", as written into the Result
        ''' column.
        ''' </summary>
        Private Comp_Band_Ver As String
        ''' <summary>
        ''' Factor of safety: 1.5 for ASD and 1.0 otherwise. It multiplies the required inertia and
        ''' section modulus but not the required area.
        ''' </summary>
        Private FS As Single
        ''' <summary>
        ''' Overall verdict across all rings. It starts at "PASS" and, once any ring fails, stays
        ''' "FAIL" for the rest of the call.
        ''' </summary>
        Private Stiff_Ring_Ver As String

#Region "Stiff Ring Static Stress Report"
        ''' <summary>
        ''' Returns the report lines; RisElems supplies shell OD, Fy and E by elevation, and
        ''' List_WindPress is indexed by riser element index. Config.Hot chooses which Fy and E
        ''' values the elements report. TOC is accepted but not used in this method.
        ''' </summary>
        Public Function Stiff_Ring_Static(RisElems As clsRisElem_Collection, RiserStiffRings As clsRiserStiffeningRing_Collection, _
                                            List_WindPress As ArrayList, ASD As Boolean, TreatConesAsStiffeners As Boolean, _
                                                 Config As clsConfig, Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            Dim s2 As New clsOutput_Collection
            Try
                ' With fewer than two rings there is no interval to check, so only an explanatory
                ' header and text are returned.
                If RiserStiffRings.Count <= 1 Then
                    s2.AddHdr("Stiffening Rings Static Analysis", "Summary of Stiffening Static Analysis", "per ASME STS-1-2016")

                    s2.AddBlank()
                    s2.AddLine("In order to perform a stiffening ring analysis the stack needs a minimum of 2 stiffening")
                    s2.AddLine("rings.  Table 4.4.7-1 specified the minimum stiffenigng ring requirements, but in this ")
                    s2.AddLine("design the designer has determined that stiffening rings are not required.  ")
                    s2.AddBlank()
                    Return s2
                End If

                ' Parallel lists with one entry per ring, in ring order; each one becomes a
                ' column, so all must stay the same length.
                Dim RingNum As New ArrayList
                Dim RingType As New ArrayList
                Dim RingElev As New ArrayList
                Dim Spacing As New ArrayList
                Dim Scc As New ArrayList
                Dim Asp As New ArrayList
                Dim Areqd As New ArrayList
                Dim Isp As New ArrayList
                Dim Ireqd As New ArrayList
                Dim Ssp As New ArrayList
                Dim Sreqd As New ArrayList
                Dim Unity As New ArrayList
                Dim Pass_Fail As New ArrayList
                Dim ODMax As New ArrayList
                Dim FyMin As New ArrayList
                Dim EMin As New ArrayList

                Dim Hot As Boolean = Config.Hot
                Dim Corroded As Boolean = Config.Corroded

                ' Reset at the start of each call because the field lives on the instance and may
                ' hold a FAIL from an earlier call.
                Stiff_Ring_Ver = "PASS"

                'FS Variable
                If ASD Then FS = 1.5 Else FS = 1.0

                'Error Trap
                If RiserStiffRings.Count = 0 Then Return Nothing

                'LOOP Through each Stiffening Ring
                For i = 0 To RiserStiffRings.Count - 1

                    'Set Ring Number
                    Dim RingNum_Int As Integer = i + 1
                    ' Ring numbers are 1-based for the report, independent of elevation.
                    RingNum.Add(RingNum_Int)

                    'Set Ring Elev
                    Dim Ring As clsRiserStiffeningRing = RiserStiffRings(i)
                    Dim RingEl As Double = Ring.Elevation

                    'Get Up Elevation and Down Elevation
                    Dim Up_El, Down_El As Double
                    ' Ring 1 uses its own elevation as the upper bound; every later ring uses the
                    ' previous ring's elevation.
                    If i = 0 Then Up_El = RingEl Else Up_El = RiserStiffRings(i - 1).Elevation
                    ' Example with rings listed at 100, 60 and 20: ring 1 gets Up 100 / Down 60,
                    ' ring 2 gets Up 100 / Down 60, and ring 3 gets Up 60 / Down 0.
                    If i = RiserStiffRings.Count - 1 Then Down_El = 0.0# Else If i = 0 Then Down_El = RiserStiffRings(1).Elevation Else Down_El = RiserStiffRings(i).Elevation

                    'Get the ID of the TD above and TD below (or above if last ring)
                    Dim RiseAbove As clsRisElem = RisElems.FindElem(Up_El)
                    ' Element index at the upper elevation; it also selects the wind pressure
                    ' entry further down.
                    Dim RiseAbove_ID As Integer = RisElems.FindIndex(Up_El)

                    Dim RiseBelow As clsRisElem = RisElems.FindElem_ElBot(Down_El)
                    ' The lower index is one less than the element found at Down_El, so the
                    ' scanned range ends just above that element.
                    Dim RiseBelow_ID As Integer = RisElems.FindIndex(Down_El) - 1

                    'Get the Max OD and Min Fy and Min E
                    Dim ODmx, Fymin_l, Emin_l As Double
                    ' OD starts at 0 and Fy and E start at a huge sentinel, so the first element
                    ' examined always replaces them.
                    ODmx = 0
                    Fymin_l = 9.0E+99
                    Emin_l = 9.0E+99
                    ' When the upper index is not below the lower one, no range exists, and the
                    ' values of the last element in RisElems are used instead.
                    If RiseAbove_ID >= RiseBelow_ID Then
                        Dim li = RisElems(RisElems.Count - 1)
                        If li.OD > ODmx Then ODmx = li.OD
                        If li.Fy(Hot) < Fymin_l Then Fymin_l = li.Fy(Hot)
                        If li.E(Hot) < Emin_l Then Emin_l = li.E(Hot)
                    Else
                        ' Inclusive scan from the upper to the lower element, keeping the largest
                        ' OD and the smallest Fy and E at the chosen temperature state.
                        For li As Integer = RiseAbove_ID To RiseBelow_ID
                            Dim ri = RisElems(li)
                            If ri.OD > ODmx Then ODmx = ri.OD
                            If ri.Fy(Hot) < Fymin_l Then Fymin_l = ri.Fy(Hot)
                            If ri.E(Hot) < Emin_l Then Emin_l = ri.E(Hot)
                        Next
                    End If

                    ' OD is multiplied by 12, the same scaling used on OD and spacing in the
                    ' formulas below. Fy and E are divided by 1000 for the Unit_Stress_Big
                    ' columns.
                    ODMax.Add(ODmx * 12)
                    FyMin.Add(Fymin_l / 1000)
                    EMin.Add(Emin_l / 1000)

                    'Get Wind Pressure index
                    If RiseAbove_ID > List_WindPress.Count - 1 Then RiseAbove_ID = List_WindPress.Count - 1

                    'Get Ring
                    Dim Rng As clsRiserStiffeningRing = Ring

                    'Calculations
                    RingElev.Add(Rng.Elevation + RisElems.Elev_Adj)
                    ' Reported elevation adds RisElems.Elev_Adj, but the element lookups above use
                    ' the unadjusted ring elevations.
                    RingType.Add(Rng.Stiff_Ring_ID)

                    ' Allowable circumferential stress: two thirds of E·I/(A·D²), using the
                    ' combined ring-and-shell area and Iy with E and OD of the element at the
                    ' upper elevation, not the scanned minimum and maximum.
                    fc = 1 / Rng.SectProp(True).Comb_Area * (RiseAbove.E(Hot) * Rng.SectProp(True).Comb_Iy / (RiseAbove.OD * 12) ^ 2) * (2 / 3)
                    ' RiseAbove_ID was just clamped to the last wind pressure entry, so an index
                    ' past the list reuses the final pressure. The clamp follows the OD/Fy/E scan,
                    ' so the scan still used the unclamped index.
                    Dim WindPress As Double = CDbl(List_WindPress(RiseAbove_ID))
                    ' Required moment of inertia. The constant 2^7·3^3 equals 3456, and the result
                    ' scales with the cube of the largest OD and inversely with the smallest E.
                    fb = WindPress * (Rng.Stiffener_Spacing * 12) * (ODmx * 12) ^ 3 * FS / (2 ^ 7 * 3 ^ 3 * Emin_l)
                    ' Required area; it divides by fc, so it depends on the allowable just
                    ' computed and carries no FS.
                    fa = WindPress * (Rng.Stiffener_Spacing * 12) * (ODmx * 12) / (288 * fc)
                    ' Required section modulus, scaled by the square of the largest OD and by FS,
                    ' and divided by 1830 times the smallest yield.
                    fh = WindPress * (ODmx * 12) ^ 2 * (Rng.Stiffener_Spacing * 12) * FS / (1830 * Fymin_l)

                    ' Required values go to the table unscaled, and Scc is divided by 1000 to
                    ' match the stress column.
                    Areqd.Add(fa)
                    Ireqd.Add(fb)
                    Sreqd.Add(fh)
                    Asp.Add(Rng.SectProp(True).Comb_Area)
                    Isp.Add(Rng.SectProp(True).Comb_Iy)
                    Ssp.Add(Rng.SectProp(True).Comb_Sy)
                    Scc.Add(fc / 1000)
                    Dim Spacing_l As Double = Ring.Stiffener_Spacing
                    Spacing.Add(Spacing_l * 12)
                    ' Each requirement is divided by the matching provided property. Example: fa 2
                    ' over area 4 gives 0.5, fb 30 over Iy 40 gives 0.75, fh 9 over Sy 10 gives
                    ' 0.9, so Unity is 0.9.
                    fa_Req = CSng(fa / Rng.SectProp(True).Comb_Area)
                    fb_Req = CSng(fb / Rng.SectProp(True).Comb_Iy)
                    fc_Req = CSng(fh / Rng.SectProp(True).Comb_Sy)

                    ' Unity is the largest of the three ratios, the same value that WorstRatio
                    ' picks below.
                    Dim Unity_l As Double = Math.Max(fa_Req, fb_Req)
                    Unity_l = Math.Max(Unity_l, fc_Req)
                    Unity.Add(Unity_l)
                    ' On ties, the area ratio wins over inertia and inertia wins over section
                    ' modulus; the value is the same either way.
                    If fa_Req >= fb_Req And fa_Req >= fc_Req Then
                        WorstRatio = fa_Req
                    ElseIf fb_Req >= fa_Req And fb_Req >= fc_Req Then
                        WorstRatio = fb_Req
                    Else
                        WorstRatio = fc_Req
                    End If

                    'Pass/Fail
                    If WorstRatio < 1 Then
                        Comp_Band_Ver = "Pass "
                    Else
                        Comp_Band_Ver = "FAIL "
                        Stiff_Ring_Ver = "FAIL"
                    End If
                    Pass_Fail.Add(Comp_Band_Ver)

                    Rng = Nothing
                Next

                'Dim Common
                Dim Num_Stiff_Rings As Integer = RiserStiffRings.Count
                ' Header strings kept in instance fields; the tables below use their own literal
                ' titles.
                Stress_Ratio_Hdr = "Circumferential Stiffening Ring"
                Strange_Ratio_Hrs = "Stress Analysis"

                'Create Table 1
                Dim ASME_Stiff_Table As New clsTableData
                ' First table: section properties provided against required, with unity and result
                ' per ring. Unit conversion uses "ENGLISH" as the source system and Units as the
                ' target.
                With ASME_Stiff_Table
                    .Cols.AddCol("Num", "", Unit_Integer, HorizontalAlignment.Center, HorizontalAlignment.Center, RingNum, "ENGLISH", Units)
                    .Cols.AddCol("Stiff", "Type", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Left, RingType, "ENGLISH", Units)
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, RingElev, "ENGLISH", Units)
                    .Cols.AddCol("Sccs", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Scc, "ENGLISH", Units)
                    .Cols.AddCol("As+p", "", Unit_Len_2, HorizontalAlignment.Right, HorizontalAlignment.Center, Asp, "ENGLISH", Units)
                    .Cols.AddCol("Areqd", "", Unit_Len_2, HorizontalAlignment.Right, HorizontalAlignment.Center, Areqd, "ENGLISH", Units)
                    .Cols.AddCol("Is+p", "", Unit_Len_4, HorizontalAlignment.Right, HorizontalAlignment.Center, Isp, "ENGLISH", Units)
                    .Cols.AddCol("Ireqd", "", Unit_Len_4, HorizontalAlignment.Right, HorizontalAlignment.Center, Ireqd, "ENGLISH", Units)
                    .Cols.AddCol("Ss+p", "", Unit_Len_3, HorizontalAlignment.Right, HorizontalAlignment.Center, Ssp, "ENGLISH", Units)
                    .Cols.AddCol("Sreqd", "", Unit_Len_3, HorizontalAlignment.Right, HorizontalAlignment.Center, Sreqd, "ENGLISH", Units)
                    .Cols.AddCol("Unity", "", Unit_Unity, HorizontalAlignment.Center, HorizontalAlignment.Center, Unity, "ENGLISH", Units)
                    .Cols.AddCol("Result", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, Pass_Fail, "ENGLISH", Units)

                    ' SetAll gives the table's titles and reference text, then its layout
                    ' settings; the trailing arguments are passed through to clsTableData.
                    .SetAll("Circumferential Stiffening Rings per STS", "Summary Of Circumferential Stiffening Rings", _
                        "Check Stiffening RIngs per ASME STS-1-2016", 4, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center)

                    .AddNote("Ls = Sum Of 1/2 Of Distances On Each side Of Stiffening Ring")
                    .AddNote("As+p = Combined area Of Stiffener And Shell (Width = 8xthk)")
                    .AddNote("Is+p = Combined Moment Of Inertia Of Stiffener And Shell (Width = 8xthk)")
                    .AddNote("Ss+p = Combined Section Modulus Of Stiffener And Shell (Width = 8xthk)")
                    .AddNote("Sccs = Allowable circumferential stress In stiffener")
                    .AddNote("Areqd = Req'd Area Ireqd = Req'd Mom of Inertia  Sreqd = Req'd Sec Modulus")
                    ' The FS note reports the value actually applied, so it follows the ASD flag
                    ' chosen at the top of the call.
                    If ASD Then
                        .AddNote("FS   = Factor of Safety (ASD Design) = " & Str(FS))
                    Else
                        .AddNote("FS   = Factor of Safety (LRFD Design) = " & Str(FS))
                    End If
                    ' The note depends only on TreatConesAsStiffeners; the calculations above do
                    ' not read that flag.
                    If TreatConesAsStiffeners Then
                        .AddNote("Cones treated as stiffeners, with properties based upon 8*t on each side of junction.")
                    Else
                        .AddNote("Base of stack treated as a stiffener with properties considered of baseplate.")
                    End If
                End With

                'Add Table
                s2.AddBlank()
                ' The first table is added as a clone, and the second one is added directly.
                s2.AddTable(ASME_Stiff_Table.Clone, Nothing)
                s2.AddBlank()

                'Create Table 2
                Dim ASME_Stiff_Table2 As New clsTableData
                ' Second table: the inputs behind each ring check (spacing, largest OD, smallest
                ' Fy and E). It shares the RingNum, RingType and RingElev lists with the first
                ' table.
                With ASME_Stiff_Table2
                    .Cols.AddCol("Num", "", Unit_Integer, HorizontalAlignment.Center, HorizontalAlignment.Center, RingNum, "ENGLISH", Units)
                    .Cols.AddCol("Stiff", "Type", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Left, RingType, "ENGLISH", Units)
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, RingElev, "ENGLISH", Units)
                    .Cols.AddCol("Ls", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Spacing, "ENGLISH", Units)
                    .Cols.AddCol("OD", "Max", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, ODMax, "ENGLISH", Units)
                    .Cols.AddCol("Fy", "Min", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, FyMin, "ENGLISH", Units)
                    .Cols.AddCol("E", "Min", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, EMin, "ENGLISH", Units)

                    .SetAll("    Circumferential Stiffening Rings per STS Parameters", "Summary Of Circumferential Stiffening Rings Parameters", _
                        "Check Stiffening Rings per ASME STS-1-2016", 4, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center)

                    .AddNote("Ls     = Sum Of 1/2 Of Distances On Each side Of Stiffening Ring")
                    .AddNote("OD_Max = Maximum OD of stack that exists between stiffening rings")
                    .AddNote("Fy_Min = Minimum Yield stress that occurs between stiffening rings.")
                    .AddNote("E_Min  = Minimum modulus of Elasticity that occurs between stiffening rings.")


                End With

                'Add Table
                s2.AddBlank()
                s2.AddTable(ASME_Stiff_Table2, Nothing)
                s2.AddBlank()

                Return s2

            Catch ex As Exception
                Throw ex
            End Try

        End Function

#End Region

        ''' <summary>
        ''' Copies only the two settings below. The calculation fields such as FS, fa and
        ''' Stiff_Ring_Ver keep their defaults in the copy.
        ''' </summary>
        Friend Function Clone() As clsStress_STS16
            Dim NewStress As New clsStress_STS16
            With NewStress
                .Disable_STS_Mins = Disable_STS_Mins
                .DisableFlgBoltSpacing = DisableFlgBoltSpacing
            End With

            Return NewStress
        End Function

    End Class
#End Region

#Region "Stress Variables"

    ''' <summary>
    ''' One STS shell stress check at an elevation: the applied stresses, the allowables, and four
    ''' interaction ratios whose largest value decides pass or fail.
    ''' </summary>
    Public Class clsActual_STS
        Public Property ElBot As Double = 0            'Elevation below the stiffening ring
        Public Property Shear As Double = 0            'shear force at the elevation (V)
        Public Property Moment As Double = 0      'overturning moment at the elevation
        Public Property Vertical As Double = 0       'combined dead load compressive stress at the elevation
        Public Property fa As Double = 0                'Maximum axial compressive stress
        Public Property fb As Double = 0              'Maximum bending compressive stress
        Public Property fc As Double = 0              'Maximum circumferential compressive stress induced due to wind or seismic pressure.
        Public Property Scc As Double = 0        'Maximum allowable compressive stress without exceeding buckling
        Public Property Scl As Double = 0  'Maximum allowable compressive stress.
        Public Property Sbl As Double = 0        'Maximum allowable compressive stress in the presence of bending..
        Public Property Case1 As Double = 0       'Eq 5.3.4.1-1 - Compressive Stress
        Public Property Case2 As Double = 0     'Eq 5.3.4.1-2 - Combined Compressive and Bending
        Public Property Case3 As Double = 0       'Eq 5.3.4.1-4 - Circ Compression
        Public Property Case4 As Double = 0  'Eq 5.3.4.1-5 - Combined stress.
        Public Property LoadNum As Integer = 0
        ''' <summary>
        ''' Fills every value except Case2 and LoadNum, which keep their current values (0 on a new
        ''' object) unless assigned directly.
        ''' </summary>
        Public Sub SetAll(_ElBot As Double, _Shear As Double, _Moment As Double, _Vertical As Double, _
                          _fa As Double, _fb As Double, _fc As Double, _
                          _Scc As Double, _Scl As Double, _Sbl As Double, _
                          _Case1 As Double, _Case3 As Double, _Case4 As Double)

            ElBot = _ElBot
            Shear = _Shear
            Moment = _Moment
            Vertical = _Vertical
            fa = _fa
            fb = _fb
            fc = _fc
            Scc = _Scc
            Scl = _Scl
            Sbl = _Sbl
            Case1 = _Case1
            Case3 = _Case3
            Case4 = _Case4

        End Sub

        ''' <summary>
        ''' Returns the largest of Case1 through Case4, as found by Maxvalue. If the caller passes a
        ''' non-Nothing string, it is replaced with the name of the matching case.
        ''' </summary>
        Public Function WorstRatio(Optional ByRef Controlling_Case As String = Nothing) As Double
            Try
                Dim TempUnity As Double = Maxvalue(Case1, Case2, Case3, Case4)

                ' Cases are tested in order, so on a tie the earlier case is named. Example: Case1
                ' 0.4, Case2 0.9, Case3 0.9, Case4 0.7 returns 0.9 with "Bending & Compressive".
                Select Case TempUnity
                    Case Case1
                        ' A caller passing Nothing gets no label; Result relies on this to skip
                        ' the label.
                        If Controlling_Case IsNot Nothing Then Controlling_Case = "Compressive"
                    Case Case2
                        If Controlling_Case IsNot Nothing Then Controlling_Case = "Bending & Compressive"
                    Case Case3
                        If Controlling_Case IsNot Nothing Then Controlling_Case = "Circumferential Compressive"
                    Case Case4
                        If Controlling_Case IsNot Nothing Then Controlling_Case = "Bending, Comp & Circumferential"
                End Select

                Return TempUnity

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Copy of every property, including Case2 and LoadNum, which SetAll does not touch.
        ''' </summary>
        Public Function Clone() As clsActual_STS
            Dim NewStress As New clsActual_STS
            With NewStress
                .ElBot = ElBot
                .Shear = Shear
                .Moment = Moment
                .Vertical = Vertical
                .fa = fa
                .fb = fb
                .fc = fc
                .Scc = Scc
                .Scl = Scl
                .Sbl = Sbl
                .Case1 = Case1
                .Case2 = Case2
                .Case3 = Case3
                .Case4 = Case4
                .LoadNum = LoadNum
            End With

            Return NewStress
        End Function

        ''' <summary>
        ''' Passes an empty string rather than Nothing so that WorstRatio writes the case name into
        ''' it.
        ''' </summary>
        Public Function Controlling_Case() As String
            Dim Temp_Str As String = ""
            Dim Ratio As Double = WorstRatio(Temp_Str)
            Return Temp_Str
        End Function

        ''' <summary>
        ''' Passes Nothing, so only the ratio is computed and no case name is produced.
        ''' </summary>
        Public Function Result() As String
            Dim Temp_Str As String = Nothing
            Dim Temp_Ratio As Double = WorstRatio(Temp_Str)

            ' Only a ratio above 1 fails, so exactly 1.0 passes here, unlike the ring check in
            ' Stiff_Ring_Static.
            If Temp_Ratio > 1 Then Return "FAIL" Else Return "PASS"

        End Function

        Public Sub New()

        End Sub

    End Class

    ''' <summary>
    ''' Ordered list of clsActual_STS results, one per checked location or load case.
    ''' </summary>
    Public Class clsActual_STS_Collection
        Inherits CollectionBase

        ''' <summary>
        ''' An index past the end, or any index on an empty list, yields Nothing instead of an
        ''' exception.
        ''' </summary>
        Default Public ReadOnly Property Item(Index As Integer) As clsActual_STS
            Get
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return List(Index)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds a record through SetAll, so Case2 and LoadNum of the added entry stay 0.
        ''' </summary>
        Public Sub Add(ElBot As Double, Shear As Double, Moment As Double, Vertical As Double, _
                       fa As Double, fb As Double, fc As Double, _
                       Scc As Double, Scl As Double, Sbl As Double, _
                       Case1 As Double, Case3 As Double, Case4 As Double)

            Dim NewStress As New clsActual_STS
            With NewStress
                .SetAll(ElBot, Shear, Moment, Vertical, fa, fb, fc, Scc, Scl, Sbl, Case1, Case3, Case4)
            End With
            List.Add(NewStress)

        End Sub

        ''' <summary>
        ''' Adds the given object itself, so later changes to that object show in the collection.
        ''' </summary>
        Public Sub Add(ActualStress As clsActual_STS)
            List.Add(ActualStress)
        End Sub

        ''' <summary>
        ''' Stops at the first failing entry; an empty collection reports "PASS".
        ''' </summary>
        Public Function Result() As String
            For Each _ActStress As clsActual_STS In List
                Select Case _ActStress.Result
                    Case "FAIL"
                        Return "FAIL"
                End Select
            Next
            Return "PASS"
        End Function

        ''' <summary>
        ''' Replaces all contents with NumEntries default records, ready to be overwritten by index
        ''' through SetItem. Zero or a negative count leaves the list empty.
        ''' </summary>
        Public Sub CreateBlanks(NumEntries As Integer)
            List.Clear()
            Dim Temp_ActStress As clsActual_STS
            For i = 0 To NumEntries - 1
                Temp_ActStress = New clsActual_STS
                List.Add(Temp_ActStress)
            Next
        End Sub

        ''' <summary>
        ''' Replaces an existing slot, so the index must already exist; CreateBlanks is the usual
        ''' way to make room.
        ''' </summary>
        Public Sub SetItem(ActStress As clsActual_STS, Index As Integer)
            List(Index) = ActStress
        End Sub

        ''' <summary>
        ''' Axial stress of each entry, in list order, as boxed Doubles, ready to be used as a table
        ''' column.
        ''' </summary>
        Public Function List_fa() As ArrayList
            Dim result As New ArrayList
            For i = 0 To List.Count - 1
                Dim temp As clsActual_STS = List(i)
                result.Add(temp.fa)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Bending stress of each entry, in the same order as List_fa.
        ''' </summary>
        Public Function List_fb() As ArrayList
            Dim result As New ArrayList
            For i = 0 To List.Count - 1
                Dim temp As clsActual_STS = List(i)
                result.Add(temp.fb)
            Next
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Allowable stresses and the parameters used to derive them at one location.
    ''' </summary>
    Public Class clsAllow_STS
        Public Property td As Double
        Public Property Scl As Double
        Public Property Scl_Eqn As String
        Public Property Sbl As Double
        Public Property Scc As Double
        Public Property Leor As Double
        Public Property Y As Double
        Public Property Ks As Double
        Public Property K As Double
        Public Property Ls As Double
        Public Property FoE10 As Double
        Public Property FoE28 As Double


        ''' <summary>
        ''' _Scl_Eqn is a Double but the property is a String, so the number is stored as its string
        ''' form.
        ''' </summary>
        Public Sub SetAll(_td As Double, _Scl As Double, _Scl_Eqn As Double, _Sbl As Double, _Scc As Double, _Leor As Double, _Y As Double, _Ks As Double, _K As Double, _Ls As Double, _FoE10 As Double, _FoE28 As Double)

            td = _td
            Scl = _Scl
            Scl_Eqn = _Scl_Eqn
            Sbl = _Sbl
            Scc = _Scc
            Leor = _Leor
            Y = _Y
            Ks = _Ks
            K = _K
            Ls = _Ls
            FoE10 = _FoE10
            FoE28 = _FoE28

        End Sub

        Public Sub New()

        End Sub
    End Class

    ''' <summary>
    ''' Ordered list of clsAllow_STS records, with the same indexer behaviour as the other
    ''' collections here.
    ''' </summary>
    Public Class clsAllow_STS_Collection
        Inherits CollectionBase

        ''' <summary>
        ''' Returns Nothing for an index past the end or on an empty list.
        ''' </summary>
        Default Public ReadOnly Property Item(Index As Integer) As clsAllow_STS
            Get
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return List(Index)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Scl_Eqn is taken as a Double here as well and converted to text inside SetAll.
        ''' </summary>
        Public Sub Add(td As Double, Scl As Double, Scl_Eqn As Double, Sbl As Double, Scc As Double, Leor As Double, Y As Double, Ks As Double, K As Double, Ls As Double, FoE10 As Double, FoE28 As Double)

            Dim NewAllow As New clsAllow_STS
            With NewAllow
                .SetAll(td, Scl, Scl_Eqn, Sbl, Scc, Leor, Y, Ks, K, Ls, FoE10, FoE28)
            End With
            List.Add(NewAllow)

        End Sub

        Public Sub Add(Allow_STS As clsAllow_STS)
            List.Add(Allow_STS)
        End Sub
    End Class

    ''' <summary>
    ''' Intermediate values for one segment between positions z1 and z2 at elevations El_z1 and
    ''' El_z2; SetAll copies every field.
    ''' </summary>
    Public Class clsVariable_STS
        Public Property z1 As Integer
        Public Property z2 As Integer
        Public Property El_z1 As Double
        Public Property El_z2 As Double
        Public Property Dm As Double
        Public Property mr As Double
        Public Property mrBs As Double
        Public Property C2 As Double
        Public Property Lambda As Double
        Public Property R As Double
        Public Property Cm As Double
        Public Property am As Double
        Public Property gh As Double
        Public Property ahat As Double

        Public Sub SetAll(_z1 As Integer, _z2 As Integer, _El_z1 As Double, _El_z2 As Double, _Dm As Double, _mr As Double, _mrBs As Double, _C2 As Double, _Lambda As Double, _R As Double, _
                          _Cm As Double, _am As Double, _gh As Double, _ahat As Double)
            z1 = _z1
            z2 = _z2
            El_z1 = _El_z1
            El_z2 = _El_z2
            Dm = _Dm
            mr = _mr
            mrBs = _mrBs
            C2 = _C2
            Lambda = _Lambda
            R = _R
            Cm = _Cm
            am = _am
            gh = _gh
            ahat = _ahat
        End Sub

        Public Sub New()

        End Sub
    End Class

    Partial Public Class clsVariable_STS_Collection
        Inherits CollectionBase

        ''' <summary>
        ''' Returns Nothing for an index past the end or on an empty list, as in the other
        ''' collections.
        ''' </summary>
        Default Public ReadOnly Property Item(Index As Integer) As clsVariable_STS
            Get
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return List(Index)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Creates a new record from the fourteen values and appends it.
        ''' </summary>
        Public Sub Add(z1 As Integer, z2 As Integer, El_z1 As Double, El_z2 As Double, Dm As Double, mr As Double, mrBs As Double, C2 As Double, Lambda As Double, R As Double, Cm As Double, am As Double, gh As Double, ahat As Double)

            Dim NewVar As New clsVariable_STS
            With NewVar
                .SetAll(z1, z2, El_z1, El_z2, Dm, mr, mrBs, C2, Lambda, R, Cm, am, gh, ahat)
            End With
            List.Add(NewVar)

        End Sub

        ''' <summary>
        ''' Appends the given object itself rather than a copy.
        ''' </summary>
        Public Sub Add(Variable_STS As clsVariable_STS)
            List.Add(Variable_STS)
        End Sub
    End Class

#End Region

End Module
