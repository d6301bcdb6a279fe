' Estimates, for each corrosion point, a corrosion value at which the worst stress ratio reaches
' 1, using the retirement runs held in this collection. Each run pairs a corrosion value with a
' worst stress ratio at every point. The estimates are built in three ways: by interpolating
' between the runs nearest ratio 1 on either side, by fitting a cubic curve, or by stepping the
' last run's corrosion toward ratio 1. AllPass checks that same last run. Points are addressed by
' position, so runs are expected to have as many entries as the first. Errors are rethrown when
' ShowErrors is off; otherwise they are logged, autosave is turned off and a partial or default
' result is returned.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Namespace BribeLor
Partial Module Riser

	Partial Public Class clsRetirement_Collection
		Inherits CollectionBase
		''' <summary>
		''' At each point, scans every run for two runs. One has a ratio at or below 1 and closest
		''' to 1. The other has a ratio above 1 and closest to 1. Their corrosions are then
		''' interpolated to ratio 1. For example, with runs at ratios 0.5, 0.9, 1.2 and 1.6, the
		''' picks are 0.9 and 1.2.
		''' </summary>
		Public Function Est_Corrosion1() As IxmeTo.Riser_Corrosion.clsCorrosion_Collection

			Dim Ratio As New ArrayList
			Dim Corrosion As New ArrayList
			Dim Distance_from_Target As New ArrayList
			Dim SR_List As New ArrayList
			Dim Result As New IxmeTo.Riser_Corrosion.clsCorrosion_Collection
			Try
				' The point count comes from the first run, and every other run is indexed by the
				' same position, so all runs need at least that many points.
				Dim p_num_of_corr_points As Integer = List.Item(0).Corrosion.Count - 1
				For i = 0 To p_num_of_corr_points
					' Sentinel start values: any finite distance is smaller than 9.0E+99, so the
					' first ratio found on each side replaces it.
					Dim p_lowest_distance As Double = 9.0E+99
					Dim p_highest_distance As Double = 9.0E+99
					Dim p_highest_ratio As Double
					Dim p_lowest_ratio As Double
					Dim p_highest_corrosion As Double
					Dim p_lowest_corrosion As Double
					Dim p_Section_Len As Double = List.Item(0).Ref_Corrosion.Item(i).Section_Len
					For Each CurrRetirement As clsRetirement In List
						Dim p_curr_ratio As Double = CurrRetirement.Worst_SR.Item(i).Ratio
						Dim p_curr_corrosion As Double = CurrRetirement.Corrosion.Item(i).Corrosion
						' A ratio of exactly 1 is placed on the lower side, with distance 0.
						If p_curr_ratio <= 1 Then
							If (1 - p_curr_ratio) < p_lowest_distance Then
								p_lowest_distance = 1 - p_curr_ratio
								p_lowest_ratio = p_curr_ratio
								p_lowest_corrosion = p_curr_corrosion
							End If
						ElseIf p_curr_ratio > 1 Then
							Dim p_higher_dist = p_curr_ratio - 1
							If p_higher_dist < p_highest_distance Then
								p_highest_distance = p_higher_dist
								p_highest_ratio = p_curr_ratio
								p_highest_corrosion = p_curr_corrosion
							End If
						End If

					Next
					' Ratio and corrosion both still zero means no run landed on that side. The
					' fallback then reads the first entries of the first run, and below that the
					' second entries of the second run, so at least two runs are needed.
					If p_lowest_ratio = 0 And p_lowest_corrosion = 0 Then
						p_lowest_ratio = List.Item(0).Worst_SR.Item(0).Ratio
						p_lowest_corrosion = List.Item(0).Ref_Corrosion.Item(0).Corrosion
					End If
					If p_highest_ratio = 0 And p_highest_corrosion = 0 Then
						p_highest_ratio = List.Item(1).Worst_SR.Item(1).Ratio
						p_highest_corrosion = List.Item(1).Ref_Corrosion.Item(1).Corrosion
					End If
					' Values are narrowed to Single, then the two picked corrosions and ratios are
					' passed to the interpolation with target ratio 1.
					Dim p_Selected_Corrosin As Double _
						= MecaLibrary.MecaFunctions.InterpolateFunc(CSng(p_lowest_corrosion),
																   CSng(p_highest_corrosion),
																   CSng(p_lowest_ratio),
																   1,
																   CSng(p_highest_ratio))
					' One entry is added per point, keyed by that point's section length taken
					' from the first run's reference corrosion.
					Result.Add(p_Section_Len, p_Selected_Corrosin)
				Next
			Catch ex As Exception
				' With ShowErrors off the exception propagates. Otherwise it is logged, autosave
				' is disabled and the entries added so far are returned.
				If Not AppState.GlobalState.ShowErrors Then
					Throw ex
				End If
				ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
				AppState.GlobalState.IsAutoSave = False
			End Try
			Return Result

		End Function
		''' <summary>
		''' Fits corrosion against ratio over all runs with a degree-3 curve and takes its value at
		''' ratio 1. If that value leaves the observed corrosion range, it is pulled back next to
		''' the last run's corrosion.
		''' </summary>
		Public Function Est_Corrosion() As IxmeTo.Riser_Corrosion.clsCorrosion_Collection
			Dim result As New IxmeTo.Riser_Corrosion.clsCorrosion_Collection

			Try
				Dim p_num_of_corr_points As Integer = List.Item(0).Corrosion.Count - 1
				For i = 0 To p_num_of_corr_points
					Dim p_SR_dist As New ArrayList
					Dim p_Corrosion_Checks As New ArrayList
					Dim p_SR As New ArrayList
					Dim p_Section_Len As Double = List.Item(0).Ref_Corrosion.Item(i).Section_Len
					For Each CurrRetirement As clsRetirement In List
						Dim p_curr_sr As Double = CurrRetirement.Worst_SR.Item(i).Ratio
						Dim p_corr As Double = CurrRetirement.Corrosion.Item(i).Corrosion
						Dim p_dist_target As Double = System.Math.Abs(1 - p_curr_sr)
						p_SR_dist.Add(p_dist_target)
						p_Corrosion_Checks.Add(p_corr)
						p_SR.Add(p_curr_sr)
					Next

					' Sorting a copy keeps p_SR_dist in run order, so the two smallest distances
					' can be mapped back to run indices. Reading Item(1) requires at least two
					' runs.
					Dim p_sorted_dst_Target = CType(p_SR_dist.Clone, ArrayList)
					MecaLibrary.MecaFunctions.Arraylist_Sort_Ascending(p_sorted_dst_Target)
					Dim p_index_lowest As Integer = MecaLibrary.MecaFunctions.Arraylist_Find_Index(p_SR_dist, p_sorted_dst_Target.Item(0))
					Dim p_index_2nd_Lowest As Integer = MecaLibrary.MecaFunctions.Arraylist_Find_Index(p_SR_dist, p_sorted_dst_Target.Item(1))

					Dim p_min_corrosion As Double = MecaLibrary.MecaFunctions.Arraylist_Min(p_Corrosion_Checks)
					Dim p_max_corrosion As Double = MecaLibrary.MecaFunctions.Arraylist_Max(p_Corrosion_Checks, False)
					Dim Selected_Corrosion As Double = MecaLibrary.MecaFunctions.InterpolateFunc(p_Corrosion_Checks(p_index_lowest),
																		p_Corrosion_Checks(p_index_2nd_Lowest),
																		p_SR(p_index_lowest),
																		1,
																		p_SR(p_index_2nd_Lowest))

					Dim p_Corrosion_curve = New MecaLibrary.Meca_Poly_Curve_Fit.clsPoly_Curve_Fit
					p_Corrosion_curve.Degree = 3
					For j = 0 To p_Corrosion_Checks.Count - 1
						' Each run contributes one (ratio, corrosion) pair to the fit.
						p_Corrosion_curve.XYAdd(p_SR.Item(j), p_Corrosion_Checks.Item(j))
					Next
					Dim p_Corrosion_max_Step As Double = p_Corrosion_curve.RegVal(1)
					' Worked case: corrosions 0.10, 0.12 and 0.15 give a minimum of 0.10 and a
					' maximum of 0.15. A fit value of 0.18 then becomes the last run's 0.15 + 0.01
					' = 0.16. The offset is applied to the last run's value, not to the exceeded
					' bound.
					If p_Corrosion_max_Step > p_max_corrosion Then
						p_Corrosion_max_Step = p_Corrosion_Checks(p_Corrosion_Checks.Count - 1) + 0.01
					ElseIf p_Corrosion_max_Step < p_min_corrosion Then
						p_Corrosion_max_Step = p_Corrosion_Checks(p_Corrosion_Checks.Count - 1) - 0.01
					End If

					result.Add(p_Section_Len, p_Corrosion_max_Step)
				Next
			Catch ex As Exception
				If Not AppState.GlobalState.ShowErrors Then
					Throw ex
				End If
				ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
				AppState.GlobalState.IsAutoSave = False
			End Try
			Return result
		End Function
		''' <summary>
		''' Adjusts only the last run's corrosion at each point. The step is chosen from that run's
		''' ratio: above 1 the corrosion is lowered, below 1 it is raised, and steps are larger the
		''' farther the ratio is from 1.
		''' </summary>
		Public Function Est_Corrosion_BruteForce() As IxmeTo.Riser_Corrosion.clsCorrosion_Collection
			Dim result As New IxmeTo.Riser_Corrosion.clsCorrosion_Collection
			Dim Corr_Step_Inc As Double = 0.02
			Dim Corr_Step_1 As Double = 0.003
			Dim Corr_Step_2 As Double = 0.002
			Dim Corr_Step_3 As Double = 0.001

			Try
				Dim p_num_of_corr_points As Integer = List.Item(0).Corrosion.Count - 1
				For i = 0 To p_num_of_corr_points
					Dim p_SR_dist As New ArrayList
					Dim p_Corrosion_Checks As New ArrayList
					Dim p_SR As New ArrayList

					Dim Current_corr As Double
					Dim p_Section_Len As Double = List.Item(0).Ref_Corrosion.Item(i).Section_Len

					Dim CurrRetirement As clsRetirement
					CurrRetirement = List.Item(List.Count - 1)
					Dim StressRatio As Double = CurrRetirement.Worst_SR.Item(i).Ratio
					Dim dist As Double = CurrRetirement.Worst_SR.Item(i).Ratio - 1
					Dim p_corr As Double = CurrRetirement.Corrosion.Item(i).Corrosion
					' The ElseIf order forms bands. Ratios above 2 or below 0.3 step by 0.02;
					' (1.3, 2] and [0.3, 0.7) step by 0.003; (1.02, 1.3] and [0.7, 0.95) step by
					' 0.001. The band (1, 1.02] steps down by 0.002, and [0.95, 1] keeps the
					' value. For example, ratio 1.5 with corrosion 0.250 gives 0.247.
					If StressRatio > 2 Then
						Current_corr = p_corr - Corr_Step_Inc
					ElseIf StressRatio < 0.3 Then
						Current_corr = p_corr + Corr_Step_Inc
					ElseIf StressRatio > 1.3 Then
						Current_corr = p_corr - Corr_Step_1
					ElseIf StressRatio < 0.7 Then
						Current_corr = p_corr + Corr_Step_1
					ElseIf StressRatio > 1.02 Then
						Current_corr = p_corr - Corr_Step_3
					ElseIf StressRatio < 0.95 Then
						Current_corr = p_corr + Corr_Step_3
						' Before stepping up, checks whether a run already used the new corrosion
						' and got a ratio above 1; if so, the current corrosion is kept.
						' LookupRatio returns 0 when no run matches, and 0 never triggers this
						' revert.
						Dim RatioCorr As Object = LookupRatio(Current_corr, i)
						If RatioCorr IsNot Nothing Then
							If Val(RatioCorr) > 1 Then
								Current_corr = p_corr
							End If
						End If
					ElseIf StressRatio > 1 Then
						Current_corr = p_corr - Corr_Step_2
					Else
						Current_corr = p_corr
					End If

					result.Add(p_Section_Len, Current_corr)
				Next
			Catch ex As Exception
				If Not AppState.GlobalState.ShowErrors Then
					Throw ex
				End If
				ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
				AppState.GlobalState.IsAutoSave = False
			End Try
			Return result
		End Function
		''' <summary>
		''' Builds parallel corrosion and ratio lists at CorrPoint in run order. It returns the
		''' ratio of the run whose corrosion matches Corr, or 0 when none matches.
		''' </summary>
		Private Function LookupRatio(ByVal Corr As Double, ByVal CorrPoint As Integer) As Double
			Dim p_Ratio As Double
			Try
				Dim Corr_Arr As New ArrayList
				Dim Ratio_Arr As New ArrayList
				For Each CurrRetirement As clsRetirement In List
					Corr_Arr.Add(CurrRetirement.Corrosion.Item(CorrPoint).Corrosion)
					Ratio_Arr.Add(CurrRetirement.Worst_SR.Item(CorrPoint).Ratio)
				Next
				Dim IsCorrosionFound As Boolean = MecaLibrary.MecaFunctions.Arraylist_Found_Elem(Corr_Arr, Corr)
				If IsCorrosionFound = True Then
					Dim p_Index As Integer = MecaLibrary.MecaFunctions.Arraylist_Find_Index(Corr_Arr, Corr)
					p_Ratio = Ratio_Arr.Item(p_Index)
				Else
					p_Ratio = 0
				End If
			Catch ex As Exception
				If Not AppState.GlobalState.ShowErrors Then
					Throw ex
				End If
				ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
				AppState.GlobalState.IsAutoSave = False
			End Try
			Return p_Ratio
		End Function

		''' <summary>
		''' Counts the points of the last run whose ratio exceeds 1 into NumFails and returns True
		''' only when there are none. A ratio of exactly 1 passes.
		''' </summary>
		Public Function AllPass(ByRef NumFails As Integer) As Boolean
			Dim result As Boolean = True
			NumFails = 0
			Try
				Dim p_current_retirement As clsRetirement = List.Item(List.Count - 1)
				For Each p_SR As IxmeTo.Module_WorstRisStress.clsWorstRisStress In p_current_retirement.Worst_SR
					If p_SR.Ratio > 1 Then
						NumFails += 1
					End If
				Next

				If NumFails > 0 Then
					result = False
				Else
					result = True
				End If
				Return result
			Catch ex As Exception
				If Not AppState.GlobalState.ShowErrors Then
					Throw ex
				End If
				ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
				AppState.GlobalState.IsAutoSave = False
			End Try
		End Function
	End Class

End Module
End Namespace
