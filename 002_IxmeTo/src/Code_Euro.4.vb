' Sets up the vortex-shedding inputs for the Euro code check and computes the quantities it needs:
' the Strouhal number, critical wind speed, Scruton number, lateral force coefficient, mode shape
' and correlation length factors, the peak cross-wind deflection yf and the number of load cycles.
' Inputs flow from UserInput_Setup, which builds the grid rows and stores them in UserInput, to
' UserInput_GetFromForm, which reads them back into Group, Spacing, Custom_S, Simplified and
' NumOfModes_Vortex. The calculation methods share the class's DynMode, Wind, FEA and
' CorrelationLengths objects. Calc_Clat, Calc_K, Calc_Kw and Calc_yf walk CorrelationLengths by
' index, alongside the node and antinode elevation lists. A method with an Output argument writes
' its labelled steps only when one is passed.
Imports MecaLibrary
Partial Public Module Code_Euro

    Partial Public Class clsVortex_Euro

        ''' <summary>
        ''' Builds the input rows from the current field values, so the Spacing row exists only when
        ''' Group is "Group" and the S row only when Group is "Custom". After the arrangement
        ''' changes, this must run again for the matching row to appear.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As MecaInput.clsUserInputCollection

            Dim UserInput_Collect As New MecaInput.clsUserInputCollection

            Try

                With UserInput_Collect

                    ' The title row shows CodeDesc and carries no editable value.
                    .Add("", CodeDesc, "", "ENGLISH", MecaUnits.Unit_None3, "TITLE", CodeDesc)

                    Dim Arrange_ArrayList As New ArrayList
                    Dim Arrange_Desc As String = MultiLine("Single = A Single Stack (St = 0.2)", "Group  = 2 or More Identical Steel Stacks WIthout Coupling", _
                                                           "Custom = Enter a custom value for the strouhal number")
                    Arrange_ArrayList.Add("Single") : Arrange_ArrayList.Add("Group") : Arrange_ArrayList.Add("Custom")
                    ' The drop-down's current selection is taken from Group, so that field serves
                    ' as both the default and the stored answer.
                    .AddDropDown("Arrange", "Stack Arrangement", Group, Arrange_ArrayList, Arrange_Desc, "NONE", "", CodeName & "Custom")

                    If Group = "Group" Then

                        .Add("Spacing", "Center to center stack spacing (Only required for Group)", Spacing, _
                             "ENGLISH", MecaUnits.Unit_Len_Big, "DOUBLE", "The spacing is only applicable if there is a 'Group' of stack, otherwise ignore this input since it's not used.")

                    End If

                    If Group = "Custom" Then
                        Dim Custom_S_Desc As String = MultiLine("If 'Custom' is selected above, then manually enter a value ", _
                                                                "for strouhal number.  This value could be based upon testing,", _
                                                                "past experience, or other tehnical papers or publications. ")
                        .Add("S", "Manually entered Strouhal Number (Only used for Custom)", Custom_S, Units, MecaUnits.Unit_None4, "DOUBLE", Custom_S_Desc)
                    End If

                    Dim Simplify_Desc As String = MultiLine("The simplified method is referring to Para E.1.5.3 'Approach 2', which is applicable", _
                                                            "to only the first mode of vibration for a cantilevered structure such as a chimney.", _
                                                            "If the simplified box is Unchecked, then the more thorough method of Para E.1.5.2", _
                                                            "'Approach 1' is utilized.")

                    .AddCheckbox("Simplified", "Use the simplified method found in Para E.1.5.3 'Approach 2'", _
                                 Simplified, Simplify_Desc)

                    .Add("Modes", "Number of Modes to consider in Vortex Shedding Analysis", NumOfModes_Vortex, Units, MecaUnits.Unit_Integer, "INTEGER", "Enter the number of modes to consider in the vortex shedding analysis.  Generally only the 1st and maybe the 2nd modes are necessary")

                End With

                'Save To Class
                UserInput = UserInput_Collect

                ' The same collection was stored in UserInput just above, and
                ' UserInput_GetFromForm reads rows through it, so this method must run before that
                ' one.
                Return UserInput_Collect

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Copies each grid value back into the class fields by row key. The keys must match those
        ''' given in UserInput_Setup ("Arrange", "Spacing", "S", "Simplified", "Modes"), and each
        ''' field takes the returned value through implicit conversion.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try

                Me.Group = UserInput.GetValFromDGV("Arrange", Units, dgv)
                Me.Spacing = UserInput.GetValFromDGV("Spacing", Units, dgv)
                Me.Custom_S = UserInput.GetValFromDGV("S", Units, dgv)
                Me.Simplified = UserInput.GetValFromDGV("Simplified", Units, dgv)
                Me.NumOfModes_Vortex = UserInput.GetValFromDGV("Modes", Units, dgv)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Returns the structural damping as a logarithmic decrement: DampCriteria.Calc_Bs for the
        ''' current mode is multiplied by 2π, so 0.002 becomes about 0.0126. When no DynMode is set,
        ''' mode 1 is used, so unlike Calc_Vc this works before a mode is chosen.
        ''' </summary>
        Public Function Calc_Bs_LogDec(Optional ByRef Output As MecaOutput.clsOutput_Collection = Nothing) As Double

            Dim iModeNum As Integer

            If DynMode Is Nothing Then
                iModeNum = 1
            Else
                iModeNum = DynMode.ModeNum
            End If


            Dim Bs As Double = DampCriteria.Calc_Bs(iModeNum, Nothing, "ENGLISH") * 2 * Math.PI

            If Output IsNot Nothing Then
                Output.Add("Bs", "Structural Log Decrement Damping", Bs, "NONE", MecaUnits.Unit_None4)
            End If

            Return Bs

        End Function

        Private Function Calc_L() As Double
            ' Stack height times 0.304801, which is close to the foot-to-metre factor.
            Dim L_Cantilever As Double = FEA.RisElems.StackHt * 0.304801
            Return L_Cantilever
        End Function

        ''' <summary>
        ''' Returns the Strouhal number for a stack of outer diameter OD. Only Group = "Group" goes
        ''' through the spacing tables; every other value, including "Single" and "Custom", takes
        ''' the final branch and gets 0.18. Abort is set True only when the spacing-to-diameter
        ''' ratio is below 1.
        ''' </summary>
        Public Function Calc_S(ByVal OD As Double, ByVal Units As String, Optional ByRef Abort As Boolean = False, Optional ByRef Output As MecaOutput.clsOutput_Collection = Nothing) As Double

            Try

                Dim Strouhal As Double

                If Group = "Group" Then 'Calculate the Strouhal number when a group of identical stacks kinda be occur because they are both unshielded and unsupported

                    If Output IsNot Nothing Then Output.Add("A", "Horizontal Center to Center Spacing of Idential Stacks", Spacing, "ENGLISH", MecaUnits.Unit_Len_Big)

                    'Table 4.2 or Table D.6
                    If Output IsNot Nothing Then Output.Add("A/b", "Ratio of stack spacing to stack diameter", Spacing / OD, "ENGLISH", MecaUnits.Unit_None2)
                    Dim Table_Ratio As Double = Spacing / OD
                    ' In the group case, the critical speed is found with a fixed Strouhal number
                    ' of 0.2. The mean speed and Reynolds number are taken at the height
                    ' Wind.Calc_Zcr returns, not at the antinodes that Calc_Clat uses.
                    Dim Vc As Double = Calc_Vc(OD, 0.2, Units, Nothing)
                    Dim Vzcr As Double = Wind.Calc_Zcr(Nothing)
                    Dim V As Double = Wind.Calc_V(Vzcr, Nothing)
                    Dim Clat0 As Double = Calc_Clat0(Wind.Calc_Re(Vzcr, OD, Nothing), Output)
                    Dim Clat As Double

                    'Table 4.2
                    If Output IsNot Nothing Then Output.Add("Vc/Vzcr", "Ratio of Vc / Vzcr", Vc / V, Units, MecaUnits.Unit_None2)
                    ' Clat is piecewise in Vc/V. At or below 0.83 it stays Clat0, and at or above
                    ' 1.25 it is 0. Between them, the factor 3 - 2.4*ratio runs from about 1.0
                    ' down to 0; for example, a ratio of 1.0 gives 0.6*Clat0.
                    If (Vc / V) <= 0.83 Then
                        Clat = Clat0
                        If Output IsNot Nothing Then Output.Add("Clat", "Since Vc/Vzcr <= 0.83 then equals Clat0", Clat, Units, MecaUnits.Unit_None3)
                    ElseIf (Vc / V) >= 1.25 Then
                        Clat = 0
                        If Output IsNot Nothing Then Output.Add("Clat", "Since Vc/Vzcr >= 1.25 then equals 0", Clat, Units, MecaUnits.Unit_None3)
                    Else
                        Clat = (3 - 2.4 * (Vc / V)) * Clat0
                        If Output IsNot Nothing Then Output.Add("Clat", "Since 0.83 < Vc/Vzcr < 1.25 then:    (3-2.4*(Vc/Vzcr))*Clat0", Clat, Units, MecaUnits.Unit_None3)
                    End If

                    'Table D.6
                    If Table_Ratio < 1 Then
                        Dim Ratio_Str As String = MecaUnits.Unit_None2.SendStrToForm(Spacing / OD, Units, True, False)
                        If Output IsNot Nothing Then Output.AddLine("Warning! The group stack Spacing to Avg Diameter Ratio (" & Ratio_Str & ") Is less than 3." & _
                                              "  Interence effects should be establed by reference to model tests Or other studies of similar arrangements (A/D < 1).")

                        ' Spacing closer than one diameter ends the calculation here: 0.01 is
                        ' returned and Abort is raised so the caller can stop, and no later table
                        ' step is applied.
                        Strouhal = 0.01
                        Abort = True
                        Return Strouhal
                    End If
                    ' Ratios from 1 to 10 raise Clat by half, and ratios of 15 and above leave it
                    ' unchanged. Ratios strictly between 10 and 15 are passed to InterpolateFunc
                    ' with 1.5*Clat at 10 and Clat at 15.
                    If Table_Ratio >= 1 And Table_Ratio <= 10 Then
                        Clat = Clat * 1.5
                        If Output IsNot Nothing Then Output.Add("Clat", "Since 1 > Ratio >= 10 then: Clat = Clat * 1.5", Clat, Units, MecaUnits.Unit_None3)
                    ElseIf Table_Ratio >= 15 Then
                        Clat = Clat
                    Else
                        Clat = InterpolateFunc(1.5 * Clat, Clat, 10, Table_Ratio, 15)
                        If Output IsNot Nothing Then Output.Add("Clat", "Since 10 > Ratio >= 15 then Interpolate betwen Clat and 1.5*Clat", Clat, Units, MecaUnits.Unit_None3)
                    End If

                    If Table_Ratio >= 1 And Table_Ratio <= 15 Then
                        ' The log fit in the spacing ratio gives 0.1 at ratio 1, 0.185 at 10 and
                        ' about 0.19997 at 15, so it nearly meets the 0.2 used past 15. Ratios
                        ' below 1 have already returned above, so the Else covers only ratios
                        ' above 15.
                        Strouhal = 0.1 + 0.085 * Math.Log10(Table_Ratio)
                        If Output IsNot Nothing Then Output.Add("St", "Strouhal Number, Since 1 >= Ratio > 15 then:  0.1 + 0.085*Log10(Ratio)", Strouhal, Units, MecaUnits.Unit_None3)
                    Else
                        Strouhal = 0.2
                        If Output IsNot Nothing Then Output.Add("St", "Strouhal Number, Since Ratio < 1 or Ratio is > 15 then:  0.2", Strouhal, Units, MecaUnits.Unit_None3)
                    End If


                Else 'Single stack is not influenced by other adjacent stacks
                    Strouhal = 0.18
                    If Output IsNot Nothing Then Output.Add("St", "Strouhal number for a single stack", Strouhal, Units, MecaUnits.Unit_None3)
                End If

                Return Strouhal

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Critical wind speed Vc = OD * n / S, where n is the current mode's frequency; for
        ''' example, OD = 1, n = 2 and S = 0.2 give 10. DynMode must be set. Because the arithmetic
        ''' is Double, an S of zero gives an infinite or undefined result rather than an exception.
        ''' </summary>
        Public Function Calc_Vc(ByVal OD As Double, ByVal S As Double, Optional ByVal Units As String = "METRIC", Optional ByRef Output As MecaOutput.clsOutput_Collection = Nothing) As Double

            Try

                Dim Vc As Double

                Vc = OD * DynMode.Frequency / S

                If Output IsNot Nothing Then Output.Add("Vc", "Critical Wind Speed:  b * n / S ", Vc, Units, MecaUnits.Unit_Velocity)

                Return Vc

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Air density comes straight from the Wind object's metric routine, and any Output passed
        ''' in receives whatever that routine writes.
        ''' </summary>
        Public Function Calc_Rho(Optional ByVal Output As MecaOutput.clsOutput_Collection = Nothing) As Double
            Try

                Dim Density As Double = Wind.Calc_AirDensMetric(Output)

                Return Density
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Scruton number Sc = 2 * me * Bs / (Rho * D^2). The modal mass is scaled by
        ''' Unit_WtUni.Metric_Per_English, and Bs is the log decrement from Calc_Bs_LogDec. For
        ''' example, me = 200, Bs = 0.0126, Rho = 1.25 and D = 1 give about 4.03.
        ''' </summary>
        Public Function Calc_Sc(ByVal OD As Double, ByVal Units As String, Optional ByRef Output As MecaOutput.clsOutput_Collection = Nothing) As Double

            Try

                Dim me1 As Double = DynMode.Me1 * MecaUnits.Unit_WtUni.Metric_Per_English
                Dim Bs As Double = Calc_Bs_LogDec(Nothing)
                Dim Rho As Double = Calc_Rho(Nothing)
                Dim Sc As Double = 2 * me1 * Bs / (Rho * OD ^ 2)

                If Output IsNot Nothing Then Output.Add("Sc", "Scruton Number: 2 * me * Bs / (Rho * D1^2)", Sc, Units, MecaUnits.Unit_None2)


                Return Sc


            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Clat0 is piecewise in the Reynolds number: 0.7 up to 300,000, then a log-linear
        ''' transition down to 0.2 by 500,000. It stays 0.2 up to 5,000,000, moves up to 0.3 by
        ''' 10,000,000 and is 0.3 beyond that. Re is passed ByRef but is only read.
        ''' </summary>
        Public Function Calc_Clat0(ByRef Re As Double, Optional ByRef Output As MecaOutput.clsOutput_Collection = Nothing) As Double
            Dim Clat0 As Double
            'Lateral force coefficient Clat0 versus Reynolds number Re for cylinders
            'Based upon Figure E.2
            Try

                If Re <= 300000 Then
                    Clat0 = 0.7                                                            'For Re <= 300,000
                ElseIf Re > 300000 And Re <= 500000 Then
                    Clat0 = Interpolate_LogLin(300000, Re, 500000, 0.7, 0.2)        'For Re > 300,000 and Re <= 500,000
                ElseIf Re > 500000 And Re <= 5000000 Then
                    Clat0 = 0.2                                                            'For Re > 500,000 and Re <= 5,000,000
                ElseIf Re > 5000000 And Re <= 10000000 Then
                    Clat0 = Interpolate_LogLin(5000000, Re, 10000000, 0.2, 0.3)     'For Re > 5,000,000 and Re <= 10,000,000
                Else
                    Clat0 = 0.3                                                            'For Re > 10,000,000
                End If

                If Output IsNot Nothing Then Output.Add("Clat0", "Lateral Force Coefficient based upon Re (Figure E.2)", Clat0, "ENGLISH", MecaUnits.Unit_None3)

                Return Clat0

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' For each antinode, computes the lateral force coefficient over its correlation length
        ''' and returns the largest. AntiNodes(i) is paired with CorrelationLengths(i), so that list
        ''' needs at least as many entries. The critical and mean wind speeds of the winning length
        ''' come back through Vcrit_Worst and Vm_Worst.
        ''' </summary>
        Private Function Calc_Clat(ByVal AntiNodes As ArrayList, ByVal yf As Double, ByRef Vcrit_Worst As Double, _
                                   ByRef Vm_Worst As Double, _
                                   Optional ByRef Output As MecaOutput.clsOutput_Collection = Nothing) As Double

            Dim Clat As Double
            Dim Clat_Worst As Double
            Dim Clat_ArrayList As New ArrayList
            Dim Vcrit_ArrayList As New ArrayList
            Dim Vm_ArrayList As New ArrayList

            Try

                For i = 0 To AntiNodes.Count - 1

                    Dim AntiNode_Elev As Double = AntiNodes(i) 'Antinode which is the assumed deflection num at the center of the correlation length
                    Dim Lj_Obj As clsCorrelationLength = Me.CorrelationLengths(i)
                    Dim b As Double = Lj_Obj.Calc_b 'Get the average outer diameter across the correlation length
                    Dim Vm As Double = Wind.Calc_Vm(AntiNode_Elev, Nothing) 'Get the mean wind speed at the anti node elevation
                    Lj_Obj.Solve()  'Solve the top and bottom of the correlation length
                    ' The Strouhal number is taken at the length's average diameter b, so for a
                    ' group arrangement the spacing ratio is measured against b here.
                    Dim S As Double = Calc_S(b, "ENGLISH") 'Get the strouhal number
                    Dim Vc As Double = Calc_Vc(b, S) 'Get the critical wind speed at the anti-node
                    ' The Reynolds number is Vc * b divided by 0.000015, the value the report
                    ' labels as 15*10^-6.
                    Dim Re As Double = Vc * b / (0.000015) 'Get the reynolds number at the anti-node
                    Dim Clat0 As Double = Calc_Clat0(Re) 'Get the Clat0 at the anti-node

                    Vm_ArrayList.Add(Vm)
                    Vcrit_ArrayList.Add(Vc)


                    ' Unlike Calc_S, this ratio uses the mean wind speed at the antinode's own
                    ' elevation, so each correlation length can fall in a different band of the
                    ' table.
                    Dim Ratio As Double = Vc / Vm 'Determine the ratio between the critical wind speed at the anti_node and the mean wind speed that
                    'corresponds to that same elevation
                    Dim Num As String = Trim(Str(i + 1))
                    ' The chosen-case line goes into a local collection so that, in the report, it
                    ' appears after the inputs it depends on.
                    Dim Output_Local As New MecaOutput.clsOutput_Collection

                    If Ratio <= 0.83 Then
                        Clat = Clat0
                        Output_Local.Add("Clat" & Num, "Since Ratio <= 0.83: Clat0 {Table E.3}", Clat, "NONE", MecaUnits.Unit_None3)
                    ElseIf Ratio >= 1.25 Then
                        Clat = 0
                        Output_Local.Add("Clat" & Num, "Since Ratio >= 1.25: 0   {Table E.3}", Clat, "NONE", MecaUnits.Unit_None3)
                    Else
                        Clat = (3 - 2.4 * Ratio) * Clat0
                        Output_Local.Add("Clat" & Num, "0.83 <= Ratio <= 1.25: (3 - 2.4*Ratio) * Clat0   {Table E.3}", Clat, "NONE", MecaUnits.Unit_None3)
                    End If

                    Clat_ArrayList.Add(Clat)

                    If Output IsNot Nothing Then

                        Dim bStr As String = "b" & Num
                        Dim ReStr As String = "Re" & Num
                        Dim VcStr As String = "Vcrit" & Num
                        Dim VmStr As String = "Vm" & Num
                        Output.AddLine("Clat Calculation for Correlation Length # " & Str(i + 1) & ":")
                        Output.Add(bStr, "Average diameter for correlation length # " & Num, b, "METRIC", MecaUnits.Unit_Len_Big)
                        Output.Add(VmStr, "Mean wind speed for Correlation Length # " & Num & " {Eqn 4.3}", Vm, "METRIC", MecaUnits.Unit_Velocity, "METRIC")
                        Output.Add(VcStr, "Critical Wind Speed:  " & bStr & " * n / St  {Eqn E.2}", Vc, "METRIC", MecaUnits.Unit_Velocity, "METRIC")
                        Output.Add(ReStr, "Reynolds Number:  " & bStr & " * " & VcStr & " / (15*10^-6 m^2/2)   {Eqn E.5}", Re, "NONE", MecaUnits.Unit_Sci2)
                        Output.Add("Ratio" & Num, "Ratio:  " & VcStr & " / " & VmStr & "  {Ref Table E.3}", Ratio, "NONE", MecaUnits.Unit_None3)
                        Output.Add("Clat0" & Num, "Basic lateral force coeffic for circular cylinders {Fig E.2}", Clat0, "NONE", MecaUnits.Unit_None3)
                        Output.Add(Output_Local)
                        Output.AddBlank()
                    End If

                Next i

                Clat_Worst = MecaFunctions.Arraylist_Max(Clat_ArrayList, False)

                'This is Just To get the Vscrit and Vm Corresponding to the max Clat
                For i = 0 To Me.CorrelationLengths.Count - 1
                    ' Finds the first length whose Clat exactly equals the maximum. The maximum
                    ' came from this same list, so a match exists whenever the list is non-empty,
                    ' and on ties the lowest index wins.
                    If Clat_Worst = Clat_ArrayList(i) Then
                        Vm_Worst = Vm_ArrayList(i)
                        Vcrit_Worst = Vcrit_ArrayList(i)
                        Exit For
                    End If
                Next

                If Output IsNot Nothing Then
                    Output.Add("Clat", "Maximum value of Clat from all considered correlation lengths", Clat_Worst, "NONE", MecaUnits.Unit_None3)
                    Output.AddBlank()
                End If

                Return Clat_Worst

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Approximates the integral of the mode shape, or of its square when PhiSquared is True,
        ''' between Zbot and Ztop. For each element whose top lies in that range, it adds the
        ''' average of the shape values at the element's two ends times its length. For example, end
        ''' values 0.8 and 1.0 over a 2 m element add 1.8, or 1.62 when squared.
        ''' </summary>
        Private Function Calc_K_Integral(ByVal Ztop As Double, ByVal Zbot As Double, Optional ByVal PhiSquared As Boolean = False) As Double

            Dim K As Double = 0

            Try

                ' The loop stops one short of the last element, so index i + 1 never exceeds Count
                ' - 1.
                For i = 0 To FEA.RisElems.Count - 2

                    Dim RisElem As Riser_Elements.clsRisElem = FEA.RisElems.Item(i)
                    Dim Elev_Top_OfElement As Double = RisElem.Elev * 0.304801 'Elevation at top of the elem
                    Dim Elev_Bot_OfElement As Double = FEA.RisElems.ElBot(RisElem) * 0.304801 'Elevation at bot of elemenet
                    ' The length is taken before the elevations are snapped, so snapping affects
                    ' only whether an element counts, not how much it adds.
                    Dim Delta_z As Double = Elev_Top_OfElement - Elev_Bot_OfElement 'Element length

                    ' Elevations within ElevMatch of a bound are set exactly to it, so rounding
                    ' cannot push a boundary element outside the range test.
                    If ElevMatch(Elev_Top_OfElement, Ztop) Then Elev_Top_OfElement = Ztop
                    If ElevMatch(Elev_Top_OfElement, Zbot) Then Elev_Top_OfElement = Zbot

                    If ElevMatch(Elev_Bot_OfElement, Ztop) Then Elev_Bot_OfElement = Ztop
                    If ElevMatch(Elev_Bot_OfElement, Zbot) Then Elev_Bot_OfElement = Zbot

                    If Elev_Top_OfElement >= Zbot And Elev_Top_OfElement <= Ztop Then

                        Dim Phi_I As Double = DynMode.NormalizedModeShapeList(i)
                        Dim Phi_II As Double = DynMode.NormalizedModeShapeList(i + 1)

                        Dim Phi_Ave As Double = 0.5 * (Phi_I + Phi_II) 'Average value of the shape vector

                        If PhiSquared Then
                            K += Phi_Ave ^ 2 * Delta_z
                        Else
                            K += Phi_Ave * Delta_z 'should be an integral from zbot to ztop.
                        End If


                    End If

                Next

                Return K
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Effective correlation length factor: the mode-shape integral over each solved
        ''' correlation length, divided by the integral between consecutive nodes summed over all
        ''' loops, then capped at 0.6. The numerator walks Nodes.Count - 1 lengths and the
        ''' denominator walks AntiNodes.Count segments, so Nodes should have one more entry than
        ''' AntiNodes. For example, 3 over 4 gives 0.75, which is reported and then cut to 0.6.
        ''' </summary>
        Public Function Calc_Kw(ByVal yf As Double, ByVal Nodes As ArrayList, ByVal AntiNodes As ArrayList, Optional ByVal output As MecaOutput.clsOutput_Collection = Nothing) As Double

            Dim Kw As Double

            Try

                Dim Numerator As Double = 0
                For i = 0 To Nodes.Count - 2

                    Dim NodeTop_Elev As Double = Nodes(i)
                    Dim NodeBot_Elev As Double = Nodes(i + 1)
                    Dim AntiNode_Elev As Double = AntiNodes(i)

                    Dim Lj_Obj As clsCorrelationLength = Me.CorrelationLengths(i)
                    ' Solve must run before Lj_Top and Lj_Bot are read.
                    Lj_Obj.Solve()

                    Numerator += Calc_K_Integral(Lj_Obj.Lj_Top, Lj_Obj.Lj_Bot)

                Next

                Dim Denominator As Double = 0
                For i = 0 To AntiNodes.Count - 1
                    Dim NodeTop_Elev As Double = Nodes(i)
                    Dim NodeBot_Elev As Double = Nodes(i + 1)
                    Dim AntiNode_Elev As Double = AntiNodes(i)
                    Denominator += Calc_K_Integral(NodeTop_Elev, NodeBot_Elev)
                Next

                Kw = Numerator / Denominator

                If output IsNot Nothing Then output.Add("Kw", "Effective Correlation length Factor Kw {Eqn E.8}", Kw, "NONE", MecaUnits.Unit_None3)

                If Kw > 0.6 Then 'Based upon Eqn E.8
                    Kw = 0.6
                    If output IsNot Nothing Then output.Add("Kw", "Since Kw > 0.6, Kw is set equal to 0.6 {Eqn E.8}", Kw, "NONE", MecaUnits.Unit_None3)
                End If

                Return Kw

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Mode shape factor K is the sum of the absolute integral of phi over each node-to-node
        ''' segment, divided by 4π times the sum of the integrals of phi squared. Taking the
        ''' absolute value per segment keeps lobes of opposite sign from cancelling. For example,
        ''' one segment with integral 5 and squared integral 4 gives 5 / (4π*4) ≈ 0.0995.
        ''' </summary>
        Public Function Calc_K(ByVal Nodes As ArrayList, ByVal AntiNodes As ArrayList, Optional ByVal output As MecaOutput.clsOutput_Collection = Nothing) As Double

            Dim K As Double

            Try

                Dim Numerator As Double = 0

                For i = 0 To AntiNodes.Count - 1
                    Dim NodeTop_Elev As Double = Nodes(i)
                    Dim NodeBot_Elev As Double = Nodes(i + 1)
                    Dim AntiNode_Elev As Double = AntiNodes(i)
                    Numerator += Math.Abs(Calc_K_Integral(NodeTop_Elev, NodeBot_Elev))
                Next

                Dim Denominator As Double = 0
                For i = 0 To AntiNodes.Count - 1
                    Dim NodeTop_Elev As Double = Nodes(i)
                    Dim NodeBot_Elev As Double = Nodes(i + 1)
                    Dim AntiNode_Elev As Double = AntiNodes(i)
                    Denominator += 4 * Math.PI * Calc_K_Integral(NodeTop_Elev, NodeBot_Elev, True)
                Next

                K = Numerator / Denominator

                If output IsNot Nothing Then output.Add("K", "Mode shape factor K", K, "NONE", MecaUnits.Unit_None3)

                Return K

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Computes yf = Df*K*Kw*clat/(St^2*Sc) for each correlation length, with St and Sc taken
        ''' at that length's average diameter, and returns the largest. For example, St 0.18, Sc 10,
        ''' K 0.13, Kw 0.6, clat 0.2 and Df 1 give about 0.048.
        ''' </summary>
        Private Function Calc_yf(ByVal K As Double, ByVal Kw As Double, ByVal clat As Double, Optional ByVal Units As String = "METRIC", _
                                 Optional ByRef Output As MecaOutput.clsOutput_Collection = Nothing) As Double

            Dim yf As Double
            Dim yf_ArrayList As New ArrayList

            Try

                For i = 0 To Me.CorrelationLengths.Count - 1

                    Dim Lj_Obj As clsCorrelationLength = Me.CorrelationLengths(i)
                    Dim Df As Double = Lj_Obj.Calc_b
                    Dim Calc_Sub As New MecaOutput.clsOutput_Collection
                    ' S and Sc each write into their own collection, which is always built. This
                    ' lets them be appended in order under the length's heading; when Output is
                    ' Nothing they are simply discarded.
                    Dim S As Double = Calc_S(Df, Units, Output:=Calc_Sub)
                    Dim Calc_Sub2 As New MecaOutput.clsOutput_Collection
                    Dim Sc As Double = Calc_Sc(Df, Units, Calc_Sub2)
                    yf = (1 / (S ^ 2)) * (1 / Sc) * K * Kw * clat * Df
                    yf_ArrayList.Add(yf)

                    If Output IsNot Nothing Then
                        Dim Num As String = LTrim(Str(i + 1))
                        Output.AddLine("Calculate yf for Correlation Length # " & Num & ":")
                        Output.Add("b" & Num, "Average Outer Diameter at correlation length # " & Num, Df, "METRIC", MecaUnits.Unit_Len_Big, "METRIC")
                        Output.Add(Calc_Sub)
                        Output.Add(Calc_Sub2)
                        Output.Add("yf" & Num, "(1/St^2) * (1/Sc) * K * Kw * clat * b     {Eqn E.7}", yf, "METRIC", MecaUnits.Unit_Len_Big, "METRIC")
                        Output.AddBlank()
                    End If
                Next

                yf = MecaFunctions.Arraylist_Max(yf_ArrayList, False)

                If Output IsNot Nothing Then
                    Output.Add("yf", "Maximum yf from all correlation lengths considered  {Eqn E.7}", yf, "METRIC", MecaUnits.Unit_Len_Big, "METRIC")
                    Output.AddBlank()
                End If


                Return yf

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Number of load cycles over the structure's life: N =
        ''' 2*T*n*Eo*(Vcrit/Vo)^2*exp(-(Vcrit/Vo)^2), where Vo is 0.2 times the mean wind speed at
        ''' the Wind.Calc_Zcr height. Me.Vcrit must already hold the critical speed, because this
        ''' method does not set it. It does overwrite Me.TyrsLife and Me.Vm.
        ''' </summary>
        Public Function Calc_NCycles(ByVal Eo As Double, ByVal _TyrsLife As Double, Optional ByVal Units As String = "METRIC", Optional ByRef Output As MecaOutput.clsOutput_Collection = Nothing) As Long

            Dim N As Long
            Dim Vo As Double

            Try

                TyrsLife = _TyrsLife
                ' Years times 3.2*10^7 seconds, stored as a Long; 20 years gives 6.4*10^8.
                Dim T As Long = TyrsLife * 3.2 * 10 ^ 7 'Life of structure in seconds

                Me.Vm = Me.Wind.Calc_Vm(Me.Wind.Calc_Zcr(Nothing), Nothing)
                Vo = Me.Vm * 0.2

                ' For example, Vcrit/Vo = 2 gives 4*e^-4 ≈ 0.073, so with T = 6.4*10^8, n = 1 and
                ' Eo = 0.1, N ≈ 9.4*10^6. Assigning the Double result to a Long rounds it to a
                ' whole number.
                N = 2 * T * Me.DynMode.Frequency * Eo * (Me.Vcrit / Vo) ^ 2 * Math.Exp(-(Me.Vcrit / Vo) ^ 2)

                If Output IsNot Nothing Then

                    Output.Add("Vcrit", "Critical Wind Speed corresponding to Clat calculation", Me.Vcrit, "METRIC", MecaUnits.Unit_Velocity, "METRIC")
                    Output.Add("Vm", "Mean Wind Speed corresponding to Clat calculation", Me.Vm, "METRIC", MecaUnits.Unit_Velocity, "METRIC")
                    Output.Add("Vo", "Weibull probability distribution * (2)^0.5: 0.2*Vm  {Eqn E.10}", Vo, "METRIC", MecaUnits.Unit_Velocity, "METRIC")

                    Output.Add("Tyrs", "Life of Structure in Years", Me.TyrsLife, "NONE", MecaUnits.Unit_Years)
                    Output.Add("T", "Life of Structure in Seconds: 3.2*10^7 * T", T, "NONE", MecaUnits.Unit_Sci2)
                    Output.Add("N", "Num Cycles: 2*T*n*Eo*(Vcrit/Vo)^2*Exp(-(Vcrit/Vo)^2) {Eqn E.10}", N, "NONE", MecaUnits.Unit_Sci3)
                End If

                Return N

            Catch ex As Exception
                Throw ex
            End Try

        End Function

    End Class

End Module
