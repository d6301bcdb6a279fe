' Works out allowable stresses for each riser element of a stack from its thickness, diameter,
' yield stress, modulus and lengths, and turns them into a summary table. A second table lists
' per-element actual stresses and unity checks. Allow_Stress walks the element collection and
' picks a formula by where t/D falls relative to 2.8*Fy/E and 10*Fy/E, using an AISC cylinder
' calculation above that band, and stores each result in the class-level Allowables list.
' Actual_Stress_Lift_Table only reads an already filled actual-stress collection.
' Find_Worst_Act_Stress keeps whichever of two actual-stress records has the larger worst ratio.
' Stress and force values are divided by 1000 before they reach either table.
Option Strict Off
Option Explicit On

Imports System.Math
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaTables.Const_Column
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaSections
Imports MecaLibrary.SharedCalc
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.AISC


Partial Public Module Code_STS

    Partial Public Class clsStress_STS16

        ''' <summary>
        ''' Builds one parallel ArrayList per column by walking ActStress once, so row n of every
        ''' column belongs to the same element. The lists then become columns of one table, which is
        ''' placed between blank lines in the returned output collection. An empty collection yields
        ''' a table with headers and notes but no rows.
        ''' </summary>
        Public Function Actual_Stress_Lift_Table(ByVal TOC_Entry As String, ByVal Title_Line1 As String, ByVal Title_Line2 As String, ByVal ActStress As clsActual_STS_Collection, ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            Dim Out As New clsOutput_Collection()

            Dim AryElevBot As New ArrayList
            Dim AryShear As New ArrayList
            Dim AryMoment As New ArrayList
            Dim AryVert As New ArrayList
            Dim Aryfa As New ArrayList
            Dim Aryfb As New ArrayList
            Dim Aryfc As New ArrayList
            Dim AryScc As New ArrayList
            Dim AryScl As New ArrayList
            Dim ArySbl As New ArrayList
            Dim AryCase1 As New ArrayList
            Dim AryCase2 As New ArrayList
            Dim AryCase3 As New ArrayList
            Dim AryCase4 As New ArrayList
            Dim AryResult As New ArrayList


            Try

                For i = 0 To ActStress.Count - 1

                    With ActStress(i)

                        AryElevBot.Add(.ElBot)
                        ' Forces and stresses are divided by 1000 to suit the "Big" display units,
                        ' so a shear of 25,000 shows as 25.
                        AryShear.Add(.Shear / 1000)
                        ' Moment uses 12000, which is a factor of 12 on top of the 1000 used
                        ' elsewhere, so 1,200,000 shows as 100.
                        AryMoment.Add(.Moment / 12000)
                        AryVert.Add(.Vertical / 1000)
                        Aryfa.Add(.fa / 1000)
                        Aryfb.Add(.fb / 1000)
                        Aryfc.Add(.fc / 1000)
                        AryScc.Add(.Scc / 1000)
                        AryScl.Add(.Scl / 1000)
                        ArySbl.Add(.Sbl / 1000)
                        ' Unity ratios and the result text are copied without scaling.
                        AryCase1.Add(.Case1)
                        AryCase2.Add(.Case2)
                        AryCase3.Add(.Case3)
                        AryCase4.Add(.Case4)
                        AryResult.Add(.Result)

                    End With

                Next

                'put together the output table

                Dim TableStress As New clsTableData

                With TableStress
                    '                    Label        Units           Align Cell         Align Col
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 AryElevBot, "ENGLISH", Units)
                    .Cols.AddCol("Moment", "", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 AryMoment, "ENGLISH", Units)
                    .Cols.AddCol("Shear", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 AryShear, "ENGLISH", Units)
                    .Cols.AddCol("Vert", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                             AryVert, "ENGLISH", Units)
                    .Cols.AddCol("fa", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 Aryfa, "ENGLISH", Units)
                    .Cols.AddCol("fb", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 Aryfb, "ENGLISH", Units)
                    .Cols.AddCol("Scl", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 AryScl, "ENGLISH", Units)
                    .Cols.AddCol("Sbl", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 ArySbl, "ENGLISH", Units)
                    ' Only cases 1 and 4 become columns, and the notes below explain why case 2 is
                    ' left out.
                    .Cols.AddCol("Case", "1", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 AryCase1, "ENGLISH", Units)
                    .Cols.AddCol("Case", "4", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 AryCase4, "ENGLISH", Units)
                    .Cols.AddCol("Result", "", Unit_String, HorizontalAlignment.Right, HorizontalAlignment.Center, _
                                 AryResult, "ENGLISH", Units)

                    ' Applies the caller's TOC entry and two title lines to the table after its
                    ' columns have been defined.
                    .SetAll(TOC_Entry, Title_Line1, Title_Line2, 4, 87, Font_Normal, Font_Normal, True, _
                             False, True, True, False, HorizontalAlignment.Center, False)

                    .AddNote("fa    = Axial Comp Stress           fb    = Bending Stress      ")
                    .AddNote("Scc   = Scl  = Allow Comp Stress    Sbl   = Allow Bend Comp Stress")
                    .AddNote("Case1*= fa/Scl                      Case4 = (fa+fb)/Sbl + (fc/Scc)^2")
                    .AddNote("*If Section Is governed by AISC, Then Case1 = fa / Scl + fb / Sbl")
                    .AddNote("Case value are a maximum Of unity, Case 2 Not checked since Case 4 always higher.")

                End With

                ' Blank lines frame the table so that consecutive tables in the output stay
                ' visually separate.
                Out.AddBlank()
                Out.AddTable(TableStress, Nothing)
                Out.AddBlank()

                Actual_Stress_Lift_Table = Out

            Catch ex As Exception
                Throw ex
            End Try


        End Function

        ''' <summary>
        ''' Compares the two records through WorstRatio and, when the new one is strictly worse,
        ''' replaces the caller's old reference with a clone of it. The same reference is also
        ''' returned. On a tie the old record stays, so the earliest record of equal severity is
        ''' kept.
        ''' </summary>
        Public Function Find_Worst_Act_Stress(ByRef OldActStress As clsActual_STS, ByVal NewActStress As clsActual_STS) As clsActual_STS

            Dim NewRatio As Double
            Dim OldRatio As Double

            ' For example, an old ratio of 0.82 and a new one of 0.91 replace old with a clone of
            ' new. A new ratio of 0.82 leaves old unchanged.
            OldRatio = OldActStress.WorstRatio(Nothing)
            NewRatio = NewActStress.WorstRatio(Nothing)

            Try
                If NewRatio > OldRatio Then

                    OldActStress = NewActStress.Clone

                End If

                Find_Worst_Act_Stress = OldActStress

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Computes one clsAllow_STS per element of RisElems, in collection order. It uses corroded
        ''' or nominal thickness and hot or cold material properties as the flags select, and
        ''' returns the formatted summary table. ASD only reaches the AISC calculation used for
        ''' thick-walled elements.
        ''' </summary>
        Public Function Allow_Stress(ByVal RisElems As clsRisElem_Collection, ByVal Corroded As Boolean, _
                                     ByVal Hot As Boolean, ByVal Units As String, ByRef TOC As clsTOC_Collection, ByVal ASD As Boolean) As clsOutput_Collection

            Dim Pass As String = "PASS"
            Dim Out As New clsOutput_Collection()


            Try

                ' Allowables is emptied first so that it holds exactly the elements of this call,
                ' index-aligned with RisElems.
                Allowables.Clear()

                'TOTAL STRESS CHECK

                Dim AryELOR = New ArrayList
                Dim AryLtoD = New ArrayList
                Dim AryTthickD = New ArrayList
                Dim AryFoE10 = New ArrayList
                Dim AryFoE28 = New ArrayList
                Dim AryK = New ArrayList
                Dim AryLor = New ArrayList
                Dim ArytdD = New ArrayList
                Dim AryY = New ArrayList
                Dim AryKs = New ArrayList
                Dim AryScc = New ArrayList
                Dim AryScl = New ArrayList
                Dim AryScleqn = New ArrayList
                Dim ArySbl = New ArrayList

                ' Each iteration fills one row: the element's allowable record plus one entry in
                ' every column list.
                For i As Integer = 0 To RisElems.Count - 1

                    Dim El As clsRisElem = RisElems(i)
                    ' The diameter is scaled by 12 before every ratio with thickness. For example,
                    ' a thickness of 0.5 and an OD of 10 give t/D = 0.5/120 = 0.004167.
                    Dim RisThick = El.Thick(Corroded)
                    Dim RisOD = El.OD
                    Dim Fy = El.Fy(Hot)
                    Dim E = El.E(Hot)
                    Dim LableLoc As Integer


                    Dim Allow As New clsAllow_STS()

                    With Allow

                        'default allowable equations

                        .td = RisThick / (RisOD * 12)

                        ' These two slenderness thresholds bound the three cases below. With Fy =
                        ' 36000 and E = 29,000,000 they are 0.012414 and 0.003476.
                        Allow.FoE10 = 10 * Fy / E
                        Allow.FoE28 = 2.8 * Fy / E


                        'here's what I think should be done below - to get Scc properly


                        'From the Paragraph A-202.3 in Appendix of Steel Str to check critical buckling 

                        If Allow.td <= Allow.FoE10 And Allow.td > Allow.FoE28 Then
                            ' Inside the band, K is built from D/t and t/D terms scaled by Fy/E.
                            ' For t/D = 0.004167 with the numbers above, 0.5005 + 0.465 - 0.0779
                            ' gives K of about 0.888.
                            Allow.K = 1.68 * Fy * RisOD * 12 / (E * RisThick) + 0.465 - 0.0232 * E * RisThick / (Fy * RisOD * 12)
                            ' A non-positive K would make Scc zero or negative, so it is replaced
                            ' by 1, the same value used outside the band.
                            If Allow.K <= 0 Then
                                Allow.K = 1
                            End If
                        Else
                            Allow.K = 1
                        End If


                        ' Scc grows with t/D raised to the power 1.5 and falls as the ring spacing
                        ' Ls grows relative to the diameter.
                        Allow.Scc = 1.3 * E * Allow.K * Allow.td ^ 1.5 / (El.Ls / RisOD)

                        'Till here

                        Dim ElemRadOfGyr As Single
                        Dim ElemRisOD As Single
                        Dim ElemK As Single


                        ElemRadOfGyr = El.RadOfGyration(Corroded)
                        ' Le/r uses the corroded or nominal radius of gyration, matching the
                        ' thickness flag. The factor of 12 puts Leff on the same basis as the
                        ' radius.
                        Allow.Leor = El.Leff * 12 / ElemRadOfGyr

                        ElemRisOD = RisOD * 12
                        ElemK = 1
                        ' Y = 21600/(18000 + (Le/r)^2) equals 1 at Le/r = 60, so the curve joins
                        ' the constant Y = 1 without a jump. For example, Le/r = 100 gives
                        ' 21600/28000 = 0.771.
                        If Allow.Leor > 60 Then
                            Allow.Y = 21600 / (18000 + (Allow.Leor) ^ 2)
                        ElseIf Allow.Leor <= 60 Then
                            Allow.Y = 1
                        End If

                        Dim ElemY As Single
                        ElemY = Allow.Y

                        'the value here comes directly from the LOR vs SLR graph in the code
                        'find the value of the ks value here. 
                        Allow.Ks = (((10 * Fy) / E - (RisThick / ElemRisOD)) / (7.2 * Fy / E)) ^ 2

                        ' t/D is recomputed from the Single copy of the scaled diameter, and the
                        ' branch below tests this value.
                        Allow.td = RisThick / ElemRisOD

                        ' Ks is 1 at t/D = 2.8*Fy/E and 0 at 10*Fy/E, so equation 4.9 runs from
                        ' 0.7*Fy up to Fy across the band. The example gives Ks = ((0.012414 -
                        ' 0.004167)/0.008938)^2 = 0.851 and Scl = 36000*(1 - 0.255)*Y, about
                        ' 26,800*Y. Sbl is the same expression with Y = 1.
                        If Allow.td > Allow.FoE28 And Allow.td <= Allow.FoE10 Then
                            Allow.Scl = Fy * (1 - Allow.Ks * 0.3) * ElemY / ElemK
                            Allow.Sbl = Fy * (1 - Allow.Ks * 0.3) * 1 / ElemK
                            Allow.Scl_Eqn = "4.9"


                        ElseIf Allow.td <= Allow.FoE28 Then
                            ' Thin walls use the elastic expression E*t/(4D), reduced by Y for Scl
                            ' only. For example, t/D = 0.003 with E = 29,000,000 gives Sbl =
                            ' 21,750.
                            Allow.Scl = E * RisThick * ElemY / (4 * ElemRisOD * ElemK)
                            Allow.Sbl = E * RisThick * 1 / (4 * ElemRisOD * ElemK)
                            LableLoc = 2
                            Allow.Scl_Eqn = "4.8"


                        Else
                            ' This branch is reached when t/D exceeds 10*Fy/E. Scl and Sbl then
                            ' come from the AISC cylinder allowables for axial and flexural
                            ' stress. Scl_Eqn is tagged with Fat_Criteria_AISC, which triggers the
                            ' extra table note further down.
                            LableLoc = 3

                            Dim AISC As New clsAISCAllow
                            AISC.ASD = ASD
                            AISC.Calc_AISC_Cylinder(El, RisElems, Corroded, Hot)

                            Allow.Leor = El.Leff * 12 / ElemRadOfGyr
                            Allow.Scl = AISC.FaAllow
                            Allow.Scl_Eqn = Fat_Criteria_AISC
                            Allow.Sbl = AISC.FbAllow

                     
                        End If 'PER CODE PARAGRAPH A-202

                        ' For elements with negative pressure, Scl is capped at the element's hot
                        ' or cold allowable. Sbl and Scc are left uncapped.
                        If El.Press < 0 Then

                            Dim AllowLimit As Double

                            If Hot Then
                                AllowLimit = El.AllowH
                            Else
                                AllowLimit = El.AllowC
                            End If

                            If .Scl > AllowLimit Then
                                .Scl = AllowLimit
                            End If

                        End If

                        'end paragraph A-202 per code

                        'add output

                        AryELOR.Add(CType(El.Elev + RisElems.Elev_Adj, Object))
                        ' AryTthickD holds El.Ls and feeds the Ls column. Elevations in the first
                        ' column are shifted by the collection's Elev_Adj.
                        AryLtoD.Add(CType(El.Leff, Object))
                        AryTthickD.Add(CType(El.Ls, Object))
                        ArytdD.Add(CType(Allow.td, Object))
                        AryY.Add(CType(Allow.Y, Object))
                        AryLor.Add(CType(Allow.Leor, Object))
                        AryKs.Add(CType(Allow.Ks, Object))
                        ' Allowable stresses are divided by 1000 for display only. The values
                        ' stored in Allowables keep their full magnitude.
                        AryScc.Add(CType(Allow.Scc / 1000, Object))
                        AryScl.Add(CType(Allow.Scl / 1000, Object))
                        AryScleqn.Add(CType(Allow.Scl_Eqn, Object))
                        ArySbl.Add(CType(Allow.Sbl / 1000, Object))
                        AryFoE28.Add(CType(Allow.FoE28, Object))
                        AryFoE10.Add(CType(Allow.FoE10, Object))
                        AryK.Add(CType(Allow.K, Object))

                    End With

                    ' The record is added after the pressure cap, so the stored Scl is the capped
                    ' value shown in the table.
                    Allowables.Add(Allow)

                Next

                'put together the horizontal output table

                Dim TableLoad As New clsTableData

                With TableLoad
                    '                                  Units                             Align Cell         Align Col
                    .Cols.AddCol("Bot", "Elev", Unit_Elev2, _
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, AryELOR, "ENGLISH", Units)
                    .Cols.AddCol("Le", "", Unit_Len_Big1, _
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, AryLtoD, "ENGLISH", Units)

                    .Cols.AddCol("Ls", "", Unit_Len_Big1, _
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, AryTthickD, "ENGLISH", Units)


                    .Cols.AddCol("t/D", "", Unit_None4, _
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, ArytdD, "ENGLISH", Units)
                    .Cols.AddCol("2.8*", "Fy/E", Unit_None3, _
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, AryFoE28, "ENGLISH", Units)
                    .Cols.AddCol("10*", "Fy/E", Unit_None3, _
                                HorizontalAlignment.Right, HorizontalAlignment.Center, AryFoE10, "ENGLISH", Units)

                    .Cols.AddCol("Y", "", Unit_None2, _
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, AryY, "ENGLISH", Units)
                    .Cols.AddCol("Le/r", "", Unit_None1, _
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, AryLor, "ENGLISH", Units)
                    .Cols.AddCol("Ks", "", Unit_None2, _
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, AryKs, "ENGLISH", Units)

                    .Cols.AddCol("K", "", Unit_None2, _
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, AryK, "ENGLISH", Units)
                    .Cols.AddCol("Eqn", "", Unit_String, _
                                 HorizontalAlignment.Center, HorizontalAlignment.Center, AryScleqn, "ENGLISH", Units)

                    .Cols.AddCol("Scc", "", Unit_Stress_Big3, _
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, AryScc, "ENGLISH", Units)
                    .Cols.AddCol("Scl", "", Unit_Stress_Big, _
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, AryScl, "ENGLISH", Units)
                    .Cols.AddCol("Sbl", "", Unit_Stress_Big, _
                                HorizontalAlignment.Right, HorizontalAlignment.Center, ArySbl, "ENGLISH", Units)


                    .AddNote("Le = Effective length of Stack            Ls = Effective Dist between Stiff rings")
                    .AddNote("t  = Corroded Thickness of Stack          D  = Outer Diameter of Stack")
                    .AddNote("Fy = Hot Yield Stress of Stack            E  = Hot Modulus of Elasticity of Stack")
                    .AddNote("Y  = Coefficient  for Long Comp Stress    r  = Radius of Gyration")
                    .AddNote("Ks = Factor for Long Comp Stress          Scc= Allow Circumferntial Stress (Eqn 4-12)")
                    .AddNote("Scl= Allow Longitudinal Compress stress   Sbl = Allow Long Comp and Bending (Y = 1) ")

                    'If AISC, add other note.
                    Dim i As Integer
                    ' The AISC note block is added once, at the first element whose equation tag
                    ' is the AISC marker. If no element has that tag, the notes end with the
                    ' symbol list.
                    For i = 0 To Allowables.Count - 1
                        Dim AllowCheck As clsAllow_STS = Allowables.Item(i)
                        If AllowCheck.Scl_Eqn = Fat_Criteria_AISC Then
                            .AddNote("Eqn= Equation used for Scl, if 'AISC' is indicated then t/D exceeds 10*Fy/E and STS")
                            .AddNote("     refers to American Institute of Steel Construction (AISC 360-05).  For this case, ")
                            .AddNote("     the Scl column refers to the allowable compressive stress per Chapter E and the")
                            .AddNote("     the Sbl column refers to the allowable flexure stress per Chapter F.  The Factor")
                            .AddNote("     of safety (SF) is not applicable, since the safety factors follow AISC.")
                            .AddNote("     When AISC governs it is extremely conservative to use Le of 2*Cantilever length")
                            .AddNote("     especially for cantilever section at top of stack, so we use 1*Length.")
                            Exit For
                        End If
                    Next


                    ' Fixed titles are used here, unlike the actual-stress table, which takes its
                    ' titles from the caller.
                    .SetAll("Allowable Stress Summary", "Allowable Stress Summary for Stack per ASME STS-1-2016", _
                            "FS = 1 for this summary, but each Load Combination uses the FS entered by user", _
                            4, 85, Font_Normal, Font_Normal, True, _
                            False, True, True, _
                            False, HorizontalAlignment.Center, False)

         

                End With

                Out.AddBlank()
                Out.AddTable(TableLoad, Nothing)
                Out.AddBlank()

                ' The returned collection holds only this table between two blank lines, while the
                ' computed allowables remain in Allowables.
                Allow_Stress = Out

            Catch ex As Exception
                Throw ex
            End Try

        End Function

    End Class


End Module
