' Holds the vortex shedding part of clsVortex_STS16: collecting its settings from a data grid,
' saving and loading them through a stream, copying them, and computing STS equation values from
' them. UserInput_Setup builds the input rows from the current fields and keeps the collection in
' UserInput, which UserInput_GetFromForm then reads back into the fields. Each equation function
' returns one value and, when an output collection is passed, appends labelled report rows to it.
' Several build on each other: Vr feeds Vzcr, then Vzcr_mph and Vupr; Vc_fps feeds Vc_mph; Calc_S
' feeds Calc_C1.
Imports MecaLibrary
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaFileIO
Imports devDept.Geometry
Imports Wind_ASCE7
Partial Public Module Code_STS

#Region "General Vortex STS"


#Region "CLASSES - clsVortex_STS16"
    'This was spun off from the previous version of Vortex (CLsVortex_STS11) to account for the new STS16 code.
    'This was done since I didn't know if Def_Stack() derived from Stack_Properties() of any other way involving Vortex Shedding
    Partial Class clsVortex_STS16



#Region "User Input"

        ''' <summary>
        ''' Obtains the user input parameters for Vortex Shedding(STS)
        ''' Added 1/7/16
        ''' </summary>
        ''' <param name="Units">Units to be used</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection
            ' Builds a fresh collection on every call, and which rows it holds depends on Group at
            ' the time of the call, so the grid has to be rebuilt after the arrangement changes
            ' for the Spacing or S rows to appear or disappear.
            Dim UserInput As New clsUserInputCollection
            Try
                With UserInput
                    ' These three strings are the exact values that Calc_S and Calc_C1 compare
                    ' Group against, so the drop-down and those branches must use the same
                    ' spelling.
                    Dim ArrangeOptions As New ArrayList From {"Single", "Group", "Custom"}

                    Select Case Me.Group
                        Case "Single", "Group", "Custom"

                    End Select

                    ' Title row with an empty key, showing the code description;
                    ' UserInput_GetFromForm never reads it back.
                    .Add("", Me.CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", Me.CodeDesc)

                    Dim ArrangeDesc As String = MultiLine("Single = A single Stack without any other tall structures within 15 Diameters",
                                                         "Group  = 2 or more identical stacks with <= 15 Diameter center to center spacing",
                                                         "Custom = Custom Group (Enter a Custom Strouhal number based upon experience and/or testing")
                    .AddDropDown("Arrange", "Stack Arrangement", Me.Group, ArrangeOptions, ArrangeDesc, "ENGLISH", "", CodeName & "Custom") 'Adds a drop down list for the selections for arrangement
                    ' Only a 'Group' arrangement uses Spacing (in Calc_S as Spacing / D), so the
                    ' row is added only in that case.
                    If Me.Group = "Group" Then
                        .Add("Spacing", "Center to center stack spacing (Only required for Group)", Me.Spacing, "ENGLISH", Unit_Len_Big, "DOUBLE", "The spacing is only applicable if there is a 'Group' of stack, otherwise ignore this input since it's not used.")
                    End If

                    If Me.Group = "Custom" Then 'Manually enters a custom strouhal number 
                        Dim S_Desc As String = MultiLine("If 'Custom' is selected above, then manually enter a value ",
                                                         "for strouhal number.  This value could be based upon testing,",
                                                         "past experience, or other tehnical papers or publications. ")
                        ' Custom_S is used directly by Calc_S as the Strouhal number and, through
                        ' it, in the (5 * S)^2 divisor of Calc_C1.
                        .Add("S", "Manually entered Strouhal Number (Only used for Custom)", Me.Custom_S, Units, Unit_None4, "DOUBLE", S_Desc)
                    End If

                    Dim Const_Desc As String = MultiLine("By default, the software will check the stack to see if it is considered",
                                                         "a constant or variable diameter stack (per STS) and it follows the",
                                                         "apprpriate criteria.  The variable diameter criteria can be somewhat",
                                                         "complicated, and so by checking this box the software will use the",
                                                         "constant diameter criteria.  It is not recommended that this be done",
                                                         "unless the user is experienced in vortex shedding analysis.")
                    .AddCheckbox("Const_Dia", "Force the analysis to use Constant Diameter Equations.", Me.Const_Dia, Const_Desc)

                    Dim AvgDesc As String = MultiLine("BribeLor v5295 and earlier used the maximum mode shape for each",
                                                         "element, and the new BribeLor uses the average mode shape for each",
                                                         "element.  Selecting this option reverts back to the old method where",
                                                         "the maximum mode shape for each element is used.  This is useful when",
                                                         "trying to match results from an old analysis performed using v5295 or",
                                                         "earlier of MBribeLor.")
                    .AddCheckbox("UseAvgPhi", "Use the Average Mode Shape for each element", Me.UseAvgPhi, AvgDesc)

                    Dim Cycle_Options As New ArrayList
                    With Cycle_Options
                        .Add("ASME STS-1")
                        .Add("CICIND 1999")
                        .Add("CICIND 2010")
                        .Add("Manual")
                    End With
                    Dim Cycle_Desc As String = MultiLine("The number of cycles is a critical parameter in determining the fatigue",
                                                         "life of a component.  The fatigue cycles are governed by the vortex ",
                                                         "shedding of the stack, and so the user has the option of selecting ",
                                                         "different criteria on which to base the estimated number of cycles.",
                                                         "The user may select 'Manual' if they wish to manually enter the number",
                                                         "of cycles manually, rather than using an automatic calculation")

                    ' Life is entered in years, and FILEIO pairs it with 20 when saving or
                    ' loading.
                    .Add("Life", "Fatigue life of the stack", Me.Life, Units, Unit_Years, "DOUBLE", "The life of stack is used to estimate the number of cycles.")

                    ' Zero is the value that, per the row text, asks for automatic cycle counting;
                    ' the entry lands in Cycles_Override and is saved under CYCLES_MANUAL.
                    .Add("Cycles", "Override Number of Cycles (0 to calculate automatically)", Me.Cycles_Override, "ENGLISH", Unit_Integer, "INTEGER", "Manually enter the number of cycles to be considered for the fatigue.  Enter zero to have the number of cycles calcualted automatically using the STS equation in Appendix E-3.3")

                    ' Stored in NumOfModes_Vortex; FILEIO pairs it with 2.
                    .Add("Modes", "Number of Modes to consider in Vortex Shedding Analysis", Me.NumOfModes_Vortex, Units, Unit_Integer, "INTEGER", "Enter the number of modes to consider in the vortex shedding analysis.  Generally only the 1st and maybe the 2nd modes are necessary")


                End With
                ' Keeping the collection on the instance is what lets UserInput_GetFromForm look
                ' rows up later, so this must run before UserInput_GetFromForm.
                Me.UserInput = UserInput
                Return UserInput
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Reads each grid value back into its field using the same keys UserInput_Setup gave the
        ''' rows, so renaming a key in one method needs the same change in the other; it relies on
        ''' UserInput having been set by UserInput_Setup.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try

                ' Spacing and S are requested whatever the arrangement, even though
                ' UserInput_Setup adds their rows only for 'Group' and 'Custom'; what comes back
                ' for a key without a row is decided by GetValFromDGV.
                Me.Group = UserInput.GetValFromDGV("Arrange", Units, dgv)
                Me.Spacing = UserInput.GetValFromDGV("Spacing", Units, dgv)
                Me.Custom_S = UserInput.GetValFromDGV("S", Units, dgv)
                Me.Const_Dia = UserInput.GetValFromDGV("Const_Dia", Units, dgv)
                Me.UseAvgPhi = UserInput.GetValFromDGV("UseAvgPhi", Units, dgv)

                Me.Life = UserInput.GetValFromDGV("Life", Units, dgv)
                Me.Cycles_Override = UserInput.GetValFromDGV("Cycles", Units, dgv)
                Me.NumOfModes_Vortex = UserInput.GetValFromDGV("Modes", Units, dgv)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Reads or writes the eight persisted settings depending on READORWRITE, with one LineIO
        ''' call per field so the same list serves both directions. Each call passes the prefixed
        ''' upper-case key, the field, and a paired value: Single, 10, False, True, 0.2, 20, 0 and
        ''' 2.
        ''' </summary>
        Public Sub FILEIO(ByVal OBJSR As IO.StreamReader, ByVal OBJSW As IO.StreamWriter, ByVal READORWRITE As String)
            ' Every key is built on this prefix, for example CODES.VORTEX_STS11.GROUP.
            Dim CodeName As String = "CODES.VORTEX_STS11."
            Try
                LineIO(OBJSR, OBJSW, READORWRITE, CodeName & UCase("GROUP"), Me.Group, "Single")
                LineIO(OBJSR, OBJSW, READORWRITE, CodeName & UCase("SPACING"), Me.Spacing, 10)
                LineIO(OBJSR, OBJSW, READORWRITE, CodeName & UCase("CONST_DIA"), Me.Const_Dia, False)
                LineIO(OBJSR, OBJSW, READORWRITE, CodeName & UCase("USEAVGPHI"), Me.UseAvgPhi, True)
                LineIO(OBJSR, OBJSW, READORWRITE, CodeName & UCase("CUSTOM_S"), Me.Custom_S, 0.2) 'Manually entered strouhal number for "Custom"
                LineIO(OBJSR, OBJSW, READORWRITE, CodeName & UCase("LIFE"), Me.Life, 20) 'Fatigue life in years
                ' The cycle override is stored under CYCLES_MANUAL, while its grid key in
                ' UserInput_Setup is Cycles.
                LineIO(OBJSR, OBJSW, READORWRITE, CodeName & UCase("CYCLES_MANUAL"), Me.Cycles_Override, 0)
                LineIO(OBJSR, OBJSW, READORWRITE, CodeName & UCase("NUMOFMODES_VORTEX"), Me.NumOfModes_Vortex, 2) 'Number of mode shapes to consider in vortex shedding analysis

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Copies the settings into a new instance field by field. Cycles_Criteria is copied here
        ''' although FILEIO does not store it, and Wind_ASCE705, RefElevs and UserInput are not
        ''' assigned here, so a clone needs those set before its equation functions or
        ''' UserInput_GetFromForm are used.
        ''' </summary>
        Public Function Clone() As clsVortex_STS16


            ' Created with New, so any field not listed below keeps whatever the constructor gives
            ' it.
            Dim NEWSTS16 As New clsVortex_STS16
            With NEWSTS16

                .CodeName = CodeName
                .CodeDesc = CodeDesc
                .Group = Group
                .Spacing = Spacing
                .Const_Dia = Const_Dia
                .Custom_S = Custom_S
                .Life = Life
                .Cycles_Criteria = Cycles_Criteria
                .Cycles_Override = Cycles_Override
                .UseAvgPhi = UseAvgPhi
                .NumOfModes_Vortex = NumOfModes_Vortex
            End With

            Return NEWSTS16

        End Function
#End Region

#Region "STS16 Equations"


        ''' <summary>
        ''' Elevation of 5/6 Stack Height
        ''' </summary>
        ''' <param name="DynMode"></param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_Zcr(ByVal DynMode As clsDynMode, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try
                ' Base_Dist is added to the stack height before scaling. Example: StackHt 120 and
                ' Base_Dist 0 give Zcr = 100; with Base_Dist 6 it is 126 * 5/6 = 105. Needs
                ' DynMode.RisElems and Me.RefElevs to be set.
                Dim Value As Double = (5 / 6) * (DynMode.RisElems.StackHt + Me.RefElevs.Base_Dist)
                If Not Out Is Nothing Then Out.Add("Zcr", "Elevation Of 5/6 of Stack Height:  (5/6)*(H + BaseDist) ", Value, "ENGLISH", Unit_Elev)
                Return Value
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Elevation of 5/6 Max Stack Height for Variable Diameter Stack (Per STS 3.4.3.1)
        ''' </summary>
        ''' <param name="El_z1"></param>
        ''' <param name="El_z2"></param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_Zcr_Variable(ByVal El_z1 As Double, ByVal El_z2 As Double, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            ' Averages the two elevations first and adds Base_Dist once afterwards. Example: z1
            ' 80, z2 100 and Base_Dist 5 give 0.5 * 180 + 5 = 95.
            Dim Value As Double = 0.5 * (El_z1 + El_z2) + Me.RefElevs.Base_Dist
            If Not Out Is Nothing Then Out.Add("Zcr", "0.5 * (z1 + z2) + BaseDist ", Value, "ENGLISH", Unit_Elev)
            Return Value
        End Function

        ''' <summary>
        ''' Nominal Design Wind Speed based upon 50 year Return, 3 second gust at 10m height in Open Terrain
        ''' </summary>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_V_mph(Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            ' Passes the wind object's V straight through, so Me.Wind_ASCE705 must be set before
            ' this or any function built on it (Calc_Vr_mph, Calc_Vzcr, Calc_Vzcr_mph, Calc_Vupr)
            ' is called.
            Dim Value As Double = Me.Wind_ASCE705.V
            If Not Out Is Nothing Then Out.Add("V", "Design Wind Speed based upon 50 yr Return, 3 sec gust @ 10 m ", Value, "ENGLISH", Unit_Velocity)
            Return Value
        End Function

        ''' <summary>
        ''' ASCE Importance Factor
        ''' </summary>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_I(Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            ' Read from the same wind object as V; Calc_Vr_mph takes its square root.
            Dim Value As Double = Me.Wind_ASCE705.Importance_Factor
            If Not Out Is Nothing Then Out.Add("I", "Importance Factor per ASCE 7-05", Value, "ENGLISH", Unit_None3)
            Return Value
        End Function

        ''' <summary>
        ''' Reference Design Speed:  V * (I) ^ 0.5
        ''' </summary>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_Vr_mph(Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Dim Value As Double
            Dim V As Double, I As Double
            ' Both calls are made without Out, so only the Vr row is reported by this function.
            V = Calc_V_mph()
            I = Calc_I()
            ' ^ binds tighter than *, so this is V times the square root of I. Example: V 115 and
            ' I 1.15 give 115 * 1.0724 ≈ 123.3.
            Value = V * I ^ 0.5

            If Not Out Is Nothing Then Out.Add("Vr", "Reference Design Speed:  V * (I)^0.5 ", Value, "ENGLISH", Unit_Velocity)
            Return Value
        End Function

        ''' <summary>
        ''' Mean 1 Hour Reference Design Wind Speed at z=Zcr
        ''' </summary>
        ''' <param name="DynMode"></param>
        ''' <param name="Zcr"></param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_Vzcr(ByVal DynMode As clsDynMode, ByVal Zcr As Double, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try
                ' Bmean and Amean come from the wind object, and Vr is recomputed here without
                ' reporting its rows.
                Dim wind_asce7 As clsWind_ASCE705 = Me.Wind_ASCE705
                Dim Vr As Double = Calc_Vr_mph()
                ' Power law referenced to a 33 ft height, then multiplied by 22/15 to turn the mph
                ' result into ft/s, so the returned value is in ft/s. Example: Bmean 0.65, Amean
                ' 0.15, Zcr 100 and Vr 123.3 give 0.65 * 3.03^0.15 ≈ 0.768, times 123.3 ≈ 94.7
                ' mph, times 22/15 ≈ 138.8 ft/s.
                Dim Vcr_mph As Double = wind_asce7.Bmean * (Zcr / 33) ^ wind_asce7.Amean * (22 / 15) * Vr
                If Not Out Is Nothing Then
                    Out.Add("b", "ASCE 7-05 Table 6-2 Terrain Exposure Constant", wind_asce7.Bmean, "ENGLISH", Unit_None2)
                    Out.Add("Apm", "ASCE 7-05 Table 6-2 Terrain Exposure Constant", wind_asce7.Amean, "ENGLISH", Unit_None2)
                    ' The value is reported three times: in ft/s for English and for metric
                    ' display, then converted back by 15/22 to mph.
                    Out.Add("Vzcr", "Mean Hourly Wind Speed at Zcr: b*(Zcr/33)^Alpha *(22/15)*Vr", Vcr_mph, "ENGLISH", Unit_Velocity_Basic, "ENGLISH")
                    Out.Add("", "", Vcr_mph, Units, Unit_Velocity_Basic, "METRIC")
                    Out.Add("", "", Vcr_mph * (15 / 22), "ENGLISH", Unit_Velocity, "METRIC")
                End If
                Return Vcr_mph
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Mean 1 Hour Reference Design Wind Speed at z=Zcr (mph)
        ''' </summary>
        ''' <param name="DynMode"></param>
        ''' <param name="Zcr"></param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_Vzcr_mph(ByVal DynMode As clsDynMode, ByVal Zcr As Double, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try
                ' 0.681818 is 15/22, undoing the ft/s conversion made in Calc_Vzcr; the 138.8 ft/s
                ' example comes back as ≈ 94.7 mph.
                Dim Vcr_mph As Double = Calc_Vzcr(DynMode, Zcr) * (0.681818)
                If Not Out Is Nothing Then Out.Add("", " ", Vcr_mph, "ENGLISH", Unit_Velocity)
                Return Vcr_mph
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Upper limit of Critical Wind Speeds based upon Crosswind Displacement.  The amplitude of response may be ignored for larger Crosswind Speeds
        ''' </summary>
        ''' <param name="DynMode"></param>
        ''' <param name="Zcr"></param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_Vupr(ByVal DynMode As clsDynMode, ByVal Zcr As Double, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try
                ' Continuing the example, 1.2 * 94.7 ≈ 113.6 mph.
                Dim Value As Double = Calc_Vzcr_mph(DynMode, Zcr) * 1.2 'this is right since the equation in the paper says "v*t" but the example suggests that it is 1.2*vcr
                If Not Out Is Nothing Then Out.Add("Vupr", "Upper Limit where Vortex Shedding can be ignored: 1.2*Vzcr", Value, Units, Unit_Velocity)
                Return Value
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Elevation to 6/10 of the Stack Height 
        ''' </summary>
        ''' <param name="DynMode"></param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_Zb(ByVal DynMode As clsDynMode, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try
                ' Same base as Calc_Zcr but with the factor 0.6: StackHt 120 and Base_Dist 0 give
                ' 72.
                Dim Value As Double = (6 / 10) * (DynMode.RisElems.StackHt + Me.RefElevs.Base_Dist)
                If Not Out Is Nothing Then Out.Add("Zb", "Elevation to 6/10 of Stack Height", Value, "ENGLISH", Unit_Elev)
                Return Value
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Strouhal Number
        ''' </summary>
        ''' <param name="D">Diameter of Stack</param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_S(ByVal D As Double, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Dim Value As Double
            Try
                ' Group must match one of the three strings exactly; any other value leaves Value
                ' at its Double default of 0, which Calc_Vc_fps and Calc_C1 then divide by.
                Select Case Me.Group
                    Case "Single"
                        Value = 0.2
                        If Not Out Is Nothing Then Out.Add("S", "Strouhal Number for a Single Stack is 0.2", Value, Units, Unit_None4)
                    Case "Group"
                        'grouped 
                        Dim Ratio As Double = Me.Spacing / D
                        ' The ratio is formatted in advance only for the warning text below.
                        Dim RatioStr As String = Unit_None3.SendStrToForm(Ratio, Units)
                        If Not Out Is Nothing Then
                            Out.Add("A", "Horizontal Center to Center Spacing of Identical Stacks", Me.Spacing, "ENGLISH", Unit_Len_Big)
                            Out.Add("Ratio", "Ratio of stack spacing to stack diameter: Spacing / D", Ratio, "ENGLISH", Unit_None3)
                        End If
                        ' Close spacing returns the single-stack value 0.2 and, when reporting,
                        ' writes two warning lines in place of an S row.
                        If Ratio < 3 Then 'From page 3 of the paper
                            If Not Out Is Nothing Then
                                Out.AddLine("Warning!  The Group Stack Spacing to Avg Diameter Ratio (" & RatioStr & ") is less than 3.")
                                Out.AddLine("Interference Effects should be established by reference to model tests or other studies of similar Groups (A/D < 3).")
                            End If
                            Value = 0.2
                        ElseIf Ratio < 15 Then 'Between 3 and 15
                            ' Rises linearly from 0.16 at Ratio 3 by 1/300 per unit. Example:
                            ' Spacing 30 and D 5 give Ratio 6 and S = 0.16 + 3/300 = 0.17; just
                            ' below Ratio 15 it approaches 0.20, the value of the next branch.
                            Value = 0.16 + (1 / 300) * (Ratio - 3)
                            ' Falls from 1.5 at Ratio 3 toward 1.0 at Ratio 15; Ratio 6 gives 1.5
                            ' - 3/24 = 1.375.
                            Dim Alpha As Double = 1.5 - (Ratio - 3) / 24
                            If Not Out Is Nothing Then
                                Out.Add("S", "Strouhal Number (Ratio < 15): 0.016 + (1/300) * (Ratio - 3)", Value, Units, Unit_None4)
                                Out.Add("Alpha", "Amplification Factor (3 < Ratio < 15): 1.5 - (Ratio - 3) / 24", Alpha, Units, Unit_None4)
                            End If
                        Else 'Greater than 15
                            ' Ratio 15 and above, including the Infinity and NaN cases from a zero
                            ' D, gets the same 0.2 as a single stack.
                            Value = 0.2
                            Dim Alpha As Double = 1.0
                            If Not Out Is Nothing Then
                                Out.Add("S", "Strouhal Number for Multiple Stacks (Ratio >= 15): 0.2", Value, Units, Unit_None4)
                                Out.Add("Alpha", "Amplification Factor (Ratio > 15): 1.0", Alpha, Units, Unit_None4)
                            End If
                        End If
                    Case "Custom"
                        ' Custom_S is returned as entered, so a zero entry gives S = 0.
                        Value = Me.Custom_S
                        If Not Out Is Nothing Then Out.Add("S", "Custom Strouhal Number specified by User ", Value, Units, Unit_None4)
                End Select
                Return Value
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Critical Wind Speed which produces the resonant frequency.  At this speed the amplitude of oscillation is at a maximum.
        ''' </summary>
        ''' <param name="n">Natural Frequency of the stack</param>
        ''' <param name="D">Stack Diameter</param>
        ''' <param name="S">Strouhal Number</param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_Vc_fps(ByVal n As Double, ByVal D As Double, ByVal S As Double, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            ' Computed before the Try, so the Try covers only the report rows. Example: D 5 ft, n
            ' 1 Hz and S 0.2 give 25 ft/s. As Double division, S = 0 yields Infinity (NaN if D * n
            ' is also 0) instead of an exception.
            Dim Value As Double = D * n / S
            Try

                If Not Out Is Nothing Then
                    Out.Add("Vc", "Critical Wind Speed:  n * D / S", Value, "ENGLISH", Unit_Velocity_Basic, "ENGLISH")
                    Out.Add("", "", Value, "ENGLISH", Unit_Velocity_Basic, "METRIC")
                    ' The third row converts ft/s to mph with 15/22, so 25 ft/s shows as ≈ 17.05
                    ' mph.
                    Out.Add("", "", Value * (15 / 22), "ENGLISH", Unit_Velocity, "ENGLISH")
                End If
                Return Value
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Critical Wind Speed which produces the resonant frequency.  At this speed the amplitude of oscillation is at a maximum. (mph)
        ''' </summary>
        ''' <param name="n">Natural Frequency of the stack</param>
        ''' <param name="D">Stack Diameter</param>
        ''' <param name="S">Strouhal Number</param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_Vc_mph(ByVal n As Double, ByVal D As Double, ByVal S As Double, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double

            ' 0.6818 approximates 15/22, turning the 25 ft/s example into ≈ 17.05 mph; the inner
            ' call gets no Out, so only this row is reported.
            Dim Value As Double = Calc_Vc_fps(n, D, S) * 0.6818
            Try

                If Not Out Is Nothing Then Out.Add("Vc", "Critical Wind Speed:  n * D / S", Value, Units, Unit_Velocity)
                Return Value
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Constant (Page 10) for 'Single' or 'Group' stacks or Constant (Page 12) for Custom Strouhal Number
        ''' </summary>
        ''' <param name="D"></param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_C1(ByVal D As Double, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Dim Value As Double

            Try
                ' Any Group other than 'Single' or 'Group' takes the formula branch, not only
                ' 'Custom'.
                If Me.Group = "Single" Or Me.Group = "Group" Then
                    Value = 0.12
                    If Not Out Is Nothing Then Out.Add("C1", "Constant for grouped/isolated stacks", Value, Units, Unit_None3)
                Else
                    ' ^ binds before /, so the divisor is (5 * S)^2; Calc_S is called without Out
                    ' so its rows are not repeated. Example: S 0.2 gives a divisor of 1 and C1 =
                    ' 0.12 * Alpha, equal to the fixed 0.12 when Alpha is 1; S 0.25 gives 1.5625
                    ' and C1 = 0.0768 * Alpha.
                    Value = 0.12 * Me.Wind_ASCE705.Alpha / (5 * Calc_S(D)) ^ 2
                    If Not Out Is Nothing Then Out.Add("C1", "Constant for grouped/isolated stacks: 0.12 * Alpha / (5 * S)^2", Value, Units, Unit_None3)
                End If
                Return Value
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Constant for Variable Diameter Stacks (Page 15)
        ''' </summary>
        ''' <param name="r"></param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_C2(ByVal r As Double, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            ' Example: r 1.5 gives C2 = 0.9.
            Dim Value As Double = 0.6 * r
            Try

                If Not Out Is Nothing Then Out.Add("C2", "Constant:  0.6 * r", Value, Units, Unit_None3)
                Return Value
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Stack Height
        ''' </summary>
        ''' <param name="DynMode"></param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_H(ByVal DynMode As clsDynMode, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            ' Unlike Calc_Zcr and Calc_Zb, this returns StackHt without adding Base_Dist.
            Dim Value As Double = DynMode.RisElems.StackHt
            Try

                If Not Out Is Nothing Then Out.Add("H", "Stack Height", Value, "ENGLISH", Unit_Elev)
                Return Value
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Aspect Ratio:  H/D
        ''' </summary>
        ''' <param name="DynMode"></param>
        ''' <param name="D"></param>
        ''' <param name="Out"></param>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Calc_Lambda(ByVal DynMode As clsDynMode, ByVal D As Double, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            ' Also uses StackHt without Base_Dist: StackHt 120 and D 5 give 24, and D = 0 gives
            ' Infinity rather than an error.
            Dim Value As Double = DynMode.RisElems.StackHt / D
            Try

                If Not Out Is Nothing Then Out.Add("Lambda", "Aspect Ratio:  H / D", Value, Units, Unit_None3)
                Return Value
            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region

#End Region

    End Class
#End Region

End Module
