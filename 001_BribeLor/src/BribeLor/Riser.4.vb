' Builds the riser's weight and centre-of-gravity report, and along the way rebuilds the shared
' RisMasses collection of distributed and point masses. CalcWeightSummary first weighs the shell
' segment by segment. It then calls each attached component (stiffeners, ladders, platforms,
' rings, piping, refractory, jackets, flare, strakes, dampers, baseplate, flanges, guys,
' attachments, external and live loads) for a weight, an elevation and a detail section, passing
' RisMasses to each weight call. Every contributor becomes one row in three parallel lists that
' feed the summary table and the overall weighted COG. The results are also stored on the object
' as uncorroded and corroded weight and COG, and the total is added to the check output under
' Title.
Imports BribeLor
Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.Meca_CheckOutput
Imports IxmeTo
Imports IxmeTo.Module_Damping
Imports MecaLibrary.Riser_Module
Imports IxmeTo.GenAttachUni
Imports IxmeTo.GenAttachConc
Imports MecaLibrary.Baseplate_Module
Imports IxmeTo.Platform_Module

Namespace BribeLor
    Partial Public Module Riser

        Partial Public Class clsRiser
            Implements ICloneable

            ''' <summary>
            ''' Returns the summary collection: the summary table, followed by all detail sections
            ''' only when Incl_Details is True. On an exception it either rethrows or, when
            ''' ShowErrors is set, logs the error and returns whatever summary was built before the
            ''' failure.
            ''' </summary>
            Public Function CalcWeightSummary(ByRef TOC As clsTOC_Collection, ByVal LoadFac_Col As clsLoadFac_Collection, ByVal Title As String, ByVal Incl_Details As Boolean, ByRef CheckOut As clsCheckOutput_Collection) As clsOutput_Collection
                ' Working set of load cases: a single Dead case at factor 1.0 when the caller
                ' passes Nothing, otherwise a clone, so this method iterates its own copy.
                Dim LoadFac As New clsLoadFac_Collection
                If LoadFac_Col Is Nothing Then
                    LoadFac.Add("Dead", 1.0)
                Else
                    LoadFac = LoadFac_Col.Clone
                End If

                ' Output gathers the per-component detail sections, while Output_Summ is the
                ' collection actually returned and receives the summary table first.
                Dim Output As New clsOutput_Collection
                Dim Output_Summ As New clsOutput_Collection

                Try
                    ' Desc_List, w_list and Height_list are parallel. Each contributor adds
                    ' exactly one entry to each, in the same order, and the final table and
                    ' overall COG pair them by index. A new component must add to all three or
                    ' later rows will shift. The remaining lists are columns of the shell-ring
                    ' detail table.
                    Dim Desc_List As New ArrayList
                    Dim w_list As New ArrayList
                    Dim Height_list As New ArrayList
                    Dim ElevB_List As New ArrayList
                    Dim ElevT_List As New ArrayList
                    Dim Ring_Elev As New ArrayList
                    Dim OD_list As New ArrayList
                    Dim Thk_list As New ArrayList
                    Dim Dens_list As New ArrayList
                    Dim Wt_Uni_List As New ArrayList
                    Dim Wt_List As New ArrayList
                    Dim WtNC_List As New ArrayList
                    ' Wt_Tot and cog_num accumulate total weight and weight times height over all
                    ' summary rows; cog_num becomes the overall COG after the division at the end.
                    Dim Wt_Tot As Double
                    Dim cog_num As Double
                    ' Wt_Ring and Wt_RingC hold the shell weight at full thickness and at corroded
                    ' thickness; their difference produces the corroded total at the end.
                    Dim Wt_Ring As Single
                    Dim Wt_RingC As Single
                    Dim Wt_Base As Double
                    Dim Elev_Base As Double

                    ' RisMasses is emptied before any component is weighed, so each run rebuilds
                    ' the mass list from scratch instead of appending to a previous run.
                    Call RisMasses.Clear()

                    ' The shell and all component weights are computed only for entries whose
                    ' LoadType is "Dead". Other load types contribute only through the attachment,
                    ' external-load and live-load loops further down.
                    For Each LoadFac_Obj As clsLoadFac In LoadFac
                        If LoadFac_Obj.LoadType = "Dead" Then
                            Dim Num As Single = 0
                            Dim Denom As Single = 0
                            Dim Num_NC As Single = 0
                            Dim Denom_NC As Single = 0
                            Dim TopLbl As String = ""
                            Dim IDx_Bot As Integer
                            ' With a flare, the first element whose Elev matches Stack_Ht minus
                            ' Flare.Length/12 becomes the first one weighed as shell, and the
                            ' flare gets its own row further down. If no elevation matches,
                            ' IDx_Bot keeps its default of 0 and the whole list is weighed.
                            If Flare.Type <> "None" Then
                                Dim IDx_Top As Integer = Elems_Wt.Count - 1
                                For IDx = 0 To IDx_Top
                                    Dim Elem_obj As clsRisElem = Elems_Wt(IDx)
                                    If ElevMatch(Elem_obj.Elev, (Stack_Ht - Flare.Length / 12)) Then
                                        IDx_Bot = IDx
                                        Exit For
                                    End If
                                Next
                            Else
                                IDx_Bot = 0
                            End If
                            Dim ElNum As Integer = 0
                            ' The ring totals are reset at the start of each Dead pass, so the
                            ' corroded adjustment at the end reflects only the last pass.
                            Wt_RingC = 0
                            Wt_Ring = 0
                            ' Each element is paired with the next one. Its Elev is Elev_Bot and
                            ' the next element's Elev is Elev_Top, and the last element runs down
                            ' to elevation 0. deltaH is therefore positive when Elev falls along
                            ' the list.
                            For IDx = IDx_Bot To Elems_Wt.Count - 1
                                Dim Elem_Obj As clsRisElem = Elems_Wt(IDx)

                                Dim OD_Bot As Double = Elem_Obj.OD
                                Dim Dia_Bot As Double = Elem_Obj.Dia
                                Dim Elev_Bot As Double = Elem_Obj.Elev
                                Dim Thk_Bot As Double = Elem_Obj.Thk
                                Dim CA_Bot As Double = Elem_Obj.CA

                                Dim OD_Top As Double
                                Dim Dia_Top As Double
                                Dim Elev_Top As Double

                                If IDx = Elems_Wt.Count - 1 Then
                                    OD_Top = Elem_Obj.OD
                                    Dia_Top = Elem_Obj.Dia
                                    Elev_Top = 0
                                Else
                                    Dim Elem_Obj_Next As clsRisElem = Elems_Wt(IDx + 1)
                                    OD_Top = Elem_Obj_Next.OD
                                    Dia_Top = Elem_Obj_Next.Dia
                                    Elev_Top = Elem_Obj_Next.Elev
                                End If

                                Dim deltaH As Double = (Elev_Bot - Elev_Top)
                                ' A zero OD or a zero-length segment ends the shell loop entirely,
                                ' so elements after it are neither weighed nor tabulated.
                                If OD_Bot = 0 Or deltaH = 0 Then Exit For

                                ElNum += 1

                                Dim Wt As Double
                                Dim Wt_NC As Single
                                ' Equal Dia at both ends is treated as a straight cylinder using
                                ' the element's weight per unit length. WtUni(True) gives the
                                ' value accumulated into Wt_RingC, the corroded ring total.
                                If Dia_Bot = Dia_Top Then

                                    OD_list.Add(OD_Bot)
                                    Thk_list.Add(Thk_Bot)

                                    Wt = Elem_Obj.WtUni(False) * deltaH
                                    Wt_Ring += Wt
                                    Wt_NC = Elem_Obj.WtUni(True) * deltaH
                                    Wt_RingC += Wt_NC
                                Else
                                    '' This assumes no transition within the cylinder. Needs modification if Beta_Up and Beta_Low are different
                                    Wt = ConeWt(OD_Bot * 12, OD_Top * 12, Thk_Bot, deltaH * 12, Elem_Obj.Dens * 1)
                                    Wt_Ring += Wt
                                    ' The corroded cone weight repeats ConeWt with the thickness
                                    ' reduced by CA_Bot. Diameters and length are passed in inches
                                    ' (feet times 12).
                                    Wt_NC = ConeWt(OD_Bot * 12, OD_Top * 12, (Thk_Bot - CA_Bot), deltaH * 12, Elem_Obj.Dens * 1)
                                    Wt_RingC += Wt_NC
                                    ' The tabulated OD for a cone is that of a straight cylinder
                                    ' with thickness t and the same length that would weigh Wt.
                                    ' From W = π(D·t − t²)·L·ρ with ρ = Dens/1728 per cubic inch,
                                    ' D = (4W/(πLρ) + 4t²)/(4t), divided by 12 to return to feet.
                                    ' Example: W = 2539, t = 0.5, L = 120 and Dens = 490 give (95
                                    ' + 1)/2 = 48 in, i.e. 4 ft.
                                    OD_list.Add(((Wt * 4 / (Math.PI * (deltaH * 12) * (Elem_Obj.Dens / 1728) * 1) + 4 * Thk_Bot ^ 2) / (4 * Thk_Bot)) / 12)
                                    Thk_list.Add(Thk_Bot)
                                    ' Once any tapered segment is met, this note is printed below
                                    ' the shell table.
                                    TopLbl = "Circumferences based on {t}"
                                End If

                                ' A segment's weight acts at its mid-height. Num and Denom
                                ' accumulate weight moment and weight, giving the shell COG as
                                ' Num/Denom after the loop.
                                Dim Elev As Double = (Elev_Top + deltaH / 2)
                                Ring_Elev.Add(Elev)
                                Dens_list.Add(Elem_Obj.Dens)
                                Wt_List.Add(Wt)
                                ' Weight per unit height of the segment, shown in its own column
                                ' of the shell table.
                                Wt_Uni_List.Add(Wt / deltaH)
                                WtNC_List.Add(Wt_NC)
                                ElevT_List.Add(Elev_Top)
                                ElevB_List.Add(Elev_Bot)
                                Denom += Wt
                                Num += Wt * Elev
                                ' Each segment is registered in RisMasses as a uniform dead load
                                ' per unit length between its two elevations, with the corroded
                                ' value as the last argument.
                                Call RisMasses.AddMembUni_lb_per_ft("Shell ring", Elev_Bot, Elev_Top, Wt / deltaH, "Dead", Wt_NC / deltaH)
                            Next
                            ' Closing row of the shell table: blank cells except the two weight
                            ' columns, which get their totals, and the COG column, which gets the
                            ' overall shell COG. Each sum is evaluated before the total is
                            ' appended, so the total does not count itself.
                            ElevB_List.Add("")
                            ElevT_List.Add("")
                            OD_list.Add("")
                            Thk_list.Add("")
                            Dens_list.Add("")
                            Wt_Uni_List.Add("")
                            Wt_List.Add(Arraylist_Summation(Wt_List))
                            WtNC_List.Add(Arraylist_Summation(WtNC_List))
                            Dim Wt_Shell As Double = Denom
                            Dim Elev_Shell As Double = Num / Denom
                            Ring_Elev.Add(Elev_Shell)

                            ' The shell row's description quotes the corroded ring weight Wt_RingC
                            ' formatted in weight units.
                            Dim Wt_str As String = Unit_Wt.SendStrToForm(Wt_RingC, Units, True, False)
                            Dim Elev_str As String = Unit_Elev.SendStrToForm(Elev_Base, Units, True, True)
                            Desc_List.Add("Shell-Ring Weight (t = " & Wt_str & ")")

                            ' First summary row: total shell weight at its COG.
                            w_list.Add(Wt_Shell)
                            Height_list.Add(Elev_Shell)

                            Output.AddBlank()
                            Output.AddWtCog("Shell Weight", Wt_Shell, Elev_Shell, TOC)

                            Dim Table_Data As New clsTableData
                            With Table_Data
                                .Cols.AddCol("Elevation", "Bottom", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElevB_List, Str_No_Value, Units)
                                .Cols.AddCol("Elevation", "Top", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElevT_List, Str_No_Value, Units)
                                .Cols.AddCol("Elevation", "C.O.G.", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Ring_Elev, Str_No_Value, Units)
                                .Cols.AddCol(Resources2.StringTable.GetString(96192), "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, OD_list, Str_No_Value, Units)
                                .Cols.AddCol(Resources2.StringTable.GetString(97130), "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Thk_list, Str_No_Value, Units)
                                .Cols.AddCol(Resources2.StringTable.GetString(97140), "", Unit_Density, HorizontalAlignment.Right, HorizontalAlignment.Center, Dens_list, Str_No_Value, Units)
                                .Cols.AddCol("Weight", Resources2.StringTable.GetString(35756), Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, WtNC_List, Str_No_Value, Units)
                                .Cols.AddCol("Support Pad", Resources2.StringTable.GetString(97182), Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, Wt_Uni_List, Str_No_Value, Units)
                                .Cols.AddCol("Weight", Resources2.StringTable.GetString(97182), Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, Wt_List, Str_No_Value, Units)
                                .SetAll(Str_NoTOC2, "", "", 4, 85, Font_Normal, Font_Normal, True, True, False, True, True)
                            End With
                            Output.AddTable(Table_Data)
                            Output.AddBlank()

                            If TopLbl <> "" Then
                                Output.AddLine(TopLbl)
                                Output.AddBlank()
                            End If

                            Dim Output_Vert As New clsOutput_Collection
                            Dim Wt_Vert, Elev_Vert As Double
                            ' Each component call below fills its own detail collection and
                            ' returns a weight and elevation. Unless noted otherwise, a component
                            ' gets a detail section and summary row only when its weight is
                            ' positive.
                            Call VerStiffs.Wt_COG(Output_Vert, Wt_Vert, Elev_Vert, Units, TOC, RisMatls, RisMasses)
                            If Wt_Vert > 0 Then
                                Output.Add(Output_Vert)
                                Desc_List.Add(Str_NoTOC3)
                                w_list.Add(Wt_Vert)
                                Height_list.Add(Elev_Vert)
                            End If

                            Dim RTBOut As New RichTextBox
                            Dim Output_Ladders As New clsOutput_Collection
                            Dim Wt_Ladders, Elev_Ladders As Double
                            Call Ladders.Wt_COG(Output_Ladders, Wt_Ladders, Elev_Ladders, RisMasses, Units, TOC)
                            If Wt_Ladders > 0 Then
                                Output.Add(Output_Ladders)
                                Desc_List.Add(Str_NoTOC5)
                                w_list.Add(Wt_Ladders)
                                Height_list.Add(Elev_Ladders)
                            End If

                            Dim Output_Plats As New clsOutput_Collection
                            Dim Wt_Plats, Elev_Plats As Double
                            ' Platforms get a row whenever any exist, even if the returned weight
                            ' is zero.
                            If Platforms.Count > 0 Then
                                Platforms.Wt_COG(Output_Plats, Wt_Plats, Elev_Plats, Units, RisMasses, TOC, Diameters, Stack_Ht)
                                Output.Add(Output_Plats)
                                w_list.Add(Wt_Plats)
                                Height_list.Add(Elev_Plats)
                                Desc_List.Add(Str_NoTOC6)
                            End If

                            Dim Output_Stiff As New clsOutput_Collection
                            Dim Wt_Stiff, Elev_Stiff As Double
                            Call RiserStiffRings.Wt_COG(Output_Stiff, Wt_Stiff, Elev_Stiff, Diameters, Thickness, RisMasses, Units, TOC)
                            If Wt_Stiff > 0 Then
                                Output.Add(Output_Stiff)
                                Desc_List.Add(Str_NoTOC4)
                                w_list.Add(Wt_Stiff)
                                Height_list.Add(Elev_Stiff)
                            End If

                            Dim Output_Piping As New clsOutput_Collection
                            Dim Wt_Piping, Elev_Piping As Double
                            Piping.Wt_COG(Output_Piping, Wt_Piping, Elev_Piping,
                                          TOC, RisMasses, Units)
                            If Wt_Piping > 0 Then
                                Output.Add(Output_Piping)
                                Desc_List.Add(Str_NoTOC7)
                                w_list.Add(Wt_Piping)
                                Height_list.Add(Elev_Piping)
                            End If

                            Dim Output_Refract As New clsOutput_Collection
                            Dim Wt_Refract, Elev_Refract As Double
                            ' Refractory and jackets receive Elems_Wt, the same element list the
                            ' shell loop used.
                            Refractory.WT_COG(Output_Refract, Wt_Refract, Elev_Refract, Units, Elems_Wt, RisMasses, TOC)
                            If Wt_Refract > 0 Then
                                Output.Add(Output_Refract)
                                Desc_List.Add(Resources2.StringTable.GetString(63462))
                                w_list.Add(Wt_Refract)
                                Height_list.Add(Elev_Refract)
                            End If

                            Dim Output_Jackets As New clsOutput_Collection
                            Dim Wt_Jackets, Elev_Jackets As Double
                            Jackets.Wt_COG(Output_Jackets, Wt_Jackets, Elev_Jackets, Elems_Wt, Units, RisMatls, TOC, RisMasses)
                            If Wt_Jackets > 0 Then
                                Output.Add(Output_Jackets)
                                w_list.Add(Wt_Jackets)
                                Height_list.Add(Elev_Jackets)
                                Desc_List.Add("Cooling Jacket/Sleeve")
                            End If

                            ' Flare weight is requested only when a flare type is set, matching
                            ' the shell loop that started at the flare base.
                            If Flare.Type <> "None" Then
                                Dim Output_Flare As New clsOutput_Collection
                                Dim Wt_Flare, Elev_Flare As Double
                                Flare.Wt_COG(Output_Flare, Wt_Flare, Elev_Flare, Units, Stack_Ht, RisMasses)
                                If Wt_Flare > 0 Then
                                    Output.Add(Output_Flare)
                                    w_list.Add(Wt_Flare)
                                    Height_list.Add(Elev_Flare)
                                    Desc_List.Add(Str_FlareTitle)
                                End If
                            End If

                            ' Strakes are counted only when the damping criteria select strakes as
                            ' the vortex device. Their row is added without checking the weight.
                            If Strakes.Count > 0 And Damp_Criteria.Vortex_Device = VorDev_Strakes Then
                                Dim Output_Strake As New clsOutput_Collection
                                Dim Wt_Strake, Elev_Strake As Double
                                Strakes.Wt_COG(Output_Strake, Wt_Strake, Elev_Strake, RisMasses, Diameters, Units, TOC)
                                Output.Add(Output_Strake)
                                w_list.Add(Wt_Strake)
                                Height_list.Add(Elev_Strake)
                                Desc_List.Add("Vortex Suppression Strakes")
                            End If

                            'Tuned mass damper
                            If Damp_Criteria.Vortex_Device = VorDev_TMD Then
                                Dim Output_TMD As New clsOutput_Collection
                                For Each TMD As clsTMD In TMDCol
                                    ' Dampers whose ModeType matches str_Platform_Sing, compared
                                    ' case-insensitively, are skipped. Every other damper acts at
                                    ' its mass mid-height below the attachment: Elev 100 with
                                    ' Pend_Length 5 and Mass_Ht 2 gives 100 − 5 − 1 = 94. The same
                                    ' elevation is used for its joint dead load in RisMasses.
                                    If LCase(TMD.ModeType) <> LCase(str_Platform_Sing) Then
                                        Dim TMD_Elev As Double = TMD.Elev - TMD.Pend_Length - TMD.Mass_Ht / 2
                                        Output.Add(Output_TMD)
                                        w_list.Add(TMD.Wt)
                                        Height_list.Add(TMD_Elev)
                                        Desc_List.Add("TMD at EL " & TMD.Elev.ToString)
                                        RisMasses.AddJointLd("TMD load", TMD_Elev, TMD.Wt, "Dead", TMD.Wt)
                                    End If
                                Next
                            End If

                            'Tuned liquid damper
                            If Damp_Criteria.Vortex_Device = "TLD" Then
                                ' The liquid acts at the mid-height of Top and Bot and is spread
                                ' evenly over that span. Weight 2000 between Bot 100 and Top 110
                                ' gives 200 per unit length at 105. It is registered under the
                                ' "Liquid" load type rather than "Dead".
                                Dim Out_TLD As New clsOutput_Collection
                                With Damper
                                    Dim TLD_Elev As Double = (.Top + .Bot) / 2
                                    Dim UniLoading As Double = (.Wt() / (.Top - .Bot))
                                    w_list.Add(Damper.Wt)
                                    Height_list.Add(TLD_Elev)
                                    Desc_List.Add("TLD liquid")
                                    Call RisMasses.AddMembUni_lb_per_ft("TLD liquid", .Top, .Bot, UniLoading, "Liquid", UniLoading)
                                End With
                            End If

                            Dim Output_BP As New clsOutput_Collection
                            ' Baseplate results go straight into Wt_Base and Elev_Base, which are
                            ' declared at method level.
                            Baseplate.Wt_COG(Output_BP, Wt_Base, Elev_Base, Units, RisMasses,
                                      Diameters, Thickness, TOC, "None", 0.0, 0.0, 0.0)
                            If Wt_Base > 0 Then
                                Output.Add(Output_BP)
                                w_list.Add(Wt_Base)
                                Height_list.Add(Elev_Base)
                                Desc_List.Add(BP_Title)
                            End If

                            If StrucFlanges.Count > 0 Then
                                Dim Output_Flanges As New clsOutput_Collection
                                Dim Wt_Flanges, Elev_Flanges As Double
                                StrucFlanges.Wt_COG(Output_Flanges, Wt_Flanges, Elev_Flanges, Units, Diameters, Thickness, RisMasses, TOC)
                                If Wt_Flanges > 0 Then
                                    Output.Add(Output_Flanges)
                                    w_list.Add(Wt_Flanges)
                                    Height_list.Add(Elev_Flanges)
                                    Desc_List.Add(str_Flanges)
                                End If
                            End If

                            ' Lugs and wires are both weighed only when at least one guy exists.
                            If Guys.NumGuys > 0 Then

                                Dim Output_GuyLug As New clsOutput_Collection
                                Dim Wt_GuyLug, Elev_GuyLug As Double
                                Call Guys.WtGuyLug_COG(Output_GuyLug, Wt_GuyLug, Elev_GuyLug, Units, TOC, Diameters, Thickness, RisMasses)
                                If Wt_GuyLug > 0 Then
                                    Output.Add(Output_GuyLug)
                                    w_list.Add(Wt_GuyLug)
                                    Height_list.Add(Elev_GuyLug)
                                    Desc_List.Add("Guy Lugs and Bands")
                                End If
                            End If

                            If Guys.NumGuys > 0 Then
                                Dim Output_GuyWire As New clsOutput_Collection
                                Dim Wt_GuyWire, Elev_GuyWire As Double
                                ' CalcGuyLen runs first, so the wire weight uses lengths based on
                                ' the current Diameters and Thickness.
                                Call Guys.CalcGuyLen(Diameters, Thickness)
                                Call Guys.WtGuyWires_COG(Output_GuyWire, Wt_GuyWire, Elev_GuyWire, Units, TOC, RisMasses)
                                If Wt_GuyWire > 0 Then
                                    Output.Add(Output_GuyWire)
                                    w_list.Add(Wt_GuyWire)
                                    Height_list.Add(Elev_GuyWire)
                                    Desc_List.Add("Guy Wires")
                                End If
                            End If
                        End If
                    Next

                    ' allow for the possibility that none of the load cases is live load
                    Dim Wt_LL As Double = Nothing, Elev_LL As Double = Nothing, Mom_LL As Double = Nothing

                    ' Uniform general attachments are weighed once per load case, including
                    ' non-dead cases, using that case's factor. The Dead case uses the standard
                    ' description, while other cases name the load type and factor.
                    For Each LoadFac_Obj As clsLoadFac In LoadFac
                        Dim Output_GenAttach As New clsOutput_Collection
                        Dim Wt, Elev As Double
                        Call GenAttachUni.Wt_COG(Output_GenAttach, Wt, Elev, TOC, RisMasses, Units, LoadFac_Obj.LoadType, LoadFac_Obj.Factor)
                        If Wt > 0 Then
                            Output.Add(Output_GenAttach)
                            If LoadFac_Obj.LoadType = "Dead" Then
                                Desc_List.Add(str_UniUnits)
                            Else
                                Desc_List.Add("Uniform Units in " & LoadFac_Obj.LoadType & " Load Case (Factor:" & LoadFac_Obj.Factor.ToString & ")")
                            End If
                            w_list.Add(Wt)
                            Height_list.Add(Elev)
                        End If
                    Next


                    ' Concentrated attachments follow the same per-case pattern as the uniform
                    ' ones.
                    For Each LoadFac_Obj As clsLoadFac In LoadFac
                        Dim Output_GenAttach As New clsOutput_Collection
                        Dim Wt, Elev As Double
                        Call GenAttachConc.Wt_COG(Output_GenAttach, Wt, Elev, TOC, RisMasses, Units, LoadFac_Obj.LoadType, LoadFac_Obj.Factor)
                        If Wt > 0 Then
                            Output.Add(Output_GenAttach)
                            If LoadFac_Obj.LoadType = "Dead" Then
                                Desc_List.Add(str_ConcUnits)
                            Else
                                Desc_List.Add("Concentrated Units in " & LoadFac_Obj.LoadType & " Load Case (Factor:" & LoadFac_Obj.Factor.ToString & ")")
                            End If
                            w_list.Add(Wt)
                            Height_list.Add(Elev)
                        End If
                    Next

                    ' When any external loads exist, every load case adds a row, even when its
                    ' factored weight is zero.
                    If ExtLoads.Count > 0 Then
                        For Each LoadFac_Obj As clsLoadFac In LoadFac
                            Dim Output_ExtLoad As New clsOutput_Collection
                            Dim Wt, Elev As Double
                            Call ExtLoads.Wt_COG(Output_ExtLoad, Wt, Elev, Units, RisMasses, LoadFac_Obj.LoadType, LoadFac_Obj.Factor)
                            Output.Add(Output_ExtLoad)
                            w_list.Add(Wt)
                            Height_list.Add(Elev)
                            If LoadFac_Obj.LoadType = "Dead" Then
                                Desc_List.Add(str_ExtLoads)
                            Else
                                Desc_List.Add("External Loads from User Def Rxns in " & LoadFac_Obj.LoadType & " Load Case (Factor:" & LoadFac_Obj.Factor.ToString & ")")
                            End If
                        Next
                    End If

                    For Each LoadFac_Obj As clsLoadFac In LoadFac
                        ' For each Live case, each platform's surface area times the code
                        ' live-load pressure gives its live load, scaled by the case factor. Only
                        ' a positive factored load is added to RisMasses as a joint "Live" load at
                        ' the platform elevation and to the live-load weight and moment.
                        If LoadFac_Obj.LoadType = "Live" Then
                            Dim Output_PlatLive As New clsOutput_Collection
                            If Platforms.Count > 0 Then
                                ' Create a collection object to store the table entries
                                Dim AE1_col, AE2_col, AE3_col, AE4_col, AE5_col, AE6_col As New ArrayList
                                For Each Plat As clsPlatform In Platforms
                                    ' Get area at the platform
                                    Dim Plat_Area As Double = Plat.Surf_Area(Diameters, Thickness)
                                    Dim LiveLoad As Double = Plat_Area * Codes.LiveLoad.Live_Load
                                    Dim LiveLoad_Fac As Double = LoadFac_Obj.Factor * LiveLoad
                                    If LiveLoad_Fac > 0 Then
                                        RisMasses.AddJointLd(Resources2.StringTable.GetString(97968) & Unit_Elev.SendStrToForm(Wt_LL, Units, True, False), Plat.Elev, LiveLoad_Fac, "Live", LiveLoad_Fac)
                                        Wt_LL += LiveLoad_Fac
                                        Mom_LL += LiveLoad_Fac * Plat.Elev
                                    End If
                                    ' Store the data entries in the arraylists
                                    AE1_col.Add(Plat.Elev)
                                    AE2_col.Add(Plat.Width)
                                    AE3_col.Add(Plat.Total_Ang)
                                    AE4_col.Add(Plat_Area)
                                    AE5_col.Add(Codes.LiveLoad.Live_Load)
                                    ' The table shows the unfactored live load per platform. The
                                    ' factor affects only the values sent to RisMasses and the
                                    ' summary row.
                                    AE6_col.Add(LiveLoad)
                                Next
                                AE1_col.Add("")
                                ' Closing row of the live-load table: a blank elevation cell and
                                ' the total of the live-load column.
                                AE6_col.Add(Arraylist_Summation(AE6_col))
                                ' The live-load COG is moment over weight, falling back to 0 when
                                ' there is no positive moment so that no division by zero occurs.
                                ' Example: 2500 at elevation 40 and 1500 at 80 give (100000 +
                                ' 120000) / 4000 = 55.
                                If Mom_LL > 0 Then
                                    Elev_LL = Mom_LL / Wt_LL
                                Else
                                    Elev_LL = 0
                                End If

                                If Output IsNot Nothing Then
                                    Dim Table_Data As New clsTableData
                                    With Table_Data
                                        .Cols.AddCol("Location", "Elev.", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, AE1_col, Str_No_Value, Units)
                                        .Cols.AddCol("Location", "Azimuth", Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, AE3_col, Str_No_Value, Units)
                                        .Cols.AddCol("Location", "Width", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, AE2_col, Str_No_Value, Units)
                                        .Cols.AddCol("Location", "Length", Unit_Len_Big_2, HorizontalAlignment.Right, HorizontalAlignment.Center, AE4_col, Str_No_Value, Units)
                                        .Cols.AddCol("Load", "Live", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, AE5_col, Str_No_Value, Units)
                                        .Cols.AddCol("Load", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, AE6_col, Str_No_Value, Units)
                                        .SetAll("Platform live load is applied as atatic load.", "", "", 4, 85,
                                                 Font_Normal, Font_Normal, True, True, True, True, True, HorizontalAlignment.Center)
                                    End With
                                    Output_PlatLive.AddBlank()
                                    Output_PlatLive.AddTable(Table_Data)
                                    Output_PlatLive.AddBlank()
                                End If

                                Output.Add(Output_PlatLive)
                                ' A Live case adds its row whenever platforms exist, even when no
                                ' positive live load was found.
                                w_list.Add(Wt_LL)
                                Height_list.Add(Elev_LL)
                                If LoadFac_Obj.LoadType = "Dead" Then
                                    Desc_List.Add(str_PlatLLive_DeadLoad)
                                Else
                                    Desc_List.Add("Platform live load in " & LoadFac_Obj.LoadType & " Load Case (Factor:" & LoadFac_Obj.Factor.ToString & ")")
                                End If
                            End If
                        End If
                    Next

                    ' The overall total and COG sum over every row collected so far. The total row
                    ' is appended only afterwards, so it is not counted. ArrayList holds Objects,
                    ' so this arithmetic relies on late binding and every entry must be numeric.
                    Dim iMax As Integer = w_list.Count - 1
                    For i = 0 To iMax
                        Wt_Tot += w_list(i)
                        cog_num += w_list(i) * Height_list(i)
                    Next
                    ' With no rows or an all-zero weight, this Double division of 0 by 0 yields
                    ' NaN rather than throwing. Such a summary is cleared further down.
                    cog_num /= Wt_Tot
                    Desc_List.Add("")
                    w_list.Add(Wt_Tot)
                    Height_list.Add(cog_num)

                    Me.Wt_Uncorroded = Wt_Tot
                    Me.COG_Uncorroded = cog_num

                    ' The corroded weight swaps the shell's full-thickness weight for its
                    ' corroded-thickness weight and leaves every other component unchanged.
                    ' Example: a total of 50000 with shell 30000 full and 27000 corroded gives
                    ' 47000. The corroded COG is not recomputed and is set equal to the uncorroded
                    ' one.
                    Me.Wt_Corroded = Me.Wt_Uncorroded - Wt_Ring + Wt_RingC
                    Me.COG_Corroded = cog_num

                    Dim Table_Data2 As New clsTableData
                    With Table_Data2
                        ' Summary columns come straight from the three parallel lists, so row
                        ' order is the order in which contributors were added above.
                        .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, Desc_List, Str_No_Value, Units)
                        .Cols.AddCol("Height", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Height_list, Str_No_Value, Units)
                        .Cols.AddCol("Weight", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, w_list, Str_No_Value, Units)
                        ' In US units the same weights appear a second time in force units.
                        If Units = MecaUS Then
                            .Cols.AddCol("Weight", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, w_list, Str_No_Value, Units)
                        End If
                        .SetAll(Title, Title, "", 4, 85, Font_Normal, Font_Normal, True, True, True, True, True, HorizontalAlignment.Center)
                    End With
                    Output_Summ.AddTable(Table_Data2)
                    Output_Summ.AddBlank()

                    ' The check output receives the total truncated to a whole number by Int.
                    CheckOut.Add(Title, Int(Wt_Tot))

                    If Incl_Details = True Then
                        Output_Summ.Add(Output)
                    End If

                    ' A zero total empties the returned summary, so the caller gets an empty
                    ' collection instead of a table of zeros.
                    If Wt_Tot = 0 Then
                        Call Output_Summ.Clear()
                    End If

                Catch ex As Exception
                    ' Without ShowErrors the exception propagates to the caller. With it, the
                    ' message is logged, autosave is turned off, and the partly built Output_Summ
                    ' is still returned.
                    If Not AppState.GlobalState.ShowErrors Then Throw ex
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                End Try
                Return Output_Summ
            End Function

        End Class

    End Module
End Namespace
