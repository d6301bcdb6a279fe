' Runs the ISO 13705 dynamic checks for a stack: vortex shedding for one vibration mode, and
' ovalling vibration along the shell. The Method value picks the vortex criterion, either critical
' wind velocity bands for the allowable-stress method or Scruton number bands for the limit-state
' method. Method is exposed through the same input, file and clone pattern as the stress settings.
' Vortex stores the model, mode and damping it receives on the instance before computing, and
' writes its verdict back to the mode through SetResults; Oval_Vibrations needs only the model and
' a wind conversion.
Partial Public Module Code_ISO13705
    Public Class clsVortex_ISO13705
        Public Property CodeName As String
        Public Property CodeDesc As String
        Public Property DynMode As New MecaLibrary.Meca_FEA.clsDynMode
        Public Property Damp_Criteria As New Damp_Criteria_Module.clsDamp_Criteria
        Public Property FEA As New MecaLibrary.Meca_RisFEA.clsRisFEA
        Public Property Method As String
        Public Property UserInput As New MecaLibrary.MecaInput.clsUserInputCollection
        ''' <summary>
        ''' Two modes by default; the value is shown, stored and saved, while Vortex itself checks
        ''' the single mode passed to it.
        ''' </summary>
        Public Property NumOfModes_Vortex As Integer = 2

        ''' <summary>
        ''' Builds the title row, the Method drop-down and a Modes row, and stores the collection in
        ''' UserInput so UserInput_GetFromForm can read both keys later.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As MecaLibrary.MecaInput.clsUserInputCollection

            Dim Input As New MecaLibrary.MecaInput.clsUserInputCollection

            Try
                With Input
                    .Add("", CodeDesc, "", "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "TITLE", CodeDesc)

                    Dim Seis_Descript As String = MecaLibrary.MecaFunctions.MultiLine("Select Basis to be followed in Analysis:",
                                                                           "Allowable Stress = API Allowable-Stress Method",
                                                                           "Limit State      = ISO Limit-State Method")

                    Dim List As New ArrayList
                    List.Add(API_ASD)
                    List.Add(API_Limit)

                    ' Same fallback as the stress settings: anything other than the two labels
                    ' becomes the allowable-stress label.
                    If Method <> API_ASD And Method <> API_Limit Then Method = API_ASD
                    .AddDropDown("Method", "Method to be used in Analysis", Method, List, Seis_Descript)
                    ' The Modes row carries NumOfModes_Vortex as an integer input with its own
                    ' help text.
                    .Add("Modes", "Number of Modes to consider in Vortex Shedding Analysis", NumOfModes_Vortex, Units, MecaLibrary.MecaUnits.Unit_Integer, "INTEGER", "Enter the number of modes to consider in the vortex shedding analysis.  Generally only the 1st and maybe the 2nd modes are necessary")
                End With

                Me.UserInput = Input
                Return Input

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        Public Sub UserInput_GetFromForm(ByVal dgv As Windows.Forms.DataGridView, ByVal Units As String)

            Try
                Me.Method = Me.UserInput.GetValFromDGV("Method", Units, dgv)
                ' Both keys must exist in UserInput, so UserInput_Setup has to have run first.
                Me.NumOfModes_Vortex = Me.UserInput.GetValFromDGV("Modes", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try

        End Sub
        Public Sub FILEIO(ByVal OBJSR As IO.StreamReader,
                          ByVal OBJSW As IO.StreamWriter,
                          ByVal READORWRITE As String)

            Try
                ' Keys are this prefix followed by the upper-case property name, and the defaults
                ' passed are API_ASD and 2.
                Dim ThisPrefix As String = "CODES.VORTEX_API560."

                MecaLibrary.MecaFileIO.LineIO(OBJSR, OBJSW, READORWRITE, ThisPrefix & "METHOD", Method, API_ASD)
                MecaLibrary.MecaFileIO.LineIO(OBJSR, OBJSW, READORWRITE, ThisPrefix & "NUMOFMODES_VORTEX", NumOfModes_Vortex, 2)

            Catch ex As Exception
                Throw ex
            End Try

        End Sub
        ''' <summary>
        ''' FEA, DynMode, Damp_Criteria and UserInput are assigned as they are rather than cloned,
        ''' so the copy refers to the same objects wherever those types are classes.
        ''' </summary>
        Public Function Clone() As clsVortex_ISO13705

            Dim rVal As New clsVortex_ISO13705

            With rVal
                .CodeName = CodeName
                .CodeDesc = CodeDesc
                .Method = Method
                .FEA = FEA
                .DynMode = DynMode
                .Damp_Criteria = Damp_Criteria
                .NumOfModes_Vortex = NumOfModes_Vortex
                .UserInput = UserInput
            End With

            Return rVal

        End Function
        ''' <summary>
        ''' Checks one mode for vortex shedding. It returns Nothing when no mode is given; otherwise
        ''' it stores the inputs on the instance, reports the average top-third diameter, Strouhal
        ''' number, frequency and critical velocity Vc, applies the method's criterion, and records
        ''' Bs, the verdict and Vc on the mode. The returned collection is a header carrying the
        ''' verdict, followed by the working lines.
        ''' </summary>
        Public Function Vortex(ByRef _FEA As MecaLibrary.Meca_RisFEA.clsRisFEA,
                               ByVal _DynMode As MecaLibrary.Meca_FEA.clsDynMode,
                               ByVal _Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria,
                               ByVal Units As String,
                               ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection) As MecaLibrary.MecaOutput.clsOutput_Collection

            Dim rVal As New MecaLibrary.MecaOutput.clsOutput_Collection
            Dim Vortex_Results As New MecaLibrary.MecaOutput.clsOutput_Collection

            ' This check comes before the Try block and before any input is stored, so a missing
            ' mode leaves the instance unchanged.
            If _DynMode Is Nothing Then Return Nothing

            Try
                Me.Damp_Criteria = _Damp_Criteria
                Me.DynMode = _DynMode
                Me.FEA = _FEA

                ' Only the top third of the stack sets the diameter used for Vc.
                Dim Dav As Single = Me.FEA.RisElems.AvgOD("Top Third", "WindOD")
                rVal.Add("Dav", "Average OD of top 1/3 of stack", Dav, "ENGLISH", MecaLibrary.MecaUnits.Unit_Len_Big)

                ' St is fixed at 0.2 for this check.
                Dim St As Single = 0.2
                rVal.Add("St", "Strouhal Number, equal to 0.2", St, "NONE", MecaLibrary.MecaUnits.Unit_None3)

                Dim f As Double = Me.DynMode.Frequency
                rVal.Add("f", "Frequency for Mode # " & DynMode.ModeNum.ToString, f, "NONE", MecaLibrary.MecaUnits.Unit_Hz)

                ' Vc = Dav × f / St × 0.6818: Dav = 5, f = 1.2 and St = 0.2 give 30 × 0.6818 ≈
                ' 20.45, which lands in the 15-to-30 band below.
                Dim Vc As Single = Dav * f / St * 0.6818
                rVal.Add("Vc", "Critical Wind Velocity:  f * Dav / St   {Eqn H.11}", Vc, "ENGLISH", MecaLibrary.MecaUnits.Unit_Velocity, "ENGLISH")
                ' The same Vc is added twice, once tagged for English display and once for metric.
                rVal.Add("Vc", "Critical Wind Velocity:  f * Dav / St   {Eqn H.11}", Vc, "ENGLISH", MecaLibrary.MecaUnits.Unit_Velocity, "METRIC")
                rVal.AddBlank()

                ' Bs is calculated for either method; only the limit-state branch prints it, but
                ' both pass it to SetResults.
                Dim Bs As Double = Me.Damp_Criteria.Calc_Bs(Me.DynMode.ModeNum, Nothing, "ENGLISH")


                'PERFORM MODAL ANALYSIS BASED UPON CODE TYPE
                Dim LineRes As String = ""

                ' Normalising Method ensures one of the two Select branches runs, so LineRes is
                ' always set before SetResults.
                If Me.Method <> API_ASD And Me.Method <> API_Limit Then Me.Method = API_ASD

                Select Case Me.Method

                    Case API_ASD
                        ' Bands on Vc: below 15 passes; 15 up to under 30 passes only with a
                        ' damping device or strakes; 30 up to under 60 fails; 60 or more passes.
                        ' Exactly 30 falls in the failing band, and exactly 60 passes.
                        If Vc < 15 Then
                            LineRes = "PASS"
                            rVal.AddLine("Vc < 15 mph [25 kph]", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                            rVal.AddLine("Acceptable.  If critical wind velocities occur in this range, consideration should", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                            rVal.AddLine("be given to fatigue failure.", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)

                        ElseIf Vc >= 15 And Vc < 30 Then
                            ' Device names are matched exactly against the four listed strings;
                            ' any other value, including none, fails this band.
                            Select Case Me.Damp_Criteria.Vortex_Device
                                Case "TMD", "TLD", "DampPad", "Strakes"
                                    LineRes = "PASS"

                                    rVal.AddLine("15 mph [25 kph] <= Vc < 30 mph [50 kph]", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                                    rVal.AddLine("Acceptable if provided with strakes or vibration damping.", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                                    rVal.AddLine("Note that strakes are not effective when an interferring structure is nearby.", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                                Case Else
                                    LineRes = "FAIL"

                                    rVal.AddLine("15 mph [25 kph] <= Vc < 30 mph [50 kph]", Drawing.Color.Red, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                                    rVal.AddLine("Acceptable if provided with strakes or vibration damping; however, since neither", Drawing.Color.Red, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                                    rVal.AddLine("have been utilized on this stack, the design is unacceptable as currently modeled.", Drawing.Color.Red, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)


                            End Select

                        ElseIf Vc >= 30 And Vc < 60 Then
                            LineRes = "FAIL"

                            rVal.AddLine("30 mph [50 kph] <= Vc < 60 mph [100 kph]", Drawing.Color.Red, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                            rVal.AddLine("Not Acceptable unless the manufacturer can demonstrate to the satisfaction of the ", Drawing.Color.Red, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                            rVal.AddLine("purchaser the validity of the stack design in this range.", Drawing.Color.Red, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)

                        Else
                            LineRes = "PASS"
                            rVal.AddLine("Vc >= 60 mph [100 kph]", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                            rVal.AddLine("Acceptable", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)

                        End If

                        'PUT HEADER INFORMATION INTO RESULTS
                        Vortex_Results.AddHdr("Vortex Shedding per ISO 13705/API-560",
                                    "Vortex Shedding Analysis per ISO 13705 (API-560) API-Allowable Stress Method",
                                    "Ref ISO 13705 / API-560 'Fired Heaters for General Refinery Service' Para H.4", LineRes,
                                    Windows.Forms.HorizontalAlignment.Center, Nothing, 12, Drawing.FontStyle.Bold)
                        Vortex_Results.AddBlank()
                        Vortex_Results.Add(rVal)
                        Vortex_Results.AddBlank()

                        Exit Select

                    Case API_Limit

                        rVal.Add("Bs", "Structural Damping", Bs, "NONE", MecaLibrary.MecaUnits.Unit_None4)
                        ' Log decrement from Bs: Bs = 0.005 gives about 0.0314.
                        Dim Delta As Single = Bs * 2 * Math.PI
                        rVal.Add("Delta", "Structural Log Decrement Damping: 2 * PI * Bs ", Delta, "NONE", MecaLibrary.MecaUnits.Unit_None4)

                        'HARDCODE TO ENGLISH BECAUSE 13705 Method is based on English Units
                        Dim rho As Double = Me.Damp_Criteria.Air_Dens
                        ' Air density comes from the damping criteria and is shown in English
                        ' units, to match the English-based method.
                        rVal.Add("Rho", "Air Density", rho, "ENGLISH", MecaLibrary.MecaUnits.Unit_Density_Small)

                        'Calculate Effective Modal Mass
                        Dim Me_Out As Double = Me.DynMode.Calc_Me_Out(rVal, "ENGLISH", True)
                        ' Bs is stored on the mode before Calc_Sc runs, so anything Calc_Sc reads
                        ' from the mode sees this damping value.
                        Me.DynMode.Bs = Bs

                        'THIS DEALS WITH SCRUTON NO AND CHECKS TO SEE IF STRUCTURE IS SUSCEPTIBLE TO VORTEX SHEDDING INDUCED VIBRATIONS
                        Dim Sc As Double
                        ' Sc is computed in the caller's Units and decides the band below.
                        Sc = Me.DynMode.Calc_Sc(rVal, Units)
                        rVal.AddBlank()

                        ' Scruton bands: above 15 passes outright; from 5 to 15 inclusive, and
                        ' below 5, the check passes only with one of the listed devices. Exactly
                        ' 15 falls in the middle band.
                        If Sc > 15 Then
                            LineRes = "PASS"
                            rVal.AddLine("Sc > 15", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                            rVal.AddLine("Cross-wind oscillations are negligible and no further action is required", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)

                        ElseIf Sc <= 15 And Sc >= 5 Then
                            rVal.AddLine("5 <= Sc <= 15", Nothing, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                            rVal.AddLine("The designer may choose between providing stabilizers or damping devices, as", Nothing, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                            rVal.AddLine("described in API-560 Para 13.5.3 or calculating the structure response and resulting", Nothing, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                            rVal.AddLine("stresses, ensuring these stresses remain within the limits of fatigue.", Nothing, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)

                            ' Same device list as the allowable-stress branch, matched exactly.
                            Select Case Me.Damp_Criteria.Vortex_Device
                                Case "TMD", "TLD", "DampPad", "Strakes"
                                    LineRes = "PASS"
                                    rVal.AddBlank()
                                    rVal.AddLine("Since one of these devices is being used per Para 13.5.3, the design is acceptable.", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)

                                Case Else
                                    LineRes = "FAIL"
                                    rVal.AddBlank()
                                    rVal.AddLine("No device is being used, therefore the design is UnAcceptable", Drawing.Color.Red, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                            End Select

                        Else
                            rVal.AddLine("Sc < 5", Nothing, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                            rVal.AddLine("Cross-wind oscillations can be violent.  A redesign or the use of a tuned damping ", Nothing, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                            rVal.AddLine("device is required in this case.", Nothing, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)

                            ' Below 5, the presence of a listed device alone turns the result to
                            ' PASS.
                            Select Case Me.Damp_Criteria.Vortex_Device
                                Case "TMD", "TLD", "DampPad", "Strakes"
                                    rVal.AddBlank()
                                    rVal.AddLine("Since one of these devices is being used per Para 13.5.3, the design is acceptable.", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                                    LineRes = "PASS"

                                Case Else
                                    LineRes = "FAIL"
                                    rVal.AddBlank()
                                    rVal.AddLine("No device is being used, therefore the design is UnAcceptable", Drawing.Color.Red, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)

                            End Select
                        End If

                        'OUTPUT SECTION
                        Vortex_Results.AddHdr("Vortex Shedding per ISO 13705/API-560",
                                    "Vortex Shedding Analysis per ISO 13705 (API-560) ISO-Limit State Method",
                                    "Ref ISO 13705 / API-560 'Fired Heaters for General Refinery Service' Para H.5", LineRes,
                                    Windows.Forms.HorizontalAlignment.Center, Nothing, 12, Drawing.FontStyle.Bold)
                        Vortex_Results.AddBlank()
                        Vortex_Results.Add(rVal)
                        Vortex_Results.AddBlank()
                End Select

                ' The verdict goes back to the mode together with Bs, two zeros and Vc.
                DynMode.SetResults(Bs, 0, 0, LineRes, Vc)

                Return Vortex_Results

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Checks ovalling vibration. For each element with a positive OD it computes the ovalling
        ''' frequency, a Strouhal number and the critical ovalling speed vco, and marks rings as
        ''' required where vco is below the 50-year mean hourly speed Vzm. The output is cleared
        ''' right after that table is added, so what is returned starts from the later lines:
        ''' nothing if no rings are required, a message and failing header if rings are required but
        ''' the model has none, or a ring adequacy table comparing required and actual section
        ''' modulus.
        ''' </summary>
        Public Function Oval_Vibrations(ByVal FEA As MecaLibrary.Meca_RisFEA.clsRisFEA,
                                     ByVal ASD As Boolean,
                                     ByVal WindConversion As MecaLibrary.Meca_WindConversion.clsWindConversion,
                                     ByVal Units As String,
                                     ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection) As MecaLibrary.MecaOutput.clsOutput_Collection

            Dim rVal As New MecaLibrary.MecaOutput.clsOutput_Collection

            Try
                Dim Hot As Boolean = FEA.Config.Hot
                Dim Corroded As Boolean = FEA.Config.Corroded
                Dim Result As String = "PASS"

                Dim ListElev As New ArrayList
                Dim ListBotElev As New ArrayList
                Dim ListFy As New ArrayList
                Dim ListRingsReqd As New ArrayList
                Dim ListOvalRes As New ArrayList
                Dim ListRatio As New ArrayList
                Dim OvalResult As String = "PASS"

                'MAXIMUM 50-YEAR WIND VELOCITY
                Dim Vzm As Double = WindConversion.Convert_Wind_Speed(3600, 50, "ENGLISH", Nothing)

                ' Parallel lists filled only for elements with a positive OD, so they can be
                ' shorter than the element list.
                Dim ListE As New ArrayList
                Dim ListDiam As New ArrayList
                Dim ListFcr As New ArrayList
                Dim ListS As New ArrayList
                Dim ListFvibr As New ArrayList
                Dim ListVzm As New ArrayList
                Dim ListV_Result As New ArrayList
                Dim ListSs As New ArrayList

                ' Becomes True when any single element needs rings, and then gates the whole
                ' second stage.
                Dim AnyOvallingRingsReqd As Boolean = False
                Dim MaxStrouhal As Double = 0

                With FEA.RisElems
                    For x = 0 To .Count - 1

                        Dim RisElem As MecaLibrary.Riser_Elements.clsRisElem = .Item(x)
                        Dim Elev As Double = RisElem.Elev
                        Dim ElevBot As Double = FEA.RisElems.ElBot(RisElem)
                        Dim E As Double = RisElem.E(Hot)

                        ' Elements with zero or negative OD are skipped, so list positions stop
                        ' matching element indexes after the first skipped one.
                        If RisElem.OD > 0 Then

                            Dim Fvibr As Double = 0

                            Dim tshell As Double = RisElem.Thick(Corroded)
                            ' De stays in OD units here, unlike the stress checks that multiply by
                            ' 12; it is multiplied only for the D column.
                            Dim De As Double = RisElem.OD

                            ' Ovalling frequency: t = 0.25, E = 29,000,000 and De = 5 give 0.126 ×
                            ' 0.25 × 5,385 / 25 ≈ 6.79.
                            Dim fcr As Double = 0.126 * tshell * E ^ 0.5 / De ^ 2

                            'DETERMINE STROUHAL NUMBER BASED ON De
                            Dim S As Double = New Code_STS.clsVortex_STS16().Calc_S(De, Nothing, "ENGLISH")

                            ' The Strouhal number, computed just above from De alone by the STS16
                            ' vortex class, feeds this speed: fcr ≈ 6.79, De = 5 and S = 0.2 give
                            ' vco ≈ 6.79 × 5 / 0.4 ≈ 84.8.
                            Dim vco As Double = fcr * De / (2 * S)

                            ' Rings are required where vco is strictly below Vzm; a single such
                            ' element sets the flag for the whole stack.
                            If vco < Vzm Then
                                ListV_Result.Add("Yes")
                                AnyOvallingRingsReqd = True
                            Else
                                ListV_Result.Add("No")
                            End If

                            ListElev.Add(Elev)
                            ListBotElev.Add(ElevBot)
                            ' ListE holds the shell thickness and feeds the t column.
                            ListE.Add(tshell)
                            ' Multiplied by 12 for the D column only; the calculations above use
                            ' the unscaled OD.
                            ListDiam.Add(De * 12)
                            ListFcr.Add(fcr)
                            ListS.Add(S)
                            ListFvibr.Add(vco)
                            ListVzm.Add(Vzm)

                        End If
                    Next
                End With

                Dim Table As New MecaLibrary.MecaTables.clsTableData

                With Table
                    .Cols.AddCol("Elev", "Top", MecaLibrary.MecaUnits.Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListElev, "ENGLISH", Units)
                    .Cols.AddCol("Elev", "Bot", MecaLibrary.MecaUnits.Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListBotElev, "ENGLISH", Units)
                    .Cols.AddCol("D", "", MecaLibrary.MecaUnits.Unit_Len, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListDiam, "ENGLISH", Units)
                    .Cols.AddCol("t", "", MecaLibrary.MecaUnits.Unit_Len, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListE, "ENGLISH", Units)
                    .Cols.AddCol("S", "", MecaLibrary.MecaUnits.Unit_None3, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListS, "ENGLISH", Units)
                    .Cols.AddCol("fr", "", MecaLibrary.MecaUnits.Unit_Hz, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListFcr, "ENGLISH", Units)
                    .Cols.AddCol("vco", "", MecaLibrary.MecaUnits.Unit_Velocity_Basic, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListFvibr, "ENGLISH", Units)
                    .Cols.AddCol("Vzm", "", MecaLibrary.MecaUnits.Unit_Velocity_Basic, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListVzm, "ENGLISH", Units)
                    .Cols.AddCol("Rings", "Reqd?", MecaLibrary.MecaUnits.Unit_String, Windows.Forms.HorizontalAlignment.Center, Windows.Forms.HorizontalAlignment.Center, ListV_Result, "ENGLISH", Units)

                    .SetAll("Ovalling Vibration per ISO 13705", "Summary of Ovaling Vibration per ISO 13705 Para H.5.8",
                            "If vco < Vzm then Stiffening Rings Required", 4, 85,
                            MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal,
                            True, False, True, True, False, Windows.Forms.HorizontalAlignment.Center, False)

                    .AddNote("D  = Outer Diameter     t = Thickness         S  = Strouhal Number")
                    .AddNote("fr = Natural Frequency for Ovalling: 0.126 * t * E^0.5 / D^2  {Eqn H.26} ")
                    .AddNote("vco = Critical Wind Speed for Ovalling: fr * D / (2 * S)  {Eqn H.27} ")
                    .AddNote("Vzm = Mean hourly wind speed, 50 yr return period")

                End With

                rVal.AddTable(Table)
                rVal.AddBlank()
                rVal.Clear()

                ' When no element needs rings, the cleared collection is returned empty.
                If AnyOvallingRingsReqd Then

                    rVal.AddLine("Since one or more elevations required stiffening rings to address Ovalling vibration,", Nothing, Windows.Forms.HorizontalAlignment.Left, 12, Drawing.FontStyle.Regular)
                    rVal.AddLine("ISO 13705 requires that stiffening rings be provided with a minimum section modulus", Nothing, Windows.Forms.HorizontalAlignment.Left, 12, Drawing.FontStyle.Regular)
                    rVal.AddLine("per Equation H.28/H.29.", Nothing, Windows.Forms.HorizontalAlignment.Left, 12, Drawing.FontStyle.Regular)

                    rVal.AddBlank()

                    ' With no rings to check, the message is followed by a FAIL header for this
                    ' check.
                    If FEA.RisStiffRings.Count = 0 Then
                        rVal.AddLine("The stack does not have any stiffening rings, and so the Minimum stiffener section", Nothing, Windows.Forms.HorizontalAlignment.Left, 12, Drawing.FontStyle.Regular)
                        rVal.AddLine("modulus per Eqn H.28/H.29 can not be met.", Nothing, Windows.Forms.HorizontalAlignment.Left, 12, Drawing.FontStyle.Regular)
                        rVal.AddHdr("Ovalling Ring Check", "Check Stiffening Ring Adequacy for Ovalling Vibrations per ISO 13705 Para H.5.8", "", "FAIL",
                                    Windows.Forms.HorizontalAlignment.Center, Nothing, 12, Drawing.FontStyle.Bold)
                        Result = "FAIL"

                    Else

                        'OVALLING RING CHECK
                        rVal.Clear()
                        ' The ring branch clears again and starts with a blank line, so only the
                        ' ring table follows.
                        rVal.AddBlank()

                        Dim ListElev2 As New ArrayList
                        Dim ListTwall2 As New ArrayList
                        Dim ListDiam2 As New ArrayList
                        Dim ListCheck As New ArrayList
                        Dim ListS2 As New ArrayList
                        Dim ListSa As New ArrayList
                        Dim ListFo As New ArrayList
                        Dim ListVco As New ArrayList
                        Dim ListSreqd2 As New ArrayList
                        Dim ListSact2 As New ArrayList
                        Dim ListRatio2 As New ArrayList
                        Dim ListID As New ArrayList
                        Dim ListNum As New ArrayList

                        ' Rings are checked in model order, and each ring's shell element is found
                        ' from its elevation.
                        For x = 0 To FEA.RisStiffRings.Count - 1

                            Dim StiffRing As MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing = FEA.RisStiffRings.Item(x)
                            Dim Elev As Double = StiffRing.Elevation

                            ' The element found at the ring's elevation supplies the diameter,
                            ' thickness, Ls and yield.
                            Dim RisElem As MecaLibrary.Riser_Elements.clsRisElem = FEA.RisElems.FindElem(Elev)

                            Dim De As Double = RisElem.OD
                            Dim tshell As Double = RisElem.Thick(Corroded)
                            ' S is taken from the first loop's list at position x, the ring's
                            ' index, so that list needs more than x entries.
                            Dim S As Double = ListS(x)
                            Dim Ls As Double = RisElem.Ls

                            ' The ring check uses 680 × t / De² for the frequency: t = 0.25 and De
                            ' = 5 give 6.8.
                            Dim fo As Double = 680 * tshell / De ^ 2
                            ' With S = 0.2, vco = 6.8 × 5 / 0.4 = 85.
                            Dim vco As Double = fo * De / (2 * S)

                            Dim Sa As Double
                            ' The allowable bending stress is 0.6 × Fy for ASD and 0.9 × Fy for
                            ' limit states; Fy = 36,000 gives 21,600 or 32,400.
                            If ASD Then
                                Sa = 0.6 * RisElem.Fy(Hot)
                            Else
                                Sa = 0.9 * RisElem.Fy(Hot)
                            End If

                            ' Required section modulus: vco = 85, De = 5, Ls = 10 and Sa = 21,600
                            ' give 0.00253 × 7,225 × 25 × 10 / 21,600 ≈ 0.212.
                            Dim Ss As Double = 0.00253 * vco ^ 2 * De ^ 2 * Ls / Sa
                            ListSs.Add(Ss)

                            ' Analyze is called on the ring's rectangles immediately before
                            ' Comb_Sy is read.
                            StiffRing.Rectangles.Analyze()
                            Dim Sact As Double = StiffRing.Rectangles.Comb_Sy

                            ListElev2.Add(Elev)
                            ListNum.Add(x + 1)
                            ListID.Add(StiffRing.Stiff_Ring_ID)
                            ListDiam2.Add(De)
                            ListTwall2.Add(tshell)
                            ListS2.Add(S)
                            ListSa.Add(Sa)
                            ListFo.Add(fo)
                            ListVco.Add(vco)
                            ListSreqd2.Add(Ss)
                            ListSact2.Add(Sact)
                            ' Required over actual, so a value above 1 means the ring is short of
                            ' modulus; a zero Sact gives an infinite ratio.
                            ListRatio2.Add(Ss / Sact)

                        Next

                        Dim Table_OvalRing As New MecaLibrary.MecaTables.clsTableData

                        With Table_OvalRing
                            .Cols.AddCol("Elev", "", MecaLibrary.MecaUnits.Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListElev2, "ENGLISH", Units)
                            .Cols.AddCol("Stiff", "Num", MecaLibrary.MecaUnits.Unit_Integer, Windows.Forms.HorizontalAlignment.Center, Windows.Forms.HorizontalAlignment.Center, ListNum, "ENGLISH", Units)
                            .Cols.AddCol("Stiff", "Type", MecaLibrary.MecaUnits.Unit_String, Windows.Forms.HorizontalAlignment.Center, Windows.Forms.HorizontalAlignment.Center, ListID, "ENGLISH", Units)
                            .Cols.AddCol("D", "", MecaLibrary.MecaUnits.Unit_Len_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListDiam2, "ENGLISH", Units)
                            .Cols.AddCol("t", "", MecaLibrary.MecaUnits.Unit_Len, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListTwall2, "ENGLISH", Units)
                            .Cols.AddCol("S", "", MecaLibrary.MecaUnits.Unit_None3, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListS2, "ENGLISH", Units)
                            .Cols.AddCol("fo", "", MecaLibrary.MecaUnits.Unit_Hz, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListFo, "ENGLISH", Units)
                            .Cols.AddCol("vco", "", MecaLibrary.MecaUnits.Unit_Velocity_Basic, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListVco, "ENGLISH", Units)
                            .Cols.AddCol("Sreqd", "", MecaLibrary.MecaUnits.Unit_Len_3, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListSreqd2, "ENGLISH", Units)
                            .Cols.AddCol("Sact", "", MecaLibrary.MecaUnits.Unit_Len_3, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListSact2, "ENGLISH", Units)
                            .Cols.AddCol("Ratio", "Sact/Ss", MecaLibrary.MecaUnits.Unit_Unity, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListRatio2, "ENGLISH", Units)

                            .SetAll("Ovalling Ring Check", "Check Stiffening Rings Adequacy for Ovalling Vibrations", "per ISO 13705 Para H.5.8", 4, 85,
                                    MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal,
                                    True, False, True, True, False, Windows.Forms.HorizontalAlignment.Center, False)
                            .AddNote("Ss   = Req'd Min Sec Modulus of Stiffener:  2.53*10^-33 * vco^2 * D^2 * Hs / Sa  {Eqn H.26}")
                            If ASD Then
                                .AddNote("Sa   = Allowable bending stress for ASD:  0.6 * Fy")
                            Else
                                .AddNote("Sa   = Allowable bending stress for Limit States:  0.9 * Fy")
                            End If
                            .AddNote("Sact = Actual Section modulus of the Stiffener")

                        End With

                        rVal.AddTable(Table_OvalRing)
                        rVal.AddBlank()
                    End If
                End If

                ' The same collection is returned on every path out of the Try block; which lines
                ' it holds depends on the branches above.
                Return rVal

            Catch ex As Exception
                Throw ex
            End Try

        End Function

    End Class

End Module
