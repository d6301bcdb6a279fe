' Stores the dimensions and weight of a flare tip at the top of a stack, moves them to and from
' stack data files, and supplies its weight, center of gravity and report lines. The current
' format uses keyed lines through MecaFileIO.LineIO, and the legacy format finds a keyword line
' before reading values in a fixed order. Clear, then Add, is the reset-then-fill sequence for a
' legacy read. Wt_COG and Generate_Output only use the stored fields, so they should run after a
' read or an Add.
Option Strict Off
Option Explicit On

Imports MecaLibrary.MecaOutput
Imports MecaLibrary
Imports System.IO

Public Module Flare
#Region "Constants"

	''' <summary>
	''' Type holds one of these three strings; Generate_Output compares against them exactly, so any
	''' other value produces no report lines.
	''' </summary>
	Public Const Flare_Type_None As String = "NONE"
	Public Const Flare_Type_Single As String = "SINGLE"
	Public Const Flare_Type_MULTI As String = "MULTI"


#End Region
	Public Class clsFlare
		Public Type As String 'SINGLE, MULTI
		Public Length As Double
		Public Pilots As Integer
		Public Barrel_OD As Double
		Public Barrel_Len As Double
		Public Multi_Point_OD As Double
		Public Multi_Point_Num As Integer
		Public Addl_Area As Double
		Public Wt As Double
		Public Elev_Adj As Double 'This is the amount the top and bottom flare element elevations are adjusted

		''' <summary>
		''' Copies all fields except Elev_Adj, which keeps its previous value.
		''' </summary>
		Public Sub Add(ByVal _Type As String, ByVal _Length As Double,
					   ByVal _Pilots As Integer, ByVal _Barrel_OD As Double,
					   ByVal _Barrel_Len As Double, ByVal _Multi_Point_OD As Double,
					   ByVal _Multi_Point_Num As Integer, ByVal _Addl_Area As Double, ByVal _Wt As Double)
			Type = _Type
			Length = _Length
			Pilots = _Pilots
			Barrel_OD = _Barrel_OD
			Barrel_Len = _Barrel_Len
			Multi_Point_OD = _Multi_Point_OD
			Multi_Point_Num = _Multi_Point_Num
			Addl_Area = _Addl_Area
			Wt = _Wt
		End Sub
		''' <summary>
		''' Reads or writes the nine flare fields as lines keyed Variable_FLARE_&lt;FIELD&gt;,
		''' depending on ReadOrWrite. With Extract set, the fields are only handled when the flare
		''' span overlaps the elevation window from BotEl to TopEl.
		''' </summary>
		Public Sub FileIO(ByVal Variable As String, ByVal objSR As StreamReader,
						  ByVal objSW As StreamWriter, ByVal ReadOrWrite As String,
						  ByVal StackHt As Double, Optional ByVal Extract As Boolean = False,
						  Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)

			Try
				Dim tempstring As String
				Dim Flare_Top_El, Flare_Bot_El As Double
				Dim Flare_OK_to_Extract As Boolean

				' Resets Type before reading, so it stays NONE if the flare lines are skipped by
				' the extraction test.
				If ReadOrWrite = "READ" Then Type = Flare_Type_None

				tempstring = Variable & "_FLARE"

				'*** Check if flare is in extraction range ***
				Flare_Top_El = StackHt
				' Length is divided by 12 to express the span in stack-height units. For example,
				' StackHt 100 and Length 120 give a span from 100 down to 90.
				Flare_Bot_El = StackHt - Length / 12.0#

				' With that span and a window from 80 to 95, the bottom (90) is not above 95 and
				' the top (100) is not below 80. The top reaches past 95 while the bottom stays
				' above 80, so the top is clipped to 95 and extraction goes ahead.
				If Extract Then
					Dim p As Integer = 0
					If Flare_Bot_El > TopEl Then
						Flare_OK_to_Extract = False
					ElseIf Flare_Top_El < BotEl Then
						Flare_OK_to_Extract = False
					ElseIf Flare_Top_El >= TopEl And Flare_Bot_El <= BotEl Then
						If Flare_Top_El > TopEl Then Flare_Top_El = TopEl
						If Flare_Bot_El < BotEl Then Flare_Bot_El = BotEl
						Flare_OK_to_Extract = True
					ElseIf Flare_Top_El >= TopEl And Flare_Bot_El > BotEl Then
						If Flare_Top_El > TopEl Then Flare_Top_El = TopEl
						Flare_OK_to_Extract = True
					ElseIf Flare_Top_El < TopEl And Flare_Bot_El <= BotEl Then
						Flare_Bot_El = BotEl
						Flare_OK_to_Extract = True
					ElseIf Flare_Top_El <= TopEl And Flare_Bot_El >= BotEl Then
						Flare_OK_to_Extract = True
					Else
						Flare_OK_to_Extract = False
					End If
				Else
					Flare_OK_to_Extract = True
				End If

				If Flare_OK_to_Extract Then
					Dim ct As Integer = -1
					ct = ct + 1
					tempstring = Variable & "_FLARE_"
					' Each key is paired with a default (NONE or 0), passed to LineIO along with
					' the field.
					MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, tempstring & "TYPE", Type, Flare_Type_None)
					MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, tempstring & "LENGTH", Length, 0)
					MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, tempstring & "PILOTS", Pilots, 0)
					MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, tempstring & "BARREL_OD", Barrel_OD, 0)
					MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, tempstring & "BARREL_LEN", Barrel_Len, 0)
					MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, tempstring & "MULTI_POINT_OD", Multi_Point_OD, 0)
					MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, tempstring & "MULTI_POINT_NUM", Multi_Point_Num, 0)
					MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, tempstring & "ADDL_AREA", Addl_Area, 0)
					MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, tempstring & "WT", Wt, 0)

				End If

			Catch ex As Exception
				Throw ex
			End Try

		End Sub
		''' <summary>
		''' Reads the legacy text layout. The file is opened with a free handle and rewound to its
		''' first byte, and findkeyword moves the handle to just past the "=flare" line.
		''' </summary>
		Public Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)
			Dim j As Short
			Dim index As Short
			Dim filenumber As Integer
			Try
				filenumber = FreeFile()
				FileOpen(filenumber, filename, OpenMode.Input)
				Seek(filenumber, 1)
				index = filenumber
				Dim keyword As String
				keyword = "flare"
				findkeyword(index, keyword, j)
				filenumber = index
				Dim Type As String
				Dim Length As Single, Pilots As Single
				Dim Barrel_OD As Single, Barrel_Len As Single
				Dim MULTI_POINT_OD As Single, MULTI_POINT_NUM As Single
				Dim ADDL_AREA As Single
				Dim Wt As Single
				' A result of 99 means the keyword was never found, so the fields keep their
				' current values.
				If j <> 99 Then
					Type = ""
					Clear()
					' The file stores Pilots last, after Wt, even though Add takes it third. The
					' values are read as Single and widened by Add.
					Input(filenumber, Type)
					Input(filenumber, Length)
					Input(filenumber, Barrel_OD)
					Input(filenumber, Barrel_Len)
					Input(filenumber, MULTI_POINT_OD)
					Input(filenumber, MULTI_POINT_NUM)
					Input(filenumber, ADDL_AREA)
					Input(filenumber, Wt)
					Input(filenumber, Pilots)
					Add(Type, Length, Pilots, Barrel_OD, Barrel_Len, MULTI_POINT_OD, MULTI_POINT_NUM, ADDL_AREA, Wt)
				End If
				FileClose(filenumber)
			Catch ex As Exception
				Throw ex
			End Try
		End Sub
		''' <summary>
		''' Reads lines until one has "=" as its first non-blank character and, after that marker,
		''' text equal to keyword, ignoring case and surrounding spaces. For example, a line of =
		''' FLARE matches "flare". On a match it returns with retval 0 and the file positioned after
		''' that line.
		''' </summary>
		Public Sub findkeyword(ByRef index As Short, ByRef keyword As String,
							   Optional ByRef retval As Short = 0)
			Try
				' The Static locals are reassigned on every pass, so nothing from an earlier call
				' affects a later one.
				Static strline As String
				Static tstring As String
				Static kwstring As String
				Static len2 As Short
				Static tstring2 As String
				retval = 0
				Do
					strline = LineInput(index)
					tstring = MecaFileIO.StripQuotesEnds(strline)
					kwstring = Left(LTrim(tstring), 1)
					If kwstring = "=" Then
						tstring = RTrim(LTrim(Right(tstring, Len(tstring) - 1)))
						len2 = Len(tstring)
						tstring2 = Microsoft.VisualBasic.Right(tstring, len2)
						If UCase(Trim(tstring2)) = UCase(Trim(keyword)) Then Exit Sub
					End If
				Loop Until EOF(index)
				' The loop only ends without a match when end of file is reached, which is
				' reported to the caller as 99.
				If EOF(index) Then
					retval = 99
					Exit Sub
				End If
			Catch ex As Exception
				Throw ex
			End Try
		End Sub
		Private ReadOnly Property getAppDataPath() As String
			Get
				Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString() + "\BribeLor"

			End Get
		End Property


		''' <summary>
		''' Returns the flare weight and its center of gravity, and registers its mass on RisMasses
		''' as a uniform dead load over the flare span.
		''' </summary>
		Public Sub Wt_COG(ByRef Output As clsOutput_Collection, ByRef Wt_Tot As Double, ByRef COG As Double,
						  ByVal _Units As String, ByVal StackHt As Double, ByVal RisMasses As MecaLibrary.MembJointLoads.clsRisMembJointLoad_Collection)
			Try
				Dim Wt_List As New ArrayList, COG_List As New ArrayList
				Dim Wt_Clad_List As New ArrayList, COG_Clad_List As New ArrayList
				Dim Wt_Ins_List As New ArrayList, COG_Ins_List As New ArrayList
				Dim Wt_Perc_List As New ArrayList
				Dim ItemName_List As New ArrayList

				Wt_Tot = 0.0#
				COG = 0.0#

				Wt_Tot = Wt
				' The center of gravity sits halfway down the span, at Length/24 below the top.
				' For example, StackHt 100 and Length 120 give 94.
				COG = StackHt - Length / 24.0#

				COG = COG

				' Both values must be positive, which also keeps the per-length division from
				' dividing by zero. Otherwise no load is added and COG is 0, while Wt_Tot keeps
				' Wt.
				If Wt_Tot > 0 And Length > 0 Then
					' The load per unit length is the weight spread over the span. For example, Wt
					' 500 over Length 120 gives 500/10 = 50.
					RisMasses.AddMembUni_lb_per_ft("Flare", StackHt, StackHt - Length / 12.0#, Wt_Tot / (Length / 12.0#), "Dead", Wt_Tot / (Length / 12.0#))
				Else
					COG = 0.0#
				End If

			Catch ex As Exception
				Throw ex
			End Try
		End Sub

		''' <summary>
		''' The single-point layout lists the diameter, length, pilots and weight. The multi-point
		''' layout adds the barrel length, arm count and arm diameter. A Type of NONE returns an
		''' empty collection.
		''' </summary>
		Public Function Generate_Output(ByVal Units As String) As clsOutput_Collection
			Dim Output As New clsOutput_Collection
			Try
				If Type = Flare_Type_Single Then
					Output.AddBlank()
					Output.AddHdr("    Flare Tip", "FLARE TIP (SINGLE POINT):", "", "NEUTRAL", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
					Output.Add("OD", "Outer Diameter", Barrel_OD, "ENGLISH", MecaUnits.Unit_Len, Nothing)
					Output.Add("Length", "Overall Length", Length, "ENGLISH", MecaUnits.Unit_Len, Nothing)
					Output.Add("Pilots", "Number of Pilots", Pilots, "ENGLISH", MecaUnits.Unit_Integer, Nothing)
					Output.Add("Wt", "Flare Tip Weight", Wt, "ENGLISH", MecaUnits.Unit_Wt, Nothing)
					Output.AddBlank()
				ElseIf Type = Flare_Type_MULTI Then
					Output.AddBlank()
					Output.AddHdr("    Flare Tip", "FLARE TIP (MULTI-POINT)", "", "NEUTRAL", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
					Output.Add("Length", "Overall Length", Length, "ENGLISH", MecaUnits.Unit_Len, Nothing)
					Output.Add("Dbar", "Barrel Diameter", Barrel_OD, "ENGLISH", MecaUnits.Unit_Len, Nothing)
					Output.Add("Lbar", "Barrel Length", Barrel_Len, "ENGLISH", MecaUnits.Unit_Len, Nothing)
					Output.Add("Pilots", "Number of Pilots", Pilots, "ENGLISH", MecaUnits.Unit_Integer, Nothing)
					Output.Add("Narms", "Number of Arms", Multi_Point_Num, "ENGLISH", MecaUnits.Unit_Integer, Nothing)
					Output.Add("Darms", "Diameter of Arms", Multi_Point_OD, "ENGLISH", MecaUnits.Unit_Len, Nothing)
					Output.Add("Wt", "Flare Weight", Wt, "ENGLISH", MecaUnits.Unit_Wt, Nothing)
					Output.AddBlank()
				End If

				Return Output

			Catch ex As Exception
				Throw ex
			End Try
		End Function

		''' <summary>
		''' Elev_Adj is left untouched, as it is in Add.
		''' </summary>
		Public Sub Clear()
			Type = Flare_Type_None
			Length = 0.0#
			Pilots = 0
			Barrel_OD = 0.0#
			Barrel_Len = 0.0#
			Multi_Point_Num = 0
			Multi_Point_OD = 0.0#
			Addl_Area = 0.0#
			Wt = 0.0#
		End Sub

	End Class

End Module
