' Checks a steel chimney stack against the CICIND 2010 model code for steel chimneys. The user's
' options (critical chimney, tropical zone, modified Eqn 7.49) set the wind factor in
' StdLoadCombinations and the partial safety factors in Setup_Partial_SF, so UserInput_GetFromForm
' has to run before either. Allow_Stress fills the shared Allowables collection with one entry per
' riser element, in element order. Actual_Stress later reads that collection by the same element
' index, so Allow_Stress must run first on the same FEA model. Actual_Stress then turns member end
' forces for each stress combination into unity ratios, keeps the worst result per element and
' returns report tables.
Imports System.Math
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics
Imports [Select].Pdf
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.Meca3D
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.MecaTables
Imports MecaLibrary.Meca_RefElevs


Partial Public Module Code_CICIND10

    Partial Public Class clsStress_CICIND10


        ''' <summary>
        ''' When True, Actual_Stress sets the ovalling stress fo to zero in wind cases instead of
        ''' reading it from fo_list.
        ''' </summary>
        Public Result_Oval_Static_ISStiffened As Boolean

        ''' <summary>
        ''' Partial safety factors set by Setup_Partial_SF: 1.1 for permanent loads, 1.2 for guys,
        ''' and a wind value chosen from the critical and tropical options.
        ''' </summary>
        Public Partial_SF_Permanent As Double
        Public Partial_SF_Wind As Double
        Public Partial_SF_Guy As Double


        ''' <summary>
        ''' Builds the input grid rows for this code: a title row plus three checkboxes whose
        ''' initial state comes from the current CriticalChimney, TropicalZone and Modified_Ir
        ''' values. The collection is also stored in UserInput, which UserInput_GetFromForm reads
        ''' from, so this call has to come first.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection

            Dim UI As New clsUserInputCollection

            Try
                With UI
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc, "", "", Nothing, False)
                    .AddCheckbox("Chimney", "Chimney is considered to be Critical", CriticalChimney, "If Unchecked then Chimney is considered Normal", "", "")
                    .AddCheckbox("Zone", "Chimney is located in a Tropical Zone  ", TropicalZone, "Uncheck for temperate zone", "", "")
                    Dim ToolTip As String = MultiLine("Eqn 7.49 calcualtes the required moment of inertia for a stiffening ring, but it does not",
                                                      "consider the ring spacing in the equation.  Therefore if the minimum ring spacing is 10 m, ",
                                                      "and the stack is designed to use 5 m, the require moment of inertia is identical for both",
                                                      "cases.  This seems counter-intuitive, and so checking this option modifies the eqn 7.49 to",
                                                      "to be multiplied by the ratio of the Ring Spacing to the Max Allowed ring spacing.  Unchecking",
                                                      "the box will leave the equation 7.49 exactly as stated in CICIND 2010")
                    ' The keys "Chimney", "Zone" and "Mod_Ir" must match the keys read back in
                    ' UserInput_GetFromForm.
                    .AddCheckbox("Mod_Ir", "Modify Eqn 7.49 when ring spacing is less than minimum", Modified_Ir, ToolTip, "", "")
                End With

                UserInput = UI
                Return UI

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Reads the three checkbox values back from the grid by the keys set in UserInput_Setup
        ''' and converts each with CBool. Combinations or safety factors built before this call
        ''' still reflect the old flags.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)

            Try
                CriticalChimney = CBool(UserInput.GetValFromDGV("Chimney", Units, dgv))
                TropicalZone = CBool(UserInput.GetValFromDGV("Zone", Units, dgv))
                Modified_Ir = CBool(UserInput.GetValFromDGV("Mod_Ir", Units, dgv))

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Adds the automatic CICIND load combinations to Combos. These are two guyed wind cases
        ''' with factored dead load and a wind factor, and one self-supporting D+W case. When a
        ''' seismic code is selected, three matching seismic cases follow. SS is the stress factor
        ''' passed with each combination, and the reasoning for each choice is written into
        ''' Combos.Description alongside them.
        ''' </summary>
        Public Sub StdLoadCombinations(ByRef Combos As clsLoadCombo_Collection, NumGuys As Integer, IsHot As Boolean, Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria, SeismicCodeShortDesc As String, Codes As Module_Codes.clsCodes)

            Dim HasGuys As Boolean
            Dim GoverningCase As Boolean = True
            Dim LcFactors As New clsLoadFac_Collection
            Dim FromCodeCommittee As Boolean = False

            Try

                ' Flagging the set as non-ASD means Actual_Stress falls back to SF = 1.0 for any
                ' of these combinations stored with a zero SF.
                Combos.ASD = False
                Combos.Automatic = True
                Dim WF As Single 'Wind Factor
                ' SS keeps 1.1 for service-basis (ASD) wind criteria; only an ultimate-basis wind
                ' criterion lowers it.
                Dim SS As Double = 1.1 'Service or Strength Factor (Converts wind to Strength Basis if Required)
                Dim Hot As Boolean = False


                ' HasGuys stays False when NumGuys is zero or negative.
                If NumGuys > 0 Then HasGuys = True

                Combos.Description.Add("Wind Combinations:")


                'Service Stress Criteria: Basis of criteria is service loads
                With Codes
                    ' WindConversion(Nothing).ASD is a Boolean, so Case False handles
                    ' ultimate-basis wind and Case GoverningCase, which is fixed at True, handles
                    ' service-basis wind.
                    Select Case .WindConversion(Nothing).ASD
                        ' Ultimate-basis wind is brought back to the service basis by dividing the
                        ' 1.1 stress factor by 1.5, giving about 0.733.
                        Case False
                            'Wind Criteria calls for Strength Criteria.
                            SS = 1.1 / 1.5
                            Combos.Description.Add("  The wind criteria is based upon Ultimate loads, and CICIND assumes wind loads")
                            Combos.Description.Add("  based upon ASD; therefore, since ultimate loads are generally 1.5 times higher")
                            Combos.Description.Add("  the stress factor is taken to be 1.1 / 1.5 = 0.733")
                            FromCodeCommittee = True
                        Case GoverningCase
                            ' Only the CICIND wind code itself avoids the disclaimer; any other
                            ' ASD wind code sets FromCodeCommittee.
                            If Codes.Wind = "Code_Wind_CICIND10" Then
                                'Wind is ASD and Criteria is CICIND
                                Combos.Description.Add("  Use the standard load combinations referenced in CICIND.")

                            Else
                                'Wind is ASD and Criteria is different from CICIND: GENERAL INTERPRETATION
                                Combos.Description.Add("  A wind criteria other than CICIND has been specified.  Since the wind criteria")
                                Combos.Description.Add("  specified is based upon Service Loads (ASD), And CICIND wind loads have the")
                                Combos.Description.Add("  same basis, it Is deemed acceptable To use the same load combinations As those")
                                Combos.Description.Add("  specified In CICIND. ")
                                FromCodeCommittee = True
                            End If
                    End Select
                End With

                ' Wind factor table: critical tropical 1.6, critical temperate 1.5, normal
                ' tropical 1.5, normal temperate 1.4. For a normal chimney outside the tropics the
                ' first label reads "1.1*D+L+1.4W". Setup_Partial_SF repeats the same table for
                ' Partial_SF_Wind, so the two have to be changed together.
                If CriticalChimney Then
                    If TropicalZone Then
                        WF = 1.6
                    Else
                        WF = 1.5
                    End If
                Else
                    If TropicalZone Then
                        WF = 1.5
                    Else
                        WF = 1.4
                    End If
                End If

                'Combination for Guyed Structures
                LcFactors.Clear()
                ' LcFactors is one working object reused for every combination, and it is cleared
                ' before each new set of factors is added.
                LcFactors.AddDead(1.1)
                LcFactors.AddLive(1.0)
                LcFactors.AddWind(WF)
                ' The flags True, False here and False, True on the D+W call below separate the
                ' guyed cases from the self-supporting one. HasGuys, taken from NumGuys > 0, is
                ' passed with each call.
                Combos.AddGuyorSelf("1.1*D+L+" & WF.ToString & "W", True, False, SS, LcFactors.Clone, HasGuys)

                LcFactors.Clear()
                LcFactors.AddDead(1.1)
                LcFactors.AddWind(WF)
                Combos.AddGuyorSelf("1.1*D+" & WF.ToString & "W", True, False, SS, LcFactors.Clone, HasGuys)
                Hot = True

                'Load Combinations for self supporting structures: Stress and Displacement Criteria
                SS = 1.0 ' Always Self Supporting is Service Criteria
                ' The self-supporting case uses SS = 1.0 and unit factors on dead load and wind,
                ' whatever wind basis was found above.
                LcFactors.Clear()
                LcFactors.AddDead(1.0)
                LcFactors.AddWind(1.0)


                Combos.AddGuyorSelf("D+W", False, True, SS, LcFactors.Clone, HasGuys)


                ' Seismic cases are added only when a seismic code other than "Code_Seismic_None"
                ' is selected; the empty Then arm skips them.
                If Codes.Seismic = "Code_Seismic_None" Then
                Else
                    Combos.Description.Add("")
                    Combos.Description.Add("Seismic Combinations:")
                    With Combos.Description
                        .Add("  CICIND Para 7.3 states that wind usually controls, and provides little guidance")
                        .Add("  on addressing seismic loads, so conservatively assume seismic factor of 1.6")
                    End With
                    ' WF is reused as the seismic factor and fixed at 1.6, independent of the
                    ' critical and tropical options.
                    WF = 1.6

                    ' Any SeismicBasis other than the exact string "ASD" is treated as ultimate
                    ' and gets the reduced stress factor 1.1/1.5.
                    Select Case Codes.SeismicBasis
                        Case "ASD"
                            SS = 1.1
                            With Combos.Description
                                .Add("  Seismic loads are service (ASD) and so use seismic factor of " & WF.ToString)
                            End With
                        Case Else
                            SS = 1.1 / 1.5
                            With Combos.Description
                                .Add("  Seismic loads are Ultimate, and since ultimate loads are generally 1.5 times")
                                .Add("  higher than service loads, the stress factor used is 1.1/1.5 = 0.73")
                            End With
                    End Select

                    'Combination for Guyed Structures
                    LcFactors.Clear()
                    ' The seismic guyed cases mirror the wind ones with the seismic factor, giving
                    ' labels such as "1.1*D+L+1.6*E".
                    LcFactors.AddDead(1.1)
                    LcFactors.AddLive(1.0)
                    LcFactors.AddSeismic(WF)
                    Combos.AddGuyorSelf("1.1*D+L+" & WF.ToString & "*E", True, False, SS, LcFactors.Clone, HasGuys)

                    LcFactors.Clear()
                    LcFactors.AddDead(1.1)
                    LcFactors.AddSeismic(WF)
                    Combos.AddGuyorSelf("1.1*D+" & WF.ToString & "*E", True, False, SS, LcFactors.Clone, HasGuys)

                    SS = 1.0 ' Always Self Supporting is Service Criteria
                    LcFactors.Clear()
                    LcFactors.AddDead(1.0)
                    LcFactors.AddSeismic(1.0)
                    Combos.AddGuyorSelf("D+E", False, True, SS, LcFactors, HasGuys)

                End If

                ' The disclaimer is added only for an ultimate-basis wind criterion or a
                ' non-CICIND ASD wind code; the seismic branch never sets FromCodeCommittee.
                If FromCodeCommittee Then Combos.AddDisclaimer()


            Catch ex As Exception
                Throw ex
            End Try

        End Sub

#Region "Other Module-Level Methods and Functions - Geometry, Stresses"

        ''' <summary>
        ''' Sets the three partial safety factors from the current CriticalChimney and TropicalZone
        ''' flags. The wind value follows the same four-way table as WF in StdLoadCombinations; for
        ''' example, a critical tropical chimney gets 1.6.
        ''' </summary>
        Public Sub Setup_Partial_SF()
            Partial_SF_Permanent = 1.1
            Partial_SF_Guy = 1.2

            Try
                If CriticalChimney Then
                    If TropicalZone Then
                        Partial_SF_Wind = 1.6
                    Else
                        Partial_SF_Wind = 1.5
                    End If
                Else
                    If TropicalZone Then
                        Partial_SF_Wind = 1.5
                    Else
                        Partial_SF_Wind = 1.4
                    End If
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Computes the CICIND buckling parameters for each riser element in order and stores one
        ''' clsAllow_CICIND10 per element in Allowables, then reports them in a single table.
        ''' Lengths here are in inches and stresses in psi. The stress columns receive ksi values
        ''' (divided by 1000) tagged "ENGLISH", and the table converts them to Units.
        ''' </summary>
        Public Function Allow_Stress(ByVal FEA As clsRisFEA,
                                     ByVal RefElevs As clsRefElevs,
                                     ByVal Units As String,
                                     ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            Dim Output As New clsOutput_Collection
            Dim ElevArray As New ArrayList
            Dim RadArray As New ArrayList
            Dim TArray As New ArrayList
            Dim RoverTarray As New ArrayList
            Dim FyldArray As New ArrayList
            Dim AlphaNArray As New ArrayList
            Dim AlphaBArray As New ArrayList
            Dim ScrArray As New ArrayList
            Dim fkArray As New ArrayList
            Dim Table As clsTableData

            Try

                ' Clearing first keeps Allowables aligned one-to-one with FEA.RisElems, because
                ' Actual_Stress reads it by element index.
                Allowables.Clear()

                For i As Integer = 0 To FEA.RisElems.Count - 1
                    Dim RisElem As clsRisElem = FEA.RisElems.Item(i)
                    Dim Elev As Double = RisElem.Elev
                    Dim ElBot As Double = FEA.RisElems.ElBot(RisElem)
                    ' OD is multiplied by 12 to go from feet to inches, matching the thickness in
                    ' inches.
                    Dim OD As Double = RisElem.OD * 12 'in
                    ' FEA.Config.Corroded selects the corroded or uncorroded thickness, and
                    ' FEA.Config.Hot selects the yield and modulus for the temperature state.
                    Dim Tight As Double = RisElem.Thick(FEA.Config.Corroded) 'in
                    Dim Fydx As Double = RisElem.Fy(FEA.Config.Hot)
                    Dim E As Double = RisElem.E(FEA.Config.Hot)
                    Dim Allow_CICIND10 As New clsAllow_CICIND10
                    Dim A As clsAllow_CICIND10 = Allow_CICIND10
                    ' R is the inner radius, (OD - 2t)/2; for OD = 120 in and t = 0.5 in it is
                    ' 59.5 in.
                    Dim R As Double = (OD - 2 * Tight) / 2
                    Dim Eff As Double = 1

                    Dim Fyld As Double
                    Dim RoverT As Double
                    Dim Ym As Double

                    ' Ym reduces yield for thick plate in three yield bands: below 36000 psi, up
                    ' to 40000 psi, and above 40000 psi. Each band has thickness breakpoints at
                    ' 0.625, 1.375, 2.5, 3.125 and 4 in. Up to 0.625 in Ym is 1, and beyond 4 in
                    ' it holds the band's last value. Between breakpoints, Interpolate fills Ym
                    ' from the bracketing table values. Adjacent segments share their end values,
                    ' so Ym is continuous in thickness. For yield below 36000 psi and t = 1.0 in,
                    ' interpolating between 1 at 0.625 and 0.96 at 1.375 gives 0.98.
                    If Fydx < 36000 Then
                        If Tight <= 0.625 Then
                            Ym = 1
                        ElseIf Tight > 0.625 And Tight <= 1.375 Then
                            Interpolate(1, Ym, 0.96, 0.625, Tight, 1.375)
                        ElseIf Tight > 1.375 And Tight <= 2.5 Then
                            Interpolate(0.96, Ym, 0.91, 1.375, Tight, 2.5)
                        ElseIf Tight > 2.5 And Tight <= 3.125 Then
                            Interpolate(0.91, Ym, 0.87, 2.5, Tight, 3.125)
                        ElseIf Tight > 3.125 And Tight <= 4 Then
                            Interpolate(0.87, Ym, 0.83, 3.125, Tight, 4)
                        Else
                            Ym = 0.83
                        End If
                    ElseIf Fydx > 36000 And Fydx <= 40000 Then
                        If Tight <= 0.625 Then
                            Ym = 1
                        ElseIf Tight > 0.625 And Tight <= 1.375 Then
                            Interpolate(1, Ym, 0.96, 0.625, Tight, 1.375)
                        ElseIf Tight > 1.375 And Tight <= 2.5 Then
                            Interpolate(0.96, Ym, 0.93, 1.375, Tight, 2.5)
                        ElseIf Tight > 2.5 And Tight <= 3.125 Then
                            Interpolate(0.93, Ym, 0.89, 2.5, Tight, 3.125)
                        ElseIf Tight > 3.125 And Tight <= 4 Then
                            Interpolate(0.89, Ym, 0.85, 3.125, Tight, 4)
                        Else
                            Ym = 0.85
                        End If
                    ElseIf Fydx > 40000 Then
                        If Tight <= 0.625 Then
                            Ym = 1
                        ElseIf Tight > 0.625 And Tight <= 1.375 Then
                            Interpolate(1, Ym, 0.97, 0.625, Tight, 1.375)
                        ElseIf Tight > 1.375 And Tight <= 2.5 Then
                            Interpolate(0.97, Ym, 0.94, 1.375, Tight, 2.5)
                        ElseIf Tight > 2.5 And Tight <= 3.125 Then
                            Interpolate(0.94, Ym, 0.92, 2.5, Tight, 3.125)
                        ElseIf Tight > 3.125 And Tight <= 4 Then
                            Interpolate(0.92, Ym, 0.89, 3.125, Tight, 4)
                        Else
                            Ym = 0.89
                        End If
                    Else
                        Ym = 1
                    End If

                    Fyld = Ym * Fydx
                    A.Fyld = Fyld

                    RoverT = R / Tight

                    ' The two AlphaN formulas meet at r/t = 212: 0.83/sqrt(1 + 2.12) and
                    ' 0.7/sqrt(0.1 + 2.12) both give about 0.470. For r/t = 100, AlphaN =
                    ' 0.83/sqrt(2), about 0.587.
                    If RoverT <= 212 Then 'Eq 8.9a
                        A.AlphaN = 0.83 / (1 + ((R) / (100 * Tight))) ^ (1 / 2)
                    Else 'Eq 8.9b
                        A.AlphaN = 0.7 / (0.1 + ((R) / (100 * Tight))) ^ (1 / 2)
                    End If
                    ' AlphaB pulls AlphaN toward 1; with AlphaN = 0.587 it is 0.189 + 0.811*0.587,
                    ' about 0.665.
                    A.AlphaB = 0.189 + 0.811 * A.AlphaN

                    ' With E = 29,000,000 psi and r/t = 100, Scr is about 175,450 psi. fk is
                    ' simply the reduced yield Fyld; the material factor enters per load case
                    ' through SF in Actual_Stress.
                    A.Scr = 0.605 * E * Tight / R
                    A.fk = A.Fyld

                    ' The reported elevation is the element's bottom elevation shifted by the
                    ' reference elevation adjustment.
                    ElevArray.Add(ElBot + RefElevs.Elev_Adj)
                    RadArray.Add(R)
                    TArray.Add(Tight)
                    RoverTarray.Add(R / Tight)
                    FyldArray.Add(A.Fyld / 1000)
                    AlphaNArray.Add(A.AlphaN)
                    AlphaBArray.Add(A.AlphaB)
                    ScrArray.Add(A.Scr / 1000)
                    fkArray.Add(A.fk / 1000)

                    ' The position of this entry in Allowables equals the element index i, which
                    ' Actual_Stress relies on.
                    Allowables.Add(Allow_CICIND10)
                Next

                Output.AddHdr("Permissible Stress CICIND 10", "PERMISSIBLE STRESS SUMMARY FOR STACK PER CICIND 2010 MODEL CODE FOR STEEL CHIMNEYS", "Values for each section of stack needed for Stability And Carrying Capacity checks", "NEUTRAL")
                Table = New clsTableData

                With Table
                    .Cols.AddCol("Bot El", "", Unit_Elev2, HorizontalAlignment.Center, HorizontalAlignment.Center, ElevArray, "ENGLISH", Units)
                    .Cols.AddCol(" r ", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, RadArray, "ENGLISH", Units)
                    .Cols.AddCol(" t ", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, TArray, "ENGLISH", Units)
                    .Cols.AddCol("r/t", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, RoverTarray, "ENGLISH", Units)
                    .Cols.AddCol("Fyld", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, FyldArray, "ENGLISH", Units)
                    .Cols.AddCol("AlphaN", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, AlphaNArray, "ENGLISH", Units)
                    .Cols.AddCol("AlphaB", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, AlphaBArray, "ENGLISH", Units)
                    .Cols.AddCol("Scr", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ScrArray, "ENGLISH", Units)
                    .Cols.AddCol("fk", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, fkArray, "ENGLISH", Units)

                    .SetAll("", "", "", 4, 85, Font_Normal, Font_Normal, True, False, False, True, True, HorizontalAlignment.Left)
                    .AddNote("r     = Radius of Cylindrical Shell            t     = Corroded Thkness of Stack Shell")
                    .AddNote("Fyld  = Yield Stress based on 't' (Table 6.1)  Scr   = Crit Elas Buckling: .605*E*t/r")
                    .AddNote("AlphaN= Equations 8.9a and 8.9b                AlphaB= Equation 8.9b")
                    .AddNote("fk    = Limit Stress: Fyld1 (Material Factor applied in each load case)")
                End With

                Output.AddTable(Table)
                Output.AddBlank()

                Return Output

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Keeps the worst-case envelope. The stored result is returned unless the new one has a
        ''' strictly larger WorstRatio, in which case a clone of the new one replaces it. Equal
        ''' ratios keep the earlier load case. OldActStress is ByRef, so the caller's variable is
        ''' updated as well as returned.
        ''' </summary>
        Public Function Find_Worst_Act_Stress(ByRef OldActStress As clsActual_CICIND10, ByVal NewActStress As clsActual_CICIND10) As clsActual_CICIND10

            Dim Worst1 As Double
            Dim Worst2 As Double

            Try

                With OldActStress
                    Worst1 = .WorstRatio(Nothing)
                End With

                With NewActStress
                    Worst2 = .WorstRatio(Nothing)
                End With

                If Worst2 > Worst1 Then
                    OldActStress = NewActStress.Clone
                End If

                Return OldActStress

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' For each combination flagged for stress, reads the member end forces of every element
        ''' and builds axial, bending and ovalling stresses. It compares these with the allowables
        ''' from Allow_Stress to form three unity ratios. Each element keeps its worst result across
        ''' combinations in Actual, and WorstRisStresses is offered a summary record per element and
        ''' combination. A service run returns the envelope table first, then one table per
        ''' combination, then any pressure output; a lifting run returns only the per-combination
        ''' tables.
        ''' </summary>
        Public Function Actual_Stress(ByVal FEA As clsRisFEA,
                                      ByVal PrimaryLoads As clsLoadPrimary_Collection,
                                      ByVal ComboLoads As clsLoadCombo_Collection,
                                      ByVal WindPress As ArrayList,
                                      ByVal RefElevs As clsRefElevs,
                                      ByVal Units As String,
                                      ByRef WorstRisStresses As clsWorstRisStress_Collection,
                                      ByRef TOC As clsTOC_Collection,
                                      ByVal LiftAnal As Boolean) As clsOutput_Collection
            Dim SF As Single
            Dim StressDescription As String = ""
            Dim PressureDescription As String = ""
            Dim Output As New clsOutput_Collection
            Dim PressureOutput As New clsOutput_Collection
            Dim StressCriticalTitle As String = "PASS"

            Try
                Dim Actual As New clsActual_CICIND10_Collection
                ' One blank entry per element lets the envelope be built by index j and compared
                ' from the first combination on.
                Actual.CreateBlanks(FEA.RisElems.Count)
                Dim Corroded As Boolean = FEA.Config.Corroded

                For i As Integer = 0 To ComboLoads.Count - 1
                    Dim CL As clsLoadCombo = ComboLoads.Item(i)
                    ' Combinations not flagged for stress jump to NextCombo and produce no table
                    ' or pressure output.
                    If CL.Stress = False Then GoTo NextCombo

                    SF = CL.SF
                    ' A zero SF on the combination falls back to 1.5 for an ASD set and 1.0
                    ' otherwise.
                    If SF = 0 Then
                        If ComboLoads.ASD Then
                            SF = 1.5
                        Else
                            SF = 1.0
                        End If
                    End If

                    Dim ActualStresses As New clsActual_CICIND10_Collection
                    ' Combination results follow the primary loads in the analysis numbering,
                    ' counted from one. With 4 primary loads, combination i = 0 is load "5".
                    Dim LoadNum As Integer = PrimaryLoads.Count + i
                    Dim LN As String = StrInt(LoadNum + 1)

                    For j As Integer = 0 To FEA.RisElems.Count - 1
                        Dim RisElem As clsRisElem = FEA.RisElems.Item(j)
                        Dim Elev As Double = RisElem.Elev + RefElevs.Elev_Adj
                        Dim ElBot As Double = FEA.RisElems.ElBot(RisElem) + RefElevs.Elev_Adj
                        ' Member j is taken as the member of riser element j, so both collections
                        ' have to share the same order.
                        Dim Memb As clsMemb = FEA.Members.Item(j)
                        Dim ActualStress As New clsActual_CICIND10
                        Dim MEF As New clsMembEndForce
                        If LiftAnal Then
                            MEF = FEA.MemberEndForces.GetForces(Memb.Num, 1, LN) 'Lifting Condition
                        Else
                            MEF = FEA.MemberEndForces.GetForces(Memb.Num, 2, LN) 'Service Condition
                        End If
                        Dim PF As String = "PASS"

                        With ActualStress
                            .ElBot = ElBot + FEA.RisElems.Elev_Adj
                            .LoadIndex = i
                            ' Shear and moment are resultants of the two transverse components, so
                            ' they carry no sign, and the bending stress fb is never negative.
                            .Shear = (MEF.Fy ^ 2 + MEF.Fz ^ 2) ^ (1 / 2)
                            .Moment = (MEF.My ^ 2 + MEF.Mz ^ 2) ^ (1 / 2)
                            .Vertical = MEF.Fx
                            ' The sign of Fx is flipped, so fn comes out positive when Fx is
                            ' negative.
                            .fn = -.Vertical / Memb.Ax 'Axial Stress
                            .fb = .Moment / Memb.S 'Bending Stress
                            ' Ovalling stress fo enters only in service combinations that contain
                            ' wind and only for an unstiffened shell. Lifting cases, non-wind
                            ' cases and stiffened shells get zero. fo_list is read by element
                            ' index j.
                            If LiftAnal = True Or CL.FindLoadType("Wind") = False Then
                                .fo = 0
                            Else 'Service Load Case to check for Local Buckling: Wind  
                                If Result_Oval_Static_ISStiffened = True Then
                                    .fo = 0
                                Else
                                    .fo = CDbl(fo_list(j))
                                End If
                            End If
                            ' fx sums axial and bending stress. fy takes the ovalling stress with
                            ' its sign set by fx: +fo when fx is negative, -fo otherwise.
                            .fx = .fn + .fb 'hoop stress
                            If .fx < 0.0 Then
                                .fy = .fo
                            Else
                                .fy = -.fo
                            End If
                            .tau = 0.0 'No Torsion in the stack

                            Dim A As clsAllow_CICIND10 = Allowables.Item(j)
                            ' Alpha weights AlphaN and AlphaB by the shares of axial and bending
                            ' stress. Pure axial stress gives AlphaN and pure bending gives
                            ' AlphaB.
                            .Alpha = (A.AlphaN * ActualStress.fn + A.AlphaB * ActualStress.fb) / (ActualStress.fn + ActualStress.fb)
                            ' Lambda is the slenderness sqrt(Fyld/(Alpha*Scr)). A negative Alpha
                            ' would make the square root NaN, so Lambda is then set to 1.
                            .Lambda = (A.Fyld / (.Alpha * A.Scr)) ^ (1 / 2)
                            If .Alpha < 0.0 Then .Lambda = 1

                            ' The two Sk branches meet at Lambda = sqrt(2), where both give about
                            ' 0.375*Fyld. At Lambda = 1, Sk = 0.588*Fyld.
                            If .Lambda <= 2 ^ 0.5 Then
                                .Sk = (1 - 0.412 * .Lambda ^ 1.2) * A.Fyld
                            Else
                                .Sk = 0.75 * A.Fyld / .Lambda ^ 2
                            End If
                            ' Each ratio divides by an allowable reduced by SF. Case1 checks fn+fb
                            ' against fk/SF and Case2 checks it against the buckling stress Sk/SF.
                            ' Case3 checks the combined stress sqrt(fx^2 + fy^2 - fx*fy + 3*tau^2)
                            ' against fk/SF. For fn+fb = 20 ksi, fk = 36 ksi and SF = 1.5, Case1 =
                            ' 20/24, about 0.83.
                            .Case1 = Abs((.fn + .fb) / (A.fk / SF))
                            .Case2 = Abs((.fn + .fb) / (.Sk / SF))
                            .Case3 = Abs(((((.fx) ^ 2 + (.fy) ^ 2 - .fx * .fy + 3 * (.tau ^ 2)) ^ (1 / 2)) / (A.fk / SF)))

                        End With

                        Dim currentWorst As Double = ActualStress.WorstRatio(ActualStress.Controlling_Case)

                        ' A ratio above 1 marks this element FAIL for this combination; a ratio of
                        ' exactly 1 passes.
                        If currentWorst > 1 Then
                            PF = "FAIL"
                            StressCriticalTitle = "FAIL"
                        Else
                            PF = "PASS"
                        End If

                        'Add Worst Ultimate Check to Member
                        Actual.SetItem(Find_Worst_Act_Stress(Actual.Item(j), ActualStress), j) 'this sets the worst actual stress here

                        ' At this point the element's envelope slot in Actual has already been
                        ' replaced through Find_Worst_Act_Stress if this result is worse.
                        ' ActualStresses holds this combination's results in element order for its
                        ' own table.
                        ActualStresses.Add(ActualStress)

                        Dim WorstRisStress As New clsWorstRisStress

                        With WorstRisStress
                            .ElTop = Elev
                            .ElBot = ElBot
                            .LoadNum = CInt(LN)
                            .LoadCase = CL.Desc_Long
                            ' The controlling case is found by exact equality of currentWorst with
                            ' Case1, Case2 and Case3, in that order. The first match wins, and no
                            ' match leaves ControllingCase unset.
                            Select Case currentWorst
                                Case ActualStress.Case1
                                    .ControllingCase = ActualStress.Desc_Case1
                                Case ActualStress.Case2
                                    .ControllingCase = ActualStress.Desc_Case2
                                Case ActualStress.Case3
                                    .ControllingCase = ActualStress.Desc_Case3
                            End Select
                            .Ratio = currentWorst
                        End With

                        ' WorstRisStresses must already hold one entry per element, because the
                        ' record goes to CheckWorst on entry j.
                        WorstRisStresses.Item(j).CheckWorst(WorstRisStress)

                    Next

                    Dim Title0 As String = ""
                    Dim Title1 As String = ""
                    Dim Title2 As String = ""

                    'primary stress table
                    If LiftAnal = False Then
                        'Primary Stress Table - Compression
                        Title0 = "    Stack Compressive Stress, Load # " & LN
                        Title1 = "STACK COMPRESSIVE STRESSES PER CICIND 10, Load # " & LN
                        Title2 = "Load Combination #" & LN & " " & CL.Desc_Long & " (" & CL.Config.Description(False, False) & "), FS = " & CL.SF.ToString
                    Else
                        ' Lifting titles also report the riser angle from FEA.Config.
                        Title0 = "Stack Lifting Stress, Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                        Title1 = "Stack Lifting Stresses per CICIND 10, Load # " & LN & ", Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                        Title2 = "Load Combination #" & LN & " " & CL.Desc_Long & " (" & CL.Config.Description(False, False) & "), FS = " & CL.SF.ToString
                    End If
                    Output.Add(Actual_Stress_Table(Title0, Title1, Title2, ActualStresses, Units, TOC, LiftAnal))


                    'Pressure Stress
                    Dim Factor As Double = CL.Load_Factors.Get_Factor("Pressure")
                    ' Pressure stresses are computed only in service runs of a pressurised model,
                    ' for combinations whose pressure factor is nonzero. They use this
                    ' combination's stress lists in element order.
                    If Factor <> 0 And FEA.IsPressure = True And LiftAnal = False Then
                        Dim Sigmax_List As ArrayList = ActualStresses.List_fa
                        Dim Sigmay_List As ArrayList = ActualStresses.List_fb
                        Dim PressureCollection As New clsPressure_Collection
                        PressureOutput.Add(PressureCollection.PressureStress(FEA, CL, Sigmax_List, Sigmay_List, WorstRisStresses, Units, TOC))
                    End If

NextCombo:

                Next

                'Worst Stress - Primary Stresses
                Dim Title3 As String = "Stack Compressive Stress, Worst Case"
                ' This envelope table is built from Actual, the worst result per element across
                ' all stress combinations.
                Dim Title4 As String = "STACK COMPRESSIVE STRESSES PER CICIND 2010, Worst Case"
                Dim Title5 As String = "Highest Unity ratios for each member and the load case that produces it."
                Dim Output2 As New clsOutput_Collection
                ' Only service runs get the envelope table and pressure output ahead of and after
                ' the per-combination tables.
                If LiftAnal = False Then
                    Output2.Add(Actual_Stress_Table(Title3, Title4, Title5, Actual, Units, TOC, LiftAnal))
                    Output2.Add(Output)
                    Output2.Add(PressureOutput)
                    Return Output2
                Else
                    Output2.Add(Output)
                    Return Output2
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function


#End Region

    End Class

End Module
