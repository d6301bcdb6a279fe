' Runs a lift analysis over a range of riser angles and a search for retirement (minimum)
' thickness on the riser collection, plus two helpers that fill a riser's corrosion table per
' element. The lift analysis builds one FEA configuration per angle, prepares each riser, then
' solves every configuration and gathers code stress, deflection, reaction, cone and structural
' flange reports into one output collection, closing with two vertical reaction tables. The
' thickness search sets corrosion so each element keeps 0.125 of wall, runs BBMainAnalysis, then
' keeps re-estimating corrosion and reanalysing until the retirement collection reports that all
' pass. Every public member handles exceptions the same way: they are rethrown unless
' GlobalState.ShowErrors is set; otherwise they are logged and autosave is switched off, so a
' caller can receive partial output.
Imports System.Math
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.MecaTables
Imports MecaLibrary.StrucFlanges
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Meca_FEA
Imports Bluebit.MatrixLibrary
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.Valretro_Cone
Imports IxmeTo.Module_WorstRisStress
Imports IxmeTo.Riser_Corrosion
Imports AppState
Imports ErrorLogging

Namespace BribeLor
Partial Public Module Riser

    Partial Public Class clsRiser_Collection
        Inherits CollectionBase

        ''' <summary>
        ''' Returns the full lift report; TOC is filled with report entries along the way, and the
        ''' deflection entries are appended to it as one block near the end.
        ''' </summary>
        Public Function BBLiftAnalysis(ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            Dim Output As New clsOutput_Collection
            Dim Fea_Col As clsRisFEA_Collection
            Dim WorstPlane_Col As clsWorstRisStress_Collection
            Dim Loads_Col As clsLoadPrimary_Collection

            Dim RisAnal As Boolean
            Dim CorAnal As Boolean
            Dim Angle As Double
            Dim Angle2 As Double

            Try

                ' Forces a full collection and waits for finalizers before any models are built
                ' for this run.
                GC.Collect()
                GC.WaitForPendingFinalizers()

                RisAnal = False
                CorAnal = False
                GlobalState.ProgressForm.AddItem(Cmd_Lift & ", one time analysis begins,  ")

                Configs.Clear()

                ' Angle is the step and Angle2 the last angle. Case 1 gives only 0°. Case 2 gives
                ' 0, 45 and 90. Case 3 gives 0, 10 … 90, which is ten configurations. Case 4 gives
                ' 0 to 90 in steps of 5, which is nineteen configurations.
                Select Case Lift.LiftAngles
                    Case 1 : Angle = 90 : Angle2 = 0
                    Case 2 : Angle = 45 : Angle2 = 90
                    Case 3 : Angle = 10 : Angle2 = 90
                    Case 4 : Angle = 5 : Angle2 = 90
                End Select


                For I As Double = 0 To Angle2 Step Angle
                    Configs.Add(CorAnal, RisAnal, 0.0, I, Cmd_AngleIs & I.ToString & Cmd_Degrees)
                Next

                ' The global rotation and inverse matrices are emptied so nothing from an earlier
                ' analysis carries into the models set up below.
                GlobalState.RotationMatrix.Clear()
                GlobalState.InverseMatrix.Clear()

                For I As Integer = 0 To List.Count - 1

                    With CType(List.Item(I), Riser.clsRiser)
                        ' Each riser is sequenced and its stiffening rings are set up before
                        ' FEA_Setup_Col runs. Its element, weight and effective-length results are
                        ' added to the report ahead of the FEA sections.
                        .SequenceAll(True, True, True, True)
                        Output.Add(Generate_Output(Units, TOC, True))
                        .RiserStiffRings.Setup(.StiffRings, .StrucFlanges, Codes.Stress, .Guys, .Diameters, .Thickness, .Baseplate, .RisSupports, .RisElems, True, True)
                        Output.Add(.RisElems.Output(True, Units, TOC))

                        Output.Add(.CalcWeightSummary(TOC, Nothing, Cmd_RisWeights, True, CheckOut))

                        .CalcRisEffLen(True, Codes)
                    End With
                Next

                GlobalState.ProgressForm.AddItem(Cmd_FEAModel & " setup,  ")
                ' One FEA model is built per entry in Configs, so Fea_Col.Count matches the number
                ' of angles chosen above.
                Fea_Col = FEA_Setup_Col(Configs, False, False, 1, 1, Lift)

                ' Sized from the first model's element count plus one; the worst-stress records of
                ' all configurations go into this one collection.
                WorstPlane_Col = New clsWorstRisStress_Collection(Fea_Col.Item(0).RisElems.Count + 1)

                GlobalState.ProgressForm.AddItem(Cmd_LoadCases & " setup,  ")
                'generate the loads that may occur on every model
                Loads_Col = Loads_Lift(Fea_Col.Item(0), Output, TOC)
                ' The primary loads are reported once, from the first model only. Inside the loop
                ' they are regenerated per model with Nothing as output, so they are not printed
                ' again.
                Output.Add(Loads_Col.Generate_Output(TOC, Units))

                Dim Output_Col_OnePlate = New clsOutput_Collection
                Dim Output_Col_Defl = New clsOutput_Collection
                Dim Output_Col_ASD = New clsOutput_Collection
                Dim Output_Col_Cone = New clsOutput_Collection
                Dim Output_Col_All = New clsOutput_Collection
                Dim Output_Col_TOC_SFD = New clsTOC_Collection
                Dim Output_Col_TOC_Deflection As New clsTOC_Collection

                ' These five lists get exactly one entry per configuration, and in the same order,
                ' so the rows of the two tables at the end line up with arRiserAngle.
                Dim arRiserAngle = New ArrayList
                Dim arVertReact = New ArrayList
                Dim arVerReact2 = New ArrayList
                Dim arUpTbVertReact = New ArrayList
                Dim arUpTbVertReact2 = New ArrayList

                GlobalState.ProgressForm.AddItem(Cmd_FEAModel & " solved,  ")

                Dim Config As Integer
                For Config = 1 To Fea_Col.Count

                    Dim Fea As clsRisFEA = Fea_Col.Item(Config - 1)
                    Dim FeaLbl = Cmd_Config & StrInt(Config) & ": "

                    ' Loads are rebuilt for each model because the load matrix below is built from
                    ' that model's own joints.
                    Loads_Col = Loads_Lift(Fea, Nothing, TOC)

                    GlobalState.ProgressForm.AddItem(FeaLbl & Cmd_LoadCombos & " generated,  ")
                    Dim Loads_Combo_Col = Loads_Combo_Lift(Fea, Loads_Col, Lift)

                    ' The combination and restraint summaries are printed for the first
                    ' configuration only; the other configurations produce no copy of them.
                    If Config = 1 Then
                        Output.Add(Loads_Combo_Col.Generate_Output(Loads_Col, IsPressure, TOC, Units))
                    End If
                    ' ASD is set after the combination output is made and before the load matrix
                    ' is built, so the solve and the checks that follow use it.
                    Loads_Combo_Col.ASD = True

                    ' The load matrix has to exist before Solve_Linear, and the stress,
                    ' deflection, reaction, cone and flange checks all read the solved model.
                    Fea.Loads = Create_Load_Matrix(Fea.Joints, Loads_Col, Loads_Combo_Col, Fea.LoadInfo)

                    If Config = 1 Then Output.Add(Fea.Restraints.Restraint_Summary(Fea.Joints, Units, TOC))

                    GlobalState.ProgressForm.AddItem(FeaLbl & Cmd_FEAModel & " solved,  ")
                    Fea.Solve_Linear()

                    ' Config - 1 is the zero-based configuration index that the code analysis
                    ' receives along with the shared worst-stress collection.
                    Output.Add(Codes.Perform_Analysis_Lift(Fea, Loads_Col, Loads_Combo_Col, WorstPlane_Col, TOC, Units, Config - 1, Output_Col_All))

                    GlobalState.ProgressForm.AddItem(FeaLbl & Cmd_Riser & " " & Cmd_Deflection & " calculated,  ")
                    Dim DeflLimit_List = Lift.DeflLimit_List(Fea.RisElems)
                    Output_Col_Defl.Add(Fea.JointDefl.Defl_Report(Fea, Loads_Combo_Col, DeflLimit_List, Units, Output_Col_TOC_Deflection, CheckOut, CInt(Fea.Config.RiserAngle)))

                    GlobalState.ProgressForm.AddItem(FeaLbl & Cmd_Reactions & " to foundation,  ")
                    Output_Col_OnePlate.Add(Fea.Reactions.Summary(Fea, Units, Output_Col_TOC_SFD, CheckOut))

                    ' The first restraint's reactions are looked up with selector 3, which feeds
                    ' table T1, and with selector 4, which feeds table T2.
                    Dim JntRestraint As clsJointRestraint = Fea.Restraints.Item(0)
                    Dim ReactionForce As New clsReactions
                    arRiserAngle.Add(Fea.Config.RiserAngle)
                    ReactionForce = Fea.Reactions.Find_Reactions(JntRestraint.JointNum, 3, 0)
                    arVertReact.Add(ReactionForce.Fy)
                    ReactionForce = Fea.Reactions.Find_Reactions(JntRestraint.JointNum, 4, 0)
                    arUpTbVertReact.Add(ReactionForce.Fy)

                    ' A second restraint is read only when the angle is below 90. At 90, zeros are
                    ' added instead, so both second columns keep one row per angle.
                    If Fea.Config.RiserAngle < 90 Then
                        JntRestraint = Fea.Restraints.Item(1)
                        ReactionForce = Fea.Reactions.Find_Reactions(JntRestraint.JointNum, 3, 0)
                        arVerReact2.Add(ReactionForce.Fy)
                        ReactionForce = Fea.Reactions.Find_Reactions(JntRestraint.JointNum, 4, 0)
                        arUpTbVertReact2.Add(ReactionForce.Fy)
                    Else
                        arVerReact2.Add(0)
                        arUpTbVertReact2.Add(0)
                    End If

                    GlobalState.ProgressForm.AddItem("Cone Report, ")
                    Output_Col_Cone.Add(Fea.Cones.Cone_analysis(Fea, Loads_Combo_Col, TOC, Units, True, CheckOut))

                    GlobalState.ProgressForm.AddItem(Cmd_StrucFlanges & " " & Cmd_Analysis & ", ")
                    Output_Col_ASD.Add(Fea.StrucFlanges.StrucFlg_Analysis(Fea, Loads_Combo_Col, Codes.Stress, TOC, Units, True, Codes.Stress_STS16.DisableFlgBoltSpacing, CheckOut))

                Next

                GlobalState.ProgressForm.AddItem("Storm Surge Riser " & Cmd_AllDone & ", ")

                ' The worst-stress summary covers every configuration, so it is added only after
                ' the loop has finished.
                Output.Add(WorstPlane_Col.WorstSummary(Units, TOC, CheckOut))

                ' The per-configuration groups are appended in a fixed order: code analysis,
                ' flange ASD, cone, then deflection.
                Output.Add(Output_Col_All)
                Output.Add(Output_Col_ASD)
                Output.Add(Output_Col_Cone)
                Output.Add(Output_Col_Defl)
                TOC.Add(Output_Col_TOC_Deflection)

                ' Columns are angle, first-restraint reaction and second-restraint reaction. Both
                ' reaction columns carry the same header text.
                Dim T1 = New clsTableData
                With T1
                    .Cols.AddCol("Riser Angle", "", Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, arRiserAngle, NoDataString, Units)
                    .Cols.AddCol("Vert React", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arVertReact, NoDataString, Units)
                    .Cols.AddCol("Vert React", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arVerReact2, NoDataString, Units)
                    .SetAll("Maximum Vertical Reaction in Global Coordinate System", "all Safe Ends", "Resolved Vertical Reactions on frame from Max Vertical", 19, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                End With
                Output.AddTable(T1, Nothing)

                Output.AddBlank()

                Dim T2 = New clsTableData
                With T2
                    .Cols.AddCol("Riser Angle", "", Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, arRiserAngle, NoDataString, Units)
                    .Cols.AddCol("Vert React", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arUpTbVertReact, NoDataString, Units)
                    .Cols.AddCol("Vert React", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arUpTbVertReact2, NoDataString, Units)
                    .SetAll("Maximum Vertical Reaction in Global Coordinate System", "all Upper 2 inches of Safe Ends", "Resolved Vertical Reactions on frame from Max Vertical", 19, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                End With
                Output.AddTable(T2, Nothing)

                ' Runs after the tables are added; if an exception is raised earlier in the Try
                ' block, this step is skipped.
                ClearSequences()

            Catch ex As Exception
                ' With ShowErrors off, the exception goes to the caller. With it on, it is logged
                ' and the partial Output is still returned.
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try

            Return Output
        End Function

        ''' <summary>
        ''' Searches for the per-element corrosion at which the riser still passes. Each analysis
        ''' pass is recorded in RetControl, and the report is built from the last state of
        ''' RetControl.
        ''' </summary>
        Public Function Retirement_Thickness(ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            Dim arCorrosion As New ArrayList
            Dim arMarginPer As New ArrayList
            ' As the 0.125 comment says, this is the minimum thickness; the first pass corrodes
            ' every element down to it.
            Dim LoopVal As Double = 0.125                'minimum thickness
            Dim RetControl As New clsRetirement_Collection
            Dim Output As New clsOutput_Collection
            Dim TOC_Output As New clsTOC_Collection

            Try

                ' Only the first riser in the collection is analysed.
                Dim Riser As clsRiser = List.Item(0)
                Dim InputCorrosion As clsCorrosion_Collection = Riser.Corrosion

                Riser.Corrosion.Clear()

                Riser.SequenceAll(True, True, True, False)

                ' Every pass gets a fresh worst-stress collection, so BBMainAnalysis fills it with
                ' that pass's results only.
                _worstRiserStress = New clsWorstRisStress_Collection(Riser.RisElems.Count)

                ' Example: an element with Thk 0.375 gets corrosion 0.375 - 0.125 = 0.25.
                Set_Corrosion_MinThk(LoopVal)
                BBMainAnalysis(TOC_Output, False)
                ' Clones of this pass's corrosion and worst stresses are added as one entry.
                RetControl.Add(Riser.Corrosion.Clone, _worstRiserStress.Clone)

                Output.AddHdr("Minimum Thickness Summary", "Minimum Thickness Summary", "", "About Corrosion", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
                Output.AddBlank()

                Dim P As Integer = 0


                Dim PassVal As Integer
                ' This call only fills PassVal for the first progress message; its return value is
                ' ignored here.
                RetControl.AllPass(PassVal)

                ' The body runs at least once, even when the minimum-thickness pass already
                ' passes. AllPass is checked only after each new entry has been added.
                Do
                    P = P + 1
                    GlobalState.ProgressForm.Clear()
                    GlobalState.ProgressForm.AddItem(Cmd_MinThk & " " & P.ToString & " from user, equal " & PassVal.ToString)

                    _worstRiserStress = New clsWorstRisStress_Collection(Riser.RisElems.Count)
                    ' The next corrosion table is derived by RetControl from the entries it holds
                    ' so far.
                    Riser.Corrosion = RetControl.Est_Corrosion_BruteForce
                    BBMainAnalysis(TOC_Output, False)
                    RetControl.Add(Riser.Corrosion.Clone, _worstRiserStress.Clone)

                Loop Until RetControl.AllPass(PassVal)

                ' The summary is written into the caller's TOC. TOC_Output only collects entries
                ' from the internal BBMainAnalysis runs.
                Output.Add(RetControl.Generate_Output(TOC, Units))
            Catch ex As Exception
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try

            Return Output

        End Function

        ''' <summary>
        ''' Adds one entry per element elevation, all with the same corrosion Cor, without first
        ''' clearing what the table already holds.
        ''' </summary>
        Public Sub Set_Corrosion(ByVal Cor As Double)

            Try

                Dim Riser As clsRiser = List.Item(0)

                For Each RisElem As clsRisElem In Riser.RisElems

                    Riser.Corrosion.Add(RisElem.Elev, Cor)

                Next

            Catch ex As Exception
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try

        End Sub
        ''' <summary>
        ''' Replaces the first riser's corrosion table with the amount that leaves each element at
        ''' MinThk.
        ''' </summary>
        Public Sub Set_Corrosion_MinThk(ByVal MinThk As Double)

            Try

                Dim Riser As clsRiser = List.Item(0)
                Riser.Corrosion.Clear()

                For Each RisElem As clsRisElem In Riser.RisElems

                    ' If an element's Thk is below MinThk, its corrosion entry comes out negative.
                    Riser.Corrosion.Add(RisElem.Elev, RisElem.Thk - MinThk)

                Next


            Catch ex As Exception
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try

        End Sub

    End Class

End Module
End Namespace
