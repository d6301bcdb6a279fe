' Checks a circular shell for ovalling vibration and fills the matrices used for a vortex-shedding
' response calculation. Ovalling_Dynamic compares the wind speed at every element with a critical
' speed derived from the ovalling frequency. If any element exceeds that speed and stiffening
' rings exist, it checks each ring's spacing against the smaller of a static and a dynamic maximum
' length, and its inertia against a required value, then writes summary tables. The Setup_Full_*
' functions fill shared matrices in a fixed chain: Vb, then V, then Vr and fs, with Iv feeding
' Kao, Kao feeding Kan and Kan feeding Karn's numerator. gn reads Bz, fs and V, so those must be
' filled before it is called.
Imports System.Math
Imports MecaLibrary
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.Security.Cryptography
Imports System.Drawing.Image

Imports Bluebit
Imports Bluebit.MatrixLibrary
Imports Matrix = Bluebit.MatrixLibrary.Matrix
Imports System.Drawing.Drawing2D.GraphicsPath

Partial Public Module Code_CICIND10



	Partial Public Class clsVortex_CICIND10

		''' <summary>
		''' Ovalling frequency 0.5·t/d²·√(E/ps). For d=2, t=0.01, E=2.1E11 and ps=7850,
		''' √(E/ps)≈5172, so fo≈0.00125·5172≈6.47; units follow whatever the caller passes.
		''' </summary>
		Private Function Oval_fo(ByVal d As Double, ByVal t As Double, ByVal E As Double, ps As Double) As Double
			Dim fo As Double = 0.5 * t / (d ^ 2) * ((E / ps) ^ 0.5)
			Return fo

		End Function

		''' <summary>
		''' Critical speed fo·d/(2·St()), reusing Oval_fo; with fo≈6.47 and d=2, an St() of 0.2
		''' would give Vr≈32.3.
		''' </summary>
		Private Function Oval_Vr(ByVal d As Double, ByVal t As Double, ByVal E As Double, ps As Double) As Double
			Dim Vr As Double = Oval_fo(d, t, E, ps) * d / (2 * St())
			Return Vr
		End Function

		''' <summary>
		''' Maximum ring spacing π·OD/4·√(√(E/ρ)/(2π·St()·V(Z)) − 1). When the inner ratio is below
		''' 1 the outer root's base is negative and Double ^ 0.5 yields NaN, which Min in
		''' Ovalling_Dynamic then passes on.
		''' </summary>
		Public Function Oval_Dynamic_Lmax(ByVal OD As Double, ByVal Thk As Double, ByVal Z As Double,
		 Optional ByVal EMod As Double = 2.1E+11, Optional ByVal Density As Double = 7580) As Double
			Dim Lmax As Double = PI * OD / 4 * (((EMod / Density) ^ 0.5 * (1 / (2 * PI * St() * V(Z))) - 1) ^ 0.5)
			Return Lmax

		End Function

		''' <summary>
		''' Dynamic pressure 0.5·ρair·V(z)²; Ovalling_Dynamic multiplies it by a fixed factor before
		''' tabling it.
		''' </summary>
		Public Function Oval_Po(z As Double) As Double
			Dim Po As Double = 0.5 * AirDens() * (V(z) ^ 2)
			Return Po
		End Function

		''' <summary>
		''' Returns √(d·t); for example, d=2 and t=0.01 give ≈0.141.
		''' </summary>
		Public Function Oval_ShellWidth(d As Double, t As Double) As Double
			Dim busefl As Double = Sqrt(d * t)
			Return busefl
		End Function

		''' <summary>
		''' Runs the full ovalling check and returns the output collection. Each ArrayList feeding a
		''' table gets exactly one Add per loop pass, so columns line up row by row: one row per
		''' element in the first table and one per ring in the other two. Any exception is caught
		''' and thrown again.
		''' </summary>
		Public Function Ovalling_Dynamic(FEA As Meca_RisFEA.clsRisFEA, RefElevs As Meca_RefElevs.clsRefElevs,
													Stress_CICIND10 As clsStress_CICIND10, Units As String, ByRef TOC As MecaOutput.clsTOC_Collection) As MecaOutput.clsOutput_Collection

			Dim RingNum As New ArrayList
			Dim Ring_ID As New ArrayList
			Dim Elevation_R As New ArrayList
			Dim Spacing As New ArrayList
			Dim OD_R As New ArrayList
			Dim OD_Elev As New ArrayList
			Dim Ir As New ArrayList
			Dim Iy As New ArrayList
			Dim LsMin1 As New ArrayList
			Dim LsMin2 As New ArrayList
			Dim LsMin As New ArrayList
			Dim t_mm As New ArrayList
			Dim t_in As New ArrayList
			Dim Ls As New ArrayList
			Dim E_ksi As New ArrayList
			Dim E_MPa As New ArrayList
			Dim Dens As New ArrayList
			Dim Dens_lbmft As New ArrayList
			Dim Vr As New ArrayList
			Dim V_Elev As New ArrayList
			Dim V_Ring As New ArrayList
			Dim Po As New ArrayList
			Dim br_In As New ArrayList
			Dim uny As New ArrayList
			Dim uny_Ring As New ArrayList
			Dim unyy As New ArrayList
			Dim fo As New ArrayList
			' Check_Fail becomes FAIL if any element has V/Vr above 1, while C4 and C6 become FAIL
			' on any ring whose spacing or inertia unity exceeds 1. Only Check_Fail is ever set
			' back to PASS, and only when both ring checks pass.
			Dim Check_Fail As String = "PASS"
			Dim C4 As String = "PASS"
			Dim C6 As String = "PASS"
			Dim PrintStatic As Boolean = False
			Dim PrintRingSpace As Boolean = False
			Dim PrintRingSize As Boolean = False
			Dim Hdr6 As String = ""
			Dim Hdr6_Color As Color = New Color
			Dim x As Integer
			Dim Test, Elevation As ArrayList
			Dim Output As MecaLibrary.MecaOutput.clsOutput_Collection
			Dim Tbl As MecaLibrary.MecaTables.clsTableData


			Try
				x = FEA.RisStiffRings.Count
				Test = New ArrayList
				Elevation = New ArrayList
				OD_Elev = New ArrayList
				t_mm = New ArrayList
				E_MPa = New ArrayList
				Dens = New ArrayList
				fo = New ArrayList
				Vr = New ArrayList
				V_Elev = New ArrayList
				uny = New ArrayList

				'Output: Ovalling Dynamic (all elevations) -----------------------------------------------
				For z = 0 To FEA.RisElems.Count - 1
					'Extract applicable Cicind data
					Dim eX As Riser_Elements.clsRisElem = FEA.RisElems.Item(z)
					Dim Zel As Double = eX.Elev
					Dim Zel_Bot As Double = FEA.RisElems.ElBot(eX)
					Dim OD = eX.OD
					Dim t_El = eX.Thick(FEA.Config.Corroded)
					Dim E_elev = eX.E(FEA.Config.Hot)
					Dim Fy_Elev = eX.Fy(FEA.Config.Hot)
					Dim Dens_elev = eX.Dens

					' The tabled elevation carries the reference adjustment, while the
					' calculations below use the unadjusted Zel.
					Test.Add(Zel + RefElevs.Elev_Adj)
					Dim OD_el As Double = OD * Unit_Len_Big.Metric_Per_English
					OD_Elev.Add(OD)
					Dim t_m As Double = (t_El * Unit_Len.Metric_Per_English)
					t_mm.Add(t_m)
					Dim Zel_m As Double = Zel * Unit_Elev.Metric_Per_English
					Dim E_MPa_cl As Double = E_elev * Unit_Stress.Metric_Per_English * 1000
					E_MPa.Add(E_MPa_cl / 1000000)
					Dim Dens_cl As Double = Dens_elev * Unit_Density.Metric_Per_English
					Dens.Add(Dens_cl)

					'Calculations
					Dim Ps As Double = St()
					' Same formula as Oval_fo, written inline on the converted values, with the
					' thickness divided by 1000 and the converted E and density under the root.
					Dim fo_val As Double = 0.5 * (t_m / 1000) / (OD_el ^ 2) * ((E_MPa_cl / Dens_cl) ^ 0.5)
					fo.Add(fo_val)
					Dim Vr_eval As Double = fo_val * OD_el / (2 * Ps)
					Vr.Add(Vr_eval)
					Dim V_eval As Double = Wind.V(Zel_m)
					V_Elev.Add(V_eval)
					' Unity above 1 means the wind speed exceeds the critical speed at this
					' element; one such element marks the whole stack FAIL, while exactly 1 still
					' passes.
					Dim unity As Double = V_eval / Vr_eval
					If unity <= 1 Then
					Else
						Check_Fail = "FAIL"
					End If
					uny.Add(unity)
				Next
				' With no rings, only the all-elevations table is written; Hdr6 is set only on
				' failure, and its colour stays the default Color value.
				If x = 0 Then
					PrintStatic = True

					If Check_Fail = "FAIL" Then
						Hdr6 = "** FAIL, Potential for Ovalling Vibration, either increase the stack thickness or add stiffening ring(s). **"
					Else

					End If

				Else
					'Output Dynamic ---------------------------------------------------------------------------------
					'--Ovalling Dynamic check summary (all elevations)
					For y As Integer = 0 To x - 1
						Dim id As Integer = y + 1
						Dim rg As Stiffening_Rings.clsRiserStiffeningRing = FEA.RisStiffRings.Item(y)
						Dim Ring As Stiffening_Rings.clsRiserStiffeningRing = rg

						'Convert Data into the correct units-----------------------------------
						RingNum.Add(y + 1)
						Elevation_R.Add(Ring.Elevation + RefElevs.Elev_Adj)
						Ring_ID.Add(Ring.Stiff_Ring_ID)

						'Find Shell Elev adjacent to Stiff Ring Elev:
						Dim z As Riser_Elements.clsRisElem = FEA.RisElems.FindElem(Ring.Elevation)
						' Each ring takes its shell size, thickness, modulus and density from the
						' element that FindElem returns for the ring's elevation.
						Dim Zel As Double = z.Elev
						Dim Zel_Bot As Double = FEA.RisElems.ElBot(z)
						Dim OD = z.OD
						Dim t_El = z.Thick(FEA.Config.Corroded)
						Dim E_elev = z.E(FEA.Config.Hot)
						Dim Fy_Elev = z.Fy(FEA.Config.Hot)
						Dim Dens_elev = z.Dens

						'Convert Data into the correct units-----------------------------------
						Spacing.Add(Ring.Stiffener_Spacing)
						Dim OD_el As Double = OD * Unit_Len_Big.Metric_Per_English
						OD_R.Add(OD)
						' Thickness is divided by 1000 here so t_m feeds Oval_Static_Lmax,
						' Oval_Dynamic_Lmax and Oval_Ir directly; t_in reverses it with the
						' inverse length factor times 12.
						Dim t_m As Double = (t_El * Unit_Len.Metric_Per_English) / 1000
						t_in.Add(t_m * (1 / Unit_Len_Big.Metric_Per_English) * 12)
						Dim Zel_m As Double = Zel * Unit_Len_Big.Metric_Per_English
						Dim E_ksi_cl As Double = E_elev * Unit_Stress.Metric_Per_English * 1000
						E_ksi.Add(E_elev / 1000)
						Dim Dens_cl As Double = Dens_elev * Unit_Density.Metric_Per_English
						Dens_lbmft.Add(Dens_cl / Unit_Density.Metric_Per_English)
						'------------------------------------------------------------------------------------------

						Dim LsMin_cl As Double
						Dim CheckLen As Double

						' A fresh stress object gets this Wind, so its static maximum spacing and
						' required inertia use the same wind as here; only Modified_Ir is read
						' from the passed-in Stress_CICIND10.
						Dim Stress_CICIND102 As New clsStress_CICIND10
						Stress_CICIND102.Wind = Wind
						Dim Lsmaxa As Double = Stress_CICIND102.Oval_Static_Lmax(OD_el, t_m) * Unit_Elev.English_Per_Metric
						LsMin1.Add(Lsmaxa)
						Dim Lsmaxb As Double = Oval_Dynamic_Lmax(OD_el, t_m, Zel_m, E_ksi_cl, Dens_cl) * Unit_Elev.English_Per_Metric
						LsMin2.Add(Lsmaxb)

						' Allowed spacing is the smaller of the static and dynamic maxima, both
						' scaled by English_Per_Metric. For 40 and 25 it is 25, so a spacing of 30
						' gives a unity of 1.2 and fails C4.
						LsMin_cl = Min(Lsmaxa, Lsmaxb)
						LsMin.Add(LsMin_cl)
						CheckLen = Ring.Stiffener_Spacing / LsMin_cl
						If CheckLen > 1 Then
							C4 = "FAIL"
						End If
						uny_Ring.Add(CheckLen)

						' Actual inertia is the combined Iy from the ring's section properties
						' requested with True.
						Dim Ring_I As Double = Ring.SectProp(True).Comb_Iy
						Iy.Add(Ring_I)
						Dim br_cl = Ring.CICIND_Br_RingWidth()
						br_In.Add(br_cl * (1 / Unit_Len_Big.Metric_Per_English) * 12)
						' Required inertia from Oval_Ir is scaled by 1E12 and by the inverse
						' fourth power of Unit_Len.Metric_Per_English before it is compared with
						' Iy.
						Dim Ring_Ir As Double = (Stress_CICIND102.Oval_Ir(Zel_m, OD_el, br_cl, E_ksi_cl, t_m) * 1000000000000) * (1 / (Unit_Len.Metric_Per_English) ^ 4)

						'Modified 7.49 to take credit for rings spaced closer than Lsmin1
						If Stress_CICIND10.Modified_Ir = True Then
							' Rings closer than the allowed spacing need proportionally less
							' inertia: a spacing of 20 against an LsMin of 25 multiplies Ir by
							' 0.8, while a spacing above LsMin raises Ir instead.
							Ring_Ir = Ring_Ir * Ring.Stiffener_Spacing / LsMin_cl
						End If

						Ir.Add(Ring_Ir)
						' Ratio of required to actual inertia; a value above 1 fails C6.
						Dim CheckI As Double = Ring_Ir / Ring_I
						If CheckI > 1 Then
							C6 = "FAIL"
						End If
						unyy.Add(CheckI)
						' Ring-level speed and pressure use V and Oval_Po at the ring's elevation,
						' multiplied by fixed factors for columns flagged ENGLISH.
						V_Ring.Add(V(Zel_m) * 2.23693)
						Po.Add(Oval_Po(Zel_m) * 0.0208854)
						Ring = Nothing
					Next

					'RoundUp Output
					If Check_Fail = "PASS" Then
						' Every elevation passed, so the ring tables are suppressed even when
						' rings exist.
						PrintStatic = True
						PrintRingSpace = False
						PrintRingSize = False
						Hdr6 = "** PASS, Vr > V for all Elevations, no potential for ovalling vibration. **"
						Hdr6_Color = Color.Green

					Else

						PrintStatic = True
						PrintRingSpace = True
						PrintRingSize = True
						' The stack is susceptible, but passing ring spacing and size checks
						' override the verdict. Check_Fail is set back to PASS, so the first
						' header reports PASS while its table still shows unities above 1.
						If C4 = "PASS" And C6 = "PASS" Then
							Hdr6 = MecaFunctions.MultiLine("** PASS, Stack is susceptible to Ovaling vibrations but the stiff ring checks below Pass **",
							 "    ** Please ignore the FAIL's above, because the stiffening rings solve the problem.       **")
							Hdr6_Color = Color.Green
							Check_Fail = "PASS"
						Else
							Hdr6 = "** FAIL, Stiffening Rings are not currently adequate to address ovaling vibrations. **"
							Hdr6_Color = Color.Red
						End If
					End If

				End If

				'--Wind Speed Output----------------------------------------------------
				Output = New MecaLibrary.MecaOutput.clsOutput_Collection

				'----------------------------------------------------------------------------------------------------------------------
				Output.AddHdr("Ovaling Dynamic Check Wind Speed", "SUMMARY OF OVALING DYNAMIC CHECK WIND SPEED TO DETERMINE IF OVALING IS POSSIBLE",
								 "If V/Vr > 1 then Vortex shedding is Possible per CICIND 2010 Para 7.2.5.2" _
								, Check_Fail, , , 12, FontStyle.Bold)

				' Column order matches the notes below, and every column reads the lists filled in
				' the element loop.
				Tbl = New MecaLibrary.MecaTables.clsTableData
				With Tbl
					.Cols.AddCol("Elev", "", Unit_Elev2, , , Test, "ENGLISH", Units)
					.Cols.AddCol("d", "", Unit_Len_Big, , , OD_Elev, "ENGLISH", Units)
					.Cols.AddCol("t", "", Unit_Len, , , t_mm, "METRIC", Units)
					.Cols.AddCol("E", "", Unit_Stress_Big, , , E_MPa, "METRIC", Units)
					.Cols.AddCol("Rho", "", Unit_Density, , , Dens, "METRIC", Units)
					.Cols.AddCol("fo", "", Unit_Hz, , , fo, "METRIC", Units)
					.Cols.AddCol("Vr", "", Unit_Velocity, , , Vr, "METRIC", Units)
					.Cols.AddCol("V", "", Unit_Velocity, , , V_Elev, "METRIC", Units)
					.Cols.AddCol("Unity", "V/Vr", Unit_Unity, , , uny, "ENGLISH", Units)

					.SetAll(, , , 4)
					.AddNote("d      = Outer diameter of shell      t     = Corroded thickness of shell")
					.AddNote("E      = Modulus of Elasticity        Rho   = Density of Material")
					.AddNote("fo     = Ovalling Freq Eqn 7.46       Vr    = Critical Wind Speed: fo*d /(2*St)")
					.AddNote("V      = Wind Speed at Elevation      Unity = If < 1 no chance of Ovaling Vibration")
				End With
				Output.AddTable(Tbl)
				' Hdr6 stays empty when no branch above set it.
				Output.AddLine(Hdr6, Hdr6_Color, , , )
				Output.AddBlank()
				'-----------------------------------------------------------------
				If PrintRingSpace = True Then

					' The header status is C4; the ring tables appear only when some element
					' failed the speed check.
					Output.AddHdr("Ovaling Dynamic Check Ring Spacing", "SUMMARY OF OVALING DYNAMIC CHECK OF STIFFENING RING SPACING",
								"Check stiffening ring spacing per CICIND 2010 Para 7.2.5.2", C4, , , 12, FontStyle.Bold)

					Dim TblA As New MecaLibrary.MecaTables.clsTableData
					With TblA
						.Cols.AddCol("Ring", "Num", Unit_Integer, HorizontalAlignment.Center, HorizontalAlignment.Center, RingNum, "ENGLISH", Units)
						.Cols.AddCol("Elev", "", Unit_Elev2, , , Elevation_R, "ENGLISH", Units)
						.Cols.AddCol("d", "", Unit_Len_Big, , , OD_R, "ENGLISH", Units)
						.Cols.AddCol("t", "", Unit_Len, , , t_in, "ENGLISH", Units)
						.Cols.AddCol("E", "", Unit_Stress_Big, , , E_ksi, "ENGLISH", Units)
						.Cols.AddCol("Rho", "", Unit_Density, , , Dens_lbmft, "ENGLISH", Units)
						.Cols.AddCol("Ls", "", Unit_Len_Big, , , Spacing, "ENGLISH", Units)
						.Cols.AddCol("LsMin1", "Static", Unit_Len_Big, , , LsMin1, "ENGLISH", Units)
						.Cols.AddCol("LsMmin2", "Dynamic", Unit_Len_Big, , , LsMin2, "ENGLISH", Units)
						.Cols.AddCol("LsMin", "", Unit_Len_Big, , , LsMin, "ENGLISH", Units)
						.Cols.AddCol("Unity", "Ls/LsMax", Unit_Unity, , , uny_Ring, "ENGLISH", Units)

						.SetAll(, , , 4)
						.AddNote("d      = Outer diameter of shell           t     = Corroded thickness of shell")
						.AddNote("E      = Modulus of Elasticity             Rho   = Density of Material")
						.AddNote("LsMin1 = Min Stiff Ring Spacing {7.48}     LsMin2= Min Stiff Ring Spacing {C3.5.25}")
						.AddNote("LsMin  = Min Spacing: Min(LsMax1,LsMax2)   Ls    = 1/2 of dist on each side of stiff ")
					End With
					Output.AddTable(TblA)
					Output.AddBlank()
				End If

				If PrintRingSize = True Then
					'Output Ring Size Stiff ring size ----------------------------------------------------------------
					Output.AddHdr("Ovaling Dynamic Check Ring Size", "SUMMARY OF OVALING DYNAMIC CHECK OF STIFFENING RING SIZE",
								"Check stiffening rings per CICIND 2010 Para 7.2.5.2", C6, , , 12, FontStyle.Bold)

					Dim TblB As New MecaLibrary.MecaTables.clsTableData
					With TblB
						.Cols.AddCol("Ring", "Num", Unit_Integer, HorizontalAlignment.Center, HorizontalAlignment.Center, RingNum, "ENGLISH", Units)
						.Cols.AddCol("Elev", "", Unit_Elev2, , , Elevation_R, "ENGLISH", Units)
						.Cols.AddCol("br", "", Unit_Len, , , br_In, "ENGLISH", Units)
						.Cols.AddCol("d", "", Unit_Len_Big, , , OD_R, "ENGLISH", Units)
						.Cols.AddCol("V", "", Unit_Velocity, , , V_Ring, "ENGLISH", Units)
						.Cols.AddCol("po", "", Unit_WindPress, , , Po, "ENGLISH", Units)
						.Cols.AddCol("Iact", "", Unit_Len_4, , , Iy, "ENGLISH", Units)
						.Cols.AddCol("Ireqd", "", Unit_Len_4, , , Ir, "ENGLISH", Units)
						.Cols.AddCol("Unity", "Ireqd/Iact", Unit_Unity, , , unyy, "ENGLISH", Units)

						.SetAll(, , , 4)
						.AddNote("br   = Width of Stiffening Ring           d     = Outer Diameter of Stack")
						.AddNote("po   = Wind Press: 0.5*Rho*V(z)^2         Iact = Act Mom of Inertia of Ring+Shell")
						' The notes switch on the same Modified_Ir flag that scaled Ir in the ring
						' loop.
						If Stress_CICIND10.Modified_Ir = True Then
							.AddNote("Ireqd = Req'd Mom of Inertia of Ring+Shell: (Ls/Lsmax)*0.060*po*d^4*(d+6*br) / (E*t)")
							.AddNote("        Modified Eqn 7.49 to take credit for rings spaced closer than LsMax")
						Else
							.AddNote("Ireqd = Req'd Mom of Inertia of Ring+Shell: 0.060*po*d^4*(d+6*br) / (E*t)  [7.49]")
						End If

					End With
					Output.AddTable(TblB)
					Output.AddBlank()
				End If


				Return Output


			Catch ex As Exception

				Throw ex

			End Try
		End Function


		'Calculations for Dynamic Vortex Shedding--------------------------------------------------------------------------------------------
		'------------------------------------------------------------------------------------------------------------------------------------
		'Generates full matrix containing Vb at each discretized height
		Public Function Setup_Full_Vb() As Matrix

			' Each column j scales the basic speed returned for Vcr() by Full_F(0, j); only row 0
			' of Full_Vb is written.
			For j As Integer = 0 To Cols - 1
				Full_Vb(0, j) = (Wind.Calc_Vb(Vcr()) * Full_F(0, j))
			Next

			Return Full_Vb
		End Function

		'Translates Vb to V using Wind Profile
		Public Function Setup_Full_V() As Matrix
			' Each height i in column j takes that column's basic speed through the profile factor
			' K(z) and Kt, so Setup_Full_Vb must run first.
			For j As Integer = 0 To Cols - 1
				For i As Integer = 0 To Rows - 1
					Dim z As Double = Zelevs.Item(i)
					Dim vb As Double = Full_Vb(0, j)
					Full_V(i, j) = Wind.K(z) * Wind.Kt * vb
				Next
			Next

			Return Full_V
		End Function

		'Calculate Bz at each discretized height
		Public Function Setup_Full_Bz() As Matrix
			' Bz = 0.1 + Iv(z), capped at 0.35: an Iv of 0.2 gives 0.3, and an Iv of 0.3 gives
			' 0.4, which is cut to 0.35.
			For i As Integer = 0 To Rows - 1
				Dim z As Double = Zelevs.Item(i)
				Dim Bz As Double = 0.1 + Iv(z)
				If Bz > 0.35 Then Bz = 0.35
				Full_Bz(i, 0) = Bz
			Next

			Return Full_Bz
		End Function

		'Calculate Vr using V and Vcr
		Public Function Setup_Full_Vr() As Matrix
			' Ratio of each profiled speed to Vcr(); Full_V must be filled first.
			For i As Integer = 0 To Rows - 1
				For j As Integer = 0 To Cols - 1
					Full_Vr(i, j) = Full_V(i, j) / Vcr()
				Next
			Next

			Return Full_Vr

		End Function

		'Calculate Iv at each discretized value of Z
		Public Function Setup_Full_Iv() As Matrix

			For i As Integer = 0 To Rows - 1
				Dim z As Double = Zelevs(i)
				Full_Iv(i, 0) = Iv(z)
			Next

			Return Full_Iv
		End Function

		Public Function Setup_Full_Kao() As Matrix

			' The speed window limits are expressed as ratios to Vcr() so they compare directly
			' with Full_Vr.
			Dim Temp_fat_v1 As Double = Fat_V1() / Vcr()
			Dim Temp_fat_v2 As Double = Fat_V2() / Vcr()

			For i As Integer = 0 To Rows - 1
				For j As Integer = 0 To Cols - 1

					Dim Vr As Double = Full_Vr(i, j)
					Dim kao_val As Double
					' Ratios outside the window give zero, and both limits count as inside; with a
					' window of 0.8 to 1.2, a ratio of 1.25 gives 0. Full_Vr and Full_Iv must be
					' filled first.
					If Vr < Temp_fat_v1 Or Vr > Temp_fat_v2 Then
						kao_val = 0
					Else
						kao_val = Kao(Full_Vr(i, j), Full_Iv(i, 0))
					End If
					Full_Kao(i, j) = kao_val
				Next
			Next

			Return Full_Kao
		End Function

		Public Function Setup_Full_Kan() As Matrix

			For i As Integer = 0 To Rows - 1
				For j As Integer = 0 To Cols - 1
					Dim kao_val As Double = Full_Kao(i, j)
					' Every Kao is scaled by the same Ka_max_n(), so zeros from the speed window
					' stay zero.
					Full_Kan(i, j) = (Full_Kao(i, j)) * Ka_max_n()
				Next
			Next

			Return Full_Kan
		End Function

		Public Function Setup_Full_Karn_num() As Matrix

			For j As Integer = 0 To Cols - 1
				Full_Karn_num(0, j) = 0
				' Sums, for each column, a trapezoidal integral of Kan·d²·un² over the Rows − 1
				' segments between adjacent heights; with fewer than two rows the sum stays 0.
				For i As Integer = 0 To Rows - 2
					'Rows and columns here line up with the formula for finding Karn
					Dim Di As Double = d_list(i)
					Dim Dip1 As Double = d_list(i + 1)
					Dim uni As Double = un_list(i)
					Dim unip1 As Double = un_list(i + 1)
					Dim Z_i As Double = Zelevs(i)
					Dim Z_ip1 As Double = Zelevs(i + 1)

					Dim Ka_a = Full_Kan(i, j) * (Di ^ 2) * (uni ^ 2)
					Dim Ka_b = Full_Kan(i + 1, j) * (Dip1 ^ 2) * (unip1 ^ 2)
					Dim xx As Double = (Ka_a + Ka_b) * (1 / 2)
					' Segment length is Z_i − Z_(i+1), so a segment adds a positive amount only
					' when Zelevs decreases with i; heights 10 and 8 with end values 4 and 6 add
					' (4+6)/2·2 = 10.
					Dim yy As Double = Z_i - Z_ip1
					Full_Karn_num(0, j) = Full_Karn_num(0, j) + (xx * yy)
				Next
			Next

			Return Full_Karn_num
		End Function

		Public Function Setup_Full_Karn_den() As Matrix


			' The denominator is the same for every column: Integral_un_squared() times d1()²,
			' with the integral evaluated once.
			Dim un_sq_nedx As Double = Integral_un_squared()
			For j As Integer = 0 To Cols - 1
				Dim d1_squared As Double = d1() ^ 2
				Full_Karn_den(0, j) = un_sq_nedx * (d1_squared)
			Next

			Return Full_Karn_den
		End Function


		Public Function Setup_Full_Karn() As Matrix
			For j As Integer = 0 To Cols - 1
				' Karn for each column is numerator over denominator; a zero denominator gives
				' Infinity or NaN under Double division.
				Full_Karn(0, j) = Full_Karn_num(0, j) / Full_Karn_den(0, j)
			Next

			Return Full_Karn

		End Function

		'Compute frequency of vortex shedding for each row/column
		Public Function Setup_Full_fs() As Matrix

			For j As Integer = 0 To Cols - 1
				For i As Integer = 0 To Rows - 1
					Dim d As Double = d_list(i)
					' Shedding frequency St()·V/d at each height row and speed column.
					Dim fs As Double = St() * Full_V(i, j) / d
					Full_fs(i, j) = fs

				Next

			Next

			Return Full_fs


		End Function


		''' <summary>
		''' Spectral term for height row jj and speed column kk: cn/(2·√(√π·Bz·fs))·exp(−0.5·((1 −
		''' fn/fs)/Bz)²). The exponential is 1 when fs equals fn() and falls off as they differ,
		''' faster for a smaller Bz. For Bz 0.3 and fs = 1.3·fn, ((1−0.769)/0.3)²≈0.59, so the
		''' factor is exp(−0.30)≈0.74. Full_V, Full_fs and Full_Bz must be filled first.
		''' </summary>
		Public Function gn(jj As Integer, kk As Integer) As Double

			Dim z As Double = Zelevs(jj)
			Dim di As Double = d_list(jj)
			Dim uni As Double = un_list(jj)
			Dim fs As Double = St() * Full_V(jj, kk) / di
			' cn = ρair·V²·d·Cln()·un at this height and speed column.
			Dim cn As Double = AirDens() * Full_V(jj, kk) ^ 2 * di * Cln() * uni
			Dim einen As Double = 2 * ((PI ^ 0.5) * Full_Bz(jj, 0) * Full_fs(jj, kk)) ^ 0.5
			Dim zwei As Double = -0.5 * ((1 - fn() / Full_fs(jj, kk)) / Full_Bz(jj, 0)) ^ 2
			Dim gn_val As Double = cn / einen * Exp(zwei)

			Return gn_val
		End Function

	End Class


End Module
