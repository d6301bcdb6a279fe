' Checks a riser stack to BS 4076. Actual_Stress works through each load combination that is
' flagged for stress and then through each riser element. For each one it converts the FEA member
' end forces to SI units and forms axial and bending stresses. It compares their combined value
' with the precomputed allowables to get a unity ratio, and Actual_Stress_Table lays out each
' combination's results. As it goes, it keeps a per-element envelope across combinations, updates
' the shared WorstRisStresses collection, and, for combinations with a pressure factor, adds
' pressure local-bending output. Stiff_Rings reports either a shell thickness check for every
' element or, when two or more rings are defined, the equivalent stiffness and spacing of each
' ring.
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaMaterials
Imports MecaLibrary.MecaSections

Imports IxmeTo.Code_Indian
Imports MecaLibrary
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Meca_RisFEA.clsMemberEndForces_Collection
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_Loading

Partial Public Module Code_BS

Partial Public Class clsStress_BS4076

    ''' <summary>
    ''' Stiff_Rings writes these working values. StiffResult is reset to PASS at the start of either
    ''' Stiff_Rings branch and set to FAIL by any failing element, so after a call it holds only
    ''' that call's verdict.
    ''' </summary>
    Private StiffRingTitle1 As String
    Private StiffRingTitle2 As String
    Private Ie As Single
    Private Ratio1 As Single
    Private Ratio2 As Single
    Private Result1 As String
    Private StiffResult As String

    ''' <summary>
    ''' Returns the BS 4076 compressive stress output for an operating run or, when LiftAnal is
    ''' True, a lifting run. Allowables, FEA.Members and WorstRisStresses are all indexed by the
    ''' element loop counter, so each must hold at least one entry per element, in the same order as
    ''' FEA.RisElems.
    ''' </summary>
    Public Function Actual_Stress(ByVal FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, _
                                                   ByVal PrimaryLoads As MecaLibrary.Meca_Loading.clsLoadPrimary_Collection, _
                                                   ByVal ComboLoads As MecaLibrary.Meca_Loading.clsLoadCombo_Collection, _
                                                   ByVal WindPress As ArrayList, _
                                                   ByVal RefElevs As MecaLibrary.Meca_RefElevs.clsRefElevs, _
                                                   ByVal Units As String, _
                                                   ByRef WorstRisStresses As IxmeTo.Module_WorstRisStress.clsWorstRisStress_Collection, _
                                                   ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection, _
                                                   ByVal LiftAnal As Boolean) As MecaLibrary.MecaOutput.clsOutput_Collection

        Try

            Dim Output As New MecaLibrary.MecaOutput.clsOutput_Collection
            ' Pressure tables are collected apart from the combination tables so that they can be
            ' placed after all of them in the returned output.
            Dim PressOutput As New MecaLibrary.MecaOutput.clsOutput_Collection
            Dim LoadFactor As Single
            Dim Code As String = ""
            Dim Desc As String = ""
            Dim Result As String = "PASS"
            Dim TitleText As New System.Windows.Forms.RichTextBox

            Dim ActStress As New Code_Indian.clsActual_Indian_Collection
            ' One blank is created per element so that SetItem can replace entry Memb_Num. This
            ' collection becomes the envelope of each element's worst result across all
            ' combinations.
            ActStress.CreateBlanks(FEA.RisElems.Count)

            Dim Corroded As Boolean = FEA.Config.Corroded

            ' Load_Num is the zero-based combination index, and it is also stored as LoadIndex on
            ' each element result.
            For Load_Num = 0 To ComboLoads.Count - 1

                Dim Combo As Meca_Loading.clsLoadCombo = ComboLoads.Item(Load_Num)

                ' A combination not flagged for stress is skipped completely: it adds no table, no
                ' envelope update and no pressure output.
                If Combo.Stress = True Then

                    LoadFactor = Combo.SF
                    ' A zero SF falls back to 1.5 for allowable-stress-design collections and to
                    ' 1.0 otherwise, while a nonzero SF is used as given. The factor multiplies
                    ' the allowable, so 1.5 raises the permitted stress by half.
                    If LoadFactor = 0 Then
                        If ComboLoads.ASD = True Then
                            LoadFactor = 1.5
                        Else
                            LoadFactor = 1.0
                        End If
                    End If

                    ' Holds only this combination's results, in element order, for its own table
                    ' and for the pressure check, while ActStress keeps the envelope.
                    Dim ActStress_Temp As New Code_Indian.clsActual_Indian_Collection

                    ' Combinations are numbered after the primary loads. For example, with 3
                    ' primary loads the first combination (index 0) gets CaseNum 3 and the label
                    ' "4". That label is the load id used both to fetch end forces and in the
                    ' titles.
                    Dim CaseNum As Integer = PrimaryLoads.Count + Load_Num        'Load Combo number
                    Dim Load_Num_Loop As String = StrInt(CaseNum + 1)

                    'Main loop: Cycle through all members to find the design stresses. 
                    For Memb_Num = 0 To FEA.RisElems.Count - 1

                        Dim RisElem As MecaLibrary.Riser_Elements.clsRisElem = FEA.RisElems.Item(Memb_Num)
                        ' These elevations stay in source units for the WorstRisStress record; the
                        ' stress record's ElBot is converted to metres separately below.
                        Dim RisElev As Double = RisElem.Elev + RefElevs.Elev_Adj
                        Dim RisElevBot As Double = FEA.RisElems.ElBot(RisElem) + RefElevs.Elev_Adj
                        Dim RisMemb As Meca_FEA.clsMemb = FEA.Members(Memb_Num)

                        Dim ActStress_Indian As New Code_Indian.clsActual_Indian
                        Dim MembEndForce As New Meca_FEA.clsMembEndForce

                        ' The second GetForces argument is 2 for a lifting run and 1 otherwise;
                        ' the other arguments select this member and this combination.
                        If LiftAnal = True Then
                            MembEndForce = FEA.MemberEndForces.GetForces(RisMemb.Num, 2, Load_Num_Loop, 0)
                        Else
                            MembEndForce = FEA.MemberEndForces.GetForces(RisMemb.Num, 1, Load_Num_Loop, 0)
                        End If

                        Dim Result2 As String = "PASS" 'set default value. Can't use "Result" b/c used for output of sub

                        With ActStress_Indian

                            .ElBot = (RisElevBot + FEA.RisElems.Elev_Adj) * 0.304801   'Elev of bottom of elem, m
                            .LoadIndex = Load_Num
                            ' Shear and moment are vector resultants of the two transverse
                            ' components, so their direction is lost. For example, Fy = 3 and Fz =
                            ' 4 lbf give 5 lbf, which the factor 4.44823 turns into about 22.2 N.
                            ' The moment factor takes lbf·in to N·m by dividing by 12 and
                            ' multiplying by 0.304801.
                            .Shear = ((MembEndForce.Fy ^ 2 + MembEndForce.Fz ^ 2) ^ 0.5) * 4.44823     'resultant shear in Newtons
                            .Moment = ((MembEndForce.My ^ 2 + MembEndForce.Mz ^ 2) ^ 0.5) * 4.44823 * 0.304801 / 12 'Resultant bending moment, Nm

                            ' The axial force keeps its sign, so tension and compression enter fa
                            ' with opposite signs.
                            .Vertical = (MembEndForce.Fx) * 4.44823
                            ' Area goes from square inches to square metres (645.16 mm² per in²,
                            ' then 1e-6), and section modulus goes from cubic inches to cubic
                            ' metres, so fa and fb come out in N/m².
                            Dim RisMemb_A As Double = RisMemb.Ax * 645.16 * 0.000001
                            Dim RisMemb_S As Double = RisMemb.S * 16387.064 * 0.000000001
                            .fa = .Vertical / RisMemb_A     'compressive axial stress
                            .fb = .Moment / RisMemb_S       'bending stress


                            'Allowables Have already been calculated: see "Call Sub_BS4076_8_e"
                            Dim RisAllow As Code_Indian.clsAllow_Indian = Allowables(Memb_Num)

                            ' Scaled by 1000 and by the load factor so that it sits on the same
                            ' scale as fa and fb; the table later divides all three by 1e6.
                            .Allow = RisAllow.Allow * 1000 * LoadFactor

                            ' The ratio takes the absolute value of the signed sum, so an fa
                            ' opposite in sign to fb lowers it. For example, fa = -20 MPa and fb =
                            ' 80 MPa against an allowable of 120 MPa give 0.5.
                            ActStress_Indian.Case1 = System.Math.Abs(ActStress_Indian.fa + ActStress_Indian.fb) / .Allow

                        End With  'ActStress_Indian

                        'Determine pass/fail
                        Dim Worst As Double = ActStress_Indian.WorstRatio(ActStress_Indian.Controlling_Case)

                        ' A ratio of exactly 1.0 still passes; only values above 1.0 fail.
                        If Worst > 1.0 Then
                            Result2 = "FAIL"
                            Result = "FAIL"
                        Else
                            Result2 = "PASS"
                        End If

                        'Put the element's Data into the element array for individuals
                        ActStress.SetItem(Find_Worst_Act_Stress(ActStress(Memb_Num), ActStress_Indian), Memb_Num)
                        ' The line above merges this result into the cross-combination envelope
                        ' through Find_Worst_Act_Stress; here it is appended, in element order, to
                        ' this combination's list.
                        ActStress_Temp.Add(ActStress_Indian)

                        Dim WorstRisStress As Module_WorstRisStress.clsWorstRisStress = New Module_WorstRisStress.clsWorstRisStress
                        With WorstRisStress
                            .ElTop = RisElev
                            .ElBot = RisElevBot
                            .LoadNum = Load_Num_Loop
                            .LoadCase = Combo.Desc_Long
                            ' The description is picked by matching Worst exactly against each
                            ' case value; if it equals neither, ControllingCase keeps its default.
                            Select Case Worst
                                Case ActStress_Indian.Case1 : .ControllingCase = ActStress_Indian.Desc_Case1
                                Case ActStress_Indian.Case2 : .ControllingCase = ActStress_Indian.Desc_Case2
                            End Select
                            .Ratio = Worst

                        End With
                        ' This element's entry in the shared WorstRisStresses collection is
                        ' offered the result through CheckWorst, and the same collection is later
                        ' passed to PressureStress.
                        Dim Dummy As Module_WorstRisStress.clsWorstRisStress = WorstRisStresses.Item(Memb_Num)
                        Dummy.CheckWorst(WorstRisStress)

                    Next   'next element in the stack


                    Dim TOC_Entry As String = "", Title_Line1 As String = "", Title_Line2 As String = ""

                    ' Titles differ between operating and lifting runs. Both print the
                    ' combination's own SF rather than the fallback LoadFactor, so a zero SF shows
                    ' as 0.
                    If LiftAnal = False Then
                        TOC_Entry = "    Stack Compressive Stress, Load # " & Load_Num_Loop
                        Title_Line1 = "STACK Compressive Stress per BS 4076, Load # " & Load_Num_Loop & ", Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                        Title_Line2 = "Load Combination #" & Load_Num_Loop & " " & Combo.Desc_Long & " (" & Combo.Config.Description(False, False) & "), FS = " & Combo.SF.ToString
                    Else
                        TOC_Entry = "Stack Lifting Stress, Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                        Title_Line1 = "Stack Lifting Stress per BS 4076, Load # " & Load_Num_Loop
                        Title_Line2 = "Load Combination #" & Load_Num_Loop & " " & Combo.Desc_Long & " (" & Combo.Config.Description(False, False) & "), FS = " & Combo.SF.ToString
                    End If

                    'Add the summary table for this specific load case
                    Output.Add(Actual_Stress_Table(TOC_Entry, Title_Line1, Title_Line2, ActStress_Temp, Units, TOC, LiftAnal))

                    'Pressure local bending effects
                    Dim PressFactor As Double = Combo.Load_Factors.Get_Factor("Pressure")

                    ' Pressure output is built only when the combination has a nonzero pressure
                    ' factor, the FEA model carries pressure and the run is not a lifting run.
                    If PressFactor <> 0 And FEA.IsPressure = True And LiftAnal = False Then   'No need for pressure stress in the lifiting case

                        'Convert stress to metric and divide by 1000 b/c units must be in MPa as passed to local bending proc
                        Dim fa_List As ArrayList = MecaLibrary.MecaFunctions.Arraylist_Factor( _
                                            ActStress_Temp.List_fa, (MecaLibrary.MecaUnits.Unit_Stress.English_Per_Metric / 1000))

                        Dim fb_List As ArrayList = MecaLibrary.MecaFunctions.Arraylist_Factor( _
                                            ActStress_Temp.List_fb, (MecaLibrary.MecaUnits.Unit_Stress.English_Per_Metric / 1000))

                        Dim PressureStresses As New Riser_Pressure.clsPressure_Collection
                        ' The fa and fb lists reach PressureStress in element order, matching
                        ' ActStress_Temp.
                        PressOutput.Add(PressureStresses.PressureStress(FEA, Combo, fa_List, fb_List, WorstRisStresses, Units, TOC))

                    End If

                End If  'End of if loadcase included
            Next   'End of loadcase

            Dim TOC_Entry_All As String = "Stack Compressive Stress, Worst Case"
            Dim Title_Line1_All As String = "STACK COMPRESSIVE STRESSES PER BS 4076, Worst Case"
            Dim Title_Line2_All As String = "Highest Unity ratios For Each member And the load Case that produces it."

            'Add worst case and individual load combo's results
            Dim Output_Worst As New MecaLibrary.MecaOutput.clsOutput_Collection
            ' An operating run returns the envelope table first, then each combination's table,
            ' then the pressure output. A lifting run returns only the combination tables, with no
            ' envelope.
            If LiftAnal = False Then
                Output_Worst.Add(Actual_Stress_Table(TOC_Entry_All, Title_Line1_All, Title_Line2_All, ActStress, Units, TOC, LiftAnal))
                Output_Worst.Add(Output)
                Output_Worst.Add(PressOutput)
            Else
                Output_Worst.Add(Output)
            End If
            Return Output_Worst

        Catch Exc As Exception
            Throw Exc
        End Try

    End Function


    ''' <summary>
    ''' Turns a list of clsActual_Indian results into one table and a trailing blank line, with one
    ''' row per entry in collection order. Before the columns are formatted, forces are divided by
    ''' 1000 for kN and kN·m, and stresses by 1e6 for MPa.
    ''' </summary>
    Public Function Actual_Stress_Table(ByVal TOC_Entry As String, _
                                                ByVal Title_Line1 As String, _
                                                ByVal Title_Line2 As String, _
                                                ByVal ActStress As Code_Indian.clsActual_Indian_Collection, _
                                                ByVal Units As String, _
                                                ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection, _
                                                ByVal LiftAnal As Boolean _
                                                ) As MecaLibrary.MecaOutput.clsOutput_Collection
        Try

            Dim ElBotList_sp As New ArrayList
            Dim MomentList As New ArrayList
            Dim VertList As New ArrayList
            Dim ShearList As New ArrayList
            Dim FaList As New ArrayList
            Dim FbList As New ArrayList
            Dim TotalftList As New ArrayList
            Dim AllowList As New ArrayList
            Dim Case1List As New ArrayList

            Dim ElBotList_m As New ArrayList

            Dim FaList_m As New ArrayList
            Dim FbList_m As New ArrayList

            For I = 0 To ActStress.Count - 1

                Dim Code As Code_Indian.clsActual_Indian = ActStress.Item(I)

                With Code
                    ' ElBot is already in metres from Actual_Stress, so it is added unscaled.
                    ElBotList_sp.Add(.ElBot)

                    ShearList.Add(.Shear / 1000)
                    MomentList.Add(.Moment / 1000)
                    VertList.Add(.Vertical / 1000)

                    FaList.Add(.fa / 1000000)
                    FbList.Add(.fb / 1000000)   'convert to MPa
                    ' ftot keeps the sign of the sum, while Case1 was formed from its absolute
                    ' value, so a row can show a negative ftot beside a positive ratio.
                    TotalftList.Add((.fa + .fb) / 1000000)  'convert to MPa
                    AllowList.Add(.Allow / 1000000)  'convert to MPa
                    Case1List.Add(.Case1)

                End With

            Next

            Dim TableData As New MecaLibrary.MecaTables.clsTableData
            With TableData

                ' Lifting tables head the first column Elev and pass METRIC for both trailing unit
                ' arguments; operating tables head it Bot El and pass ENGLISH as the last one.
                If LiftAnal = True Then
                    .Cols.AddCol("Elev", "", MecaLibrary.MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElBotList_sp, "METRIC", "METRIC")
                Else
                    .Cols.AddCol("Bot El", "", MecaLibrary.MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElBotList_sp, "METRIC", "ENGLISH")
                End If

                .Cols.AddCol("Shear", "", MecaLibrary.MecaUnits.Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ShearList, "METRIC", "METRIC")
                .Cols.AddCol("Moment", "", MecaLibrary.MecaUnits.Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, MomentList, "METRIC", "METRIC")
                .Cols.AddCol("Vert", "", MecaLibrary.MecaUnits.Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, VertList, "METRIC", "METRIC")
                .Cols.AddCol(" fa ", "", MecaLibrary.MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, FaList, "METRIC", "METRIC")
                .Cols.AddCol(" fb ", "", MecaLibrary.MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, FbList, "METRIC", "METRIC")
                .Cols.AddCol(" ftot ", "", MecaLibrary.MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, TotalftList, "METRIC", "METRIC")
                ' ftot and Allow are each added twice, with different last unit arguments, so the
                ' same values appear as two columns.
                .Cols.AddCol(" ftot ", "", MecaLibrary.MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, TotalftList, "METRIC", "ENGLISH")
                .Cols.AddCol("Allow", "Comp", MecaLibrary.MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, AllowList, "METRIC", "ENGLISH")
                .Cols.AddCol("Allow", "Comp", MecaLibrary.MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, AllowList, "METRIC", "METRIC")
                .Cols.AddCol("Case1", "", MecaLibrary.MecaUnits.Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Case1List, "METRIC", "METRIC")

                .SetAll(TOC_Entry, Title_Line1, Title_Line2, 4, 85, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                .AddNote("fa     = Axial Stress                    | fb    = Bending Stress")
                .AddNote("ftot   = Combined Axial & Bend: fa + fb  | Case1 = Unity Ratio: ftot / Allow ")
                .AddNote("Allow  = Allowable Compressive Stress Calculated from Para 4.3.3 multiplied by FS")
            End With

            Dim clsOutput As New MecaLibrary.MecaOutput.clsOutput_Collection
            clsOutput.AddTable(TableData, Nothing)
            clsOutput.AddBlank()
            Return clsOutput

        Catch Exc As Exception
            Throw Exc
        End Try

    End Function

    'gives the results of the stiffening ring check per BS 4076 Appendix B.4
    Public Function Stiff_Rings(ByVal FEA As Meca_RisFEA.clsRisFEA, _
                                ByVal TreatConesAsStiffeners As Boolean, _
                                ByVal Units As String, _
                                ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection) As MecaLibrary.MecaOutput.clsOutput_Collection

        ' Both branches fill and return this one collection.
        Dim Output As New MecaLibrary.MecaOutput.clsOutput_Collection

        Try

            ' With at most one ring, every element gets a plain shell thickness test; two or more
            ' rings go to the per-ring stiffness and spacing report.
            If FEA.RisStiffRings.Count <= 1 Then  'no S-S rings. Don't calculate anything yet. Pass

                'Create holding vectors
                Dim ElevList As New ArrayList
                Dim dList As New ArrayList
                Dim tList As New ArrayList
                Dim tminList As New ArrayList
                Dim RatioList As New ArrayList
                Dim ResultList As New ArrayList
                StiffResult = "PASS"

                For I As Integer = 0 To FEA.RisElems.Count - 1

                    'Get the element
                    Dim Elem As MecaLibrary.Riser_Elements.clsRisElem = FEA.RisElems(I)

                    ' The element elevation and the reference adjustment are both converted from
                    ' feet to metres before they are added.
                    Dim El As Double = Elem.Elev * 0.304801 + FEA.RefElevs.Elev_Adj * 0.304801

                    'This is the bottom of the element relative to zero on the metric scale
                    Dim ElBot As Double = FEA.RisElems.ElBot(Elem) * 0.304801 + FEA.RefElevs.Elev_Adj * 0.304801

                    ' D is in metres and t in mm, taken from the corroded or uncorroded thickness
                    ' according to FEA.Config; the pass test below uses only these two.
                    Dim D As Double = Elem.OD * 0.304801 'm
                    Dim t As Double = Elem.Thick(FEA.Config.Corroded) * 25.4 'mm
                    Dim E As Double = Elem.E(FEA.Config.Hot) * MecaLibrary.MecaUnits.Unit_Stress.Metric_Per_English
                    Dim Fy As Double = Elem.Fy(FEA.Config.Hot) * MecaLibrary.MecaUnits.Unit_Stress.Metric_Per_English
                    ' tmin is D/300 expressed in mm. For example, D = 3 m gives tmin = 10 mm, and
                    ' a shell with t = 12 mm then has a Ratio of 0.83 and passes.
                    Dim tmin As Double = (D / 300) * 1000

                    Dim Comment As String = ""

                    'Check thickness
                    Dim Ratio As Double = tmin / t

                    ' The test is strictly greater, so a t equal to tmin fails and marks the whole
                    ' stack as needing stiffening.
                    If t > tmin Then
                        Comment = "Pass: t > tmin"
                    Else
                        Comment = "Fail, Ring Req'd"
                        StiffResult = "FAIL"
                    End If

                    ElevList.Add(El)
                    dList.Add(D)
                    tList.Add(t)
                    tminList.Add(tmin)
                    RatioList.Add(Ratio)
                    ResultList.Add(Comment)

                Next

                Dim TableData As New MecaLibrary.MecaTables.clsTableData
                With TableData

                    .Cols.AddCol("Elev", "", MecaLibrary.MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElevList, "METRIC", "METRIC")
                    .Cols.AddCol("d", "", MecaLibrary.MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, dList, "METRIC", "METRIC")
                    .Cols.AddCol("t", "", MecaLibrary.MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, tList, "METRIC", "METRIC")
                    .Cols.AddCol("tmin", "", MecaLibrary.MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, tminList, "METRIC", "METRIC")
                    .Cols.AddCol("Ratio", "tmin/t", MecaLibrary.MecaUnits.Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, RatioList, "NONE", "NONE")
                    .Cols.AddCol("Result", "", MecaLibrary.MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, ResultList, "NONE", "NONE")

                    .SetAll("Stiffening Ring Analysis", "Check Stiffening Rings per BS 4076 Para B.4", "If thickness > 300 * d then no rings are required", 12, 85, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)

                End With

                Output.AddTable(TableData, Nothing)
                Output.AddBlank()
                Output.AddBlank()
                ' StiffResult was reset at the start of this branch, so this summary line reflects
                ' only the elements just checked.
                If StiffResult = "PASS" Then
                    Output.AddLine("All checks passed, no stiffening rings are required on the stack.", Color.Green, HorizontalAlignment.Center, 12, FontStyle.Regular)
                Else
                    Output.AddLine("All checks did NOT pass, therefore the stack requires stiffening at one or more locations.", Color.Red, HorizontalAlignment.Center, 12, FontStyle.Regular)
                End If

                Output.AddBlank()
                Output.AddBlank()

            Else    'Stiffening rings are present



                Dim NumList As New ArrayList
                Dim StiffRingList As New ArrayList
                Dim ElList As New ArrayList
                Dim LsList As New ArrayList

                Dim DList As New ArrayList
                Dim TeList As New ArrayList
                Dim IeList As New ArrayList
                Dim WeList As New ArrayList
                Dim IsList As New ArrayList
                Dim RatioList1 As New ArrayList
                Dim RatioList2 As New ArrayList
                Dim LmaxList As New ArrayList
                Dim RatioList_Ls_Lmax As New ArrayList

                Dim Hot As Boolean = FEA.Config.Hot
                Dim Corroded As Boolean = FEA.Config.Corroded

                StiffResult = "PASS"

                If FEA.RisStiffRings.Count = 0 Then Exit Function

                For I = 0 To FEA.RisStiffRings.Count - 1

                    Dim Num As Integer = I + 1

                    NumList.Add(Num)

                    Dim Stiffener As MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing = FEA.RisStiffRings.Item(I)

                    Dim StiffElev As Double = Stiffener.Elevation
                    ' The ring's elevation selects the host element, whose OD sizes te and whose
                    ' thickness sets Lmax.
                    Dim Elem As MecaLibrary.Riser_Elements.clsRisElem = FEA.RisElems.FindElem(StiffElev)
                    Dim ElemNum As Integer = FEA.RisElems.FindIndex(StiffElev)

                    With Stiffener

                        ' The listed elevation adds the element collection's Elev_Adj without
                        ' conversion, and its column is marked ENGLISH, unlike the metre-based
                        ' columns beside it.
                        ElList.Add(.Elevation + FEA.RisElems.Elev_Adj)
                        StiffRingList.Add(.Stiff_Ring_ID)

                        Dim D As Double = Elem.OD * 0.304801 'm
                        ' te is D/200 in mm and we is 16 te. For example, D = 2 m gives te = 10 mm
                        ' and we = 160 mm, so we·te³/12 = 13,333 mm⁴, which the 1e-4 factor scales
                        ' to 1.33 cm⁴.
                        Dim te As Double = D * 1000 / 200 'mm
                        Dim we As Double = 16 * te 'mm
                        Ie = (we * te ^ 3 / 12) * 0.00010000000000000002
                        IeList.Add(Ie)

                        ' Is is the ring's combined section Iy (argument False), converted from
                        ' English fourth-power length units to metric.
                        Dim Is_ As Double = .SectProp(False).Comb_Iy * MecaLibrary.MecaUnits.Unit_Len_4.Metric_Per_English

                        IsList.Add(Is_)
                        WeList.Add(we)
                        TeList.Add(te)

                        'Get Ls
                        Dim Ls As Double = .Stiffener_Spacing * 0.304801
                        ' Ls is the ring's stiffener spacing converted from feet to metres.
                        LsList.Add(Ls)

                        ' Ratio1 fills the Ie/Is column; a value below 1 means the ring's Is
                        ' exceeds the equivalent Ie.
                        Ratio1 = Ie / Is_

                        RatioList1.Add(Ratio1)

                        If Ratio2 < 1.0 Then
                            Result1 = "PASS"
                        Else
                            Result1 = "FAIL"
                            StiffResult = "FAIL"
                        End If

                        RatioList2.Add(Result1)

                        ' Lmax is 1500 t with t in mm, divided by 1000 to give metres. For
                        ' example, t = 10 mm gives Lmax = 15 m, and a 3 m spacing then gives an
                        ' Ls/Lmax of 0.2.
                        Dim t As Double = Elem.Thick(Corroded) * 25.4

                        Dim Lmax As Double = 1500 * t / 1000
                        LmaxList.Add(Lmax)

                        Dim Ratio_Ls_Lmax As Double = Ls / Lmax

                        RatioList_Ls_Lmax.Add(Ratio_Ls_Lmax)

                    End With   'Stiffener

                Next  'End of Ring loop

                Dim NumRows As Integer = FEA.RisStiffRings.Count

                StiffRingTitle1 = "Circumferential Stiffening Ring"
                StiffRingTitle2 = "Stress Analysis"

                Dim TableData As New MecaLibrary.MecaTables.clsTableData
                With TableData
                    ' Rows follow ring order, one per ring, and Num is the ring's 1-based
                    ' position.
                    .Cols.AddCol("Num", "", MecaLibrary.MecaUnits.Unit_Integer, HorizontalAlignment.Center, HorizontalAlignment.Center, NumList, "ENGLISH", Units)
                    .Cols.AddCol("Stiff", "Ring", MecaLibrary.MecaUnits.Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Left, StiffRingList, "ENGLISH", "METRIC")
                    .Cols.AddCol("Elev", "", MecaLibrary.MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElList, "ENGLISH", "METRIC")
                    .Cols.AddCol("Ls", "", MecaLibrary.MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, LsList, "METRIC", "METRIC")
                    .Cols.AddCol("Lmax", "", MecaLibrary.MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, LmaxList, "METRIC", "METRIC")
                    .Cols.AddCol("te", "", MecaLibrary.MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, TeList, "METRIC", "METRIC")
                    .Cols.AddCol("we", "", MecaLibrary.MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, WeList, "METRIC", "METRIC")
                    .Cols.AddCol("Ie", "", MecaLibrary.MecaUnits.Unit_Len_4, HorizontalAlignment.Right, HorizontalAlignment.Center, IeList, "METRIC", "METRIC")
                    .Cols.AddCol("Is", "", MecaLibrary.MecaUnits.Unit_Len_4, HorizontalAlignment.Right, HorizontalAlignment.Center, IsList, "METRIC", "METRIC")
                    .Cols.AddCol("Ratio", "Ls/Lmax", MecaLibrary.MecaUnits.Unit_Unity, HorizontalAlignment.Center, HorizontalAlignment.Center, RatioList_Ls_Lmax, "ENGLISH", Units)
                    .Cols.AddCol("Ratio", "Ie/Is", MecaLibrary.MecaUnits.Unit_Unity, HorizontalAlignment.Center, HorizontalAlignment.Center, RatioList1, "NONE", Units)

                    .SetAll("Stiffening Rings per BS 4076", "Stiffening Ring check per BS 4076 Para B.4", "", 4, 85, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                    .AddNote("Ls   = Sum Of 1/2 Of Distances On Each side Of Stiffening Ring")
                    .AddNote("Lmax = Maximum spacing of stiffeners:  1500*t ")
                    .AddNote("Is   = Moment Of Inertia Of Stiffener")
                    .AddNote("te   = Equivalent thickness required for shell = D/200")
                    .AddNote("we   = Equivalent width: 16*te")
                    .AddNote("Ie   = Equivalent Stiffness required for stiffener: we*te^2 / 12  (Para B.4)")
                End With

                Output.AddTable(TableData, Nothing)
                Output.AddBlank()
                Output.AddBlank()

            End If

            Return Output

        Catch Exc As Exception
            Throw Exc
        End Try

    End Function

End Class
End Module
