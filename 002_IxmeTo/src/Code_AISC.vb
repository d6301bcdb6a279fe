' Checks each section of a stack against combined axial and bending capacity per AISC 360-16 and
' turns the results into report tables. Allow_Stress must run first: it rebuilds the shared
' Allowables list with one capacity record per riser element, and Actual_Stress and
' Actual_Stress_Lift look those records up by section index. The actual-stress methods walk every
' load combination flagged for stress, read member end forces from the FEA results and compute a
' unity ratio for each section. Find_Worst_Act_Stress keeps the highest ratio per section, and
' each ratio is also offered to the caller's worst-stress collection. StdLoadCombinations
' separately appends wind, seismic and vortex combinations to the collection passed in.
Imports MecaLibrary
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaInput
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaTables

Public Module Code_AISC

    Public Class clsStress_AISC360_16
        ''' <summary>
        ''' One clsAllow_AISC360_16 per riser element, in element order, rebuilt by Allow_Stress.
        ''' The actual-stress methods index it by section number, so it must be filled for the same
        ''' element list before they run. Actual_Stress and Actual_Stress_Lift also write Pc back
        ''' into these shared entries.
        ''' </summary>
        Public Allowables As New clsAllow_AISC360_16_Collection
        Public Property UserInput As New clsUserInputCollection
        Public Property CodeName As String
        Public Property CodeDesc As String

        Public Sub SetAll(_Disable_STS_Mins As Boolean)
        End Sub

        ''' <summary>
        ''' Builds a new input collection holding a single title row labelled with CodeDesc. It
        ''' stores that collection as UserInput, so later reads see the same instance, and returns
        ''' it. Any previous UserInput is replaced rather than merged.
        ''' </summary>
        Public Function UserInput_Setup(Units As String) As clsUserInputCollection
            UserInput_Setup = New clsUserInputCollection
            Try
                With UserInput_Setup
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc, "", "", Nothing, False)
                End With
                UserInput = UserInput_Setup

                Return UserInput_Setup
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Sub UserInput_GetFromForm(dgv As DataGridView, Units As String)
        End Sub

        Public Sub FileIO(objSR As IO.StreamReader, objSW As IO.StreamWriter, ReadOrWrite As String)
            Try
                Dim DataType As String = "CODES.STRESS_AISC360_10."
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Switches Combos to ASD and automatic mode and appends wind combinations, then seismic
        ''' and vortex combinations when those options are active. A description line goes in before
        ''' each group. LFs is a scratch factor list that is cleared and reloaded for each
        ''' combination added directly here.
        ''' </summary>
        Public Sub StdLoadCombinations(ByRef Combos As clsLoadCombo_Collection, IsGuyed As Boolean, IsHot As Boolean, Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria, Codes As Module_Codes.clsCodes)
            Dim Debug As Boolean = True
            Dim LFs As New clsLoadFac_Collection

            ' Set only on the ultimate-wind path. It is checked after all groups so the disclaimer
            ' is appended once, at the end.
            Dim ThrowWarning As Boolean = False
            Try
                Combos.ASD = True
                Combos.Automatic = True
                ' Passed to every combination built here until the vortex block overwrites it with
                ' 1.5 or 1.0.
                Dim Stress_Factor As Double = 1.5
                Dim IsAISC360_05, IsAISC360_16 As Boolean
                IsAISC360_05 = False
                IsAISC360_16 = False

                '*****WIND & ICE OPTIONS*****
                Combos.Description.Add("Wind Combinations:")
                ' WindConversion is read once, and its ASD flag picks the wind generator. The
                ' branches test False and then True, so exactly one of them runs.
                With Codes.WindConversion(Nothing)
                    If .ASD = False Then
                        Combos.Description.Add("  Ultimate wind loads specified, use combos per ASCE 7-10 (Strength)")
                        Dim Wind As New Wind_ASCE7.clsWind_ASCE710
                        Wind.StdWindCombinations(Combos, True, Stress_Factor, IsGuyed, Codes)
                        ThrowWarning = True
                    ElseIf .ASD = True Then
                        Combos.Description.Add("  ASD specified, us load combinations per ASCE 7-05")
                        Dim Wind As New Wind_ASCE7.clsWind_ASCE705
                        Wind.StdWindCombinations(Combos, True, Stress_Factor, IsGuyed, Codes)
                    End If
                End With

                '*****SEISMIC OPTIONS******
                If Codes.Seismic <> "Code_Seismic_None" Then
                    Combos.Description.Add("")
                    Combos.Description.Add("Seismic Combinations:")
                    ' Only the exact string ASD takes the first branch. Any other basis gets the
                    ' ASCE 7-05 generated seismic combinations, which carry the same stress
                    ' factor.
                    Select Case Codes.SeismicBasis
                        Case "ASD"
                            Dim Wind_710 As New Wind_ASCE7.clsWind_ASCE710
                            ' This path calls the ASCE 7-10 wind generator before adding three
                            ' seismic combinations with unit factors.
                            Wind_710.StdWindCombinations(Combos, True, Stress_Factor, IsGuyed, Codes)
                            With Combos.Description
                                .Add(" Since Seismic is ASD we use load factors of 1")
                            End With
                            ' Each combination is built by clearing LFs, loading its factors and
                            ' passing a clone, so the stored combination keeps its own factors
                            ' while LFs is reused. For example, D+(Eh-Ev) carries Dead 1.0,
                            ' Seismic 1.0 and vertical seismic -1.0.
                            LFs.Clear()
                            LFs.AddDead(1.0)
                            LFs.AddSeismic(1.0)
                            LFs.AddSeismicVer(1.0)
                            Combos.AddGuyorSelf("D+(Eh+Ev)", True, True, Stress_Factor, LFs.Clone, IsGuyed)
                            LFs.Clear()
                            LFs.AddDead(1.0)
                            LFs.AddSeismic(1.0)
                            LFs.AddSeismicVer(-1.0)
                            Combos.AddGuyorSelf("D+(Eh-Ev)", True, True, Stress_Factor, LFs.Clone, IsGuyed)
                            LFs.Clear()
                            LFs.AddDead(1.0)
                            LFs.AddSeismic(1.0)
                            LFs.AddSeismicVer(1.0)
                            LFs.AddLive(1.0)
                            Combos.AddGuyorSelf("D+L+(Eh+Ev)", True, True, Stress_Factor, LFs.Clone, IsGuyed)
                        Case Else
                            With Combos.Description
                                .Add("  Seismic is Ultimate and so use ASCE 7-05 ASD combos since ASCE 7 seismic is Ultimate")
                            End With
                            Dim Wind As New Wind_ASCE7.clsWind_ASCE705
                            Wind.StdSeismicCombinations(Combos, True, Stress_Factor, IsGuyed, Codes)
                    End Select
                End If

                '*****VORTEX CHECK*****
                If Codes.Vortex <> "Code_Vortex_Disable" And Damp_Criteria.Vortex_Device <> "Strakes" Then
                    Combos.Description.Add("")
                    Combos.Description.Add("Vortex Combinations:")
                    Select Case Codes.VortexBasis
                        Case "ASD"
                            With Combos.Description
                                .Add(" Since Vortex Loads are based upon ASD we use load factors of 1 and Stress Factor of 1.5")
                            End With
                            ' Stress_Factor is overwritten here and in the other branch, so
                            ' anything after this block sees 1.5 or 1.0 instead of the value set
                            ' at the top.
                            Stress_Factor = 1.5
                            LFs.Clear()
                            LFs.AddDead(1.0)
                            LFs.AddVortex(1.0)
                            Combos.AddGuyorSelf("D+V", True, True, Stress_Factor, LFs.Clone, IsGuyed)
                            ' LFs is not cleared before live load is added, so D+L+V is D+V plus
                            ' Live 1.0. The clone passed for D+V keeps that earlier combination
                            ' from picking up the live factor.
                            LFs.AddLive(1.0)
                            Combos.AddGuyorSelf("D+L+V", True, True, Stress_Factor, LFs.Clone, IsGuyed)
                        Case Else
                            With Combos.Description
                                .Add(" Since Vortex Loads are based upon ASD we use load factors of 1 and Stress Factor of 1.0")
                            End With
                            Stress_Factor = 1.0
                            LFs.Clear()
                            LFs.AddDead(1.0)
                            LFs.AddVortex(1.0)
                            Combos.AddGuyorSelf("D+V", True, True, Stress_Factor, LFs.Clone, IsGuyed)
                            LFs.AddLive(1.0)
                            Combos.AddGuyorSelf("D+L+V", True, True, Stress_Factor, LFs.Clone, IsGuyed)
                    End Select
                End If

                ' The disclaimer is added only when the ultimate-wind path was taken.
                If ThrowWarning = True Then Combos.AddDisclaimer()

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Evaluates every combination whose Stress flag is set, one section at a time, and returns
        ''' the report output. For each combination it fills ActStress_Combo with one record per
        ''' section, updates ActStress with the highest ratio seen per section, and offers each
        ''' ratio to WorstRisStresses. With LiftAnal one extra row past the last element is
        ''' evaluated. Requires Allowables from Allow_Stress for the same elements, and
        ''' WorstRisStresses must hold an entry at every section index used.
        ''' </summary>
        Public Function Actual_Stress(FEA As clsRisFEA, PrimaryLoads As clsLoadPrimary_Collection, ComboLoads As clsLoadCombo_Collection, WindPress As ArrayList _
                                              , RefElevs As Meca_RefElevs.clsRefElevs, Units As String _
                                              , ByRef WorstRisStresses As clsWorstRisStress_Collection, ByRef TOC As clsTOC_Collection, LiftAnal As Boolean) As clsOutput_Collection
            Dim Result_Temp As String = "PASS"
            Dim Output_Temp As New clsOutput_Collection
            Dim PressOut As New clsOutput_Collection
            Try
                Dim ActStress As New clsActual_AISC360_16_Collection

                If LiftAnal = False Then
                    ' ActStress keeps the running worst record per section across all
                    ' combinations. The blanks start with UR 0, so the first evaluated row with a
                    ' positive ratio replaces them. Lift runs need one extra slot for the row at
                    ' the far end.
                    ActStress.CreateBlanks(FEA.RisElems.Count)
                Else
                    ActStress.CreateBlanks(FEA.RisElems.Count + 1)
                End If

                Dim Corroded As Boolean = FEA.Config.Corroded
                Dim Stress_Factor1 As Single
                'STARTS Combination analysis for each stress combination
                With ComboLoads
                    For ComboIndex As Integer = 0 To .Count - 1
                        Dim Combo As clsLoadCombo = ComboLoads.Item(ComboIndex)
                        If Combo.Stress = True Then
                            ' A stress factor of zero falls back to 1.5 when the combination set
                            ' is ASD and to 1.0 otherwise.
                            Stress_Factor1 = Combo.SF
                            If Stress_Factor1 = 0 Then
                                If ComboLoads.ASD = True Then
                                    Stress_Factor1 = 1.5
                                Else
                                    Stress_Factor1 = 1.0
                                End If
                            End If

                            Dim ActStress_Combo As New clsActual_AISC360_16_Collection
                            ' Combination results follow the primary loads in the FEA, so the load
                            ' key is the combination position offset by the primary load count and
                            ' made one-based. With 5 primary loads, the first combination reads
                            ' load 6.
                            Dim LoadIndex As Integer = PrimaryLoads.Count + ComboIndex
                            Dim LoadIndexStr As String = MecaLibrary.MecaGeneral.StrInt(LoadIndex + 1)

                            Dim StartElemIndex As Integer
                            'STARTS analysis for each section of stack
                            If LiftAnal = False Then
                                ' Sets the loop's upper bound: the last element index normally, or
                                ' one past it for lift analysis, so the extra row can be
                                ' evaluated.
                                StartElemIndex = FEA.RisElems.Count - 1
                            Else
                                StartElemIndex = FEA.RisElems.Count
                            End If
                            For SectIndex As Integer = 0 To StartElemIndex
                                Dim RisElem As Riser_Elements.clsRisElem = New Riser_Elements.clsRisElem
                                Dim Elev As Double
                                Dim ElBot As Double
                                Dim ForcesIndex As Integer
                                Dim Memb As New Meca_FEA.clsMemb
                                'STARTS Extract Loads from analysis methodology (Single or Multi-Elem)
                                If SectIndex <= FEA.RisElems.Count - 1 Then
                                    RisElem = FEA.RisElems.Item(SectIndex)

                                    Elev = RisElem.Elev + RefElevs.Elev_Adj()                       'Top elevation of section
                                    ElBot = FEA.RisElems.ElBot(RisElem) + RefElevs.Elev_Adj()          'Bottom elevation of section
                                    ForcesIndex = 1

                                    Memb = FEA.Members.Item(SectIndex)
                                Else
                                    RisElem = FEA.RisElems.Item(FEA.RisElems.Count - 1)

                                    ElBot = FEA.RisElems.ElBot(RisElem) + RefElevs.Elev_Adj() 'Bottom elevation of the next section (if the section is the last section) or of the same section (if genreating for Elem(n-1))
                                    Elev = ElBot        'Top elevation of the next section (if the section is the last section) or of the same section (if genreating for Elem(n-1))
                                    ForcesIndex = 2

                                    Memb = FEA.Members.Item(FEA.RisElems.Count - 1)
                                End If
                                'ENDS Extract Loads from analysis methodology (Single or Multi-Elem)

                                '*****START ActualStress Calcs*****
                                Dim ActStress_Temp As New clsActual_AISC360_16
                                With ActStress_Temp
                                    Dim MemForce As New Meca_FEA.clsMembEndForce
                                    ' Lift runs read the end chosen above and label the row with
                                    ' the top elevation. Non-lift runs always read end 2 and label
                                    ' the row with the section bottom. Both add
                                    ' FEA.RisElems.Elev_Adj to the label.
                                    If LiftAnal = True Then
                                        MemForce = FEA.MemberEndForces.GetForces(Memb.Num, ForcesIndex, LoadIndexStr, 0)
                                        .ElBot = Elev + FEA.RisElems.Elev_Adj
                                    Else
                                        MemForce = FEA.MemberEndForces.GetForces(Memb.Num, 2, LoadIndexStr, 0)
                                        .ElBot = ElBot + FEA.RisElems.Elev_Adj
                                    End If

                                    .LoadNum = Combo.Number
                                    ' Shear and moment are resultants of the two transverse
                                    ' components. For example, Fy 3000 and Fz 4000 give a shear of
                                    ' 5000.
                                    .Shear = (MemForce.Fy ^ 2.0 + MemForce.Fz ^ 2.0) ^ 0.5
                                    .Mr = (MemForce.My ^ 2.0 + MemForce.Mz ^ 2.0) ^ 0.5
                                    .Pr = MemForce.Fx  'Per AISC positive Pr = compresion but per internal standard positive Fx = Tension.

                                    Dim Press_Fac As Double = Combo.Load_Factors.Get_Factor("Wind")
                                    Dim VortexPress As Double

                                    ' Uses the per-section pressure when WindPress is given and
                                    ' non-empty, and 0 otherwise. A non-empty list must have an
                                    ' entry for every SectIndex reached, including the extra lift
                                    ' row.
                                    If Not WindPress Is Nothing Then
                                        If WindPress.Count > 0 Then
                                            VortexPress = WindPress(SectIndex)
                                        Else : VortexPress = 0
                                        End If
                                    Else : VortexPress = 0
                                    End If

                                    Dim Result As String = "PASS"
                                    Dim Allowable As New clsAllow_AISC360_16

                                    ' The extra lift row reuses the capacities of the last
                                    ' element.
                                    If SectIndex <= FEA.RisElems.Count - 1 Then
                                        Allowable = Allowables(SectIndex)
                                    Else
                                        Allowable = Allowables(SectIndex - 1)
                                    End If
                                    'Allowables Moved to Actual() as clsAllow
                                    If .Pr >= 0.0 Then
                                        Allowable.Pc = Allowable.Pct
                                    Else : Allowable.Pc = Allowable.Pcc
                                    End If

                                    .Pc = Allowable.Pc
                                    .Pcc = Allowable.Pcc
                                    .Pct = Allowable.Pct
                                    .Mc = Allowable.Mc

                                    ' Interaction check labelled H1-1a/H1-1b in the table notes.
                                    ' The branch test uses the signed ratio, so a negative Pr
                                    ' always takes the second form. Example: Pr 50000, Pc 200000
                                    ' and Mr/Mc 0.45 give a ratio of 0.25, so UR = 0.25 + 8/9*0.45
                                    ' = 0.65. With Pr 20000 the ratio is 0.1, so UR = 20000/400000
                                    ' + 0.45 = 0.50.
                                    If .Pr / Allowable.Pc >= 0.2 Then
                                        .UR = Math.Abs(.Pr) / .Pc + (8.0 / 9.0) * (Math.Abs(.Mr) / .Mc)
                                    Else
                                        .UR = Math.Abs(.Pr) / (2 * .Pc) + (Math.Abs(.Mr) / .Mc)
                                    End If

                                End With
                                '*****End ActualStress Calcs*****

                                '*****Setup Worst Stresses*****
                                Dim ActStress_Worst_Temp As New clsActual_AISC360_16

                                ' For the extra lift row, the running worst starts from the
                                ' previous section's slot, and the larger of that record and this
                                ' row is stored at the extra index. The clones keep ActStress,
                                ' ActStress_Combo and the temp record independent of one another.
                                If SectIndex <= FEA.RisElems.Count - 1 Then
                                    ActStress_Worst_Temp = ActStress.Item(SectIndex).Clone
                                Else : ActStress_Worst_Temp = ActStress.Item(SectIndex - 1).Clone
                                End If
                                ActStress.SetItem(Find_Worst_Act_Stress(ActStress_Worst_Temp, ActStress_Temp.Clone), SectIndex)
                                ActStress_Combo.Add(ActStress_Temp.Clone)

                                '*****Find Worst Ratio for Each Load Combo & Add to WorstStress()*****
                                Dim WorstRisStress_Temp As New clsWorstRisStress
                                ' Builds this section's candidate for the caller's worst-stress
                                ' list. CheckWorst on the stored entry decides whether the
                                ' candidate replaces it.
                                With WorstRisStress_Temp
                                    .ElTop = Elev
                                    .ElBot = ElBot
                                    .LoadNum = LoadIndexStr
                                    .LoadCase = Combo.Desc_Long
                                    .ControllingCase = "Flexural & Bending"
                                    .Ratio = ActStress_Temp.UR
                                End With

                                Dim WorstTemp_Temp As clsWorstRisStress = WorstRisStresses.Item(SectIndex)
                                WorstTemp_Temp.CheckWorst(WorstRisStress_Temp)

                            Next SectIndex
                            '*****ENDS SectIdex Loop - Gets Stresses for one stack elev and one load combo

                            Dim Title_Line1 As String
                            Dim Title_Line2 As String
                            Dim TOC_Entry As String
                            ' Both branches build the TOC entry from the combination's
                            ' description, configuration and stress factor. Only the titles
                            ' differ, with lift titles adding the riser angle.
                            If LiftAnal = False Then
                                Title_Line1 = "    Stack Compressive Stress, Load # " & LoadIndexStr
                                Title_Line2 = "STACK COMPRESSIVE STRESSES PER AISC 360-16, Load # " & LoadIndexStr
                                TOC_Entry = "Load Combination #" & LoadIndexStr & " " & Combo.Desc_Long & " (" & Combo.Config.Description(False, False) & "), FS = " & Combo.SF.ToString
                            Else
                                Title_Line1 = "    Stack Lifting Stress, Ld # " & LoadIndexStr.ToString & ", Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                                Title_Line2 = "Stack Lifting Stresses per AISC 360-16, Load # " & LoadIndexStr.ToString & ", Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                                TOC_Entry = "Load Combination #" & LoadIndexStr & " " & Combo.Desc_Long & " (" & Combo.Config.Description(False, False) & "), FS = " & Combo.SF.ToString
                            End If

                            ' ShowLoadcase is False for the per-combination table because every
                            ' row in it comes from the same combination.
                            Output_Temp.Add(Actual_Stress_Table(Title_Line1, Title_Line2, TOC_Entry, ActStress_Combo, Units, TOC, LiftAnal, False))

                            Dim Stress_Pressure As Double = Combo.Load_Factors.Get_Factor("Pressure")
                            ' Pressure stresses run only when the combination has a nonzero
                            ' pressure factor and the model carries pressure. Their output is
                            ' collected separately in PressOut.
                            If Stress_Pressure <> 0 And FEA.IsPressure() = True Then
                                Dim ActStress_fa As ArrayList = ActStress_Combo.List_fa
                                Dim ActStress_fb As ArrayList = ActStress_Combo.List_fb
                                Dim Press As New Riser_Pressure.clsPressure_Collection
                                PressOut.Add(Press.PressureStress(FEA, Combo, ActStress_fa, ActStress_fb, WorstRisStresses, Units, TOC))
                            End If
                        End If 'Ends code for each load combo and skips if Stress = False
                    Next ComboIndex
                End With

                'Set worst output table
                Dim Output_Worst_Temp As New clsOutput_Collection
                Dim TOC_Entry1 As String
                Dim Title_Line3 As String
                Dim Title_Line4 As String
                ' Normal runs put the worst-case summary first, built from ActStress with the load
                ' column shown, followed by the per-combination tables and then the pressure
                ' output. Lift runs return only the per-combination tables.
                If LiftAnal = False Then
                    TOC_Entry1 = "Stack Compressive Stress Summary"
                    Title_Line3 = "STACK COMPRESSIVE STRESSES PER AISC 360-16, Worst Case"
                    Title_Line4 = "Highest Unity ratios for each member and the load case that produces it."

                    Output_Worst_Temp.Add(Actual_Stress_Table(TOC_Entry1, Title_Line3, Title_Line4, ActStress, Units, TOC, LiftAnal, True))

                    Output_Worst_Temp.Add(Output_Temp)
                    Output_Worst_Temp.Add(PressOut)
                Else
                    Output_Worst_Temp.Add(Output_Temp)
                End If
                Return Output_Worst_Temp

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Turns one list of section records into a report table, one row per record. Forces are
        ''' divided by 1000 and moments by 12000 before going into columns tagged ENGLISH, so an Mr
        ''' of 120000 shows as 10. The buffers named fa, fb, Scc and Sbl carry Pcc, Pct, Pc and Mc.
        ''' </summary>
        Public Function Actual_Stress_Table(TOC_Entry As String, Title_Line1 As String, Title_Line2 As String _
             , ActStress As clsActual_AISC360_16_Collection _
             , Units As String, ByRef TOC As clsTOC_Collection _
             , LiftAnal As Boolean, ShowLoadcase As Boolean) As clsOutput_Collection
            Dim Output_Temp As New clsOutput_Collection

            Dim ElBot As New ArrayList
            Dim Shear As New ArrayList
            Dim Moment As New ArrayList
            Dim Vertical As New ArrayList
            Dim fa As New ArrayList
            Dim fb As New ArrayList
            Dim Scc As New ArrayList
            Dim Sbl As New ArrayList
            Dim Unity As New ArrayList
            Dim Result As New ArrayList
            Dim Load As New ArrayList

            Try
                '*****Set Columns of Table*****
                For SectIndex As Integer = 0 To ActStress.Count - 1
                    Dim ActStress_Temp As clsActual_AISC360_16 = ActStress.Item(SectIndex)
                    With ActStress_Temp
                        ElBot.Add(.ElBot)
                        Shear.Add(.Shear / 1000)
                        Moment.Add(.Mr / 12000)
                        Vertical.Add(.Pr / 1000)
                        fa.Add(.Pcc / 1000)
                        fb.Add(.Pct / 1000)
                        Scc.Add(.Pc / 1000)
                        Sbl.Add(.Mc / 12000)
                        Unity.Add(.UR)

                        ' Result is derived from UR on each call, so a row shows FAIL only when UR
                        ' exceeds 1.0.
                        Result.Add(.Result)
                        Load.Add(.LoadNum)
                    End With
                Next SectIndex

                '*****Setup Table*****
                Dim ActStressTable_Temp As New clsTableData
                With ActStressTable_Temp
                    ' Lift tables label the elevation column Elev and add a Shear column, while
                    ' other tables label it Bot Elev. The Load column appears only when
                    ' ShowLoadcase is set, and the Result column only for non-lift tables.
                    If LiftAnal = True Then
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElBot, "ENGLISH", Units)
                        .Cols.AddCol("Shear", "", Unit_Force_Big1, HorizontalAlignment.Right, HorizontalAlignment.Center, Shear, "ENGLISH", Units)
                    Else : .Cols.AddCol("Bot", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElBot, "ENGLISH", Units)
                    End If
                    .Cols.AddCol("Mr", "", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Moment, "ENGLISH", Units)
                    .Cols.AddCol("Pr", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Vertical, "ENGLISH", Units)
                    .Cols.AddCol("Pcc", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fa, "ENGLISH", Units)
                    .Cols.AddCol("Pct", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fb, "ENGLISH", Units)
                    .Cols.AddCol("Pc", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Scc, "ENGLISH", Units)
                    .Cols.AddCol("Mc", "", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Sbl, "ENGLISH", Units)
                    .Cols.AddCol("Unity", "Ratio", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Unity, "ENGLISH", Units)
                    If ShowLoadcase = True Then
                        .Cols.AddCol("Load", "Case", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, Load, "ENGLISH", Units)
                    End If
                    If LiftAnal = False Then
                        .Cols.AddCol("Result", "", Unit_String, HorizontalAlignment.Right, HorizontalAlignment.Center, Result, "ENGLISH", Units)
                    End If

                    .SetAll(TOC_Entry, _
                        Title_Line1, _
                        Title_Line2, _
                        4, 87, _
                        Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                    'Notes to TableData
                    .AddNote("Mr    = Required Flexural Strength      Mc  = Design Capacity Flexural Strength")
                    .AddNote("Pr    = Required Axial Strength         Pcc = Design Capacity Compressive Strength")
                    .AddNote("Pc    = Design Axial Strength           Pct = Design Capacity Tensile Strength")

                    .AddNote("Unity Ratio:")
                    .AddNote("     If Pr/Pc >= 0.2:   Pr / Pc  + (8/9)*(Mr / Mc)  {H1-1a}")
                    .AddNote("     if Pr/Pc < 0.2:    Pr / (2*Pc) + (Mr / Mc)     {H1-1b}")

                End With '(clsTableData):close

                Output_Temp.AddBlank()
                Output_Temp.AddTable(ActStressTable_Temp.Clone, Nothing)
                Output_Temp.AddBlank()

                Return Output_Temp
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Lift-only variant of Actual_Stress. Every stress combination is evaluated for each
        ''' element plus one extra row at the bottom of the last element, and only the
        ''' per-combination tables are returned. Pr is the negated axial force, LoadNum stores the
        ''' combination's position rather than its number, and PASS or FAIL comes from the record's
        ''' own ratio.
        ''' </summary>
        Public Function Actual_Stress_Lift(FEA As clsRisFEA, PrimaryLoads As clsLoadPrimary_Collection, ComboLoads As clsLoadCombo_Collection, WindPress As ArrayList, RefElevs As Meca_RefElevs.clsRefElevs _
            , Units As String, ByRef WorstRisStresses As clsWorstRisStress_Collection, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            Dim Result_Temp As String = "PASS"
            Dim Output_Compression As New clsOutput_Collection
            Dim Output_Tension As New clsOutput_Collection

            Dim ActStress As New clsActual_AISC360_16_Collection
            Try
                ' One running-worst slot per element, plus one for the extra row.
                ActStress.CreateBlanks(FEA.RisElems.Count + 1)
                Dim Corroded As Boolean = FEA.Config.Corroded
                Dim Stress_Factor1 As Single
                'STARTS Combination analysis for each stress combination
                With ComboLoads
                    For ComboIndex As Integer = 0 To .Count - 1
                        Dim Combo As clsLoadCombo = ComboLoads.Item(ComboIndex)
                        If Combo.Stress = True Then
                            Stress_Factor1 = Combo.SF
                            ' A stress factor of zero falls back to 1.5 under ASD and to 1.0
                            ' otherwise, as in Actual_Stress.
                            If Stress_Factor1 = 0 Then
                                If ComboLoads.ASD = True Then
                                    Stress_Factor1 = 1.5
                                Else
                                    Stress_Factor1 = 1.0
                                End If
                            End If

                            Dim ActStress_Combo As New clsActual_AISC360_16_Collection
                            Dim LoadIndex As Integer = PrimaryLoads.Count + ComboIndex
                            Dim LoadIndexStr As String = MecaLibrary.MecaGeneral.StrInt(LoadIndex + 1)

                            'STARTS analysis for each section of stack
                            For SectIndex As Integer = 0 To FEA.RisElems.Count()
                                'STARTS Extract Loads from analysis methodology (Single or Multi-Elem)
                                Dim ActStress_Temp As New clsActual_AISC360_16
                                Dim RisElem As Riser_Elements.clsRisElem = New Riser_Elements.clsRisElem
                                Dim Elev As Double
                                Dim ElBot As Double
                                Dim ForcesIndex As Integer
                                If SectIndex <= FEA.RisElems.Count - 1 Then
                                    RisElem = FEA.RisElems.Item(SectIndex)

                                    Elev = RisElem.Elev + RefElevs.Elev_Adj()                       'Top elevation of section
                                    ElBot = FEA.RisElems.ElBot(RisElem) + RefElevs.Elev_Adj()          'Bottom elevation of section
                                    ForcesIndex = 1
                                Else
                                    ' Extra row: uses the last element, puts both elevations at
                                    ' its bottom, and reads force end 2.
                                    RisElem = FEA.RisElems.Item(SectIndex - 1)

                                    ElBot = FEA.RisElems.ElBot(RisElem) + RefElevs.Elev_Adj() 'Bottom elevation of the next section (if the section is the last section) or of the same section (if genreating for Elem(n-1))
                                    Elev = ElBot        'Top elevation of the next section (if the section is the last section) or of the same section (if genreating for Elem(n-1))
                                    ForcesIndex = 2
                                End If
                                'ENDS Extract Loads from analysis methodology (Single or Multi-Elem)

                                Dim Memb As Meca_FEA.clsMemb = FEA.Members.Item(SectIndex)
                                Dim MemForce As Meca_FEA.clsMembEndForce = FEA.MemberEndForces.GetForces(Memb.Num, ForcesIndex, LoadIndexStr, 0)
                                '*****START ActualStress Calcs*****

                                With ActStress_Temp
                                    .ElBot = Elev + FEA.RisElems.Elev_Adj
                                    .LoadNum = ComboIndex
                                    .Shear = (MemForce.Fy ^ 2.0 + MemForce.Fz ^ 2.0) ^ 0.5
                                    .Mr = (MemForce.My ^ 2.0 + MemForce.Mz ^ 2.0) ^ 0.5
                                    .Pr = -MemForce.Fx 'Per AISC positive Pr = compresion but per internal standard positive Fx = Tension.

                                    Dim Result As String = "PASS"
                                    Dim Allowable As New clsAllow_AISC360_16
                                    If SectIndex <= FEA.RisElems.Count - 1 Then
                                        Allowable = Allowables(SectIndex)
                                    Else
                                        Allowable = Allowables(SectIndex - 1)
                                    End If

                                    ' Same sign rule as Actual_Stress, applied here to the negated
                                    ' force: zero or positive Pr selects Pct, negative selects
                                    ' Pcc. The choice is written onto the shared Allowables entry.
                                    If .Pr >= 0.0 Then
                                        Allowable.Pc = Allowable.Pct
                                    Else : Allowable.Pc = Allowable.Pcc
                                    End If

                                    .Pc = Allowable.Pc
                                    .Pcc = Allowable.Pcc
                                    .Pct = Allowable.Pct
                                    .Mc = Allowable.Mc

                                    ' Same interaction check as Actual_Stress. For example, Pr/Pc
                                    ' of 0.3 and Mr/Mc of 0.6 give UR = 0.3 + 8/9*0.6 = about
                                    ' 0.83.
                                    If .Pr / Allowable.Pc >= 0.2 Then
                                        .UR = Math.Abs(.Pr) / .Pc + (8.0 / 9.0) * (Math.Abs(.Mr) / .Mc)
                                    Else
                                        .UR = Math.Abs(.Pr) / (2 * .Pc) + (Math.Abs(.Mr) / .Mc)
                                    End If

                                    ' Controlling_Case and WorstRatio both reduce to UR here. The
                                    ' row counts as FAIL only when UR is above 1.0, so exactly 1.0
                                    ' passes.
                                    Dim ControllingCase As String = .Controlling_Case
                                    Dim Warning_Ratio As Double = .WorstRatio(ControllingCase)

                                    If Warning_Ratio > 1.0 Then
                                        Result = "FAIL"
                                        Result_Temp = "FAIL"
                                    Else : Result = "PASS"
                                    End If
                                End With
                                '*****End ActualStress Calcs*****

                                '*****Setup Worst Stresses*****
                                ActStress.SetItem(Find_Worst_Act_Stress(ActStress.Item(SectIndex), ActStress_Temp), SectIndex)
                                ActStress_Combo.Add(ActStress_Temp)

                                '*****Find Worst Ratio for Each Load Combo & Add to WorstStress()*****
                                Dim WorstRisStress_Temp As New clsWorstRisStress
                                With WorstRisStress_Temp
                                    .ElTop = Elev
                                    .ElBot = ElBot
                                    .LoadNum = LoadIndexStr
                                    .LoadCase = "Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                                    ' WorstRatio equals UR whenever UR is a number, so the label
                                    ' becomes Flexural & Axial. The ratio offered to CheckWorst is
                                    ' that same value.
                                    Select Case ActStress_Temp.WorstRatio
                                        Case ActStress_Temp.UR
                                            .ControllingCase = "Flexural & Axial"
                                    End Select
                                    .Ratio = ActStress_Temp.WorstRatio
                                End With

                                Dim WorstTemp_Temp As clsWorstRisStress = WorstRisStresses.Item(SectIndex)
                                WorstTemp_Temp.CheckWorst(WorstRisStress_Temp)
                                '*****END Setup Worst Stresses*****

                            Next SectIndex
                            '*****ENDS SectIdex Loop - Gets Stresses for one stack elev and one load combo*****

                            Dim Title_Line1 As String
                            Dim Title_Line2 As String
                            Dim TOC_Entry As String

                            Title_Line1 = "Stack Lifting Stress, Ld # " & LoadIndexStr.ToString & ", Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                            Title_Line2 = "Stack Lifting Stresses per AISC 360-16, Load # " & LoadIndexStr.ToString & ", Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                            TOC_Entry = "Load Combination #" & LoadIndexStr & " " & Combo.Desc_Long & " (" & Combo.Config.Description(False, False) & "), FS = " & Combo.SF.ToString

                            ' Each combination's lift table is appended to the output that the
                            ' method returns.
                            Output_Tension.Add(Actual_Stress_Lift_Table(Title_Line1, Title_Line2, TOC_Entry, ActStress_Combo, Units, TOC))

                        End If 'Ends code for each load combo and skips if Stress = False
                    Next ComboIndex
                End With

                'Set worst output table
                Dim TOC_Entry1 As String
                Dim Title_Line3 As String
                Dim Title_Line4 As String

                TOC_Entry1 = "Stack Compressive Stress, Worst Case"
                Title_Line3 = "STACK COMPRESSIVE STRESSES PER AISC 360-16, Worst Case"
                Title_Line4 = "Highest Unity ratios for each member and the load case that produces it."

                Return Output_Tension
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Lays out a lift table with ten columns and notes. The elevation, moment, shear,
        ''' vertical, unity and result buffers are filled from the records using the same 1000 and
        ''' 12000 divisors as Actual_Stress_Table.
        ''' </summary>
        Public Function Actual_Stress_Lift_Table(TOC_Entry As String, Title_Line1 As String, Title_Line2 As String _
             , ActStress As clsActual_AISC360_16_Collection _
             , Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            Dim Output_Temp As New clsOutput_Collection

            Dim Elev As New ArrayList
            Dim Shear As New ArrayList
            Dim Moment As New ArrayList
            Dim Vertical As New ArrayList
            Dim fa As New ArrayList
            Dim fb As New ArrayList
            Dim fc As New ArrayList
            Dim fd As New ArrayList
            Dim Scc As New ArrayList
            Dim Scl As New ArrayList
            Dim Sbl As New ArrayList
            Dim Unity As New ArrayList
            Dim Result As New ArrayList
            Dim Load As New ArrayList

            Dim Result_Sum As New ArrayList

            Try
                '*****Set Columns of Table*****
                For SectIndex As Integer = 0 To ActStress.Count - 1
                    Dim ActStress_Temp As clsActual_AISC360_16 = ActStress.Item(SectIndex)
                    With ActStress_Temp
                        Elev.Add(.ElBot)
                        Shear.Add(.Shear / 1000)
                        Moment.Add(.Mr / 12000)
                        Vertical.Add(.Pr / 1000)
                        Unity.Add(.UR)

                        Result.Add(.Result)
                    End With
                Next SectIndex

                '*****Setup Table*****
                Dim ActStressTable_Temp As New clsTableData
                With ActStressTable_Temp
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elev, "ENGLISH", Units)
                    .Cols.AddCol("Moment", "", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Moment, "ENGLISH", Units)
                    .Cols.AddCol("Shear", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Shear, "ENGLISH", Units)
                    .Cols.AddCol("Vert", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Vertical, "ENGLISH", Units)
                    .Cols.AddCol("fa", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fa, "ENGLISH", Units)
                    .Cols.AddCol("fb", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fb, "ENGLISH", Units)
                    .Cols.AddCol("Scl", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Scl, "ENGLISH", Units)
                    .Cols.AddCol("Sbl", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Sbl, "ENGLISH", Units)
                    .Cols.AddCol("Unity", "Ratio", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Unity, "ENGLISH", Units)
                    .Cols.AddCol("Result", "", Unit_String, HorizontalAlignment.Right, HorizontalAlignment.Center, Result, "ENGLISH", Units)

                    .SetAll(TOC_Entry, Title_Line1, Title_Line2, 4, 87, _
                        Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                    'Notes to TableData
                    .AddNote("fa    = Axial Comp Stress           fb    = Bending Stress      ")
                    .AddNote("Scc   = Scl  = Allow Comp Stress    Sbl   = Allow Bend Comp Stress")
                    .AddNote("Case1*= fa/Scl                      Case4 = (fa+fb)/Sbl + (fc/Scc)^2")
                    .AddNote("*If Section Is governed by AISC, Then Case1 = fa / Scl + fb / Sbl")
                    .AddNote("Case value are a maximum Of unity, Case 2 Not checked since Case 4 always higher.")
                End With

                Output_Temp.AddBlank()
                Output_Temp.AddTable(ActStressTable_Temp, Nothing)
                Output_Temp.AddBlank()

                Return Output_Temp
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Returns whichever record has the higher WorstRatio. A strictly greater new ratio
        ''' replaces the old with a clone of the new; an equal or lower ratio keeps the old record,
        ''' so on a tie the earlier combination stays. For example, old 0.80 and new 0.80 returns
        ''' old, while new 0.81 returns a copy of new. Because OldActStress is ByRef, a variable
        ''' passed in is also reassigned.
        ''' </summary>
        Public Function Find_Worst_Act_Stress(ByRef OldActStress As clsActual_AISC360_16, NewActStress As clsActual_AISC360_16) As clsActual_AISC360_16
            Dim CompRatioOld As Double = OldActStress.WorstRatio
            Dim CompRatioNew As Double = NewActStress.WorstRatio
            Try
                With OldActStress
                    Select Case CompRatioNew
                        Case Is > CompRatioOld
                            OldActStress = NewActStress.Clone
                    End Select
                    Return OldActStress
                End With

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Rebuilds Allowables from RisElems, one entry per element in order. It returns two
        ''' tables: flexural capacities first, then axial capacities. Corroded selects the corroded
        ''' thickness, area, radius of gyration and section moduli; Hot selects the hot yield stress
        ''' and modulus. ASD selects division by 1.67 instead of multiplication by 0.9. Must run
        ''' before either actual-stress method.
        ''' </summary>
        Public Function Allow_Stress(RisElems As Riser_Elements.clsRisElem_Collection, Corroded As Boolean, Hot As Boolean, Units As String, ByRef TOC As clsTOC_Collection, ASD As Boolean, LiftAnal As Boolean) As clsOutput_Collection
            Dim Result_Temp As String = "PASS"
            Dim Output_Temp As New clsOutput_Collection

            Dim Elev As New ArrayList
            Dim Dt As New ArrayList
            Dim EFy11 As New ArrayList
            Dim EFy45 As New ArrayList
            Dim Ae As New ArrayList
            Dim Ae_Eqn As New ArrayList
            Dim Lc As New ArrayList
            Dim Lcor As New ArrayList
            Dim Fe As New ArrayList
            Dim Fcr As New ArrayList
            Dim Pn As New ArrayList
            Dim Pcc As New ArrayList
            Dim Fa_allow As New ArrayList
            Dim Ag As New ArrayList
            Dim Pnt As New ArrayList
            Dim Pct As New ArrayList
            Dim EFy07 As New ArrayList
            Dim EFy31 As New ArrayList
            Dim Mn_Yield As New ArrayList
            Dim Classification As New ArrayList
            Dim Mn_Local As New ArrayList
            Dim Mn As New ArrayList
            Dim Mc As New ArrayList
            Dim Fb_allow As New ArrayList

            Dim NoteAsLine_fAllow As String = ""
            Dim NoteAsLine_Pcc_ASD As String = ""
            Dim NoteAsLine_Pct_ASD As String = ""

            Dim E7_6 As Boolean = False

            Try
                ' Cleared first so a repeated call does not append a second set and shift the
                ' indices the actual-stress methods depend on.
                Allowables.Clear()

                'STARTS LOOP FOR EACH SECTION OF RISER
                For Index As Integer = 0 To RisElems.Count - 1
                    Dim RisElem As Riser_Elements.clsRisElem = RisElems.Item(Index)

                    Dim td As Double = RisElem.Thick(Corroded)
                    Dim OD As Double = RisElem.OD
                    Dim Fy As Double = RisElem.Fy(Hot)
                    Dim E As Double = RisElem.E(Hot)
                    Dim Allowable As New clsAllow_AISC360_16

                    With Allowable
                        ' Diameter-to-thickness ratio, with OD scaled by 12 against td: OD 4 and
                        ' td 0.5 give Dt 96. EFy11 and EFy45 bound the effective-area equations.
                        ' With E 29,000,000 and Fy 36,000, E/Fy is about 805.6, which gives limits
                        ' of 88.6 and 362.5.
                        .Dt = OD * 12 / td
                        .EFy11 = 0.11 * E / Fy
                        .EFy45 = 0.45 * E / Fy
                        .Ag = RisElem.Area(Corroded)

                        ' Effective area is the full gross area when Dt is at or below EFy11, and
                        ' the E7-7 reduction between EFy11 and EFy45. Continuing the example, Dt
                        ' 96 lies between 88.6 and 362.5, so Ae = (0.038*805.6/96 + 2/3)*Ag, about
                        ' 0.986*Ag. A Dt at or above EFy45 takes the last branch, labelled E7-7*.
                        If .Dt <= .EFy11 Then
                            .Ae = .Ag
                            .Eqn_Comp = "E7-6"
                        ElseIf .Dt > .EFy11 And .Dt < .EFy45 Then
                            .Ae = (0.038 * E / (Fy * OD * 12 / td) + 2 / 3) * .Ag
                            .Eqn_Comp = "E7-7"
                        Else
                            .Ae = (0.038 * E / (Fy * OD / td) + 2 / 3) * .Ag
                            .Eqn_Comp = "E7-7*"
                            E7_6 = True
                        End If

                        ' Sets the buckling height. HoldMaxElev is the highest Elev among elements
                        ' with exactly this diameter (exact Double equality). HoldMinElev is the
                        ' lowest Elev among elements at least 1.5 times wider, or 0 if none exist.
                        ' The span is doubled, and Lc uses the smaller of that and the element's
                        ' Leff. Example: top of this diameter at 100 and no wider element gives
                        ' 200; with Leff 150, Lc is 150*12.
                        Dim HoldDia As Double = RisElem.Dia()
                        Dim HoldMaxElev As Double = 0.0
                        Dim HoldMinElev As Double = 9.0E+99

                        For Each RisElem2 As Riser_Elements.clsRisElem In RisElems
                            If RisElem2.Dia = HoldDia And RisElem2.Elev > HoldMaxElev Then
                                HoldMaxElev = RisElem2.Elev
                            End If
                            If RisElem2.Dia >= 1.5 * HoldDia And RisElem2.Elev < HoldMinElev Then
                                HoldMinElev = RisElem2.Elev
                            End If
                        Next

                        If HoldMinElev = 9.0E+99 Then
                            HoldMinElev = 0
                        End If
                        Dim HoldHeight As Double = (HoldMaxElev - HoldMinElev) * 2

                        Dim HoldLength As Double = Math.Min(RisElem.Leff, HoldHeight)

                        .Lc = HoldLength * 12
                        Dim HoldROG As Double = RisElem.RadOfGyration(Corroded)
                        .Lcor = .Lc / HoldROG
                        ' Elastic buckling stress comes from the slenderness Lc/r, also stored as
                        ' Lcor for the table and the branch below. The branch limit
                        ' 4.71*sqrt(E/Fy) is about 133.7 when E/Fy is 805.6. At or below it Fcr =
                        ' 0.658^(Fy/Fe)*Fy; above it Fcr = 0.877*Fe. A zero Lc makes Fe infinite,
                        ' so Fcr equals Fy.
                        .Fe = Math.PI ^ 2 * E / (.Lc / HoldROG) ^ 2
                        If .Lcor <= 4.71 * (E / Fy) ^ 0.5 Then
                            .Fcr = 0.658 ^ (Fy / .Fe) * Fy
                        Else : .Fcr = 0.877 * .Fe
                        End If

                        .Pnc = .Fcr * .Ae

                        ' Compressive capacity and its table note follow the ASD flag: Pnc/1.67
                        ' for ASD, Pnc*0.9 otherwise. The note string keeps the value from the
                        ' last element, which is the same for all elements.
                        If ASD = True Then
                            .Pcc = .Pnc / 1.67
                            NoteAsLine_Pcc_ASD = "Pcc = Design Capacity Compressive Strength: Pnc / 1.67 {E1}"
                        Else
                            .Pcc = .Pnc * 0.9
                            NoteAsLine_Pcc_ASD = "Pcc = Design Capacity Compressive Strength: Pnc * 0.9 {E1}"
                        End If

                        ' Tensile capacity uses gross area times yield stress, with the same 1.67
                        ' or 0.9 factor as compression.
                        .Pnt = Fy * .Ag
                        If ASD = True Then
                            .Pct = .Pnt / 1.67
                            NoteAsLine_Pct_ASD = "Pct = Design Capcity Tensile Strength: Pnt / 1.67 {E1}"
                        Else
                            .Pct = .Pnt * 0.9
                            NoteAsLine_Pct_ASD = "Pct = Design Capacity Compressive Strength: Pnt * 0.9 {E1}"
                        End If

                        ' Allowable axial stress expressed over the effective area, so it is
                        ' unaffected by the Ae reduction ratio itself.
                        .Fa_allow = .Pcc / .Ae

                        '*****AISC Bending Compressive Stress*****
                        .EFy07 = 0.07 * E / Fy
                        .EFy31 = 0.31 * E / Fy
                        .Mn_Yield = Fy * RisElem.Zplastic(Corroded)

                        If .Dt <= .EFy07 Then
                            .Classification = "COMPACT"
                            .Mn_Local = .Mn_Yield
                        ElseIf .Dt > .EFy07 And .Dt <= .EFy31 Then
                            .Classification = "NONCOMPACT"
                            .Mn_Local = (0.021 * E / .Dt + Fy) * RisElem.SecMod(Corroded)
                        Else
                            .Classification = "SLENDER"
                            .Fcrb = 0.33 * E / .Dt
                            .Mn_Local = .Fcrb * RisElem.SecMod(Corroded)
                        End If

                        ' Mn is the lesser of the plastic yield moment and the local-buckling
                        ' value, so it never exceeds Fy*Zplastic.
                        If .Mn_Yield < .Mn_Local Then .Mn = .Mn_Yield Else .Mn = .Mn_Local

                        ' Flexural capacity is 0.9*Mn when ASD is off and Mn/1.67 when it is on.
                        ' Fb_allow then expresses that capacity as a stress over the elastic
                        ' section modulus.
                        If ASD = False Then
                            .Mc = .Mn * 0.9
                            NoteAsLine_fAllow = "M = Design Capacity Flexural Strength: 0.9*Mn {F1}"
                        Else
                            .Mc = .Mn / 1.67
                            NoteAsLine_fAllow = "M = Design Capacity Flexural Strength: Mn/1.67 {F1}"
                        End If

                        .Fb_allow = .Mc / RisElem.SecMod(Corroded)

                        Dim Stress_Factor_Pressure As Single = 1

                        'Pressure Calcs
                        If RisElem.Press < 0.0 Then
                            Dim Press_Allow As Double
                            If Hot = True Then
                                Press_Allow = RisElem.AllowH
                            Else : Press_Allow = RisElem.AllowC
                            End If
                        End If
                    End With

                    ' Report buffers: elevations include RisElems.Elev_Adj, stresses and forces
                    ' are divided by 1000, moments by 12000, and Lc is divided back by 12. This
                    ' mirrors the scaling in the actual-stress tables.
                    Elev.Add(RisElem.Elev + RisElems.Elev_Adj)
                    Dt.Add(Allowable.Dt)
                    EFy07.Add(Allowable.EFy07)
                    EFy11.Add(Allowable.EFy11)
                    EFy31.Add(Allowable.EFy31)
                    EFy45.Add(Allowable.EFy45)
                    Ae.Add(Allowable.Ae)
                    Ag.Add(Allowable.Ag)
                    Ae_Eqn.Add(Allowable.Eqn_Comp)
                    Lc.Add(Allowable.Lc / 12)
                    Lcor.Add(Allowable.Lcor)
                    Fcr.Add(Allowable.Fcr / 1000)
                    Fe.Add(Allowable.Fe / 1000)
                    Pn.Add(Allowable.Pnc / 1000)
                    Pcc.Add(Allowable.Pcc / 1000)
                    Fa_allow.Add(Allowable.Fa_allow / 1000)

                    Mn_Yield.Add(Allowable.Mn_Yield / 12000)
                    Classification.Add(Allowable.Classification)
                    Mn_Local.Add(Allowable.Mn_Local / 12000)
                    Mn.Add(Allowable.Mn / 12000)
                    Mc.Add(Allowable.Mc / 12000)
                    Fb_allow.Add(Allowable.Fb_allow / 1000)

                    Pnt.Add(Allowable.Pnt / 1000)
                    Pct.Add(Allowable.Pct / 1000)
                    ' Each entry is added after all its fields are set, so its list position
                    ' equals Index, which the actual-stress methods rely on.
                    Allowables.Add(Allowable)
                Next Index
                'ENDS LOOP FOR EACH SECTION OF RISER

                'Sets Compression First Table
                Dim FlexCompTable_Temp As New clsTableData
                With FlexCompTable_Temp
                    .Cols.AddCol("Bot", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elev, "ENGLISH", Units)
                    .Cols.AddCol("Lc", "", Unit_Len_Big1, HorizontalAlignment.Right, HorizontalAlignment.Center, Lc, "ENGLISH", Units)
                    .Cols.AddCol("Lc/r", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Lcor, "ENGLISH", Units)
                    .Cols.AddCol("D/t", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Dt, "ENGLISH", Units)

                    .Cols.AddCol("0.07*", "E/Fy", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, EFy07, "ENGLISH", Units)
                    .Cols.AddCol("0.31*", "E/Fy", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, EFy31, "ENGLISH", Units)
                    .Cols.AddCol("Class-", "ification", Unit_String, HorizontalAlignment.Right, HorizontalAlignment.Center, Classification, "ENGLISH", Units)

                    .Cols.AddCol("Mn", "Yield", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Mn_Yield, "ENGLISH", Units)
                    .Cols.AddCol("Mn", "Local", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Mn_Local, "ENGLISH", Units)
                    .Cols.AddCol("Mn", "", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Mn, "ENGLISH", Units)

                    .Cols.AddCol("Mc", "", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Mc, "ENGLISH", Units)

                    .AddNote("Lc = Effective length of Stack            r  = Radius of Gyration of Stack")
                    .AddNote("Fy = Yield Stress of Stack                E  = Modulus of Elasticity of Stack")
                    .AddNote("Classifiction Per Table B4.1B: Compact<=0.07*E/Fy<NonCompact<=0.31*E/Fy<Slender")
                    .AddNote("Mn_Local = Nominal Flexural Strength Local Buckling {F8.2}")
                    .AddNote("Mn_Yield = Nominal Flexural Strength for Yielding {F8-1}")
                    .AddNote(NoteAsLine_fAllow)
                    .SetAll("Allowable Flexural Stress Summary", "Allowable Flexural Stress Summary for Stack per AISC 360-16", "FS = 1 for this summary, but each Load Combination uses the FS entered by user", 4, 85, _
                        Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)

                End With
                Output_Temp.AddBlank()
                Output_Temp.AddTable(FlexCompTable_Temp, Nothing)
                Output_Temp.AddBlank()

                'Sets Tension First Table
                Dim AxialTable_Temp As New clsTableData
                With AxialTable_Temp
                    .Cols.AddCol("Bot", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elev, "ENGLISH", Units)
                    .Cols.AddCol("D/t", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Dt, "ENGLISH", Units)
                    .Cols.AddCol("0.11*", "E/Fy", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, EFy11, "ENGLISH", Units)
                    .Cols.AddCol("0.45*", "E/Fy", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, EFy45, "ENGLISH", Units)
                    .Cols.AddCol("Ag", "", Unit_Len_2, HorizontalAlignment.Right, HorizontalAlignment.Center, Ag, "ENGLISH", Units)
                    .Cols.AddCol("Ae", "", Unit_Len_2, HorizontalAlignment.Right, HorizontalAlignment.Center, Ae, "ENGLISH", Units)
                    .Cols.AddCol("Fe", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Fe, "ENGLISH", Units)
                    .Cols.AddCol("Fcr", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Fcr, "ENGLISH", Units)
                    .Cols.AddCol("Pnc", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Pn, "ENGLISH", Units)
                    .Cols.AddCol("Pcc", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Pcc, "ENGLISH", Units)
                    .Cols.AddCol("Pnt", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Pnt, "ENGLISH", Units)
                    .Cols.AddCol("Pct", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Pct, "ENGLISH", Units)

                    .AddNote("Ae  = Effective area per Sec E2            Eqn = Equation used to calculate 'Ae'")
                    .AddNote("Fe  = Elastic Building Stress {E3-4}       Fcr = Critical Stress per E3")
                    .AddNote("Pnc = Nominal Compressive Stress: Fcr * Ae {E3-1}")
                    .AddNote(NoteAsLine_Pcc_ASD)
                    .AddNote("Pnt = Nominal Tensile Stress: Fy * Ag {D2-1}")
                    .AddNote(NoteAsLine_Pct_ASD)
                    .SetAll("Allowable Axial Stress Summary", "Allowable Axial Stress Summary for Stack per AISC 360-16", "FS = 1 for this summary, but each Load Combination uses the FS entered by user", 4, 85, _
                            Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                End With
                Output_Temp.AddBlank()
                Output_Temp.AddTable(AxialTable_Temp, Nothing)
                Output_Temp.AddBlank()

                Return Output_Temp
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns a new default instance. None of this object's properties are carried over,
        ''' including Allowables, so Allow_Stress has to run on the clone before its actual-stress
        ''' methods are used.
        ''' </summary>
        Friend Function Clone() As clsStress_AISC360_16
            Dim Stress_Temp As New clsStress_AISC360_16
            With Stress_Temp
            End With
            Return Stress_Temp
        End Function

    End Class

    ''' <summary>
    ''' Holds one section's result for one load: elevation label, resultant shear and moment, axial
    ''' demand Pr, the axial capacity chosen for it (Pc) alongside both axial capacities, flexural
    ''' capacity Mc and unity ratio UR. Result and Controlling_Case are derived from UR on each call
    ''' rather than stored.
    ''' </summary>
    Public Class clsActual_AISC360_16
        Public Property ElBot As Double               'ELEVATION OF CURRENT RISER SECTION (BOT OF SECTION)
        Public Property Shear As Double         'MAXIMUM CALCULATED SHEAR
        Public Property Mr As Double                'MAXIMUM BENDING MOMENT PER RISER SECTION
        Public Property Pr As Double            'MAXIMUM VERTICAL PER RISER SECTION
        Public Property Pc As Double
        Public Property Pcc As Double
        Public Property Pct As Double
        Public Property Mc As Double
        Public Property UR As Double
        Public Property LoadNum As Integer
        ''' <summary>
        ''' Maps _ElBot, _Shear, _Moment, _Vertical and _Case1 onto ElBot, Shear, Mr, Pr and UR.
        ''' Other properties keep their current values.
        ''' </summary>
        Public Sub SetAll(_ElBot As Double, _Shear As Double, _Moment As Double, _Vertical As Double _
                          , _fa As Double, _fb As Double, _fc As Double _
                          , _Scc As Double, _Scl As Double, _Sbl As Double _
                          , _Case1 As Double, _Case3 As Double, _Case4 As Double)
            ElBot = _ElBot
            Shear = _Shear
            Mr = _Moment
            Pr = _Vertical
            UR = _Case1
        End Sub

        ''' <summary>
        ''' Pc, Pcc, Pct, Mc and LoadNum are not set here and keep their type defaults of zero.
        ''' </summary>
        Public Sub New()
            ElBot = 0
            Shear = 0
            Mr = 0
            Pr = 0
            UR = 0
        End Sub

        ''' <summary>
        ''' The ratio is UR. The Select matches whenever UR is a number, and then writes the label
        ''' Bending and Axial into Controlling_Case if the caller passed a non-null string. A null
        ''' argument leaves it null.
        ''' </summary>
        Public Function WorstRatio(Optional ByRef Controlling_Case As String = Nothing) As Double
            Try

                Dim WorstRatio_Temp As Double = UR
                Select Case WorstRatio_Temp
                    Case UR
                        If Not Controlling_Case Is Nothing Then Controlling_Case = "Bending and Axial"
                End Select
                Return WorstRatio_Temp
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Copies all ten stored properties, so clones can sit in the worst-case list and in a
        ''' per-combination list while the source record is reused.
        ''' </summary>
        Public Function Clone() As clsActual_AISC360_16
            Dim Actual_AISC_Temp As New clsActual_AISC360_16
            With Actual_AISC_Temp
                .ElBot = ElBot
                .Shear = Shear
                .Mr = Mr
                .Pr = Pr
                .Pc = Pc
                .Pcc = Pcc
                .Pct = Pct
                .Mc = Mc
                .UR = UR
                .LoadNum = LoadNum
            End With
            Return Actual_AISC_Temp
        End Function

        ''' <summary>
        ''' Passes an empty string, rather than null, so WorstRatio fills in the label.
        ''' </summary>
        Public Function Controlling_Case() As String
            Dim LimitingCase As String = ""
            Dim WorstCase As Double = WorstRatio(LimitingCase)
            Return LimitingCase
        End Function

        ''' <summary>
        ''' Passes null so no label is produced. A ratio above 1.0 fails, while exactly 1.0 passes.
        ''' </summary>
        Public Function Result() As String
            Dim Dummy_Str As String = Nothing
            Dim Warning_Ratio As Double = WorstRatio(Dummy_Str)

            If Warning_Ratio > 1.0 Then
                Return "FAIL"
            Else : Return "PASS"
            End If
        End Function
    End Class

    Public Class clsActual_AISC360_16_Collection
        Inherits CollectionBase
        ''' <summary>
        ''' Returns null for an index past the end or for an empty list. A negative index passes the
        ''' test and the underlying list then throws.
        ''' </summary>
        Default Public ReadOnly Property Item(Index As Integer) As clsActual_AISC360_16
            Get
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return CType(List.Item(Index), clsActual_AISC360_16)
                Else : Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds a record through SetAll, which keeps only elevation, shear, moment, vertical
        ''' force and Case1 as UR.
        ''' </summary>
        Public Sub Add(ElBot As Double, Shear As Double, Moment As Double, Vertical As Double _
            , fa As Double, fb As Double, fc As Double _
            , Scc As Double, Scl As Double, Sbl As Double _
            , Case1 As Double, Case3 As Double, Case4 As Double)
            Dim ActStress As New clsActual_AISC360_16
            With ActStress
                .SetAll(ElBot, Shear, Moment, Vertical, fa, fb, fc, Scc, Scl, Sbl, Case1, Case3, Case4)
            End With
            List.Add(ActStress)
        End Sub

        Public Sub Add(ActualStress As clsActual_AISC360_16)
            List.Add(ActualStress)
        End Sub

        ''' <summary>
        ''' Returns FAIL as soon as any record fails. An empty collection returns PASS.
        ''' </summary>
        Public Function Result() As String
            For Index As Integer = 0 To (List.Count() - 1)
                Dim ActStress_Temp As clsActual_AISC360_16 = Item(Index)
                If ActStress_Temp.Result() = "FAIL" Then
                    Return "FAIL"
                End If
            Next Index
            Return "PASS"
        End Function

        ''' <summary>
        ''' Replaces the contents with NumEntries zeroed records. A count of zero or less leaves the
        ''' list empty.
        ''' </summary>
        Public Sub CreateBlanks(NumEntries As Integer)
            List.Clear()
            For Index As Integer = 0 To NumEntries - 1
                Dim ActualStress_AISC As New clsActual_AISC360_16
                List.Add(ActualStress_AISC)
            Next Index
        End Sub
        ''' <summary>
        ''' The index must already exist; CreateBlanks is used first to size the list.
        ''' </summary>
        Public Sub SetItem(ActStress As clsActual_AISC360_16, Index As Integer)
            List(Index) = ActStress
        End Sub

        Public Function List_fa() As ArrayList
            List_fa = New ArrayList
            For Index As Integer = 0 To List.Count - 1
                Dim ActualStress_Temp As clsActual_AISC360_16 = List.Item(Index)
            Next Index
            Return List_fa
        End Function
        Public Function List_fb() As ArrayList
            List_fb = New ArrayList
            For Index As Integer = 0 To List.Count - 1
                Dim ActualStress_Temp As clsActual_AISC360_16 = List.Item(Index)
            Next Index
            Return List_fb
        End Function
    End Class

    ''' <summary>
    ''' Per-element capacities and intermediate values filled by Allow_Stress. Pcc and Pct are the
    ''' compressive and tensile axial capacities, and Pc is whichever of them an actual-stress
    ''' method last selected from the sign of Pr. Mc is the flexural capacity.
    ''' </summary>
    Public Class clsAllow_AISC360_16

        Public Property Dt As Double
        Public Property EFy11 As Double
        Public Property Ae As Double
        Public Property Ag As Double
        Public Property Pnc As Double
        Public Property Pcc As Double
        Public Property Fe As Double
        Public Property Fcr As Double
        Public Property Eqn_Comp As String
        Public Property Mn_Local As Double
        Public Property Mn As Double
        Public Property Mc As Double
        Public Property Mn_Yield As Double
        Public Property Classification As String
        Public Property Fcrb As Double
        Public Property Fa_allow As Double
        Public Property Fb_allow As Double
        Public Property Lc As Double
        Public Property Lcor As Double 'EffLen/Radius Of Gyration
        Public Property EFy45 As Double
        Public Property EFy07 As Double
        Public Property EFy31 As Double
        Public Property Ls As Double 'Unbraced length of clsRisElem
        Public Property Pnt As Double
        Public Property Pct As Double
        Public Property Pc As Double

        ''' <summary>
        ''' Maps _td onto Dt, _Leor onto Lc and _Ls onto Ls. Other properties keep their current
        ''' values.
        ''' </summary>
        Public Sub SetAll(_td As Double, _Scl As Double, _Scl_Eqn As Double, _Sbl As Double, _Scc As Double _
                                , _Leor As Double, _Y As Double, _Ks As Double, _K As Double, _Ls As Double, _FoE10 As Double, _FoE28 As Double)
            Dt = _td
            Lc = _Leor
            Ls = _Ls
        End Sub
    End Class

    Public Class clsAllow_AISC360_16_Collection
        Inherits CollectionBase
        ''' <summary>
        ''' Returns null for an index past the end. The lift rows ask for the previous index so they
        ''' always land on a stored element.
        ''' </summary>
        Default Public ReadOnly Property Item(Index As Integer) As clsAllow_AISC360_16
            Get
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return CType(List.Item(Index), clsAllow_AISC360_16)
                Else : Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Creates a capacity record through SetAll, so only Dt, Lc and Ls come from the arguments.
        ''' </summary>
        Public Sub Add(td As Double, Scl As Double, Scl_Eqn As Double, Sbl As Double, Scc As Double _
                       , Leor As Double, Y As Double, Ks As Double, K As Double, Ls As Double, FoE10 As Double, FoE28 As Double)
            Dim Stress_AISC As New clsAllow_AISC360_16
            With Stress_AISC
                .SetAll(td, Scl, Scl_Eqn, Sbl, Scc, Leor, Y, Ks, K, Ls, FoE10, FoE28)
            End With
            List.Add(Stress_AISC)
        End Sub

        Public Sub Add(Allow_STS As clsAllow_AISC360_16)
            List.Add(Allow_STS)
        End Sub

    End Class


End Module
