' Builds the load vectors, load combinations and the combined load matrix for the riser finite
' element model from the risers held in this collection. Load_Oper and Load_Live gather each
' riser's attachment, platform and external loads into one member/joint load collection, convert
' it through the FEA model into a joint vector sized at six entries per joint, then add the
' external-load vectors built separately. Loads_Combo multiplies each base combination by every
' configuration and numbers the results after the primary loads, while Loads_Combo_Lift builds a
' fixed pair of lift combinations. Create_Load_Matrix puts the primary force vectors in the first
' columns and appends one column per combination case, adding a LoadInfo entry for each column.
' Each method handles exceptions the same way: it rethrows unless errors are shown, and otherwise
' logs the error to the export folder and switches autosave off.
Imports Bluebit.MatrixLibrary
Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFunctions
Imports IxmeTo
Imports ErrorLogging
Imports AppState
Imports Resources2

Namespace BribeLor
Partial Public Module Riser

	Partial Public Class clsRiser_Collection
		Inherits CollectionBase

#Region "Load Functions"
		''' <summary>
		''' Output tables are built whatever the caller passes, but they reach the caller only when
		''' Out is given. If an exception is logged, the caller gets whatever Load_Oper held at that
		''' point, at least the empty vector set just below.
		''' </summary>
		Public Function Load_Oper(ByVal FEA As Meca_RisFEA.clsRisFEA, Optional ByRef Out As MecaOutput.clsOutput_Collection = Nothing) As Vector
			Dim aOutput As New MecaOutput.clsOutput_Collection


			Load_Oper = New Vector

			Try
				' Six entries per joint, matching the size FEA.Create_Load_Vector returns, so the
				' two vectors can be added at the end.
				Load_Oper.Resize(FEA.Joints.Count * 6)

				' Sums the external-load vectors of every riser, because these bypass the
				' member/joint conversion and are added only after it.
				Dim Load_Ext As New Vector : Load_Ext.Resize(FEA.Joints.Count * 6)
				Dim Elevs As New ArrayList
				Dim Total_Loads As New ArrayList
				Dim Total_Arms As New ArrayList
				Dim Names As New ArrayList
				Dim Elevs_Plat As New ArrayList
				Dim Length_Plat As New ArrayList
				Dim Width_Plat As New ArrayList
				Dim Total_Angs As New ArrayList
				Dim Total_Areas As New ArrayList
				Dim Wind_Press As New ArrayList
				Dim Wind_Loads As New ArrayList
				Dim CdAs As New ArrayList

				' Shared by all risers: each Wt_COG call adds its loads here, and the whole
				' collection is converted once after the loop.
				Dim aRisMemJointLoads As New MembJointLoads.clsRisMembJointLoad_Collection

				' Calcualte the cummulative total load
				Dim elev As Double
				Dim arm As Double
				Dim elevConc As Double
				Dim armConc As Double
				Dim elevExt As Double
				Dim armExt As Double
				Dim aOutput_Single As MecaOutput.clsOutput_Collection
				Dim aOutput_GrandTotal As MecaOutput.clsOutput_Collection
				For Each aload As clsRiser In Me.List
					With aload
						aOutput_Single = New MecaOutput.clsOutput_Collection

						' TOC and Units are not parameters; they come from the enclosing class or
						' module.
						.GenAttachUni.Wt_COG(aOutput_Single, elev, arm, TOC, aRisMemJointLoads, Units, StringTable.GetString(97536), 1)
						' Only a positive first result is recorded, so an empty attachment group
						' adds nothing to the output or to the totals.
						If elev > 0 Then
							aOutput.Add(aOutput_Single)
							Names.Add(StringTable.GetString(108658))
							Elevs.Add(elev)
							Total_Arms.Add(arm)
						End If

						aOutput_Single = New MecaOutput.clsOutput_Collection
						.GenAttachConc.Wt_COG(aOutput_Single, elevConc, armConc, TOC, aRisMemJointLoads, Units, StringTable.GetString(97536), 1)

						If elevConc > 0 Then
							aOutput.Add(aOutput_Single)
							Names.Add(StringTable.GetString(97752))
							Elevs.Add(elevConc)
							Total_Arms.Add(armConc)
						End If

						' External loads feed two paths: Wt_COG adds their output and their
						' joint-load entries, and LoadVector gives a direct vector that is summed
						' into Load_Ext.
						If .ExtLoads.Count > 0 Then
							Dim aOutput_ExtLoads As New MecaOutput.clsOutput_Collection
							.ExtLoads.Wt_COG(aOutput_ExtLoads, elevExt, armExt, Units, aRisMemJointLoads, StringTable.GetString(97536), 1)
							Dim a_LoadVector As Vector = .ExtLoads.LoadVector(FEA, StringTable.GetString(97536), False)
							Load_Ext += a_LoadVector

							aOutput.Add(aOutput_ExtLoads)
							Elevs.Add(elevExt)
							Total_Arms.Add(armExt)
							Names.Add(StringTable.GetString(97888))
						End If


					End With

				Next

				' Add the totals
				If Elevs.Count > 0 Then
					' Calculate the total weight and COG
					Dim tot_Force As Double
					Dim tot_Arm As Double
					' Elevs holds the first Wt_COG result of each group, which is summed as the
					' total force; the arms are averaged with those values as weights.
					For i As Integer = 0 To Elevs.Count - 1
						tot_Force += Elevs.Item(i)
						tot_Arm += Elevs.Item(i) * Total_Arms.Item(i)
					Next

					' Weighted mean arm. For example, entries 10 and 30 with arms 2 and 4 give
					' tot_Force 40 and tot_Arm (20 + 120) / 40 = 3.5.
					tot_Arm = tot_Arm / tot_Force

					Names.Add(StringTable.GetString(96990))
					Elevs.Add(tot_Force)
					Total_Arms.Add(tot_Arm)

					' Add the totals to the output
					aOutput_GrandTotal = New MecaOutput.clsOutput_Collection
					' Every per-group output is nested under one grand-total collection, so the
					' caller receives a single entry.
					aOutput_GrandTotal.Add(aOutput)

					If Not Out Is Nothing Then Out.Add(aOutput_GrandTotal)

				End If

				Dim aMemJointLoads As MembJointLoads.clsMembJointLoad_Collection = aRisMemJointLoads.ConvertToMembJointLoads(FEA, False)

				' The accumulated member/joint loads are applied along (0, -1, 0) with factor 1.
				Load_Oper = FEA.Create_Load_Vector(aMemJointLoads, Direction_Vector(0, -1, 0), 1)
				' The direct external vectors are added last. Adding them before the conversion
				' would have them overwritten by the assignment above.
				Load_Oper += Load_Ext

			Catch ex As Exception
				' Unless errors are shown, the original exception goes to the caller. Otherwise
				' the error is logged and autosave is disabled so a failed load state is not saved
				' automatically.
				If Not GlobalState.ShowErrors Then Throw ex
				ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
				GlobalState.IsAutoSave = False
			End Try

		End Function

		''' <summary>
		''' The live load on each platform is its surface area times the code live-load pressure,
		''' applied at the platform's elevation. Attachment and external loads are then added under
		''' the same case label.
		''' </summary>
		Public Function Load_Live(ByVal FEA As Meca_RisFEA.clsRisFEA, ByRef TOC As MecaOutput.clsTOC_Collection, ByRef Output As MecaOutput.clsOutput_Collection) As Vector
			Load_Live = New Vector

			Try
				Dim Elevs As New ArrayList
				Dim Length_Plat As New ArrayList
				Dim Total_Angs As New ArrayList
				Dim Total_Areas As New ArrayList
				Dim Live_Press As New ArrayList
				Dim Live_Loads As New ArrayList

				Dim aRisMemJointLoads As New MembJointLoads.clsRisMembJointLoad_Collection

				Load_Live.Resize(FEA.Joints.Count * 6)

				For Each myRiser As clsRiser In List
					If myRiser.Platforms.Count > 0 Then

						For Each aPlatform As Platform_Module.clsPlatform In myRiser.Platforms
							With aPlatform

								' Add live load on platform
								Dim A3 As Double = aPlatform.Surf_Area(myRiser.Diameters, myRiser.Thickness)
								' For example, a platform area of 4 with a live-load pressure of
								' 2.5 gives q = 10, using the area and pressure units the model
								' uses.
								Dim q As Double = A3 * Codes.LiveLoad.Live_Load
								Dim iJoint As Integer = FEA.Joints.FindJointNum(0, aPlatform.Elev, 0)
								Dim iLoadedJoint As Integer = FEA.Joints.FindIndex(iJoint)
								Dim aPlatformDirection As Vector = Direction_Vector(0, -1, 0)


								' Registers q at the platform elevation under the live case label.
								' The same value is passed for both magnitude arguments.
								aRisMemJointLoads.AddJointLd(StringTable.GetString(108714),
															aPlatform.Elev, q,
															StringTable.GetString(97956), q)

								' These lists are declared outside the riser loop, so they grow
								' across risers. A later riser's table also repeats the rows of
								' the risers before it.
								Elevs.Add(aPlatform.Elev)
								Length_Plat.Add(aPlatform.Width)
								Total_Angs.Add(aPlatform.Total_Ang)
								Total_Areas.Add(A3)

								Live_Press.Add(Codes.LiveLoad.Live_Load)
								Live_Loads.Add(q)
							End With
						Next

						' Create the output table
						If Output IsNot Nothing Then
							Dim aTable As New MecaTables.clsTableData

							With aTable
								.Cols.AddCol(StringTable.GetString(73148), StringTable.GetString(35622), Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Elevs, StringTable.GetString(2008), Units)
								.Cols.AddCol(StringTable.GetString(73148), StringTable.GetString(97992), Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, Total_Angs, StringTable.GetString(2008), Units)
								.Cols.AddCol(StringTable.GetString(73148), StringTable.GetString(74046), Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Length_Plat, StringTable.GetString(2008), Units)
								.Cols.AddCol(StringTable.GetString(73148), StringTable.GetString(98018), Unit_Len_Big_2, HorizontalAlignment.Right, HorizontalAlignment.Center, Total_Areas, StringTable.GetString(2008), Units)
								.Cols.AddCol(StringTable.GetString(98030), StringTable.GetString(98052), Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, Live_Press, StringTable.GetString(2008), Units)
								.Cols.AddCol(StringTable.GetString(98030), StringTable.GetString(98072), Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Live_Loads, StringTable.GetString(2008), Units)
								.SetAll(StringTable.GetString(98030), StringTable.GetString(98030), "", 4, 85, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Center, False)
							End With

							Output.AddBlank()
							Output.AddTable(aTable, Nothing)
							Output.AddBlank()
						End If

					End If

					Dim Ext_Load_Other As New Vector
					Ext_Load_Other.Resize(FEA.Joints.Count * 6)

					Dim aELevs As New ArrayList
					Dim aTotal_Wt As New ArrayList
					Dim aLOCAs As New ArrayList
					Dim aLOGs As New ArrayList
					Dim aLength_Plat As New ArrayList
					Dim aWidth_Plat As New ArrayList
					Dim aTotal_Angs As New ArrayList
					Dim aTotal_Areas As New ArrayList
					Dim aLive_Press As New ArrayList
					Dim aLive_Loads As New ArrayList
					Dim aLive_L_Loads As New ArrayList
					Dim aDesigns As New ArrayList


					Dim aAttachElev As Double, aAttachArm As Double
					Dim bAttachElev As Double, bAttachArm As Double
					Dim cAttachElev As Double, cAttachArm As Double

					Dim aOutput_Uni As New MecaOutput.clsOutput_Collection
					' Attachments are added to the same collection under the live case label, so
					' they also contribute to the live vector.
					myRiser.GenAttachUni.Wt_COG(aOutput_Uni, aAttachElev, aAttachArm, TOC, aRisMemJointLoads, Units, StringTable.GetString(97956), 1)

					Dim aOutput_Concs As New MecaOutput.clsOutput_Collection
					myRiser.GenAttachConc.Wt_COG(aOutput_Concs, bAttachElev, bAttachArm, TOC, aRisMemJointLoads, Units, StringTable.GetString(97956), 1)

					If myRiser.ExtLoads.Count > 0 Then
						Dim aOutput_ExtLoads As New MecaOutput.clsOutput_Collection
						myRiser.ExtLoads.Wt_COG(aOutput_ExtLoads, cAttachElev, cAttachArm, Units, aRisMemJointLoads, StringTable.GetString(97956), 1)
						Dim a_LoadVector As Vector = myRiser.ExtLoads.LoadVector(FEA, StringTable.GetString(97956), False)
						Ext_Load_Other += a_LoadVector
					End If

					' Calclaute the jointLds
					Dim aMemJointLoads As MembJointLoads.clsMembJointLoad_Collection = aRisMemJointLoads.ConvertToMembJointLoads(FEA, False)
					Dim aDirectionVector As Vector = Direction_Vector(0, -1, 0)
					' Applied along (0, -1, 0) with factor 1, as in Load_Oper. Load_Live is
					' reassigned on each pass from the collection built up so far.
					Load_Live = FEA.Create_Load_Vector(aMemJointLoads, aDirectionVector, 1)
					Load_Live += Ext_Load_Other

				Next

			Catch ex As Exception
				If Not GlobalState.ShowErrors Then Throw ex
				ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
				GlobalState.IsAutoSave = False
			End Try

		End Function

		Public Function Loads_Combo(ByVal LoadsPrimary As Meca_Loading.clsLoadPrimary_Collection) As Meca_Loading.clsLoadCombo_Collection

			Loads_Combo = New Meca_Loading.clsLoadCombo_Collection

			Try

				Dim aLoadCombos As New Meca_Loading.clsLoadCombo_Collection

				' The automatic path uses the code's standard combinations, driven by guying, hot
				' service, pressure and the first riser's damping criterion. It therefore needs at
				' least one riser in the list.
				If LoadCombos.Automatic Then
					aLoadCombos = Codes.StdLoadCombinations(NumGuys <> 0, IsHot(), List(0).Damp_Criteria, IsPressure(), LoadsPrimary)
				Else
					aLoadCombos = LoadCombos
				End If

				' The header settings are copied from whichever combination set was chosen; the
				' individual combinations are rebuilt below.
				Loads_Combo.ASD = aLoadCombos.ASD
				Loads_Combo.Automatic = aLoadCombos.Automatic
				Loads_Combo.Description = aLoadCombos.Description

				' Combination numbers continue after the primaries. With 3 primary loads, the
				' first combination is number 4.
				Dim iCombo As Integer = LoadsPrimary.Count + 1

				For Each aOldLoad As Meca_Loading.clsLoadCombo In aLoadCombos

					' Duplicate factor entries are removed before the factors are passed to every
					' configuration copy.
					aOldLoad.Load_Factors.Remove_Redundant_Entries()

					' For each configarion, create a new load combo
					For Each aConfig As Meca_FEA.clsConfig In Configs

						Dim sHot, sCorroded As String
						If aConfig.Hot Then sHot = StringTable.GetString(108744) Else sHot = StringTable.GetString(107268)
						If aConfig.Corroded Then sCorroded = StringTable.GetString(107268) Else sCorroded = StringTable.GetString(108750)

						' The key joins the hot label, the corroded label and the direction, so
						' each configuration of one base combination is kept apart.
						Dim sDirProper As String = sHot & sCorroded & aConfig.Direction.ToString()

						With aOldLoad
							' Two base combinations over three configurations give six
							' combinations. With 3 primaries they are numbered 4 to 9.
							Loads_Combo.Add(.Desc_Long & StringTable.GetString(2250) & aConfig.Direction.ToString() & StringTable.GetString(103070), sDirProper, aConfig, .Stress, .Defl, .SF, .Load_Factors, LoadsPrimary, iCombo)
							iCombo += 1
						End With

					Next

				Next

			Catch ex As Exception
				If Not GlobalState.ShowErrors Then Throw ex
				ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
				GlobalState.IsAutoSave = False
			End Try

		End Function

		Public Function Loads_Combo_Lift(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal LoadsPrimary As Meca_Loading.clsLoadPrimary_Collection, ByVal Lift As Module_Lift.clsLift) As Meca_Loading.clsLoadCombo_Collection

			Loads_Combo_Lift = New Meca_Loading.clsLoadCombo_Collection

			Try

				Dim aLoadFacts As New Meca_Loading.clsLoadFac_Collection

				Loads_Combo_Lift.ASD = False
				Loads_Combo_Lift.Automatic = True

				' Add one for Oper
				Dim Stress_Fac As Double = Lift.StressFac
				Dim Use_Impact As Boolean, Use_NoImpact As Boolean

				' Exactly one of the two flags is set. The first combination takes the no-impact
				' flag and the second takes the impact flag.
				If Lift.UseImpact Then
					Use_Impact = True
					Use_NoImpact = False
				Else
					Use_Impact = False
					Use_NoImpact = True
				End If


				' The first combination gets a single factor of 1.0.
				aLoadFacts.Add(StringTable.GetString(96786), 1.0)
				Loads_Combo_Lift.AddStandard(StringTable.GetString(108756), False, Use_NoImpact, Stress_Fac, aLoadFacts.Clone)

				' Item(0) and Item(1) are the combinations just added, and they take the fixed
				' numbers 1 and 2.
				With Loads_Combo_Lift.Item(0)
					.Config = FEA.Config
					.PrimaryLoads = LoadsPrimary
					.Number = 1
				End With

				' aLoadFacts is reused, so the second combination receives this factor plus the
				' first one, each at 1.0.
				aLoadFacts.Add(StringTable.GetString(104410), 1.0)
				Loads_Combo_Lift.AddStandard(StringTable.GetString(108782), True, Use_Impact, Stress_Fac, aLoadFacts.Clone)

				With Loads_Combo_Lift.Item(1)
					.Config = FEA.Config
					.PrimaryLoads = LoadsPrimary
					.Number = 2
				End With

			Catch ex As Exception
				If Not GlobalState.ShowErrors Then Throw ex
				ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
				GlobalState.IsAutoSave = False
			End Try

		End Function

		Public Function Create_Load_Matrix(ByVal Joints As Meca_FEA.clsJoint_Collection, ByVal PrimaryLoads As Meca_Loading.clsLoadPrimary_Collection, ByVal ComboLoads As Meca_Loading.clsLoadCombo_Collection, ByRef LoadInfo As Meca_LoadInfo.clsLoadInfo_Collection) As Matrix

			Create_Load_Matrix = New Matrix

			Try
				Dim PrimaryCount As Integer = PrimaryLoads.Count

				Dim ComboCount As Integer
				If ComboLoads IsNot Nothing Then
					ComboCount = ComboLoads.Count
				Else
					ComboCount = 0
				End If

				' Starts with one column per primary load and six rows per joint. Combination
				' columns are appended later.
				Create_Load_Matrix.Resize(Joints.Count * 6, PrimaryCount)

				Dim LoadCount As Integer


				For ip As Integer = 0 To PrimaryLoads.Count - 1
					Dim aPrimaryLoad As Meca_Loading.clsLoadPrimary = PrimaryLoads.Item(ip)

					Create_Load_Matrix.SetColumn(ip, aPrimaryLoad.Forces)

					' LoadInfo numbers start at 1, so column ip is load ip + 1. Primary entries
					' keep their own index and are flagged True.
					LoadInfo.Add(ip + 1, aPrimaryLoad.Desc_Short, aPrimaryLoad.Desc_Long, 0.0, ip, 0, True)
				Next
				' LoadCount is the zero-based index of the last filled column. For example, 3
				' primaries give 2.
				LoadCount = PrimaryCount - 1


				' When ComboLoads is Nothing, the matrix holds the primary columns only.
				If ComboLoads IsNot Nothing Then

					For ic As Integer = 0 To ComboLoads.Count - 1

						Dim aComboLoad As Meca_Loading.clsLoadCombo = ComboLoads.Item(ic)


						' One combination can yield several columns, one per case, and each case
						' becomes its own column in the master matrix.
						Dim aComboTempMatrix As Matrix = aComboLoad.LoadMatrix()

						' Go through each column in the temp matrix which corresponds to a single combination 
						' (ie. one config, one primary, two secondary) and transfer the info to the master matrix
						For irow As Integer = 0 To aComboTempMatrix.Cols - 1

							' Add to the load matrix
							LoadCount = LoadCount + 1
							' The matrix grows by one column before each SetColumn. With 3
							' primaries, a two-case combination fills columns 3 and 4, which
							' LoadInfo numbers 4 and 5.
							Create_Load_Matrix.Resize(Create_Load_Matrix.Rows, LoadCount + 1)
							Create_Load_Matrix.SetColumn(LoadCount, aComboTempMatrix.ColVector(irow))

							' Add to the load info
							LoadInfo.Add(LoadCount + 1, aComboLoad.Desc_Short, aComboLoad.Desc_Long, aComboLoad.Config.Direction, 0, ic, False)

						Next

					Next

				End If


			Catch ex As Exception
				' Same handling as the other load functions: rethrow, or log the error and disable
				' autosave.
				If Not GlobalState.ShowErrors Then Throw ex
				ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
				GlobalState.IsAutoSave = False
			End Try

		End Function

#End Region

	End Class

End Module
End Namespace
