' Checks riser stack stresses against ASME STS-1-2016 for each load combination marked for stress
' checking, using member end forces from the finite element analysis. Actual_Stress and
' Actual_Stress_Lift turn the forces at each riser station into axial and bending stresses, plus a
' wind circumferential stress in Actual_Stress. They divide the class's per-element Allowables by
' a combination factor and form unity ratios from the results. A local collection keeps the worst
' result at each station, and the caller's WorstRisStresses is updated through CheckWorst, so it
' builds up across combinations and across calls. Each combination's results become report tables
' through Actual_Stress_Table or Actual_Stress_Lift_Table, with the TOC collection passed along.
Option Explicit On
Imports MecaLibrary
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Meca_Cases
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_RefElevs
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Riser_Elements
Imports Bluebit.MatrixLibrary
Imports IxmeTo.Riser_Section
Imports IxmeTo.Code_STS.clsStress_STS16
Imports IxmeTo.Riser_Pressure
Imports IxmeTo.Module_WorstRisStress

Partial Public Module Code_STS

    Partial Public Class clsStress_STS16

        ''' <summary>
        ''' Runs every stress combination over every riser station and returns the report output. In
        ''' lift mode there is one extra station past the last element, and the output holds only
        ''' the per-combination tables. Otherwise the output starts with a worst-case summary table,
        ''' then the per-combination tables, then any pressure tables.
        ''' </summary>
        Public Function Actual_Stress(ByVal FEA As clsRisFEA, ByVal PrimaryLoads As clsLoadPrimary_Collection,
                                      ByVal ComboLoads As clsLoadCombo_Collection, ByVal WindPress As ArrayList,
                                      ByVal RefElevs As clsRefElevs, ByVal Units As String,
                                      ByRef WorstRisStresses As clsWorstRisStress_Collection, ByRef TOC As clsTOC_Collection, ByVal LiftAnal As Boolean) As clsOutput_Collection

            Dim Result As String = "PASS"
            Dim Outputs As New clsOutput_Collection
            Dim PressureOutputs As New clsOutput_Collection

            Try
                Dim CombF As Single
                ' Holds the worst result seen so far at each station across all combinations, and
                ' feeds the summary table.
                Dim ActStressAll = New clsActual_STS_Collection

                ' Lift mode needs one more blank slot for the extra station that repeats the last
                ' element at its other end.
                If LiftAnal = False Then
                    ActStressAll.CreateBlanks(FEA.RisElems.Count)
                Else
                    ActStressAll.CreateBlanks(FEA.RisElems.Count + 1)
                End If

                Dim Corroded As Boolean = FEA.Config.Corroded

                ' Loads are numbered with the primary loads first, so a combination's load number
                ' depends on its position in ComboLoads.
                For CN_Index = 0 To ComboLoads.Count - 1

                    Dim ComboLC As clsLoadCombo = ComboLoads(CN_Index)

                    ' Only combinations flagged for stress produce results. All others are skipped
                    ' entirely, including their tables and pressure checks.
                    If ComboLC.Stress = True Then
                        CombF = ComboLC.SF
                        ' A zero SF means no factor was given, so the default is 1.5 when the
                        ' collection is ASD and 1.0 otherwise. For example, an allowable Scl of
                        ' 30000 with CombF 1.5 becomes 20000.
                        If CombF = 0.0 Then
                            If ComboLoads.ASD = True Then
                                CombF = 1.5
                            Else
                                CombF = 1.0
                            End If
                        End If

                        Dim ActStress = New clsActual_STS_Collection

                        ' For example, with 3 primary loads, the combination at index 0 gets
                        ' LCIndex 3 and load number 4. That number selects the FEA member end
                        ' force set.
                        Dim LCIndex As Integer = PrimaryLoads.Count + CN_Index
                        Dim LoadNum As String = StrInt(LCIndex + 1)

                        ' The force set for this load number is fetched once and then queried for
                        ' each member inside the station loop.
                        Dim Load = FEA.MemberEndForces.MembEndForces_by_LoadNum(Val(LoadNum))
                        Dim iStop As Integer

                        ' The upper bound is one higher in lift mode, so the loop visits the extra
                        ' station at index RisElems.Count.
                        If LiftAnal = False Then
                            iStop = FEA.RisElems.Count - 1
                        Else
                            iStop = FEA.RisElems.Count
                        End If

                        For CB_Index = 0 To iStop

                            Dim ActStress1 As clsActual_STS
                            Dim RisElem As New clsRisElem
                            Dim Elev As Double
                            Dim ElBot As Double
                            Dim ElIndex As Integer
                            Dim Memb As New clsMemb

                            ' Regular stations map one to one onto riser elements and members,
                            ' with elevations shifted by the reference elevation adjustment.
                            If CB_Index <= FEA.RisElems.Count - 1 Then
                                RisElem = FEA.RisElems.Item(CB_Index)
                                Elev = RisElem.Elev + RefElevs.Elev_Adj()
                                ElBot = FEA.RisElems.ElBot(RisElem) + RefElevs.Elev_Adj()
                                ElIndex = 1
                                Memb = FEA.Members.Item(CB_Index)
                            Else
                                ' At the extra lift station the last element and member are
                                ' reused, and the top elevation is set to that element's bottom.
                                ' End 2 of the member is read instead of end 1.
                                RisElem = FEA.RisElems.Item(FEA.RisElems.Count - 1)
                                ElBot = FEA.RisElems.ElBot(RisElem) + RefElevs.Elev_Adj()
                                Elev = ElBot

                                ElIndex = 2
                                Memb = FEA.Members.Item(FEA.RisElems.Count - 1)
                            End If

                            ActStress1 = New clsActual_STS

                            Dim MembLoad As New clsMembEndForce

                            ' Lift mode reads end 1 for regular stations and end 2 for the extra
                            ' one. Non-lift mode always reads end 2 of each member.
                            If LiftAnal = True Then
                                MembLoad = Load.GetForces(Memb.Num, ElIndex, CInt(LoadNum), 0)
                            Else
                                MembLoad = Load.GetForces(Memb.Num, 2, CInt(LoadNum), 0)
                            End If

                            ' In lift mode the reported elevation is the station's top (Elev), so
                            ' the extra station shows the last element's bottom. Non-lift mode
                            ' reports each element's bottom elevation. Both add the riser
                            ' collection's own Elev_Adj on top.
                            If LiftAnal = True Then
                                ActStress1.ElBot = Elev + FEA.RisElems.Elev_Adj
                            Else
                                ActStress1.ElBot = ElBot + FEA.RisElems.Elev_Adj
                            End If

                            ActStress1.LoadNum = ComboLC.Number

                            ' Shear and moment are vector resultants of the two transverse
                            ' components. For example, Fy = 3 and Fz = 4 give a shear of 5.
                            ActStress1.Shear = ((MembLoad.Fy) ^ 2.0 + (MembLoad.Fz) ^ 2.0) ^ 0.5
                            ActStress1.Moment = ((MembLoad.My) ^ 2.0 + (MembLoad.Mz) ^ 2.0) ^ 0.5

                            ' Vertical keeps the raw axial force. The axial stress below flips its
                            ' sign, so a negative Fx gives a positive fa.
                            ActStress1.Vertical = MembLoad.Fx

                            Dim WindFactor As Double = ComboLC.Load_Factors.Get_Factor("Wind")

                            Dim WindP As Double
                            ' WindPress is read by station index, so when it is not empty it needs
                            ' an entry for every station, including the extra lift station. A
                            ' missing or empty list means no wind pressure.
                            If WindPress IsNot Nothing Then
                                If WindPress.Count > 0 Then
                                    WindP = WindPress(CB_Index)
                                Else
                                    WindP = 0.0
                                End If
                            Else
                                WindP = 0.0
                            End If

                            ' Both stresses use section properties for the corroded or uncorroded
                            ' state set in the FEA configuration.
                            ActStress1.fa = -ActStress1.Vertical / RisElem.Area(Corroded)
                            ActStress1.fb = ActStress1.Moment / RisElem.SecMod(Corroded)

                            ' The circumferential stress is counted only when the combination
                            ' includes a wind load. For example, WindP = 20, WindOD = 2 and Thick
                            ' = 0.25 give fc = 20 * 24 / 72 = 6.667.
                            If ComboLC.FindLoadType("Wind") = True Then
                                ActStress1.fc = WindP * (RisElem.WindOD * 12.0) / (288.0 * RisElem.Thick(Corroded))
                            Else
                                ActStress1.fc = 0.0
                            End If

                            Dim Case_Result As String = "PASS"

                            Dim MaxAllow As clsAllow_STS
                            MaxAllow = New clsAllow_STS

                            '-- will have one extra allowable because of Lift case, so duplicate last one
                            If CB_Index <= FEA.RisElems.Count - 1 Then
                                MaxAllow = Allowables(CB_Index)
                            Else
                                MaxAllow = Allowables(CB_Index - 1)
                            End If

                            '-- Reduce allowables by Load Combination Factor
                            ActStress1.Scc = MaxAllow.Scc / CombF

                            ' When the AISC criterion governs, Scl and Sbl are used unreduced, and
                            ' Case1 becomes the combined fa/Scl + fb/Sbl interaction. Otherwise
                            ' Case1 is the absolute axial ratio against the reduced allowable.
                            If MaxAllow.Scl_Eqn <> Fat_Criteria_AISC Then
                                ActStress1.Scl = MaxAllow.Scl / CombF
                                ActStress1.Sbl = MaxAllow.Sbl / CombF
                                ActStress1.Case1 = Math.Abs(ActStress1.fa / ActStress1.Scl)
                            Else
                                ActStress1.Scl = MaxAllow.Scl
                                ActStress1.Sbl = MaxAllow.Sbl
                                ActStress1.Case1 = ActStress1.fa / ActStress1.Scl + ActStress1.fb / ActStress1.Sbl
                            End If

                            ' Example: fa = 5000, fb = 3000, Sbl = 20000, fc = 1000 and Scc = 4000
                            ' give Case2 = 0.4, Case3 = 0.25 and Case4 = 0.4 + 0.0625 = 0.4625.
                            ActStress1.Case2 = (ActStress1.fa + ActStress1.fb) / ActStress1.Sbl
                            ActStress1.Case3 = ActStress1.fc / ActStress1.Scc
                            ActStress1.Case4 = (Math.Abs(ActStress1.fa + ActStress1.fb)) / ActStress1.Sbl + (ActStress1.fc / ActStress1.Scc) ^ 2.0

                            ' The controlling ratio comes from the result object itself. Any ratio
                            ' above 1.0 marks the station as failing.
                            Dim Ratio As Double = ActStress1.WorstRatio(ActStress1.Controlling_Case)

                            If Ratio > 1.0 Then
                                Case_Result = "FAIL"
                                Result = "FAIL"
                            Else
                                Case_Result = "PASS"
                            End If

                            Dim ActStress2 As New clsActual_STS
                            ' The running worst is cloned before it is compared. The extra lift
                            ' station compares against the last element's worst but stores into
                            ' its own slot.
                            If CB_Index <= FEA.RisElems.Count - 1 Then
                                ActStress2 = ActStressAll(CB_Index).Clone()
                            Else
                                'Set Worst equal twice to last riser element, it is duplicated for the lift case
                                ActStress2 = ActStressAll(CB_Index - 1).Clone()
                            End If

                            ' The merged worst goes back into the same station slot, so after all
                            ' combinations each slot holds the station's highest result.
                            ActStressAll.SetItem(Find_Worst_Act_Stress(ActStress2, ActStress1.Clone()), CB_Index)

                            ' The per-combination list gets its own clone, which feeds only this
                            ' combination's table and its pressure check.
                            ActStress.Add(ActStress1.Clone)

                            Dim WorstResult As New clsWorstRisStress

                            With WorstResult
                                .ElTop = Elev
                                .ElBot = ElBot
                                .LoadNum = CInt(LoadNum)
                                .LoadCase = ComboLC.Desc_Long

                                ' The ratio is matched against each case value in order, and the
                                ' first equal value names the controlling case. If none match
                                ' exactly, ControllingCase keeps its default.
                                Select Case Ratio
                                    Case ActStress1.Case1
                                        .ControllingCase = "Longitudinal Compression"
                                    Case ActStress1.Case2
                                        .ControllingCase = "Long Comp & Bending"
                                    Case ActStress1.Case3
                                        .ControllingCase = "Circumferential Stress"
                                    Case ActStress1.Case4
                                        .ControllingCase = "Combined Long and Circ"
                                End Select

                                .Ratio = Ratio
                            End With

                            ' WorstRisStresses is shared with the caller and indexed by station,
                            ' so it must have a slot for the extra lift station too.
                            WorstRisStresses(CB_Index).CheckWorst(WorstResult)

                        Next

                        If LiftAnal = False Then

                            Dim Title_Line1 As String = "    Stack Compressive Stress, Load # " & LoadNum

                            Dim Title_Line2 As String = "STACK COMPRESSIVE STRESSES PER ASME STS-1-2016, Load # " & LoadNum

                            Dim Title_Line3 As String = "Load Combination #" & LoadNum & " " & ComboLC.Desc_Long & " (" & ComboLC.Config.Description(False, False) & "), FS = " & ComboLC.SF.ToString

                            Outputs.Add(Me.Actual_Stress_Table(Title_Line1, Title_Line2, Title_Line3, ActStress, Units, TOC, LiftAnal, False))

                        Else

                            Dim Title_Line1 As String = "    Stack Lifting Stress, Ld # " & LoadNum.ToString & ", Angle = " & FEA.Config.RiserAngle.ToString & " Deg"

                            Dim Title_Line2 As String = "Stack Lifting Stresses per ASME STS-1-2016, Load # " & LoadNum.ToString & ", Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"

                            Dim Title_Line3 As String = "Load Combination #" & LoadNum & " " & ComboLC.Desc_Long & " (" & ComboLC.Config.Description(False, False) & "), FS = " & ComboLC.SF.ToString

                            Outputs.Add(Me.Actual_Stress_Table(Title_Line1, Title_Line2, Title_Line3, ActStress, Units, TOC, LiftAnal, False))

                        End If

                        'Pressure Case
                        Dim PressureLoad As Double = ComboLC.Load_Factors.Get_Factor("Pressure")
                        ' A pressure check runs only when the combination has a nonzero pressure
                        ' factor and the analysis includes pressure. Its tables collect separately
                        ' from the stress tables.
                        If PressureLoad <> 0 And FEA.IsPressure = True Then
                            Dim ActStressVert As ArrayList
                            Dim ActStressFa As ArrayList

                            ' The stress lists are taken per station from this combination's
                            ' results and handed to the pressure check together with the shared
                            ' worst collection.
                            ActStressVert = ActStress.List_fa()
                            ActStressFa = ActStress.List_fb()
                            Dim PC As New clsPressure_Collection
                            PressureOutputs.Add(PC.PressureStress(FEA, ComboLC, ActStressVert, ActStressFa, WorstRisStresses, Units, TOC))
                        End If
                    End If
                Next

                Dim ActStressOutput As New clsOutput_Collection
                ' Only non-lift mode adds the worst-case summary (built with the load-case column
                ' shown) and the pressure tables. Lift mode returns only the per-combination
                ' tables.
                If LiftAnal = False Then

                    Dim Title_Line1 As String = "Stack Compressive Stress Summary"

                    Dim Title_Line2 As String = "STACK COMPRESSIVE STRESSES PER ASME STS-1-2016, Worst Case"

                    Dim Title_Line3 As String = "Highest Unity ratios for each member and the load case that produces it."

                    ActStressOutput.Add(Me.Actual_Stress_Table(Title_Line1, Title_Line2, Title_Line3, ActStressAll, Units, TOC, LiftAnal, True))

                    ActStressOutput.Add(Outputs)
                    ActStressOutput.Add(PressureOutputs)
                Else
                    ActStressOutput.Add(Outputs)
                End If
                Return ActStressOutput

            Catch ex As Exception

                Throw ex

            End Try

        End Function


#Region "Actual_Stress_Table"
        ''' <summary>
        ''' Turns a stress collection into a single report table with one row per item, framed by
        ''' blank lines. The LiftAnal and ShowLoadcase flags choose which columns appear.
        ''' </summary>
        Public Function Actual_Stress_Table(ByVal TOC_Entry As String, ByVal Title_Line1 As String,
                                            ByVal Title_Line2 As String, ByVal ActStress As clsActual_STS_Collection,
                                            ByVal Units As String, ByRef TOC As clsTOC_Collection, ByVal LiftAnal As Boolean,
                                            ByVal ShowLoadcase As Boolean) As clsOutput_Collection
            Dim Stress_output As New clsOutput_Collection

            Dim Elevs As New ArrayList
            Dim Shears As New ArrayList
            Dim Moments As New ArrayList
            Dim Verticals As New ArrayList

            Dim fas As New ArrayList
            Dim fbs As New ArrayList
            Dim fcs As New ArrayList

            Dim Sccs As New ArrayList
            Dim Scls As New ArrayList
            Dim Sbls As New ArrayList

            Dim RC1s As New ArrayList
            Dim RC2s As New ArrayList
            Dim RC3s As New ArrayList
            Dim RC4s As New ArrayList

            Dim Results As New ArrayList
            Dim LoadNums As New ArrayList

            Try

                For I As Integer = 0 To ActStress.Count - 1

                    Dim AS1 As clsActual_STS
                    AS1 = ActStress.Item(I)

                    With AS1

                        Elevs.Add(.ElBot)
                        ' Forces and stresses are divided by 1000 and moments by 12000 before
                        ' tabulation. For example, a moment of 24000 is shown as 2.
                        Shears.Add(.Shear / 1000)
                        Moments.Add(.Moment / 12000)
                        Verticals.Add(.Vertical / 1000)

                        fas.Add(.fa / 1000.0)
                        fbs.Add(.fb / 1000.0)
                        fcs.Add(.fc / 1000.0)

                        Sccs.Add(.Scc / 1000.0)
                        Scls.Add(.Scl / 1000.0)
                        Sbls.Add(.Sbl / 1000.0)

                        RC1s.Add(.Case1)
                        RC2s.Add(.Case2)
                        RC3s.Add(.Case3)
                        RC4s.Add(.Case4)

                        Results.Add(.Result())
                        LoadNums.Add(.LoadNum)

                    End With
                Next

                Dim TableData As New clsTableData

                With TableData

                    ' Lift tables show a plain elevation plus a shear column. Other tables show
                    ' only a bottom-elevation column with no shear.
                    If LiftAnal = True Then
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elevs, "ENGLISH", Units)
                        .Cols.AddCol("Shear", "", Unit_Force_Big1, HorizontalAlignment.Right, HorizontalAlignment.Center, Shears, "ENGLISH", Units)
                    Else
                        .Cols.AddCol("Bot", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elevs, "ENGLISH", Units)
                    End If

                    .Cols.AddCol("Moment", "", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Moments, "ENGLISH", Units)
                    .Cols.AddCol("Vert", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Verticals, "ENGLISH", Units)

                    .Cols.AddCol("fa", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fas, "ENGLISH", Units)
                    .Cols.AddCol("fb", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fbs, "ENGLISH", Units)
                    .Cols.AddCol("fc", "", Unit_Stress_Big3, HorizontalAlignment.Right, HorizontalAlignment.Center, fcs, "ENGLISH", Units)

                    .Cols.AddCol("Scc", "", Unit_Stress_Big3, HorizontalAlignment.Right, HorizontalAlignment.Center, Sccs, "ENGLISH", Units)
                    .Cols.AddCol("Scl", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Scls, "ENGLISH", Units)
                    .Cols.AddCol("Sbl", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Sbls, "ENGLISH", Units)

                    .Cols.AddCol("Case", "1", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, RC1s, "ENGLISH", Units)
                    .Cols.AddCol("Case", "3", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, RC3s, "ENGLISH", Units)
                    .Cols.AddCol("Case", "4", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, RC4s, "ENGLISH", Units)

                    ' The load-case column is used for the worst-case summary, where rows can come
                    ' from different combinations.
                    If ShowLoadcase = True Then
                        .Cols.AddCol("Load", "Case", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, LoadNums, "ENGLISH", Units)
                    End If

                    ' Pass/fail text appears only in non-lift tables. Lift tables show the ratios
                    ' without a verdict.
                    If LiftAnal = False Then
                        .Cols.AddCol("Result", "", Unit_String, HorizontalAlignment.Right, HorizontalAlignment.Center, Results, "ENGLISH", Units)
                    End If

                    .SetAll(TOC_Entry, Title_Line1, Title_Line2, 4, 87, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)

                    .AddNote("fa    = Axial Comp Stress   fb   = Bending Stress       fc   = Circ Stress")
                    .AddNote("Scc   = Allow Circ Stress   Scl  = Allow Comp Stress    Sbl  = Allow Bend Comp Stress")

                    .AddNote("Case1*= fa/Scl              Case3= fc / Scc             Case4= (fa+fb)/Sbl + (fc/Scc)^2")
                    .AddNote("*If Section Is governed by AISC, Then Case1 = fa / Scl + fb / Sbl")

                    .AddNote("Case value are a maximum Of unity, Case 2 Not checked since Case 4 always higher.")

                End With

                Stress_output.AddBlank()
                ' A clone of the table is stored, so the local TableData does not stay linked to
                ' the output.
                Stress_output.AddTable(TableData.Clone, Nothing)
                Stress_output.AddBlank()

                Return Stress_output

            Catch ex As Exception
                Throw ex
            End Try

        End Function

#End Region

        ''' <summary>
        ''' Lift-only variant that always adds an extra station past the last element, has no wind
        ''' or circumferential term, and counts compression only when it is positive. It returns one
        ''' table per stress combination.
        ''' </summary>
        Public Function Actual_Stress_Lift(ByVal FEA As clsRisFEA, ByVal PrimaryLoads As clsLoadPrimary_Collection,
                                           ByVal ComboLoads As clsLoadCombo_Collection, ByVal WindPress As ArrayList,
                                           ByVal RefElevs As clsRefElevs, ByVal Units As String,
                                           ByRef WorstRisStresses As clsWorstRisStress_Collection, ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            Dim Result As String = "PASS"
            Dim Outputs As New clsOutput_Collection
            Dim PressureOutputs As New clsOutput_Collection

            Dim CombF As Single
            Dim ActStressAll = New clsActual_STS_Collection

            Try

                ' The extra blank slot is for the station past the last riser element.
                ActStressAll.CreateBlanks(FEA.RisElems.Count + 1)

                Dim Corroded As Boolean = FEA.Config.Corroded

                For CN_Index = 0 To ComboLoads.Count - 1

                    Dim ComboLC As clsLoadCombo = ComboLoads(CN_Index)

                    If ComboLC.Stress = True Then
                        CombF = ComboLC.SF
                        If CombF = 0.0 Then
                            If ComboLoads.ASD = True Then
                                CombF = 1.5
                            Else
                                CombF = 1.0
                            End If
                        End If

                        Dim ActStress = New clsActual_STS_Collection

                        Dim LCIndex As Integer = PrimaryLoads.Count + CN_Index
                        Dim LoadNum As String = StrInt(LCIndex + 1)

                        ' The bound includes RisElems.Count, so the extra lift station is always
                        ' processed.
                        For CB_Index = 0 To FEA.RisElems.Count

                            Dim ActStress1 As New clsActual_STS

                            Dim RisElem As New clsRisElem
                            Dim Elev As Double
                            Dim ElBot As Double
                            Dim ElIndex As Integer

                            ' Regular stations read end 1 of their member. The extra station
                            ' reuses the last element and reads end 2, with its top set equal to
                            ' that element's bottom.
                            If CB_Index <= FEA.RisElems.Count - 1 Then
                                RisElem = FEA.RisElems.Item(CB_Index)
                                Elev = RisElem.Elev + RefElevs.Elev_Adj()
                                ElBot = FEA.RisElems.ElBot(RisElem) + RefElevs.Elev_Adj()
                                ElIndex = 1
                            Else
                                RisElem = FEA.RisElems.Item(CB_Index - 1)
                                ElBot = FEA.RisElems.ElBot(RisElem) + RefElevs.Elev_Adj()
                                Elev = ElBot

                                ElIndex = 2
                            End If

                            ' Members is indexed by CB_Index even at the extra station, so it must
                            ' hold at least RisElems.Count + 1 entries.
                            Dim Memb As clsMemb = FEA.Members.Item(CB_Index)

                            ' Forces come straight from the FEA end force collection by member,
                            ' end and load number, not from a per-load set.
                            Dim Load = FEA.MemberEndForces.GetForces(Memb.Num, ElIndex, CInt(LoadNum), 0)
                            ' The reported elevation is the station top, shifted by both elevation
                            ' adjustments.
                            ActStress1.ElBot = Elev + FEA.RisElems.Elev_Adj
                            ' LoadNum stores the combination's zero-based position, while
                            ' WorstResult below stores the FEA load number.
                            ActStress1.LoadNum = CN_Index

                            ActStress1.Shear = ((Load.Fy) ^ 2.0 + (Load.Fz) ^ 2.0) ^ 0.5
                            ActStress1.Moment = ((Load.My) ^ 2.0 + (Load.Mz) ^ 2.0) ^ 0.5

                            ' Vertical is stored with its sign reversed, so fa below carries the
                            ' same sign convention as in Actual_Stress.
                            ActStress1.Vertical = -Load.Fx

                            ActStress1.fa = (ActStress1.Vertical) / RisElem.Area(Corroded)
                            ActStress1.fb = (ActStress1.Moment) / RisElem.SecMod(Corroded)

                            Dim Case_Result As String = "PASS"

                            Dim MaxAllow As New clsAllow_STS

                            '-- will have one extra allowable because of Lift case, so duplicate last one
                            If CB_Index <= FEA.RisElems.Count - 1 Then
                                MaxAllow = Allowables(CB_Index)
                            Else
                                MaxAllow = Allowables(CB_Index - 1)
                            End If

                            '-- Reduce allowables by Load Combination Factor
                            If MaxAllow.Scl_Eqn <> Fat_Criteria_AISC Then

                                ActStress1.Scl = MaxAllow.Scl / CombF
                                ActStress1.Sbl = MaxAllow.Sbl / CombF

                                ' Only positive fa, meaning compression, counts toward Case1.
                                ' Tension sets Case1 to zero.
                                If ActStress1.fa > 0.0 Then
                                    ActStress1.Case1 = Math.Abs(ActStress1.fa / ActStress1.Scl)
                                Else
                                    ActStress1.Case1 = 0.0
                                End If
                            Else
                                ' When the AISC criterion governs, Scl and Sbl are used without
                                ' the combination factor.
                                ActStress1.Scl = MaxAllow.Scl
                                ActStress1.Sbl = MaxAllow.Sbl
                                ActStress1.Case1 = ActStress1.fa / ActStress1.Scl + ActStress1.fb / ActStress1.Sbl

                                If ActStress1.fa > 0.0 Then
                                    ActStress1.Case1 = Math.Abs(ActStress1.fa / ActStress1.Scl)
                                Else
                                    ActStress1.Case1 = 0.0
                                End If
                            End If

                            ' Without a circumferential stress, Case4 is just the absolute
                            ' combined axial and bending ratio. For example, fa = 4000, fb = 6000
                            ' and Sbl = 20000 give Case2 = Case4 = 0.5.
                            ActStress1.Case2 = (ActStress1.fa + ActStress1.fb) / ActStress1.Sbl
                            ActStress1.Case4 = (Math.Abs(ActStress1.fa + ActStress1.fb)) / ActStress1.Sbl

                            Dim Ratio As Double = ActStress1.WorstRatio(ActStress1.Controlling_Case)

                            If Ratio > 1.0 Then
                                Case_Result = "FAIL"
                                Result = "FAIL"
                            Else
                                Case_Result = "PASS"
                            End If

                            ' The running worst for this station is compared directly against the
                            ' new result and replaced in place. Each slot is compared only with
                            ' its own earlier entries.
                            ActStressAll.SetItem(Find_Worst_Act_Stress(ActStressAll.Item(CB_Index), ActStress1), CB_Index)

                            ActStress.Add(ActStress1)

                            Dim WorstResult As New clsWorstRisStress

                            With WorstResult
                                .ElTop = Elev
                                .ElBot = ElBot
                                .LoadNum = CInt(LoadNum)
                                ' The load case text records the lift angle instead of the
                                ' combination's description.
                                .LoadCase = "Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"

                                Select Case Ratio
                                    Case ActStress1.Case1
                                        .ControllingCase = "Longitudinal Compression"
                                    Case ActStress1.Case2
                                        .ControllingCase = "Long Comp & Bending"
                                    Case ActStress1.Case3
                                        .ControllingCase = "Circumferential Stress"
                                    Case ActStress1.Case4
                                        .ControllingCase = "Combined Long and Circ"
                                End Select

                                .Ratio = Ratio
                            End With

                            ' The shared worst collection is indexed by station and must hold a
                            ' slot for the extra lift station.
                            WorstRisStresses(CB_Index).CheckWorst(WorstResult)

                        Next

                        ' The first line becomes the TOC entry, and the next two become the table
                        ' titles of the lift table.
                        Dim Title_Line1 As String = "Stack Lifting Stress, Ld # " & LoadNum.ToString & ", Angle = " & FEA.Config.RiserAngle.ToString & " Deg"

                        Dim Title_Line2 As String = "Stack Lifting Stresses per ASME STS-1-2016, Load # " & LoadNum.ToString & ", Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"

                        Dim Title_Line3 As String = "Load Combination #" & LoadNum & " " & ComboLC.Desc_Long & " (" & ComboLC.Config.Description(False, False) & "), FS = " & ComboLC.SF.ToString

                        Outputs.Add(Me.Actual_Stress_Lift_Table(Title_Line1, Title_Line2, Title_Line3, ActStress, Units, TOC))

                    End If
                Next

                Dim WorstTitle_Line1 As String = "Stack Compressive Stress, Worst Case"

                Dim WorstTitle_Line2 As String = "STACK COMPRESSIVE STRESSES PER ASME STS-1-2016, Worst Case"

                Dim WorstTitle_Line3 As String = "Highest Unity ratios for each member and the load case that produces it."

                ' Only the per-combination lift tables are returned. The worst-per-station results
                ' reach the caller through WorstRisStresses.
                Return Outputs

            Catch ex As Exception

                Throw ex

            End Try

        End Function

    End Class

End Module
