' Computes along-wind pressures and member line loads for a stack following the BS 6399-2 standard
' method, and writes a step-by-step calculation report. Factor inputs come from a DataGridView
' (UserInput_GetFromForm) or a keyed text file (FileIO). Calc_Wind_Press is the entry point. It
' stores the FEA model, damping criteria and lowest-frequency mode on the object, then runs the
' site-speed, gust, topography and dynamic-augmentation steps through Calc_Sa and Calc_Vs. Finally
' it loops over the riser elements to fill WindLoads, WindPress and a results table. The private
' helpers h, h_adj, n and Bs read the references that Calc_Wind_Press sets, so they only give
' meaningful values after those assignments.
Imports System.Math
Imports MecaLibrary

Partial Public Module Code_BS

#Region "BS6399-2:1997 Wind Loads"
    Partial Public Class clsWind_BS6399
        '----------------------------------------------------
        '--- Declare Private Variables
        '----------------------------------------------------
        '--- Create Collections of Input Parameters
        '----------------------------------------------------


        '----------------------------------------------------
        '--- Set values in User_Input Collection from Form DataGridView
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                ' Vb and DistToSea are always read as METRIC whatever Units says, so the grid must
                ' hold those two in metric units; the other seven follow the caller's unit system.
                Vb = UserInput.GetValFromDGV("Vb", "METRIC", dgv)
                Ds = UserInput.GetValFromDGV("Ds", Units, dgv)
                Se = UserInput.GetValFromDGV("Se", Units, dgv)
                s = UserInput.GetValFromDGV("s", Units, dgv)
                Ss = UserInput.GetValFromDGV("Ss", Units, dgv)
                Sp = UserInput.GetValFromDGV("Sp", Units, dgv)
                Kt = UserInput.GetValFromDGV("Kt", Units, dgv)
                Dist_To_Sea = UserInput.GetValFromDGV("DistToSea", "METRIC", dgv)
                Terrain = UserInput.GetValFromDGV("Terrain", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        '----------------------------------------------------
        '--- Read from input file
        Public Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal readOrWrite As String)
            Try
                ' The same call both reads and writes depending on readOrWrite, so the key order
                ' here fixes the file layout. A new field has to be added to both directions at
                ' once by inserting one line; 0 (or "A" for Terrain) is the value passed with each
                ' key.
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_BS6399.VB", Vb, 0)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_BS6399.DS", Ds, 0)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_BS6399.SE", Se, 0)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_BS6399.S", s, 0)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_BS6399.SS", Ss, 0)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_BS6399.SP", Sp, 0)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_BS6399.KT", Kt, 0)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_BS6399.DIST_TO_SEA", Dist_To_Sea, 0)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_BS6399.TERRAIN", Terrain, "A")
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        '----------------------------------------------------
        '--- Clone this object
        Friend Function Clone() As clsWind_BS6399
            ' Only the nine user-input values are assigned to the copy; the FEA, damping, mode and
            ' load collections that Calc_Wind_Press fills are not set here.
            Dim copy As New clsWind_BS6399
            With copy
                .Vb = Me.Vb
                .Ds = Me.Ds
                .Se = Me.Se
                .s = Me.s
                .Ss = Me.Ss
                .Sp = Me.Sp
                .Kt = Me.Kt
                .Dist_To_Sea = Me.Dist_To_Sea
                .Terrain = Me.Terrain
            End With
            Clone = copy
        End Function
        '----------------------------------------------------
        Private Function h() As Double
            ' Stack height from the FEA elements, scaled by 0.304801 to turn feet into metres,
            ' since every BS 6399 step below works in metres.
            h = Me.FEA.RisElems.StackHt * 0.304801
        End Function
        '----------------------------------------------------
        Private Function h_adj() As Double
            '--- Dist from top of steel to top of tower ring stiffener
            h_adj = h() + Me.FEA.RefElevs.Base_Dist * 0.304801
        End Function
        '----------------------------------------------------
        Private Function n() As Double
            ' Frequency of the mode chosen in Calc_Wind_Press (the minimum-frequency mode).
            n = Me.DynMode.Frequency
        End Function
        '----------------------------------------------------
        Private Function Bs() As Double
            ' Damping for that same mode, requested in ENGLISH units with no output collection so
            ' nothing is printed from here.
            Bs = Me.DampCriteria.Calc_Bs(Me.DynMode.ModeNum, Nothing, "ENGLISH")
        End Function
        '----------------------------------------------------
        Public Function Calc_Sa(ByVal Units As String, Optional ByRef _Output As MecaOutput.clsOutput_Collection = Nothing) As Double
            ' Lines go to a private collection first and are appended to the caller's only at the
            ' end, so a caller passing Nothing (as Calc_Vs does) gets the value without duplicate
            ' report lines.
            Dim Output As New MecaOutput.clsOutput_Collection
            Try
                Dim SaSub1 As Double
                Dim SaSub2 As Double
                Dim Sa As Double

                ' Worked example: Ds = 150 gives Sa1 = 1.15; with Dt = 100, Se = 0.1 and s = 0.5,
                ' Sa2 = 1 + 0.1 + 0.06 = 1.16, so Sa = 1.16.
                SaSub1 = 1 + 0.001 * Ds
                Output.Add("Sa1", "1 + 0.001 * Ds    {Eqn 9}", SaSub1, Units, MecaUnits.Unit_None3)
                SaSub2 = 1 + 0.001 * Dt + 1.2 * Se * s
                Output.Add("Sa2", "1 + 0.001 * Dt + 1.2 * Se * s     {Eqn 10}", SaSub2, Units, MecaUnits.Unit_None3)

                ' When the two are equal the Else branch picks SaSub2, which gives the same
                ' number.
                If SaSub1 > SaSub2 Then
                    Sa = SaSub1
                Else
                    Sa = SaSub2
                End If
                Output.Add("Sa", "Greater of Sa1 or Sa2", Sa, Units, MecaUnits.Unit_None3)

                ' Reached only if no exception was thrown, so a failed calculation adds nothing to
                ' the caller's report.
                If _Output IsNot Nothing Then _Output.Add(Output)

                Calc_Sa = Sa    '--- Return Value
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        '----------------------------------------------------
        '--- Equation 8 Reference
        Public Function Calc_Vs(ByVal Units As String, _
                    Optional ByVal _Output As MecaOutput.clsOutput_Collection = Nothing, _
                                Optional ByVal Consider_BS4076 As Boolean = True) As Double
            ' Vs = Vb * Sa * Sd * Ss * Sp, with Sd fixed at 1. Ss and Sp are used as stored, so a
            ' zero in either gives Vs = 0 unless Calc_Wind_Press has already replaced it with 1.
            Dim Output As New MecaOutput.clsOutput_Collection
            Try
                Dim Vs As Double
                Vs = 0
                Dim Sa As Double
                ' Sa is recomputed without passing the output collection, so Sa's lines appear
                ' only where Calc_Wind_Press prints them.
                Sa = Calc_Sa(Units)
                ' The vortex-shedding factor is applied only when it is above 1 and the caller has
                ' not turned it off; a factor of exactly 1 or less takes the plain Eqn 8 branch.
                If Fac_BS4076 > 1 And Consider_BS4076 = True Then
                    Output.AddBlank()
                    Output.AddLine("BS 4076 is being used, and as a result of the vortex shedding analysis per")
                    Output.AddLine("Appendix B, a factor must be multiplied by the wind speed in the Along Wind Analysis.")
                    Output.AddBlank()
                    Output.Add("Fac_BS4076", "Factor multiplied by wind speed per BS 4076 Appendix B", Fac_BS4076, "NONE", MecaUnits.Unit_None3)
                    ' Example: Vb = 22, Sa = 1.16, Ss = Sp = 1 and Fac_BS4076 = 1.1 give Vs = 22 *
                    ' 1.16 * 1.1 ≈ 28.07.
                    Vs = Vb * Sa * 1 * Ss * Sp * Fac_BS4076
                    Output.Add("Vs", "Vb * Sa * Sd * Ss * Sp * Fac_BS4076 {Modified Eqn 8 per BS4076}", Vs, Units, MecaUnits.Unit_Velocity)
                Else
                    Vs = Vb * Sa * 1 * Ss * Sp
                    Output.Add("Vs", "Vb * Sa * Sd * Ss * Sp      {Eqn 8}", Vs, Units, MecaUnits.Unit_Velocity, "METRIC")
                End If
                If _Output IsNot Nothing Then _Output.Add(Output)

                Calc_Vs = Vs    '--- Return Value
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        '----------------------------------------------------
        Public Function Calc_Wind_Press(ByVal _FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, _
                                        ByVal _DampCriteria As Damp_Criteria_Module.clsDamp_Criteria, _
                                        ByVal Units As String, ByRef TOC As MecaOutput.clsTOC_Collection) As MecaOutput.clsOutput_Collection

            Dim Output As New MecaOutput.clsOutput_Collection
            Try
                '--- Set to Self's Variables
                Me.FEA = _FEA
                ' h(), Bs(), n() and the element loop all read FEA, DampCriteria and DynMode, so
                ' these three assignments must stay ahead of every later step.
                Me.DampCriteria = _DampCriteria
                ' Loads are based on the lowest natural frequency mode only; higher modes are not
                ' considered.
                Me.DynMode = Me.FEA.DynModes.MinFreqMode
                '--- Clear Previously Assigned Loads
                Me.WindLoads.Clear()
                ' Both collections are emptied so that repeated calls on the same object replace,
                ' rather than accumulate, loads and pressures.
                Me.WindPress.Clear()

                Dim HdrTiny1 As String = " BS 6399: Part 2-97 Wind Loads - Standard Method"
                Dim HdrTiny2 As String = "Pressures calculated based upon lowest natural frequency"
                Output.AddHdr("Wind Loads per BS6399", HdrTiny1, HdrTiny2, "NEUTRAL", Windows.Forms.HorizontalAlignment.Center)
                Output.AddBlank()

                ' Prepares the input collection so its values can be echoed into the report on the
                ' next line.
                UserInput_Setup(Units)
                '--- Show User_Input Values in Output File
                Output.Add(UserInput.Output(Units))
                Output.AddBlank()

                Dim He As Double            '--- Effective Height of structure
                ' The effective height is taken as the plain stack height, without the base
                ' distance that h_adj adds.
                He = h()
                Output.Add("He", "Effective Height of structure", He, "METRIC", MecaUnits.Unit_Len_Big, "METRIC")
                '--- Define Step 1 (Establish Structural Damping)
                Output.Add("Bs", "Structural Damping", Bs(), Units, MecaUnits.Unit_None4)

                '--- Define Step 2 (Establish Natural Frequency)
                Dim NF As Double
                ' Same value that n() returns, read directly from the chosen mode.
                NF = Me.DynMode.Frequency
                Output.Add("NF", "Natural Frequency", NF, Units, MecaUnits.Unit_Hz)

                '--- Define Step 3 (Calculate Amplification Factors)
                Dim Sa As Double
                Sa = Calc_Sa(Units, Output)
                ' Zero seasonal or probability factors are written back to the object as 1. This
                ' has to happen before Calc_Vs, which multiplies by them, and it also changes what
                ' Clone and FileIO later see.
                If Me.Ss = 0 Then Me.Ss = 1
                If Me.Sp = 0 Then Me.Sp = 1
                '--- Define Step 4 (To Base Wind Speed)
                Dim Vs As Double
                Output.Add("Ss", "Seasonal Factor (See 2.2.2.4)", Me.Ss, "NONE", MecaUnits.Unit_None3)
                Output.Add("Sp", "Probability Factor (See 2.2.2.5)", Me.Sp, "NONE", MecaUnits.Unit_None3)
                ' Passed METRIC regardless of Units because the velocity is reported and used in
                ' metres per second.
                Vs = Calc_Vs("METRIC", Output)
                '----------------------------------------
                '--- Define Step 5 (Determine Factors)
                Dim Sc As Double
                Dim St As Double
                ' Sc and St come back through the two ByRef arguments; Calc_Table23 below does the
                ' same for Tc and Tt.
                Calc_Table22(Sc, St)
                Output.AddBlank()
                Output.Add("Sc", "Fetch factor per Table 22", Sc, Units, MecaUnits.Unit_None3)
                Output.Add("St", "Turbulence factor per Table 22", St, Units, MecaUnits.Unit_None3)
                Dim Tc As Double    '--- Fetch adjustment factor per Table 23
                Dim Tt As Double    '--- Turbulence factor per Table 23
                Calc_Table23(Tc, Tt)
                Output.Add("Tc", "Fetch adjustment factor per Table 23", Tc, Units, MecaUnits.Unit_None3)
                Output.Add("Tt", "Turbulence factor per Table 23", Tt, Units, MecaUnits.Unit_None3)
                Dim Sh As Double
                ' Three ranges on Se: up to 0.05 gives no increment, above 0.05 up to 0.3 scales
                ' with Se, above 0.3 is capped. With s = 0.5, Se = 0.2 gives 0.2 and Se = 0.4
                ' gives 0.3. Both formulas give 0.6*s at Se = 0.3, so the value does not jump
                ' there.
                If Se <= 0.05 Then
                    Sh = 0
                ElseIf Se > 0.05 And Se <= 0.3 Then
                    Sh = 2 * Se * s
                Else
                    Sh = 0.6 * s
                End If
                Output.Add("Sh", "Topographic Increment (per Table 25)", Sh, Units, MecaUnits.Unit_None3)

                Dim gt As Double    '--- Gust Peak Factor (dimensionless) 
                ' This stack-level gt feeds Sg; inside the element loop the same variable is
                ' overwritten per element.
                gt = Calc_gt(Me.h(), Sa)
                Output.Add("gt", "Gust peak factor (a = Stack Ht)", gt, Units, MecaUnits.Unit_None3)

                Dim Sg As Double    '--- Gust factor 
                ' Terrain "A" omits the Table 23 adjustments; any other Terrain string, including
                ' an empty one, applies Tt here and Tc in So below.
                If Terrain = "A" Then
                    Sg = 1 + gt * St
                Else
                    Sg = 1 + gt * St * Tt
                End If
                If Terrain = "A" Then
                    Output.Add("Sg", "Gust Factor (1+gt*St) [Annex C.1.2]", Sg, Units, MecaUnits.Unit_None3)
                Else
                    Output.Add("Sg", "Gust Factor (1+gt*St*Tt) [Annex C.1.2]", Sg, Units, MecaUnits.Unit_None3)
                End If

                Dim So As Double    '--- Effective Design Wind Speed
                ' So includes the topographic increment; for terrain "A", Sc = 1.1 and Sh = 0.2
                ' give So = 1.32.
                If Terrain = "A" Then
                    So = Sc * (1 + Sh)
                    Output.Add("So", "Sc * (1 + Sh)", So, Units, MecaUnits.Unit_None3)
                Else
                    So = Sc * Tc * (1 + Sh)
                    Output.Add("So", "Sc * Tc * (1 + Sh)", So, Units, MecaUnits.Unit_None3)
                End If

                '--- Define Step 6 (Calculate Dynamic Amplification Factor)
                '--- Calculate Effective Diameter
                If FEA.RisElems.Count > 0 Then

                    Dim a As Double
                    ' The stack-level effective size uses the first element's wind diameter only,
                    ' so an empty element list skips the whole load calculation.
                    a = FEA.RisElems.Item(0).WindOD * 0.304801
                    Dim b As Double
                    b = a
                    Dim es As Double
                    ' Combines the adjusted height with the diameter. With a = b this is
                    ' sqrt(h_adj² + D²); for example h_adj = 40 and D = 3 give about 40.11.
                    es = ((h_adj() ^ 2) + (a / 2 + b / 2) ^ 2) ^ 0.5  '--- Find Eff Diam
                    Output.Add("a", "Diagonal dimension for entire stack height", es, "METRIC", MecaUnits.Unit_Elev2, "METRIC")

                    Dim Ca As Double    '--- Size Effect Factor [Table 4]
                    ' Size effect factor from the stack height and the es value just computed; Ca
                    ' is reused unchanged for every element's load.
                    Ca = Calc_Ca(h(), es)
                    Output.Add("Ca", "Size effect factor from Table 4 ", Ca, "NONE", MecaUnits.Unit_None3)

                    '--- Calc Combined Turbulence and Building Factor [Eq 21]
                    '--- Note: h in metric
                    Dim KtxKb As Double
                    ' A zero Kt is replaced by 1.33 and stored back on the object, as was done for
                    ' Ss and Sp.
                    If Kt = 0 Then Kt = 1.33
                    ' Eq 21 in metric: So, NF (Hz), es (m), Vs (m/s) and Bs. A zero NF, es or Bs
                    ' divides by zero and gives an infinite or undefined value instead of
                    ' throwing.
                    KtxKb = Kt * ((20 * So / (NF ^ 2 * es)) ^ (2 / 3)) * (Vs / (24 * Bs()))
                    Output.Add("KhxKb", "(Kt*(20*So/(NF^2)*a)^0.667)*(Vs / (24*Bs))", KtxKb, Units, MecaUnits.Unit_None2)

                    Dim Ct As Double    '--- Dynamic Amplification Factor [Eqn C.1]
                    ' Example: Sg = 1.5 and KtxKb = 60 give (1 - 1/2.25) * (sqrt(2) - 1) = 0.556 *
                    ' 0.414 ≈ 0.230.
                    Ct = (1 - (1 / Sg ^ 2)) * ((1 + KtxKb / 60) ^ 0.5 - 1)
                    Output.Add("Ct", "Dynamic Augmentation Factor     {Eqn C.1}", Ct, Units, MecaUnits.Unit_None3)
                    Output.AddBlank()

                    '--- Define Remaining Equations for Calculating Wind Force
                    Dim DynFac As Double    '--- Ratio of Peak deflection to static deflection
                    ' Ct above 0.25 or a height over 300 m falls back to DynFac = 1. Ct of exactly
                    ' 0.25 still uses 1 + Ct, so the 0.230 example gives DynFac ≈ 1.230.
                    If Ct > 0.25 Or h() > 300 Then
                        Output.AddLine("      The Ct value has exceeded 0.25 or h > 300m, so the structure is")
                        Output.AddLine("      more than mildly dynamic, and simply applying the factor (1+Ct)")
                        Output.AddLine("      is overly conservative and less accurate.  BS6399 Para C1.3")
                        Output.AddLine("      and Fig 1 recommends following references [1] through [4] for ")
                        Output.AddLine("      dynamic structures.  No factors will be applied to the loads in")
                        Output.AddLine("      BribeLor, if a factor is to be applied please include that factor")
                        Output.AddLine("      by manually adjusting the load factor in the load combinations.")
                        Output.AddBlank()
                        Output.Add("DynFac", "Struc is dynamic, more rigorous calc's needed, use 1.0", 1, "NONE", MecaUnits.Unit_None3)
                        Output.AddBlank()
                        DynFac = 1
                    Else
                        Output.AddLine("Since Cr < 0.25 and H < 300 m then the dynamic aumentation is applicable,")
                        Output.AddLine("since the structure is mildly dynamic.  THe factor of (1+Ct) will be ")
                        Output.AddLine("multiplied by the loads calculated below. (Ref C1.2)")
                        Output.AddBlank()
                        DynFac = 1 + Ct
                        Output.Add("DynFac", "Ratio of Peak deflection to static deflection: 1 + Ct", DynFac, "NONE", MecaUnits.Unit_None3)

                        Output.AddBlank()
                    End If
                    '--- Arraylists to be used as data inputs in Output
                    Dim ArrElev1 As New ArrayList      '--- Elev for table input
                    Dim ArrElev2 As New ArrayList      '--- Elev for table output
                    Dim ArrSb As New ArrayList         '--- Sb column in table
                    Dim ArrVe As New ArrayList         '--- Ve column in table
                    Dim ArrVe2 As New ArrayList        '--- New array for Ve for this table
                    Dim ArrQs As New ArrayList         '--- Qs column in table
                    Dim ArrCpe As New ArrayList        '--- Cpe column in table
                    Dim ArrAr As New ArrayList         '--- Area column values
                    Dim ArrLoad As New ArrayList       '--- List Force col values
                    Dim ArrLoadT As New ArrayList      '--- Total Force per Elev
                    Dim ArrTotLoadTot As New ArrayList '--- Total Force for structure
                    Dim ArrSa1 As New ArrayList        '--- Gust peak factor per element
                    Dim ArrHt As New ArrayList         '--- Ht of element
                    Dim ArrEs As New ArrayList         '--- Effective diameter per element
                    Dim i As Integer
                    ' One pass per riser element. Each pass adds one entry to every table column
                    ' list, so all columns stay aligned by element index.
                    For i = 0 To FEA.RisElems.Count - 1
                        Dim RisElem As Riser_Elements.clsRisElem
                        RisElem = FEA.RisElems.Item(i)
                        '--------------------------------------------
                        Dim Z_m As Double        '--- Elev in Meters
                        Dim ZBot_m As Double     '--- Bot of elem in Meters
                        Dim D As Double          '--- Wind OD in Meters
                        Dim Ar As Double         '--- Wind Area in sqm
                        '--- Dimensionless Values
                        Dim Z As Double          '--- Elev in Meters
                        Dim Ht As Double         '--- Ht of element in Meters
                        '--- Loads and Other Values
                        Dim Ve As Double         '--- Design Wind Speed i.e. Vs
                        Dim Sb As Double         '--- Quad Wind Speed reduction factor i.e. So
                        Dim Qs As Double         '--- Pressure due to Ve
                        Dim Cpe As Double        '--- External pressure coefficient
                        Dim Shape As Double      '--- Total Force on element
                        Dim WindLoad As Double   '--- Each Wind Load
                        '--------------------------------------------------
                        Z_m = RisElem.Elev * 0.304801
                        ' Element height Ht below is the difference of these two metric
                        ' elevations.
                        ZBot_m = FEA.RisElems.ElBot(RisElem) * 0.304801
                        D = RisElem.WindOD * 0.304801
                        Ar = RisElem.WindAreas.Total * 0.304801
                        Ht = (Z_m - ZBot_m)
                        ' The base distance is added so that Z is measured from the same datum as
                        ' h_adj.
                        Z = Z_m + FEA.RefElevs.Base_Dist * 0.304801
                        ArrElev1.Add(Z)
                        ArrHt.Add(Ht)
                        '------------------------------------
                        '--- Calc Effective Diameter
                        Dim es2 As Double    '--- Effective Diameter
                        a = D
                        b = D
                        es2 = ((h_adj() ^ 2) + (a / 2 + b / 2) ^ 2) ^ 0.5
                        ArrEs.Add(es2)
                        ' Per-element gust peak factor, recorded for each element; it is also used
                        ' in the Sb formula when the stack is taller than 100 m.
                        gt = Calc_gt(h(), es2)
                        ArrSa1.Add(gt)

                        '--- Sb per Table 4 if stack Ht <= 100m
                        If h() <= 100.0# Then
                            ' Stacks up to 100 m use the Table 4 lookup at the element's own
                            ' height Z. Taller stacks build Sb from the gust and topography terms,
                            ' adding Tc and Tt unless the terrain is "A".
                            Sb = Calc_Table4(Z)
                        Else
                            ' Above 100 m, Sb depends on Z only through this element's gt.
                            If Terrain = "A" Then
                                Sb = Sc * (1 + (gt * St) + Sh)
                            Else
                                Sb = Sc * Tc * (1 + (gt * St * Tt) + Sh)
                            End If
                        End If
                        ArrSb.Add(Sb)

                        ' Example: Vs = 25 and Sb = 1.8 give Ve = 45.
                        Ve = Vs * Sb
                        ArrVe.Add(Ve)

                        ' With Ve = 45, Qs = 0.613 * 2025 ≈ 1241.3. The table column stores Qs
                        ' divided by 1000, about 1.241.
                        Qs = (0.613 * Ve ^ 2)
                        ArrQs.Add(Qs / 1000.0)

                        '--- Calc Wind Force 
                        '--- Shape Factor included in Wind Area Routine
                        WindLoad = Qs * Ca * DynFac * Ar
                        ' The uniform load per unit length; it is also the value passed to
                        ' WindLoads below, so the table and the applied loads match.
                        ArrLoadT.Add(WindLoad)
                        ' Stores the pressure without the area term, converted with the unit
                        ' library's English-per-metric factor; one entry per element in loop
                        ' order.
                        WindPress.Add(Qs * Ca * DynFac * MecaUnits.Unit_WindPress.English_Per_Metric)
                        ArrAr.Add(Ar)
                        '--- Calc Cpe value in Table 7
                        Cpe = Calc_Cpe(Z, D, True)
                        ArrCpe.Add(Cpe)

                        '--- Calc Uniform Load
                        Shape = WindLoad * Ht     '--- Total Force on each element
                        ' Total element force = uniform load × element height in metres.
                        ArrLoad.Add(Shape)

                        ' Element i's load is applied to member i, so RisElems and FEA.Members
                        ' must be in the same order and Members must have at least as many
                        ' entries.
                        WindLoads.AddMembUni_N_per_m("Wind Loads", Me.FEA.Members(i).Num, WindLoad, "Wind")
                    Next
                    ' Appends the sum as an extra final row, so the Force Total column has one
                    ' more entry than the other columns.
                    ArrLoad.Add(MecaFunctions.Arraylist_Summation(ArrLoad))
                    '----------------------------
                    '--- Place Data to Table 
                    Dim TableData As MecaTables.clsTableData = New MecaTables.clsTableData
                    With TableData
                        ' Elevation appears twice, with the same metric data shown once in metric
                        ' and once in English units; Force Total is duplicated the same way below.
                        .Cols.AddCol("Elev", "", MecaUnits.Unit_Elev2, Windows.Forms.HorizontalAlignment.Right,
                                     Windows.Forms.HorizontalAlignment.Center, ArrElev1, "METRIC", "METRIC")
                        .Cols.AddCol("Elev", "", MecaUnits.Unit_Elev2, Windows.Forms.HorizontalAlignment.Right,
                                     Windows.Forms.HorizontalAlignment.Center, ArrElev1, "METRIC", "ENGLISH")
                        .Cols.AddCol("Sb", "", MecaUnits.Unit_None3, Windows.Forms.HorizontalAlignment.Right,
                                     Windows.Forms.HorizontalAlignment.Center, ArrSb, "METRIC", "METRIC")
                        .Cols.AddCol("Ve", "", MecaUnits.Unit_Velocity, Windows.Forms.HorizontalAlignment.Right,
                                     Windows.Forms.HorizontalAlignment.Center, ArrVe, "METRIC", "METRIC")
                        .Cols.AddCol("qs", "", MecaUnits.Unit_WindPress, Windows.Forms.HorizontalAlignment.Center,
                                     Windows.Forms.HorizontalAlignment.Center, ArrQs, "METRIC", "METRIC")
                        .Cols.AddCol("Cpe", "", MecaUnits.Unit_None3, Windows.Forms.HorizontalAlignment.Right,
                                     Windows.Forms.HorizontalAlignment.Center, ArrCpe, "ENGLISH", Units)
                        .Cols.AddCol("Area", "", MecaUnits.Unit_WindArea, Windows.Forms.HorizontalAlignment.Center,
                                     Windows.Forms.HorizontalAlignment.Center, ArrAr, "METRIC", "METRIC")
                        .Cols.AddCol("Force", "Uniform", MecaUnits.Unit_UniForce_lb_ft, Windows.Forms.HorizontalAlignment.Right,
                                     Windows.Forms.HorizontalAlignment.Center, ArrLoadT, "METRIC", "METRIC")
                        .Cols.AddCol("Force", "Total", MecaUnits.Unit_Force, Windows.Forms.HorizontalAlignment.Right,
                                     Windows.Forms.HorizontalAlignment.Center, ArrLoad, "METRIC", "ENGLISH")
                        .Cols.AddCol("Force", "Total", MecaUnits.Unit_Force, Windows.Forms.HorizontalAlignment.Right,
                                     Windows.Forms.HorizontalAlignment.Center, ArrLoad, "METRIC", "METRIC")
                        .SetAll("", "", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, True, True, False,
                                Windows.Forms.HorizontalAlignment.Center, False)
                        '--- Vsb Table Number (changed throughout code to Sb to match equations)

                        If h() <= 100.0# Then
                            ' The table notes repeat the same height and terrain branches used to
                            ' compute Sb, so the text always matches the formula that was applied.
                            .AddNote("Sb    = Terrain and Building Factor per Table 4")
                        Else
                            If Terrain = "A" Then
                                .AddNote("Sb    = Terrain & Bldg Factor: Sc * (1 + gt * St) + Sh ")
                            Else
                                .AddNote("Sb    = Terrain & Bldg Factor: Sc * Tc * (1 + 9 gt * St * Tt) + Sh")
                            End If
                        End If

                        ' Checks only Fac_BS4076 > 1, which matches Calc_Vs here because it was
                        ' called with Consider_BS4076 left at True.
                        If Fac_BS4076 > 1 Then
                            .AddNote("Fac_BS4076 = Factor multiplied by wind speed per BS 4076 Appendix B = " & MecaUnits.Unit_None3.SendStrToForm(Fac_BS4076, "NONE", False, False))
                            .AddNote("Vs         = Vb * Sa * Sd * Ss * Sp * Fac_BS4076  {Modified Eqn 8 per BS 4076}")
                        Else
                            .AddNote("Vs         = Vb * Sa * Sd * Ss * Sp      {Eqn 8}")
                        End If

                        .AddNote("Ve         = Vs * Sb")
                        .AddNote("qs         = (0.613*Ve^2)")
                        .AddNote("Cpe        = Summation Of Cpe values In table 7 (D > 1 m) Or Fig 25 (D <= 1m)")
                        .AddNote("Force Uniform = qs * Ca  * DynFac * Area  {Shape Factor incl In Wind Area Calculation}")
                        .AddNote("Force Total   = Press * Ht")
                    End With
                    Output.AddTable(TableData)
                    Output.AddBlank()
                End If
                ' If there were no riser elements, the report ends after the So step and WindLoads
                ' and WindPress stay empty after the clears above.
                Calc_Wind_Press = Output
            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class
#End Region

End Module
