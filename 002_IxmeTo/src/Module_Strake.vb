' Keeps a list of helical strake definitions for a riser, each an elevation range with vane size,
' pitch, insulation and stand-off, and turns them into file lines, weights, report text and wind
' area. FileIO fills the list from a StreamReader or writes it through MecaFileIO.LineIO, and its
' extract mode rewrites Top and Bot of the stored strakes relative to an elevation window. Wt_COG
' and Generate_Output both derive vane length, painted area and weight from the diameter that
' Diameters gives at each strake Top. Wt_COG also adds the loads to RisMasses, and WindArea adds
' to the riser elements' Attach areas. Add(Inst) and Clone share strake objects rather than
' copying them, so an in-place change made by one holder is seen by all.
Imports System.IO
Imports MecaLibrary
Public Module Module_Strake
    ''' <summary>
    ''' Holds one helical strake. Bot and Top are elevations, and Pitch is the elevation rise of one
    ''' full wrap. The calculations below treat Width, Thick, Insul and StandOff as inches, while
    ''' Pitch and the riser diameter are multiplied by 12 to reach inches.
    ''' </summary>
    Public Class clsStrake
        Public Bot, Top As Double 'Elevation
        Public Shape, Thick, Width, Pitch As Double 'Strake
        Public Insul, StandOff As Double 'Insulation Thickness
        'Ok
        Public Sub SetAll(ByVal _Bot As Double, ByVal _Top As Double, ByVal _Shape As Double, ByVal _Thick As Double, ByVal _Width As Double, ByVal _Pitch As Double, ByVal _Insul As Double, ByVal _StandOff As Double)
            ' Copies each argument into the matching field with no checks. Zero or reversed
            ' elevations are accepted here and only screened later by FileIO's read filter or by
            ' IsStrakeEmpty.
            Bot = _Bot
            Top = _Top
            Shape = _Shape
            Thick = _Thick
            Width = _Width
            Pitch = _Pitch
            Insul = _Insul
            StandOff = _StandOff
        End Sub
    End Class '**********************************************************************************************

    ''' <summary>
    ''' Typed list of clsStrake built on CollectionBase. Every method reads or edits the strakes
    ''' held in List, so whatever FileIO or Add put there is what the weight, report and wind
    ''' methods see.
    ''' </summary>
    Public Class clsStrake_Collection
        Inherits CollectionBase
        Public Elev_Adj As Double
        'Ok
        Public Sub Add(ByVal Bot As Double, ByVal Top As Double, ByVal Shape As Double, ByVal Thick As Double, ByVal Width As Double, _
                       ByVal Pitch As Double, ByVal Insul As Double, ByVal StandOff As Double)

            ' Builds a new strake from the raw values and appends it at the end. No validation or
            ' duplicate check is done, so the same elevation range can appear twice.
            Dim objStrake As New clsStrake
            objStrake.SetAll(Bot, Top, Shape, Thick, Width, Pitch, Insul, StandOff)
            Me.List.Add(objStrake)
        End Sub
        'Ok
        Public Sub Add(ByVal Inst As clsStrake)

            ' Appends the given object itself, not a copy, so later edits to Inst also show up in
            ' this collection.
            Me.List.Add(Inst)

        End Sub
        'Ok
        Public Sub Remove(ByVal index As Integer)
            ' An index outside 0..Count-1 only shows a message box and leaves the list unchanged;
            ' no exception reaches the caller. Example: with 3 strakes, Remove(3) shows the
            ' message and removes nothing.
            If index > Count - 1 Or index < 0 Then
                System.Windows.Forms.MessageBox.Show("Index Not Valid!")
            Else
                List.RemoveAt(index)
            End If
        End Sub
        'Ok
        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsStrake
            Get
                ' Indexes past the end return Nothing instead of throwing, so callers must test
                ' for Nothing. A negative index is not caught here and goes straight to the
                ' underlying list.
                If Index > List.Count - 1 Then
                    Return Nothing
                Else
                    Return CType(List(Index), clsStrake)
                End If
            End Get
        End Property
        'Ok
        Public Sub FileIO(ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String, _
                          ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double)
            ' Reads or writes the strakes as keyed lines through MecaFileIO.LineIO, one key per
            ' field, each key being Variable plus a suffix and the index. Example: Variable
            ' "Riser" and index 0 give the key "Riser_Strakes_Bot_0". With Extract False the whole
            ' list is handled. With Extract True only strakes still flagged in the TopEl/BotEl
            ' window are written, with their elevations made relative to BotEl.
            Try
                ' Use this to extract or insert the stacks between Top El and bot EL
                If Extract = False Then   ' Extracts All the Stacks
                    ' On WRITE the count is the list size. On READ it starts at 0, and the loop
                    ' runs only when LineIO supplies a positive count from the file.
                    Dim nInstances As Integer = 0
                    If ReadOrWrite = "WRITE" Then nInstances = List.Count
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Num", nInstances, 0)
                    If nInstances > 0 Then
                        For i = 0 To nInstances - 1
                            ' On READ a fresh strake receives the values from the file. On WRITE
                            ' it is replaced by the stored strake so that its fields are written
                            ' out.
                            Dim obj_Out As New clsStrake
                            If ReadOrWrite = "WRITE" Then obj_Out = CType(List(i), clsStrake)
                            With obj_Out
                                ' Str puts a leading space before non-negative numbers, so
                                ' trimming keeps keys such as "_Strakes_Top_2" free of spaces.
                                Dim ni As String = LTrim(RTrim(Str(i)))
                                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Bot_" & ni, .Bot, 0)
                                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Top_" & ni, .Top, 0)
                                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Shape_" & ni, .Shape, 0)
                                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Thick_" & ni, .Thick, 0)
                                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Width_" & ni, .Width, 0)
                                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Pitch_" & ni, .Pitch, 0)
                                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Insul_" & ni, .Insul, 0)
                                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_StandOff_" & ni, .StandOff, 0)
                                '**************************************************************************************************************************
                                If ReadOrWrite = "READ" Then
                                    ' Only strakes with positive Top, Thick and Width are kept, so
                                    ' zero rows in a file are dropped and list indexes can differ
                                    ' from file indexes. Read strakes are appended to whatever the
                                    ' list already holds.
                                    If .Top > 0 And .Thick > 0 And .Width > 0 Then
                                        List.Add(obj_Out)
                                    End If
                                End If
                            End With
                        Next i
                    End If

                    'Put all stacks that are within Top El and bot EL into the output stack collection
                Else
                    ' Extract mode scans this collection's strakes and gathers the ones still
                    ' flagged in range into a temporary collection. It then writes that collection
                    ' with the same keys as the full mode.
                    Dim objCol_Out As New clsStrake_Collection
                    Dim SplitFlag As Boolean = True
                    For i = 0 To Me.List.Count - 1
                        Dim objStrake As clsStrake = CType(Me.List(i), clsStrake)
                        'Check for total out off range
                        If objStrake.Top < BotEl Then
                            SplitFlag = False
                        ElseIf objStrake.Bot > TopEl Then
                            SplitFlag = False
                        End If
                        'Adjust the Top and Bots of splitted objects within range
                        If MecaFunctions.ElevMatch(CSng(TopEl), CSng(objStrake.Top)) Then objStrake.Top = TopEl
                        If objStrake.Top <= TopEl Then objStrake.Top = TopEl - BotEl
                        If objStrake.Bot > BotEl Then objStrake.Bot = objStrake.Bot - BotEl
                        If SplitFlag Then objCol_Out.Add(objStrake)
                    Next
                    ' The count key is written before the entries, so a full-mode reader can size
                    ' its loop from it.
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Num", objCol_Out.Count, 0)
                    For i = 0 To objCol_Out.Count - 1
                        ' objCol_Out(i) goes through the Item property, which stays in range here
                        ' because i stops at Count-1.
                        With objCol_Out(i)
                            Dim ni As String = LTrim(RTrim(Str(i)))
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Bot_" & ni, .Bot, 0)
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Top_" & ni, .Top, 0)
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Shape_" & ni, .Shape, 0)
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Thick_" & ni, .Thick, 0)
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Width_" & ni, .Width, 0)
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Pitch_" & ni, .Pitch, 0)
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_Insul_" & ni, .Insul, 0)
                            MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Strakes_StandOff_" & ni, .StandOff, 0)
                        End With
                    Next i
                End If
            Catch myerror As Exception
                ' Any failure from LineIO or the casts is passed on to the caller.
                Throw myerror
            End Try
        End Sub
        'Ok
        Public Function Clone() As clsStrake_Collection
            ' Makes a new collection holding the same strake objects. Adding or removing entries
            ' is independent between the two, but editing a strake's fields, as FileIO's extract
            ' mode does, changes it in both.
            Dim objCol_Out As New clsStrake_Collection
            For Each obj As clsStrake In Me.List
                Dim objIns As clsStrake = obj
                objCol_Out.Add(objIns)
            Next
            Return objCol_Out
        End Function

        Public Function Arraylist_Elev() As ArrayList
            ' Returns elevations in pairs, Top then Bot for each strake in list order. An empty
            ' list gives an empty ArrayList, and n strakes give 2n entries.
            Dim objout As New ArrayList
            For Each obj As clsStrake In List
                objout.Add(obj.Top)
                objout.Add(obj.Bot)
            Next
            Return objout
        End Function
        'Ok
        Public Sub Wt_COG(ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection, _
                             ByRef Wt As Double, ByRef COG As Double, ByRef RisMasses As MecaLibrary.MembJointLoads.clsRisMembJointLoad_Collection, _
                             ByRef Diameters As MecaLibrary.Riser_Diameters.clsDiameter_Collection, _
                             ByVal Units As String, ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection)
            ' Computes each strake's weight from its vane geometry and sums the weights into Wt.
            ' COG is the weight-weighted mean elevation. Each strake is recorded as a uniform dead
            ' load on RisMasses, and a summary and a table are added to Output. Wt and COG are
            ' reset first, so with an empty list both come back 0 and nothing is output.
            Try
                'Tables Array list
                Dim arr_El_Top As New ArrayList
                Dim arr_El_Bot As New ArrayList
                Dim arr_Wt_Uni As New ArrayList
                Dim arr_Wt As New ArrayList
                Dim arr_El_COG As New ArrayList

                Wt = 0
                COG = 0
                If List.Count > 0 Then
                    For Each obj As clsStrake In List
                        With obj
                            'Get the Diameter at the Top of the Stack Between Top and Bot
                            Dim dia As Double = Diameters.FindDia(.Top, Nothing, False) * 12 + 2 * .Insul
                            ' Gives the length of one vane over one wrap, in inches, as the
                            ' hypotenuse of the circumference at dia+StandOff+2*Width and the
                            ' pitch in inches. Example: FindDia 2, Insul 0, StandOff 1, Width 3
                            ' and Pitch 10 give dia 24, circumference 3.14159*31 = 97.39, rise
                            ' 120, and tlen about 154.5.
                            Dim tlen As Double = ((3.14159 * (dia + .StandOff + 2 * .Width)) ^ 2 + (.Pitch * 12) ^ 2) ^ 0.5
                            'Number of Complete Wraps
                            Dim Wraps As Double = (.Top - .Bot) / .Pitch
                            'Painted Area in 2. Length converted to Ft
                            Dim Area As Double = 2 * .Width * tlen * 3 * Wraps / 144
                            'Weight of Strake and Clips
                            Dim xWt As Double = Area * .Thick * 40.8 / 2
                            ' Continuing the example with Top 100, Bot 50 and Thick 0.25: Wraps is
                            ' 5 and Area = 2*3*154.5*3*5/144 = 96.6 (both faces, three vanes,
                            ' square inches to square feet). The weight is 96.6*0.25*40.8/2, about
                            ' 493, and the 1.5 factor here raises it to about 739. That gives a
                            ' linear weight of about 14.8 per unit of elevation.
                            xWt = xWt * 1.5
                            'Linear Weight
                            Dim xWt_lin As Double = xWt / (.Top - .Bot)
                            'El of COG of linear weight
                            Dim El_Cog As Double = (.Top + .Bot) / 2
                            ' Top equal to Bot makes the linear weight a Double 0/0, giving NaN
                            ' rather than an exception; IsStrakeEmpty reports that case.
                            Wt += xWt
                            ' COG accumulates elevation times weight here and is divided by the
                            ' total after the loop.
                            COG += El_Cog * xWt
                            'Load the Table data
                            arr_El_Top.Add(.Top)
                            arr_El_Bot.Add(.Bot)
                            arr_Wt_Uni.Add(xWt_lin)
                            arr_Wt.Add(xWt)
                            arr_El_COG.Add(El_Cog)
                            'Set the total weight on the riser
                            RisMasses.AddMembUni_lb_per_ft("Strake", .Top, .Bot, xWt_lin, "Dead", xWt_lin)
                        End With
                    Next
                    'The Output total weight and COG and update the TOC
                    arr_El_Top.Add("Total")
                    arr_El_Bot.Add("")
                    arr_Wt_Uni.Add("")
                    ' This is the weighted mean elevation. Example: 100 at elevation 75 and 300 at
                    ' elevation 25 give (7500+7500)/400 = 37.5. If the total weight is 0, this
                    ' Double division yields NaN.
                    COG = COG / Wt
                    arr_Wt.Add(Wt)
                    arr_El_COG.Add(COG)

                    Dim Wt_Str As String = MecaUnits.Unit_Wt.SendStrToForm(Wt, Units, True, False)
                    Dim COG_Str As String = MecaUnits.Unit_Elev.SendStrToForm(COG, Units, True, False)
                    Output.AddWtCog("Helical Strakes", Wt, COG, TOC)

                    'Add Tthe Table Data
                    Dim objTable As New MecaLibrary.MecaTables.clsTableData
                    With objTable
                        .Cols.AddCol("El Top", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_El_Top, "ENGLISH", Units)
                        .Cols.AddCol("El Bot", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_El_Bot, "ENGLISH", Units)
                        .Cols.AddCol("El COG", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_El_COG, "ENGLISH", Units)
                        .Cols.AddCol("Lin Wt", "", MecaUnits.Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_Wt_Uni, "ENGLISH", Units)
                        .Cols.AddCol("TOt Wt", "", MecaUnits.Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_Wt, "ENGLISH", Units)
                        .SetAll("    ", "", "", 4, 90, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, False, True, True, HorizontalAlignment.Left, False)
                    End With
                    Output.AddTable(objTable, Nothing)
                    Output.AddBlank()
                End If

            Catch myerror As Exception
                Throw myerror
            End Try
        End Sub
        'Ok
        Public Function Generate_Output(ByVal Units As String, ByVal Diameters As MecaLibrary.Riser_Diameters.clsDiameter_Collection, ByVal RefElevs As MecaLibrary.Meca_RefElevs.clsRefElevs) As MecaLibrary.MecaOutput.clsOutput_Collection
            ' Builds a report section for every strake with Top above 0, repeating the Wt_COG
            ' geometry and weight formulas. Strakes with Top 0 or below are skipped silently.
            ' Unlike Wt_COG, it does not touch loads, totals or the TOC.
            Dim Output As New MecaLibrary.MecaOutput.clsOutput_Collection
            Try
                For Each obj As clsStrake In List
                    With obj
                        If .Top > 0 Then
                            'Get the Diameter at the Top of the Stack Between Top and Bot
                            Dim dia As Double = Diameters.FindDia(.Top, Nothing, False) * 12 + 2 * .Insul
                            Dim tlen As Double = ((3.14159 * (dia + .StandOff + 2 * .Width)) ^ 2 + (.Pitch * 12) ^ 2) ^ 0.5
                            Dim Wraps As Double = (.Top - .Bot) / .Pitch
                            Dim Area As Double = 2 * .Width * tlen * 3 * Wraps / 144
                            'Weight of Strake and Clips
                            Dim xWt As Double = Area * .Thick * 40.8 / 2
                            xWt = xWt * 1.5
                            'Linear Weight
                            Dim xWt_lin As Double = xWt / (.Top - .Bot)

                            Output.AddBlank()
                            Output.AddHdr("    Helical Strakes", "Helical Strakes: (3 Vanes 120 deg apart assumed)", "", "NEUTRAL", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)

                            ' Only the displayed elevations are shifted by RefElevs.Elev_Adj; the
                            ' stored strake values stay unchanged.
                            Output.Add("ElTop", "Top Strake Elevation", .Top + RefElevs.Elev_Adj, "ENGLISH", MecaUnits.Unit_Elev, Nothing)
                            Output.Add("ElBot", "Bottom Strake Elevation", .Bot + RefElevs.Elev_Adj, "ENGLISH", MecaUnits.Unit_Elev, Nothing)
                            Output.Add("Pitch", "Strake Pitch (One complete wrap)", .Pitch, "ENGLISH", MecaUnits.Unit_Elev, Nothing)
                            Output.Add("Width", "Strake Width", .Width, "ENGLISH", MecaUnits.Unit_Len, Nothing)
                            Output.Add("Thick", "Strake Thickness", .Thick, "ENGLISH", MecaUnits.Unit_Len, Nothing)
                            Output.Add("ShapeFac", "Strake Shape Factor (Applied to bare stack shell)", .Shape, "ENGLISH", MecaUnits.Unit_None2, Nothing)
                            Output.Add("Tinss", "External Insulation Thickness", .Insul, "ENGLISH", MecaUnits.Unit_Len, Nothing)
                            Output.Add("SO", "Stand-off from OD of shell to strake", .StandOff, "ENGLISH", MecaUnits.Unit_Len, Nothing)
                            ' tlen is one vane over one wrap in inches, so this line multiplies by
                            ' the three vanes and divides by 12 to give feet.
                            Output.Add("Len", "Total Length of Strakes (all 3 vanes)", tlen * 3 / 12, "ENGLISH", MecaUnits.Unit_Elev, Nothing)
                            Output.Add("Area", "Total Painted Area of Strakes (all 3 vanes)", Area, "ENGLISH", MecaUnits.Unit_Len_2, Nothing)
                            Output.Add("Wraps", "Total Number of Wraps (Top elev - Bot elev)/ Pitch", Wraps, "ENGLISH", MecaUnits.Unit_None2, Nothing)
                            Output.Add("WtUni", "Estimated Linear Weight of Strakes and Clips", xWt_lin, "ENGLISH", MecaUnits.Unit_WtUni, Nothing)
                            Output.Add("Wt", "Estimated total Weight of Strakes and Clips", xWt, "ENGLISH", MecaUnits.Unit_Wt, Nothing)
                            Output.AddBlank()
                        End If
                    End With
                Next
                Return Output
            Catch myerror As Exception
                Throw myerror
            End Try
        End Function
        'ok
        Public Function IsStraked(ByVal Elev As Double) As Boolean
            ' Exit Try jumps past the reset to False below, so True is returned as soon as Elev
            ' matches a strake Top within ElevMatch or lies above Bot and up to Top. An empty list
            ' or no match gives False. Example: a strake from 50 to 100 gives True for 75 and 100,
            ' and False for 50 unless ElevMatch counts it equal to Top.
            Dim Straked As Boolean = False
            Try
                For Each Obj As clsStrake In List
                    If MecaFunctions.ElevMatch(CSng(Elev), CSng(Obj.Top)) Then
                        Straked = True
                        Exit Try
                    ElseIf Elev <= Obj.Top And Elev > Obj.Bot Then
                        Straked = True
                        Exit Try
                    End If
                Next
                Straked = False
            Catch myerror As Exception
                Throw myerror
            End Try
            Return Straked
        End Function
        'ok
        Public Function WindArea(ByRef RisElems As MecaLibrary.Riser_Elements.clsRisElem_Collection, ByVal Codes As Module_Codes.clsCodes, ByVal Units As String) As MecaLibrary.MecaOutput.clsOutput_Collection
            ' Acts only for the BS6399 wind code and a non-empty list. Each strake then adds twice
            ' its width, in feet, to the Attach wind area of the riser elements it spans, and a
            ' table of strake widths and areas is returned. Otherwise the returned Output is
            ' empty.
            Dim Output As New MecaLibrary.MecaOutput.clsOutput_Collection
            Try

                If List.Count > 0 And Codes.Wind = "Code_Wind_BS6399" Then
                    Output.AddLine("Wind Area: Strakes Criteria for BS6399", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Output.AddLine("   The Baseplate wind area is included in the 'Attachment' category.", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Output.AddBlank()
                    Dim arr_El_Top As New ArrayList
                    Dim arr_El_Bot As New ArrayList
                    Dim arr_Wdth As New ArrayList
                    Dim arr_Wt As New ArrayList

                    For i As Integer = 0 To List.Count - 1
                        Dim objStk As clsStrake = CType(List(i), clsStrake)
                        With objStk
                            Dim Ind_Start As Integer
                            Dim Ind_End As Integer
                            ' Finds the span of riser elements. Ind_Start is the last element
                            ' whose Elev matches the strake Top. Ind_End is one index before the
                            ' last element whose bottom elevation, from RisElems.ElBot, matches
                            ' the strake Bot.
                            For ie As Integer = 0 To RisElems.Count - 1
                                Dim objelem As MecaLibrary.Riser_Elements.clsRisElem = RisElems.Item(ie)
                                Dim objWind As MecaLibrary.Module_WindAreas.clsWindArea = objelem.WindAreas
                                Dim xEl As Double = objelem.Elev
                                Dim xElBot As Double = RisElems.ElBot(objelem)
                                If MecaFunctions.ElevMatch(CSng(.Top), CSng(xEl)) Then Ind_Start = ie
                                If MecaFunctions.ElevMatch(CSng(.Bot), CSng(xElBot)) Then Ind_End = ie - 1
                            Next
                            ' If Ind_End is below Ind_Start, the loop does not run and no area is
                            ' added. Example: Width 6 adds 6*2/12 = 1.0 to each spanned element's
                            ' Attach.
                            For iie As Integer = Ind_Start To Ind_End
                                Dim objS As MecaLibrary.Riser_Elements.clsRisElem = RisElems.Item(iie)
                                Dim objWind As MecaLibrary.Module_WindAreas.clsWindArea = objS.WindAreas
                                ' Attach is changed on the element objects held by RisElems, so
                                ' calling WindArea twice adds the area twice.
                                objWind.Attach += .Width * 2 / 12
                            Next
                            arr_El_Top.Add(.Top)
                            arr_El_Bot.Add(.Bot)
                            ' The width column is in feet, and the Wind Area column holds the same
                            ' doubled width that was added to Attach above.
                            arr_Wdth.Add(.Width / 12)
                            arr_Wt.Add(.Width * 2 / 12)
                        End With
                    Next

                    Dim objTable As New MecaLibrary.MecaTables.clsTableData
                    With objTable.Cols
                        .AddCol("Elev Top", "", MecaUnits.Unit_Elev, HorizontalAlignment.Left, HorizontalAlignment.Center, arr_El_Top, "ENGLISH", Units)
                        .AddCol("Elev Bot", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_El_Bot, "ENGLISH", Units)
                        .AddCol("Strake Width", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_Wdth, "ENGLISH", Units)
                        .AddCol("Wind Area", "", MecaUnits.Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_Wt, "ENGLISH", Units)
                    End With
                    objTable.SetAll("    ", "    Wind Area: Helical Strakes", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, False, True, True, HorizontalAlignment.Left, False)
                    Dim TOC As New MecaLibrary.MecaOutput.clsTOC_Collection
                    Output.AddTable(objTable, Nothing)
                    Output.AddBlank()
                End If
                Return Output

            Catch myerror As Exception
                Throw myerror
            End Try
        End Function
        'Ok
        Public Function IsStrakeEmpty() As Boolean
            ' Returns True when there are no strakes, or when any strake has zero Width, zero
            ' Thick or Top equal to Bot, the cases that make the weight results zero or NaN. One
            ' such strake is enough, even if the others are valid.
            Dim Empty As Boolean = False
            If List Is Nothing Or List.Count = 0 Then
                Empty = True
                Return Empty
            Else
                For Each obj As clsStrake In List
                    With obj
                        If .Width = 0 Or .Thick = 0 Or .Top = .Bot Then
                            Empty = True
                            Return Empty
                        End If
                    End With
                Next
                Empty = False
                Return Empty
            End If
        End Function
    End Class '**********************************************************************************************
End Module
