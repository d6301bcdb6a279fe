Imports System.Math
Imports MecaLibrary.MecaEquipment_Loading
Imports MecaLibrary.MecaMaterials
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaSection
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports MecaLibrary
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.MecaLoading
Imports MecaLibrary.Stiffening_Rings
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.Meca_Plate
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaCAD
Imports MecaLibrary.MecaUnits
Imports Wind_ASCE7.Code_ASCE7
Imports Wind_ASCE7.clsASCE7_10
Imports Wind_ASCE7.clsASCE7_05

Partial Public Module Code_STS


    Partial Public Class clsVortex_STS16

        '==============================================================================
        ' Name:          Oval_Vibrations
        ' Description:   check for oval vibrations in unlined stacks 
        '                ASME STS-1-2001 Para 5.2.2(b)
        '
        ' Inputs:        Item            Description
        '                ----            -----------
        '                FEA             The FEA to be analyzed
        '                ASD             True if wind is in ASD terms
        '==============================================================================
        ''' <summary>
        '''   Checks Oval Vibrations for STS11 and STS16 
        ''' </summary>
        ''' <remarks>
        ''' In STS16 the mean wind velocity has been changed 
        ''' </remarks>

        Public Overloads Function Oval_Vibrations(ByVal FEA As clsRisFEA, ByVal ASD As Boolean, Wind_ASCE705 As Wind_ASCE7.clsWind_ASCE705, Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            Oval_Vibrations = New clsOutput_Collection

            Try

                'get config
                Dim bolHot As Boolean = FEA.Config.Hot
                Dim bolCorroded As Boolean = FEA.Config.Corroded

                Dim eCode As String = "PASS"

                'for summary table of stack elements
                Dim alElev_Top As New ArrayList
                Dim alElev_Bot As New ArrayList
                Dim alLS As New ArrayList
                Dim alD As New ArrayList
                Dim aLRingsReqd As New ArrayList
                Dim alS As New ArrayList

                'set code defaults
                Dim GE As String = "PASS"   'set initial GO/FAIL flag

                ' Vzm is worked out once for the whole stack. Every element row and every ring row
                ' compares against this same mean hourly speed.
                Dim Vzm As Double = Wind_ASCE705.Calc_Vzmean(Oval_Vibrations, Units)


                'update results table
                Dim alt_OvalVibes As New ArrayList
                Dim alD_OvalVibes As New ArrayList
                Dim alfo_OvalVibes As New ArrayList
                Dim alS_OvalVibes As New ArrayList
                Dim alVco_OvalVibes As New ArrayList
                Dim alVzm_OvalVibes As New ArrayList
                Dim aLRingsReqd_OvalVibes As New ArrayList

                'loop thru STS stack elements
                Dim bOvalVibes As Boolean = False
                For i As Integer = 0 To FEA.RisElems.Count - 1
                    Dim el As clsRisElem = FEA.RisElems(i)
                    Dim Elev_Top As Double = el.Elev
                    Dim Elev_Bot As Double = FEA.RisElems.ElBot(el)
                    ' Every list below gets exactly one entry per element with OD > 0. Elements
                    ' with zero OD add no row, and an Add placed outside this branch would
                    ' misalign the table columns.
                    If el.OD > 0 Then

                        'get section info
                        Dim Fyield As Double = 0
                        ' The allowable stress is 0.6 Fy for ASD and 0.9 Fy otherwise, always
                        ' taken at the hot yield when the config is hot. The ring loop below
                        ' repeats this rule and must stay in step with it.
                        If ASD = True Then
                            Fyield = 0.6 * el.Fy(bolHot)
                        Else
                            Fyield = 0.9 * el.Fy(bolHot)
                        End If
                        ' When the config is corroded, the corroded thickness is used, which
                        ' lowers fo and therefore vco.
                        Dim t As Double = el.Thick(bolCorroded)
                        Dim D As Double = el.OD

                        '1) Natural Frequencies,fo (Eqn 5-5)
                        Dim fo As Double = 680 * t / D ^ 2

                        '2) Calculate Critical velocity that causes oval vibrations, vco (Eqn 5-6)
                        'a)  compute Strouhal number As
                        Dim As_ As Double = Calc_S(D, Nothing, "ENGLISH")

                        'assume all units are metric (as STS coe is in metric units) rather than converting to metric, then compute return to English units
                        Dim vco As Double = fo * D / (2 * As_)

                        'create stiff ring object
                        Dim clsStiff As New clsCode_STS
                        Dim Ls_Max As Double = clsStiff.MinStiffSpacing(D)
                        Dim L_Unstiff As Double = el.Ls
                        '3)  Reqd Stiffener Spacing
                        Dim Ss As Double = 0.00252 * (vco) ^ 2 * (D) ^ 2 * L_Unstiff / Fyield  'Eqn 5-7

                        '4) Rings reqd? (from Eqn 5-6)
                        If el.Lined Then
                            aLRingsReqd_OvalVibes.Add("No")
                            aLRingsReqd.Add("Yes")
                        Else
                            aLRingsReqd.Add("No")
                            ' The test is strict, so an element whose vco exactly equals Vzm needs
                            ' no rings.
                            If vco < Vzm Then
                                aLRingsReqd_OvalVibes.Add("Yes")
                                bOvalVibes = True
                            Else
                                aLRingsReqd_OvalVibes.Add("No")
                            End If
                        End If


                        'add to summary table
                        alElev_Top.Add(Elev_Top)
                        alElev_Bot.Add(Elev_Bot)

                        'add to results table
                        alt_OvalVibes.Add(t)
                        ' D is stored in feet, so it is multiplied by 12 to match the inch-based
                        ' Unit_Len column. T2 stores D unconverted under Unit_Len_Big instead.
                        alD_OvalVibes.Add(D * 12)
                        alfo_OvalVibes.Add(fo)
                        alS_OvalVibes.Add(As_)
                        alVco_OvalVibes.Add(vco)
                        alVzm_OvalVibes.Add(Vzm)            'add to results

                    Else
                        'ignore stiff rings
                    End If
                Next

                Dim T1 As New clsTableData
                With T1

                    'add columns
                    .Cols.AddCol("Elev", "Top", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, alElev_Top, "ENGLISH", Units)
                    .Cols.AddCol("Elev", "Bot", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, alElev_Bot, "ENGLISH", Units)
                    .Cols.AddCol("D", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, alD_OvalVibes, "ENGLISH", Units)
                    .Cols.AddCol("t", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, alt_OvalVibes, "ENGLISH", Units)
                    .Cols.AddCol("Lined", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, aLRingsReqd, "ENGLISH", Units)
                    .Cols.AddCol("S", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, alS_OvalVibes, "ENGLISH", Units)
                    .Cols.AddCol("fo", "", Unit_Hz, HorizontalAlignment.Right, HorizontalAlignment.Center, alfo_OvalVibes, "ENGLISH", Units)
                    .Cols.AddCol("vco", "", Unit_Velocity_Basic, HorizontalAlignment.Right, HorizontalAlignment.Center, alVco_OvalVibes, "ENGLISH", Units)
                    .Cols.AddCol("Vzm", "", Unit_Velocity_Basic, HorizontalAlignment.Right, HorizontalAlignment.Center, alVzm_OvalVibes, "ENGLISH", Units)
                    .Cols.AddCol("Rings", "Reqd?", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, aLRingsReqd_OvalVibes, "ENGLISH", Units)

                    .SetAll("Ovalling Vibration", "Summary of Ovaling Vibration per ASME STS-1-2016", "Per Para 5.2.2(b), if Unlined and Vco < Vzm then Stiffening Rings Required", 4, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)

                    .AddNote("D  = Outer Diameter     t = Thickness         S  = Strouhal Number")
                    .AddNote("fo = Natural Frequency for Ovalling: 680 * t / D^2  {Eqn 5-5} D in ft and t in inches")
                    .AddNote("vco = Critical Wind Speed for Ovalling: fo * D / (2 * S)  {Eqn 5-6} D in ft")
                    .AddNote("Vzm = Mean hourly wind speed")
                End With

                'don't show this at this point. Since there may not be stiffeners, let's do this when we go thru the stiffening
                Oval_Vibrations.AddTable(T1, Nothing)
                Oval_Vibrations.AddBlank()

                'insert stiff ring vertical member output
                If bOvalVibes Then
                    'do output for ovalling
                    Oval_Vibrations.AddLine("Since one or more elevations required stiffening rings to address Ovalling vibration,", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Oval_Vibrations.AddLine("ASME STS-1 requires that stiffening rings be added which meet the requirements of", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Oval_Vibrations.AddLine("Table 4.4.7, which has been checked in another section of this report.  ", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Oval_Vibrations.AddBlank()

                    ' Ovalling with no rings at all is reported as a failure, and no ring table is
                    ' produced.
                    If FEA.RisStiffRings.Count = 0 Then
                        Oval_Vibrations.AddHdr("Ovaling Ring Check", "Check Stiffening Ring Adequacy for Ovalling Vibrations", "Per ASME STS-1-2016 Para 5.2.2(b)", "FAIL", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
                        Oval_Vibrations.AddBlank()
                        Oval_Vibrations.AddLine("The stack does not have any stiffening rings, and so the Minimum stiffener section", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                        Oval_Vibrations.AddLine("modulus per Eqn 5-7 can not be met.", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                        Oval_Vibrations.AddBlank()
                        Oval_Vibrations.AddLine("FAIL, Stiffening rings not adequate to resist ovalling vibrations", Color.Red, HorizontalAlignment.Center, 12, FontStyle.Regular)
                        Oval_Vibrations.AddBlank()

                        eCode = "FAIL"
                    Else

                        ' With rings present this clears everything added so far, including table
                        ' T1 and the ring notice, so the report holds only the ring table T2. T1
                        ' reaches the output only when no element ovals or when the stack has no
                        ' rings.
                        Oval_Vibrations.Clear()

                        'do output for Ovalling in rings
                        Oval_Vibrations.AddLine("The following assumes that the Table 4.4.7 criteria has been met, and checks the", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                        Oval_Vibrations.AddLine("stiffening rings to verify that they meet the minimum section modulus requirements", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                        Oval_Vibrations.AddLine("of Equation 5-7.  ", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                        Oval_Vibrations.AddBlank()

                        Dim alElev As New ArrayList
                        Dim at As New ArrayList
                        Dim aD As New ArrayList
                        Dim ail As New ArrayList
                        Dim aoutS As New ArrayList
                        Dim aSa As New ArrayList
                        Dim afo As New ArrayList
                        Dim avco As New ArrayList
                        Dim aSs As New ArrayList
                        Dim aSact As New ArrayList
                        Dim aRatio As New ArrayList
                        Dim aSt As New ArrayList
                        Dim aStiffNum As New ArrayList

                        'reset vzm value if doing ASCE 7-10 portion of the standard
                        alVzm_OvalVibes.Clear()

                        'repeat calculations for stiffeness rings
                        For j As Integer = 0 To FEA.RisStiffRings.Count - 1

                            Dim Ring As clsRiserStiffeningRing = FEA.RisStiffRings(j)
                            Dim StiffRingElev As Double = Ring.Elevation
                            ' Shell diameter and thickness for a ring come from whichever element
                            ' contains the ring elevation, so a ring at an element boundary takes
                            ' that element's properties.
                            Dim Elem As clsRisElem = FEA.RisElems.FindElem(StiffRingElev)
                            Dim D As Double = Elem.OD
                            Dim t As Double = Elem.Thick(bolCorroded)
                            Dim S As Double = Calc_S(D, Nothing, "ENGLISH")
                            ' Ls is the spacing stored on the ring itself, not el.Ls from the
                            ' first loop.
                            Dim Ls As Double = Ring.Stiffener_Spacing


                            'Stiffening Ring Member = VS-12 or L-6 x 6 x 1/2
                            'number of spaces = 1 with a spacing of 10.50"
                            'Number of spaces and the maximum spacing have been check by a sister routine earlier in the program, here we are just checking the stiffening rings to resist Vortex loads
                            '2) Critical Velocity Ovalling(vco) - this code is limited to velocities that cause ovalling wind velocities  < 90 mph
                            'calculate, vco
                            '            'fo in CPS should be 2to4 for oval and 8to9 for bending
                            'compute natural frequency, fo
                            Dim fo As Double = 680 * t / D ^ 2   'this is the Natural Frequency for Ovalling (fo) - call Eq 5-5 fo = 680*(t/(D*D)) 

                            '            'SD units, S is Strouhal number (used by StressSTS11() subroutine), vco = critical velocity for ovalling
                            Dim vco As Double = fo * D / (2 * S)  'this is the velocity at which ovalling would happen

                            'allowable stress
                            Dim Sallow As Double
                            If ASD = True Then
                                Sallow = 0.6 * Elem.Fy(bolHot)
                            Else
                                Sallow = 0.9 * Elem.Fy(bolHot)
                            End If

                            'compute required stiffener section modulus (Eq-5-7)
                            'Stiffening Section Modulus Eq. 5-7      'Note compute stiffening ring section modulus, Ss
                            Dim Ss As Double = 0.00252 * (vco) ^ 2 * (D) ^ 2 * Ls / Sallow   'this is the computed Section Modulus for the Stiffening Ring

                            'compute actual section modulus
                            Dim Sact As Double = Ring.SectProp(False).Comb_Sy


                            'add elements to table
                            alElev.Add(StiffRingElev)
                            ' Ring numbers shown in the report start at 1.
                            aStiffNum.Add(j + 1)
                            aSt.Add(Ring.Stiff_Ring_ID)
                            aD.Add(D)
                            at.Add(t)
                            aoutS.Add(S)
                            aSa.Add(Sallow)
                            afo.Add(fo)
                            avco.Add(vco)
                            alVzm_OvalVibes.Add(Vzm)
                            ' alLS is filled only here, so it has one entry per ring and belongs
                            ' with the T2 columns.
                            alLS.Add(Ls)
                            aSs.Add(Ss)
                            aSact.Add(Sact)

                            ' The stored value is Ss / Sact, so a value above 1 means the ring
                            ' section modulus is short. Rings at elevations that do not oval
                            ' report 0 so they never show as overstressed.
                            If vco < Vzm Then
                                aRatio.Add(Ss / Sact)
                            Else
                                aRatio.Add(0)
                            End If

                        Next

                        'add table
                        Dim T2 As New clsTableData
                        With T2

                            'add columns
                            .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, alElev, "ENGLISH", Units)
                            .Cols.AddCol("Stiff", "Num", Unit_Integer, HorizontalAlignment.Center, HorizontalAlignment.Center, aStiffNum, "ENGLISH", Units)
                            .Cols.AddCol("Stiff", "Type", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, aSt, "ENGLISH", Units)
                            .Cols.AddCol("D", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, aD, "ENGLISH", Units)
                            .Cols.AddCol("t", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, at, "ENGLISH", Units)
                            .Cols.AddCol("Ls", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, alLS, "ENGLISH", Units)

                            .Cols.AddCol("S", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, aoutS, "ENGLISH", Units)
                            .Cols.AddCol("fo", "", Unit_Hz, HorizontalAlignment.Right, HorizontalAlignment.Center, afo, "ENGLISH", Units)
                            .Cols.AddCol("vco", "", Unit_Velocity_Basic, HorizontalAlignment.Right, HorizontalAlignment.Center, avco, "ENGLISH", Units)
                            .Cols.AddCol("Vzm", "", Unit_Velocity_Basic, HorizontalAlignment.Right, HorizontalAlignment.Center, alVzm_OvalVibes, "ENGLISH", Units)

                            .Cols.AddCol("Ss", "", Unit_Len_3, HorizontalAlignment.Right, HorizontalAlignment.Center, aSs, "ENGLISH", Units)
                            .Cols.AddCol("Sact", "", Unit_Len_3, HorizontalAlignment.Right, HorizontalAlignment.Center, aSact, "ENGLISH", Units)
                            .Cols.AddCol("Ratio", "Sact/Ss", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, aRatio, "ENGLISH", Units)

                            .SetAll("Ovalling Ring Check", "Check Stiffening Rings Adequacy for Ovalling Vibrations", "per ASME STS-1-2001 Para 5.2.2(b).", 4, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)

                            .AddNote("Vzm  = Mean hourly wind speed: If vco < Vzm then rings required.")
                            .AddNote("Ss   = Req'd Min Sec Modulus of Stiffener:  2.52*10^3 * vco^2 * D^2 * Ls / Sa  {Eqn 5-7}")
                            .AddNote("Sa   = Allowable tensile stress:  0.6*Fyld (Hot)")
                            .AddNote("Sact = Actual Section modulus of the Stiffener")
                        End With
                        Oval_Vibrations.AddTable(T2, Nothing)
                        Oval_Vibrations.AddBlank()
                    End If
                End If  'section for vertical members for stiff rings

            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class

    Partial Public Class clsStress_STS16

        Private _CodeName As String
        Private _CodeDesc As String
        Private _Disable_STS_Mins As Boolean
        Public Allowables As New clsAllow_STS_Collection
        Private _UserInput As MecaLibrary.MecaInput.clsUserInputCollection
        Public Property Disable_STS_Mins As Boolean
            Get
                Return _Disable_STS_Mins
            End Get
            Set(ByVal value As Boolean)
                _Disable_STS_Mins = value
            End Set
        End Property
        Public Property UserInput As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = value
            End Set
        End Property

        Public Property CodeName As String
            Get
                Return _CodeName
            End Get
            Set(value As String)
                _CodeName = value
            End Set
        End Property
        Public Property CodeDesc As String
            Get
                Return _CodeDesc
            End Get
            Set(value As String)
                _CodeDesc = value
            End Set
        End Property

        ''' <summary>
        ''' Despite the field name, True means the 6 inch bolt spacing check is disabled. The value
        ''' is saved under the key USEFLGBOLTSPACING.
        ''' </summary>
        Private _UseFlgBoltSpacing As Boolean
        Public Property DisableFlgBoltSpacing() As Boolean
            Get
                Return _UseFlgBoltSpacing
            End Get
            Set(ByVal value As Boolean)
                _UseFlgBoltSpacing = value
            End Set
        End Property

        ''' <summary>
        ''' Both options default to False, so the flange bolt spacing check and the Table 4.4.7-1
        ''' minimums are active unless the user turns them off.
        ''' </summary>
        Public Sub New()
            MyBase.new()

            _UserInput = New MecaLibrary.MecaInput.clsUserInputCollection

            Me.Disable_STS_Mins = False
            Me.DisableFlgBoltSpacing = False
        End Sub

        ''' <summary>
        ''' This rebuilds the input collection on every call and replaces Me.UserInput. The keys
        ''' "Dis_BS" and "STS_Mins" must match the ones read back in UserInput_GetFromForm.
        ''' </summary>
        Public Function UserInput_Setup(Units As String) As MecaLibrary.MecaInput.clsUserInputCollection

            UserInput_Setup = New MecaLibrary.MecaInput.clsUserInputCollection

            Dim UI As MecaLibrary.MecaInput.clsUserInputCollection = UserInput_Setup

            Try


                With UI
                    .Add("", Me.CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", Me.CodeDesc, "", "", Nothing, False)

                    '7/12/16
                    Dim sHelp As String
                    sHelp = MecaLibrary.MecaFunctions.MultiLine("Para 4.6.2(b) of STS indicates that bolts spacing center to center",
                                                                "shall not exceed 6 inches [152 mm].  By checking this box the user",
                                                                "is turning off this check and making a decision to use spacing greater",
                                                                "than 6 inches [152 mm].  This could risk the flange leaking with larger",
                                                                "spacing. ")

                    .AddCheckbox("Dis_BS", "Disable Flange Bolt Spacing per 4.6.2(b)", Me.DisableFlgBoltSpacing, sHelp, "", "")

                    'update help file
                    '09/27/2016
                    Dim TableTolSHelp As String
                    TableTolSHelp = MecaLibrary.MecaFunctions.MultiLine("ASME STS-1 Table 4.4.7-1 contains Minimum Fabricated Thickness and Maximum ",
                                                                "Stiffener spacing.  These are a good Engineering Practice and should be ",
                                                                "followed on most stacks; however, there are some stacks where this criteria",
                                                                "is impractical.  The criteria was written with constant diameter stacks in mind,",
                                                                "and in the case of stepped stacks of varying diameters the critia is often too",
                                                                "conservative.  Checking this box disables this criteria so that it won't be ",
                                                                "followed.  This option should only be checked if the designer understands",
                                                                "the criteria and is confident that it doesn't need to be followed.")

                    .AddCheckbox("STS_Mins", "Force the analysis to be based upon constant diameter equations.", Me.Disable_STS_Mins, TableTolSHelp, "", "")

                End With

                Me.UserInput = UserInput_Setup

                Return UserInput_Setup

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' To be called after user has changed values in the datagridview so that values here within the program get updated
        ''' </summary>
        ''' <param name="dgv">The datagridview control</param>
        ''' <remarks></remarks>
        Public Sub UserInput_GetFromForm(ByVal dgv As System.Windows.Forms.DataGridView, Units As String)

            ' This relies on UserInput_Setup having run first. Before that, UserInput is the empty
            ' collection made in the constructor.
            Me.DisableFlgBoltSpacing = Me.UserInput.GetValFromDGV("Dis_BS", Units, dgv)

            Me.Disable_STS_Mins = Me.UserInput.GetValFromDGV("STS_Mins", Units, dgv)

        End Sub



        Public Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String)

            Try
                ' The prefix and key names decide which lines in a saved file are matched.
                ' Renaming either means stored values fall back to the False default on read.
                Dim CODES As String = "CODES.STRESS_STS11."

                ' The same calls handle both read and write, so the key order stays the same in
                ' both directions.
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, CODES & "DISABLE_STS_MINS", Me.Disable_STS_Mins, False)
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, CODES & "USEFLGBOLTSPACING", Me.DisableFlgBoltSpacing, False)

            Catch ex As Exception
                Throw ex
            End Try

        End Sub


        ''' <summary>
        ''' Returns the standard load combinations for this code to the calling program
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub StdLoadCombinations(ByRef Combos As MecaLibrary.Meca_Loading.clsLoadCombo_Collection, ByVal IsGuyed As Boolean, IsHot As Boolean, ByVal Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria, ByVal Codes As Module_Codes.clsCodes, Optional Disable_STS_Basis As Boolean = True)

            Dim ASD As Boolean = True
            Dim LF As New MecaLibrary.Meca_Loading.clsLoadFac_Collection
            Dim addedUltimateWindCombos As Boolean = False

            Try

                ' All combinations from this code are flagged ASD, including the strength wind
                ' combinations, and the disclaimer added at the end covers that case.
                Combos.ASD = True   'always default the combos to ASD for this code
                Combos.Automatic = True

                ' Ss is the stress factor passed to every combination added here. It stays 1.5 for
                ' the wind and seismic combinations, and only the vortex block reassigns it.
                Dim Ss As Double = 1.5

                Dim bOvalVibes As Boolean = False
                Dim bSpiralStrakes As Boolean = False

                Combos.Description.Add("Wind Combinations:")        '7/15/2016 added

                ' The wind conversion setting decides whether strength combinations per ASCE 7-10
                ' or service combinations per STS-1 or ASCE 7-05 are built.
                Dim WindisASD As Boolean = Codes.WindConversion(Nothing).ASD


                If WindisASD = False Then
                    'pass the combo load factors back in the load factor 
                    Combos.Description.Add("  Ultimate wind loads specified, use combos per ASCE 7-10 (Strength)")

                    Dim wind As New Wind_ASCE7.clsWind_ASCE710
                    wind.StdWindCombinations(Combos, True, Ss, IsGuyed, Codes)


                    addedUltimateWindCombos = True

                Else

                    If WindisASD = ASD Then


                        'need to build combos per 4.4.6  [this is same as ASME STS-1 2001 Table 3.3.14-1 so just use STS-1 procedure]
                        'at the moment we are going to use the same combinations per STS-1. 


                        If Disable_STS_Basis = False Then   'combos per Table 4.4.6-1 of STS-1

                            Combos.Description.Add("  Based upon ASME STS-1 Table 4.4.6-1")

                            '            4.4.6           Load Combination

                            '            D + W
                            LF.Clear()
                            LF.AddDead(1)
                            LF.AddWind(1)
                            Combos.AddGuyorSelf("D+W", True, True, Ss, LF.Clone, IsGuyed)

                            '            D + L + W
                            LF.AddLive(1)

                            Combos.AddGuyorSelf("D+L+W", True, True, Ss, LF.Clone, IsGuyed)


                        Else
                            'revert to 7-05 for basic wind combos
                            Combos.Description.Add("  STS-1 is disabled and so apply wind combos per ASCE 7-05")

                            Dim wind7 As New Wind_ASCE7.clsWind_ASCE705
                            wind7.StdWindCombinations(Combos, True, Ss, IsGuyed, Codes)

                        End If

                    End If

                End If

                'If Seismic combos are present apply them here (note as of 7/15/2016 there are no seismic combos in STS-1)
                If Codes.Seismic <> "Code_Seismic_None" Then
                    'need to build combos per 4.4.5  [this is same as ASME STS-1 2001 Table 3.3.13-1 so just use STS-1 procedure]
                    'per STS 12 seismic and wind are mutually exlusive and the most severe will be used.
                    ' note that in ASCE 7-10 wind and seismic are combined in the same combo.  I think they are talking about base shear versus overturning mement here.

                    Combos.Description.Add("")
                    Combos.Description.Add("Seismic Combinations:")        '7/15/2016 added

                    'to do calcs per seismic as our code does not have an ultimate setting for seismic.  Revert to either STS-1 basis, if disabled ASCE7-05.  Also consider ASCE 7-10, but there is a load factor of 2 built into seismic in that code
                    '12/28/2016 we are set to Ultimate for both wind and seismic so these cases are same as what is done above

                    Select Case Codes.SeismicBasis
                        ' Seismic combinations are appended after the wind combinations, so
                        ' combination order is wind, then seismic, then vortex.
                        Case "ASD"  'load factor of 1

                            Dim wind7 As New Wind_ASCE7.clsWind_ASCE710
                            wind7.StdWindCombinations(Combos, True, Ss, IsGuyed, Codes)

                            Combos.Description.Add(" Since Seismic is ASD we use load factors of 1")

                            'This is what is shown in STS except STS doesn't do this explicity
                            '3.3.13   Load Combinations
                            '       (a) Combination with seismic is considered for communication structures and franchise antennas with multiple appurtenances (but not antennas covering more than 20% of the stack) in design basis seismic zone 2 above grade 1. When seismic is considered in combination with other loads, the structure, connections, and anchorage of its components, shall be designed for all loadings applicable under the service loadings of para. 3.3.14, and for the following combination of seismic and other service loadings:
                            '       (b) Desing Seismic + Minimum Design Dead Load + Live Load
                            '       (1) Minimum Design Dead Load  + 1.0 Long Term Design Seismic Load + Live Load 
                            '       (2) Minimum Design Dead Load  + 1.0 Short Time Design Seismic Load


                            LF.Clear()
                            LF.AddDead(1)
                            LF.AddSeismic(1)
                            LF.AddSeismicVer(1)
                            Combos.AddGuyorSelf("D+(Eh+Ev)", True, True, Ss, LF.Clone, IsGuyed)

                            LF.Clear()
                            LF.AddDead(1)
                            LF.AddSeismic(1)
                            ' The negative vertical factor covers vertical seismic acting upward,
                            ' which reduces the dead load.
                            LF.AddSeismicVer(-1)
                            Combos.AddGuyorSelf("D+(Eh-Ev)", True, True, Ss, LF.Clone, IsGuyed)


                            ' This case rebuilds LF from scratch because the previous combination
                            ' carried a negative vertical term.
                            LF.Clear()
                            LF.AddDead(1)
                            LF.AddSeismic(1)
                            LF.AddSeismicVer(1)
                            LF.AddLive(1)
                            Combos.AddGuyorSelf("D+L+(Eh+Ev)", True, True, Ss, LF.Clone, IsGuyed)

                        Case Else   'need to redo calcs per 7-05

                            Combos.Description.Add("  Seismic is Ultimate and so use ASCE 7-05 ASD combos since ASCE 7 seismic is Ultimate")

                            Dim wind7 As New Wind_ASCE7.clsWind_ASCE705
                            wind7.StdSeismicCombinations(Combos, True, Ss, IsGuyed, Codes)

                    End Select

                End If

                'If vortex combos are present apply them here
                'Note since we don't have the ASCE 7 re-do for vortex we can't vary based upon code like we're doing above with seismic. We'll always use ASD unless design loads set to Ultimate by user
                'If we have both Vortex and Spiral Strakes only the more conservative combo will need to be used. Not here but in the UI when the user selects the damping device. There is a disclaimer there

                '4.4.5   Vortex (when applicable)
                If (Codes.Vortex <> "Code_Vortex_Disable" And (Damp_Criteria.Vortex_Device <> "Strakes")) Then

                    Combos.Description.Add("")
                    Combos.Description.Add("Vortex Combinations:")        '7/15/2016 added

                    'Combinations will vary per user selection but all calcs throughout our STS-1 code are done with ASD.  If user changes this then combo factors will need to change
                    Select Case Codes.VortexBasis
                        Case "ASD"

                            'Initially we used STS-1 to do our vortex calcs using ASD, per report dated 1/13/16

                            Combos.Description.Add(" Since Vortex Loads are based upon ASD we use load factors of 1 and Stress Factor of 1.5")

                            ' With ASD vortex loads the combinations use a stress factor of 1.5.
                            ' The other basis below uses 1.0 with the same load factors.
                            Ss = 1.5
                            LF.Clear()
                            LF.AddDead(1)
                            LF.AddVortex(1)
                            Combos.AddGuyorSelf("D+V", True, True, Ss, LF.Clone, IsGuyed)


                            ' LF still holds D and V here, so this line produces D+L+V.
                            LF.AddLive(1)
                            Combos.AddGuyorSelf("D+L+V", True, True, Ss, LF.Clone, IsGuyed)

                        Case Else

                            Combos.Description.Add(" Since Vortex Loads are based upon ASD we use load factors of 1 and Stress Factor of 1.0")

                            Ss = 1
                            LF.Clear()
                            LF.AddDead(1)
                            LF.AddVortex(1)
                            Combos.AddGuyorSelf("D+V", True, True, Ss, LF.Clone, IsGuyed)


                            ' LF still holds D and V here, so this line produces D+L+V.
                            LF.AddLive(1)
                            Combos.AddGuyorSelf("D+L+V", True, True, Ss, LF.Clone, IsGuyed)
                    End Select

                End If

                'finally add the disclaimer if wind  or seismic was revisited based on ASCE-7 rather on what we have been using with our STS-1 ASD calcs
                If addedUltimateWindCombos = True Then
                    Combos.AddDisclaimer()
                End If

            Catch ex As Exception
                Throw ex
            End Try


        End Sub


    End Class


End Module
