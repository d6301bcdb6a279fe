' Runs a complete structural analysis over the riser collection and collects every report section
' into one output collection, which it returns. First it builds the natural-frequency
' configurations and the list of load directions from the corroded and hot flags and from the
' first riser's guy setup. Then, for each riser, it sequences the components and adds weight,
' wind-area, element and thermal summaries. Modal FEA models are solved for every
' natural-frequency configuration, and the resulting minimum frequency and period drive the
' primary and combination loads. One summary FEA model is then solved and passed to the code
' checks and to the deflection, reaction, cone, flange, baseplate and guy analyses. Three branches
' return early with partial output: the elevation check, damping-pad estimation and the STAAD
' export.
Option Explicit On

Imports System.Math
Imports System.Reflection
Imports MecaLibrary
Imports Bluebit.MatrixLibrary

Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Valretro_Flange
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Valretro_Cone
Imports IxmeTo.Module_Codes
Imports MecaLibrary.StrucFlanges
Imports IxmeTo.Module_WorstRisStress
Imports IxmeTo.Damp_Criteria_Module
Imports MecaLibrary.Baseplate_Module
Imports MecaLibrary.Module_Guys
Imports MecaLibrary.Meca_CheckOutput
Imports MecaLibrary.MecaUnits
Imports IxmeTo.Component
Imports IxmeTo.X
Imports AppState
Imports ErrorLogging

Namespace BribeLor
Partial Public Module Riser


	Partial Public Class clsRiser_Collection
		Inherits CollectionBase


		''' <summary>
		''' TOC is passed ByRef and receives the table-of-contents entries of every section. The
		''' separate FEA, combination and guy TOC collections are appended to it only after their
		''' outputs are added. When ShowErrors is set, an exception is logged and the output
		''' gathered so far is returned. Otherwise the exception is rethrown.
		''' </summary>
		Public Function BBMainAnalysis(ByRef TOC As clsTOC_Collection, Optional ByVal DampPadEst As Boolean = False) As clsOutput_Collection

			Dim Output As New clsOutput_Collection
			Dim Output_Combo As clsOutput_Collection
			Dim Output_FEA As clsOutput_Collection
			Dim Output_Summary As clsOutput_Collection
			Dim TOC_Combo As clsTOC_Collection
			Dim TOC_FEA As clsTOC_Collection
			Dim TOC_Summary As clsTOC_Collection
			Dim objRisFEA As clsRisFEA
			Dim RisFEAList As clsRisFEA_Collection
			Dim LoadFacList As Meca_Loading.clsLoadFac_Collection
			Dim LoadPrimary As Meca_Loading.clsLoadPrimary_Collection
			Dim LoadCombo As Meca_Loading.clsLoadCombo_Collection
			Dim DampCriteria As clsDamp_Criteria
			Dim DynMode As Meca_FEA.clsDynMode
			Dim DirIncrement As Integer
			Dim blnEQ As Boolean
			Dim blnHot As Boolean

			Dim objGuys As Module_Guys.clsGuySet
			Dim objDMSet As Module_Guys.clsDMSet

		Try
			' A full collection runs before the large FEA matrices are allocated. The Finally
			' block repeats it for generation 2 when the run ends.
			System.GC.Collect()
			System.GC.WaitForPendingFinalizers()

			LoadFacList = New Meca_Loading.clsLoadFac_Collection
			' Clear old check out items
			Call CheckOut.Clear()
			GlobalState.IsVisible = False


			blnEQ = IsCorroded()
			blnHot = IsHot()
			GlobalState.ProgressForm.AddItem("Begin analysis")
			Call Configs_NF.Clear()
			' Natural-frequency configurations by flag: neither flag gives Static only; hot alone
			' gives Hot and Static; EQ alone gives EQ and Static; both give Hot EQ, Hot, EQ and
			' Static. Static is always added last, and every entry uses 0 and 90.
			If blnEQ = False Then
				If blnHot = False Then
				ElseIf blnHot = True Then
					Configs_NF.Add(True, False, 0, 90, "Hot")
				End If
			ElseIf blnEQ = True Then
				If blnHot = False Then
					Configs_NF.Add(False, True, 0, 90, "EQ")
				ElseIf blnHot = True Then
					Configs_NF.Add(True, True, 0, 90, "Hot EQ")
					Configs_NF.Add(True, False, 0, 90, "Hot")
					Configs_NF.Add(False, True, 0, 90, "EQ")
				End If
			End If
			Configs_NF.Add(False, False, 0, 90, "Static")

			'Determine the first riser and guy set.
			With List(0)
				' Columns and Rows serve here as the start and end angles of the direction sweep.
				' Azimuth orientation gives the single direction 0. With DM sets, the sweep starts
				' at the first DM orientation and ends 60 beyond it, so orientation 15 with
				' Dir_Angle 15 gives 15, 30, 45, 60, 75. Otherwise it runs from 0 to 360 minus
				' Dir_Angle, so Dir_Angle 45 gives eight directions and 360 does not repeat 0.
				If .Guys.Orien = SelectOrien.Azimuth Then
					GlobalState.Columns = 0
					GlobalState.Rows = 0
					GlobalState.Layers = 1
				ElseIf .Guys.HasDM = True Then
					'Make azimuth dir match one of the guy configs, 0 parallel or 60 normal
					objGuys = CType(.Guys.GuysConfig.Item(0), Module_Guys.clsGuySet)
					objDMSet = CType(.Guys.DM.Item(objGuys.DM_Num), Module_Guys.clsDMSet)
					GlobalState.Columns = 0 + objDMSet.Orien(0)
					GlobalState.Rows = 60 + objDMSet.Orien(0)
				Else
					GlobalState.Columns = 0
					GlobalState.Rows = CShort(360 - Settings.Dir_Angle)
				End If
			End With
			DirList.Clear()
			For I As Double = GlobalState.Columns To GlobalState.Rows Step Settings.Dir_Angle
				DirList.Add(I)
			Next I

			Call Configs.Clear()
			' Each direction gets one configuration, labelled Ice Weight or Seismic-No Ice by the
			' EQ flag. Only Configs(0) is used to build the summary FEA model below.
			If blnEQ = False Then
				For DirIncrement = 0 To DirList.Count - 1
					Configs.Add(blnHot, True, DirList.Item(DirIncrement), 90, "Ice Weight")
				Next
			ElseIf blnEQ = True Then
				For DirIncrement = 0 To DirList.Count - 1
					Configs.Add(blnHot, True, DirList.Item(DirIncrement), 90, "Seismic-No Ice")
				Next
			End If

			Call DesignTips.Clear()

			GlobalState.RotationMatrix.Clear()
			GlobalState.InverseMatrix.Clear()

			For R As Integer = 0 To List.Count - 1
				With CType(List(R), clsRiser)
					' Sequence all components of the riser
					Call .SequenceAll(True, True, True, False)
					'Add thermal load if needed
					If IsGuyed() Then
						Call .Guys.GuyPTandThermal(.Diameters, .Thickness, .RisElems)
					End If

					'Create Individual Summary for Different Members 
					'**************************************************************************
					Output.Add(Generate_Output(Units, TOC, False))

					Call .RiserStiffRings.Setup(.StiffRings, .StrucFlanges, Codes.Stress, .Guys, .Diameters, .Thickness, .Baseplate, .RisSupports, .RisElems, True, True)
					'Calculate 1 * FIRISE1 against Design 1 weight
					LoadFacList = New Meca_Loading.clsLoadFac_Collection
					LoadFacList.Add("FIRISE1", 1)
					Output.Add(.CalcWeightSummary(TOC, LoadFacList, "Design 1 Weight", True, CheckOut))
					Call LoadFacList.Clear()

					'Calculate 1 * FOLRISEE against Design 2 weight
					LoadFacList.Add("FOLRISEE", 1)
					Output.Add(.CalcWeightSummary(TOC, LoadFacList, "Design 2 Weight", True, CheckOut))
					Call LoadFacList.Clear()

					LoadFacList.Add("FIRISEE", 1)
					Output.Add(.CalcWeightSummary(TOC, Nothing, "Empty Weight", True, CheckOut))

					Output.Add(.CalcWindArea(Codes, TOC))
					Output.Add(.RisElems.Output(True, Units, TOC))
					Output.Add(.RisElems.CalcThermalExpansion(.RisSupports, Settings.Install_Temp, Units, TOC))

					' When IsLicensed is True and ElevMatch finds the stack height differs from
					' the demonstration elevation, a message is shown. The output gathered so far
					' is then returned, skipping all FEA.
					If GlobalState.IsLicensed = True Then
						Dim DemoRisElev As Double
						DemoRisElev = Demo_Stack_Ht(Units)
						If ElevMatch(DemoRisElev, Stack_Ht) = False Then
							MsgBox("This is a DEMONSTRATION version that supports analysis of stacks up to an elevation of " & Unit_Elev2.SendStrToForm(DemoRisElev, Units, True, False))
							Return Output
						End If
					End If

					' Guy pretension and thermal loads are recomputed here, after the weight and
					' thermal-expansion summaries, whenever the riser has at least one guy.
					If .Guys.NumGuys > 0 Then
						Call .Guys.GuyPTandThermal(.Diameters, .Thickness, .RisElems)
					End If
					'Calculate Riser Effective Length for each Riser
					Call .CalcRisEffLen(False, Codes)


				End With
			Next R

			'Create setup independent summary for each criteria.
			DampCriteria = CType(List.Item(0).Damp_Criteria, clsDamp_Criteria)


			GlobalState.ProgressForm.AddItem("Begin Setup FEA Models")

			' One modal model is built per natural-frequency configuration. The loop stops at the
			' first model whose Solve_Modes returns False, and the later models are left unsolved
			' yet still summarized.
			RisFEAList = FEA_Setup_Col(Configs_NF, True, False, 1, 1, Nothing)

			GlobalState.ProgressForm.AddItem("FEA models complete")
			For Each objRisFEA In RisFEAList
				GlobalState.ProgressForm.AddItem("Begin " & objRisFEA.Config.Desc & " Analysis")
				objRisFEA.Setup_Matricies(objRisFEA.LoadsBC)
				GlobalState.ProgressForm.AddItem("Perform " & objRisFEA.Config.Desc & " Analysis")
				If objRisFEA.Solve_Modes(DampCriteria.NumOfModes, DampCriteria.NF_Manual_Override, DampCriteria.NF_Manual_List) = False Then
					Exit For
				End If
			Next
			GlobalState.ProgressForm.AddItem("Complete running structural analyses")

			Output.Add(RisFEAList.Summary_Frequency(DampCriteria.NumOfModes, TOC, Units, CheckOut))

			GlobalState.ProgressForm.AddItem("Begin Group Summary")

			Output.Add(RisFEAList.Summary_Mode(DampCriteria.NumOfModes, TOC, Units))                        'Natural Freq summary

			TOC_Summary = New clsTOC_Collection
			GlobalState.ProgressForm.AddItem("Begin Summary FEA setup")
			' The summary model is built from the first direction configuration, and the
			' worst-stress collection is sized to that model's element count.
			objRisFEA = FEA_Setup(Configs(0), False, False, 1, 1, Nothing)
			_worstRiserStress = New clsWorstRisStress_Collection(objRisFEA.RisElems.Count)
			GlobalState.ProgressForm.AddItem("Setup Worst Riser Stress Collection")

			DynMode = New Meca_FEA.clsDynMode

			' The lowest modal frequency and the period from FEA_MinPeriod(1) feed the primary
			' loads. DynMode starts empty and is later passed to Perform_Analysis.
			LoadPrimary = Loads_Primary(RisFEAList.FEA_MinFreq(), RisFEAList.FEA_MinPeriod(1), RisFEAList, DynMode, objRisFEA, Output, TOC, DampPadEst)
			GlobalState.ProgressForm.AddItem("Prim Loads and Output complete")

			Output.Add(LoadPrimary.Generate_Output(TOC, Units))

			'If the vortex PT was selected, conduct damped response analysis
			If DampPadEst = True And DampCriteria.Vortex_Device = "Damp Pad" Then
				Output.Add(DampCriteria.DampPad.Estimate_Damping(RisFEAList, Codes, DampCriteria, Units, TOC, DampPadEst))
				Return Output
			End If

			Output_Combo = New clsOutput_Collection
			Output_FEA = New clsOutput_Collection
			Output_Summary = New clsOutput_Collection
			TOC_Combo = New clsTOC_Collection
			TOC_FEA = New clsTOC_Collection
			' TOC_Summary is replaced here, discarding the collection created before the summary
			' FEA setup.
			TOC_Summary = New clsTOC_Collection

			GlobalState.ProgressForm.AddItem("Begin Combo Output")

			LoadCombo = Loads_Combo(LoadPrimary)

			'Generate output for full table of combination loads
			Output.Add(LoadCombo.Generate_Output(LoadPrimary, IsPressure, TOC, Units))

			GlobalState.ProgressForm.AddItem("Begin FEA Str")



			Dim iLoadCase As Integer = 1
			Dim strStr As String = " Environment"

			' The load matrix must be assigned before either the STAAD export or the solve, since
			' both read from objRisFEA.
			objRisFEA.Loads = Create_Load_Matrix(objRisFEA.Joints, LoadPrimary, LoadCombo, objRisFEA.LoadInfo)

			' The STAAD branch drops the last four characters of OutputPath to name two plain-text
			' files. For example, Job.rtf gives Job_PreLoad.txt, holding dead and live load only,
			' and Job.txt, holding all load cases. The returned Output is replaced by the STAAD
			' output, so earlier report sections are dropped.
			If Settings.StaadPro = True Then

				Dim OutputStaad As clsOutput_Collection

				OutputStaad = StaadPro_Geometry(objRisFEA, Codes, Units)

				' Section Properties and Members (no load case) ---------------------------------

				' Dead Load *****************************************************************
				OutputStaad.Add(StaadPro_DeadLoad(objRisFEA, 1, "DEAD", "UNIFORM FORCE PER LENGTH", 1, Units, False))
				' Live Load *****************************************************************
				OutputStaad.Add(StaadPro_DeadLoad(objRisFEA, 2, "LIVE", "UNIFORM FORCE PER LENGTH", -1, Units, False))

				OutputStaad.Add(StaadPro_PerformAnal(objRisFEA.Members, Units))

				Dim HJF As String
				HJF = Left(GlobalState.OutputPath, GlobalState.OutputPath.Length - 4) & "_PreLoad.txt"
				' Then save both files as rtbs
				Dim rtbStaadJnts As New RichTextBox

				OutputStaad.RTBAdd(Units, TOC, rtbStaadJnts, 0, True, 10, 64)
				rtbStaadJnts.SaveFile(HJF, RichTextBoxStreamType.PlainText)

				OutputStaad = StaadPro_Geometry(objRisFEA, Codes, Units)

				OutputStaad.Add(StaadPro_LoadCases(objRisFEA.Joints, LoadPrimary, LoadCombo, objRisFEA.LoadInfo, Units))

				OutputStaad.Add(StaadPro_PerformAnal(objRisFEA.Members, Units))

				HJF = Left(GlobalState.OutputPath, GlobalState.OutputPath.Length - 4) & ".txt"

				' Then save both files as rtbs
				Dim rtbStaadFull As New RichTextBox

				OutputStaad.RTBAdd(Units, TOC, rtbStaadFull, 0, True, 10, 64)
				rtbStaadFull.SaveFile(HJF, RichTextBoxStreamType.PlainText)

				Output = OutputStaad

				Return Output
			End If

			' this displays the restraints
			Output.Add(objRisFEA.Restraints.Restraint_Summary(objRisFEA.Joints, Units, TOC))
			' ***************************************************************************************

			If Settings.Nonlinear = False Then
				GlobalState.ProgressForm.AddItem(strStr & " Analysis")
				Call Solve_Linear(objRisFEA)
			Else
				GlobalState.ProgressForm.AddItem(strStr & " Non-Linear Analysis")
				With CType(Me.List.Item(0), clsRiser)
					' ------------------------------------------------------------------
					' Perform Non-Linear Analysis
					' ------------------------------------------------------------------
					Call Solve_NonLinear(objRisFEA, LoadCombo, LoadPrimary, IsGuyed(), .Guys, Settings.LoadSteps)
				End With
			End If

			'Cumulative output from individual Analysis
			Dim Output_FEA_NonLinear As New clsOutput_Collection

			' Perform_Analysis receives _worstRiserStress and Output_FEA_NonLinear, so the
			' worst-stress summary and the nonlinear output are added after it.
			Output.Add(Codes.Perform_Analysis(objRisFEA, LoadPrimary, LoadCombo, List_WindPress, DesignTips, _worstRiserStress, DynMode, TOC, Units, Settings.Nonlinear, Output_FEA_NonLinear))

			GlobalState.ProgressForm.AddItem("Prep Output for Worst case summary")
			'Worst riser stress summary
			Output.Add(_worstRiserStress.WorstSummary(Units, TOC, CheckOut))

			'Add optional nonlinear output
			If Not Output_FEA_NonLinear Is Nothing Then
				Output.Add(Output_FEA_NonLinear)
			End If

			' Do the deflection stuff
			GlobalState.ProgressForm.AddItem(strStr & " Beginning Displacement")
			' Deflection limits are derived from the summary model's elements and the guy count,
			' then checked against every load combination.
			Dim Lst As ArrayList = Defl_Criteria.DeflLimit_List(objRisFEA.RisElems, NumGuys, False)
			Dim NilArray As New ArrayList
			Output_FEA.Add(objRisFEA.JointDefl.Defl_Report(objRisFEA, LoadCombo, Lst, Units, TOC_FEA, CheckOut, -1))

			Output.Add(Output_FEA)
			' The FEA TOC is appended right after its output so the entries keep report order.
			TOC.Add(TOC_FEA)

			' Add guy wire results
			'--------------------------------------------------------------
			'..GUY WIRE LOAD AND XYZ COMPONENTS (Linear FEA) { GuyForce_SectionP. }
			'------------------------------------------------------------
			If IsGuyed() = True Then

				With objRisFEA

					' Guy wire results are held in Output_Summary and added only after the guy lug
					' analysis, so this section follows the cone, flange and baseplate results.
					Output_Summary = .GuySys.GuyWire_Results(.LoadInfo, LoadCombo.ASD, TOC_Summary, Units, .GuyTensions, CheckOut)

				End With
			End If

			GlobalState.ProgressForm.AddItem(strStr & " Beginning Reactions")
			' Reaction outputs are collected in Output_Combo and appended last, followed by a
			' blank line.
			Output_Combo.Add(objRisFEA.Reactions.Summation_Forces(objRisFEA.LoadInfo, Units, TOC_Combo, 0))

			Output_Combo.Add(objRisFEA.Reactions.Notes(NumGuys, Units, TOC_Combo))

			'********************************************************************
			' Does not use NodeMax option
			' NodeMax used in Baseplate Analysis and Member Analysis
			'********************************************************************
			Output_Combo.Add(objRisFEA.Reactions.Summary(objRisFEA, Units, TOC_Combo, CheckOut))
			Output_Combo.Add(objRisFEA.Reactions.Summary_Max(objRisFEA, Units, TOC_Combo))

			GlobalState.ProgressForm.AddItem("Begin Cone")
			Output.Add(objRisFEA.Cones.Cone_analysis(objRisFEA, LoadCombo, TOC, Units, False, CheckOut))

			GlobalState.ProgressForm.AddItem("Begin StrucFlge")
			Output.Add(objRisFEA.StrucFlanges.StrucFlg_Analysis(objRisFEA, LoadCombo, Codes.Stress, TOC, Units, False, Codes.Stress_STS16.DisableFlgBoltSpacing, CheckOut))

			GlobalState.ProgressForm.AddItem("Begin BP")
			Output.Add(objRisFEA.Baseplate.Calculation_All(objRisFEA, LoadCombo, LoadCombo.ASD, TOC, Units, CheckOut))

			' Note: s_bolt is passed at actual units for FIRISEE
			GlobalState.ProgressForm.AddItem("Begin Guy")
			Output.Add(objRisFEA.GuySys.GuyLugAnal(objRisFEA, LoadCombo.ASD, Units, TOC, CheckOut))


			If IsGuyed() = True Then
				Output.Add(Output_Summary)
				TOC.Add(TOC_Summary)
			End If

			Output.Add(Output_Combo)
			Output.AddBlank()
			TOC.Add(TOC_Combo)


			' References are released and _worstRiserStress, a field, is cleared so it does not
			' persist into the next run.
			Output_Combo = Nothing
			Output_FEA = Nothing
			Output_Summary = Nothing
			TOC_Combo = Nothing
			TOC_FEA = Nothing
			TOC_Summary = Nothing
			Output_FEA_NonLinear = Nothing
			objRisFEA = Nothing
			LoadCombo = Nothing
			_worstRiserStress = Nothing
			Call ClearSequences()

		Catch ex As Exception
			' IsAutoSave is turned off only on the logging path, because the rethrow leaves the
			' handler first.
			If Not GlobalState.ShowErrors Then Throw ex Else ErrorLogger.WriteLog(ex.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
			GlobalState.IsAutoSave = False
		Finally
			System.GC.Collect(2)
			System.GC.WaitForPendingFinalizers()
		End Try

		Return Output

	End Function

End Class

End Module
End Namespace
