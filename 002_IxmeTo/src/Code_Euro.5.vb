Imports System.IO
Imports MecaLibrary
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaMaterials
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaFileIO

Partial Public Module Code_Euro
#Region " EN 1993-1-6 - Section 5.4: Buckling Limit State "
    Partial Public Class clsCorrelationLength

        ''' <summary>
        ''' Holds one correlation-length window in metres around elevation Elev. Lj_Top and Lj_Bot
        ''' stay zero until Calc_Lj or Solve sets them.
        ''' </summary>
        Private _Elev As Double ' [m]
        Private _Lj_Top As Double ' [m] Correlation Length
        Private _Lj_Bot As Double ' [m] Correlation Length


        Public Property Elev As Double
            Get
                Return _Elev
            End Get
            Set(value As Double)
                _Elev = value
            End Set
        End Property
        Public Property RisElems As Riser_Elements.clsRisElem_Collection
            Get
                Return _RisElems
            End Get
            Set(value As Riser_Elements.clsRisElem_Collection)
                _RisElems = value
            End Set
        End Property
        Public Property Lj_Top As Double
            Get
                Return _Lj_Top
            End Get
            Set(value As Double)
                _Lj_Top = value
            End Set
        End Property
        Public Property Lj_Bot As Double
            Get
                Return _Lj_Bot
            End Get
            Set(value As Double)
                _Lj_Bot = value
            End Set
        End Property

        ''' <summary>
        ''' The parameters shadow the private fields of the same name, so these lines assign the
        ''' arguments through the properties. An existing window is left untouched.
        ''' </summary>
        Public Sub SetAll(_yf As Double, _Elev As Double, _RisElems As Riser_Elements.clsRisElem_Collection)
            yf = _yf
            Elev = _Elev
            RisElems = _RisElems
        End Sub

        ' Clone function
        Public Function Clone() As Code_Euro.clsCorrelationLength
            ' Only yf, Elev and RisElems are copied. Lj_Top and Lj_Bot start at zero, so a clone
            ' uses the single-elevation b until Solve is run on it.
            Dim tmpCorrLen As New Code_Euro.clsCorrelationLength

            Dim tmp_yf As Double = yf
            tmpCorrLen.yf = tmp_yf
            Dim tmp_Elev As Double = Elev
            tmpCorrLen.Elev = tmp_Elev
            Dim tmp_RisElems As Riser_Elements.clsRisElem_Collection = RisElems
            tmpCorrLen.RisElems = tmp_RisElems

            Return tmpCorrLen
        End Function


        ''' <summary>
        ''' Calculate the Correlation Length.
        ''' </summary>
        Public Function Calc_Lj(ByVal b As Double, Optional ByVal Num As Integer = 1, Optional Output As clsOutput_Collection = Nothing) As Double
            Try
                ' Correlation Length [m]
                Dim mylj As Double

                ' Str puts a leading space before non-negative numbers; Trim removes it so the
                ' titles read "L1", "b1" and so on.
                Dim Title As String = "L" & Trim(Str(Num))
                Dim Title_b As String = "b" & Trim(Str(Num))

                If Output IsNot Nothing Then
                    Output.Add(Title_b, "Average Diameter for Correction Length # " & Num.ToString(), b, "METRIC", MecaUnits.Unit_Len_Big, "METRIC")
                    Output.Add("yf/" & Title_b, "Ratio of yf / " & Title_b, Me.yf / b, "NONE", MecaUnits.Unit_None2, Nothing)
                End If

                ' The three branches meet at their limits: at yf/b = 0.1, 4.8 + 1.2 = 6, and at
                ' 0.6, 4.8 + 7.2 = 12, so lj is continuous in yf/b. Example: b = 2 m, yf = 0.5 m
                ' gives a ratio of 0.25 and lj = (4.8 + 3) * 2 = 15.6 m.
                If Me.yf / b < 0.1 Then
                    mylj = 6.0# * b
                    If Output IsNot Nothing Then Output.Add(Title, "Since Yf/b < 0.1: 6 * b", mylj, "METRIC", MecaUnits.Unit_Len_Big, "METRIC")
                ElseIf Me.yf / b > 0.6 Then
                    mylj = 12.0# * b
                    If Output IsNot Nothing Then Output.Add(Title, "Since Yf/b > 0.6: 12 * b", mylj, "METRIC", MecaUnits.Unit_Len_Big, "METRIC")
                Else
                    mylj = (4.8 + 12.0# * yf / b) * b
                    If Output IsNot Nothing Then Output.Add(Title, "Since 0.1 > Yf/b > 0.6: (4.8+12*Yf/b) * b", mylj, "METRIC", MecaUnits.Unit_Len_Big, "METRIC")
                End If

                ' Define Lj_Top and Lj_Bot values
                If Elev >= h() - mylj Then       ' if elevation is higher than the top end of the circumferential cylinder area - h - lj
                    Lj_Top = h()
                    Lj_Bot = h() - mylj
                ElseIf Elev <= mylj Then
                    Lj_Top = mylj
                    Lj_Bot = 0
                Else
                    Lj_Top = Elev + mylj / 2
                    Lj_Bot = Elev - mylj / 2
                End If

                If Output IsNot Nothing Then
                    Dim Table_Title_LjT As String = Title & "_Top"
                    Dim Table_Title_LjB As String = Title & "_Bot"
                    Output.Add(Table_Title_LjT, "Top Elevation for Correlation Length # " & Num.ToString(), Lj_Top, "METRIC", MecaUnits.Unit_Elev2, "METRIC")
                    Output.Add(Table_Title_LjB, "Bot Elevation for Correlation Length # " & Num.ToString(), Lj_Bot, "METRIC", MecaUnits.Unit_Elev2, "METRIC")
                End If

                Return mylj

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Calculate the Correlation Length by defining the equivalent length b
        ''' </summary>
        Public Function Calc_b() As Double
            Try
                Dim mylength As Double
                ' VB And binds tighter than Or, so this reads: both ends zero, or a NaN top. A
                ' solved window resting on the base still has a nonzero top, so both-zero means
                ' unsolved, and b falls back to the OD at Elev alone.
                If Val(Lj_Top) = 0 And Val(Lj_Bot) = 0 Or Double.IsNaN(Lj_Top) Then
                    ' RisElems works in feet. Elevations go in as metres times 3.280829131138021,
                    ' and ODs come back as feet times 0.304801, so b is in metres.
                    Dim tmpElem As Riser_Elements.clsRisElem = RisElems.FindElem(Elev * 3.280829131138021)
                    mylength = tmpElem.WindOD * 0.304801
                Else
                    ' Equivalent averaged length of upper and lower parts of the stack
                    mylength = RisElems.AvgODRange(Lj_Top * 3.280829131138021, Lj_Bot * 3.280829131138021, "WindOD") * 0.304801
                End If

                Return mylength
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' This means the total length of cylindrical part of the stack
        ''' </summary>
        Public Function h() As Double
            Dim myheight As Double
            ' StackHt is in feet. h is returned in metres so it compares directly with Elev and
            ' lj.
            myheight = RisElems.StackHt() * 0.304801
            Return myheight
        End Function

        ''' <summary>
        ''' This routine solves for the correlation length by iterating over several different calculations until the answer
        ''' to the Top of Stack correlation length converges.  This answer is then distributed over the rest of the stack.
        ''' </summary>
        Public Sub Solve()

            ' The sentinels start huge so the first finite difference is always recorded as the
            ' smallest. Convergence means b changes by no more than 0.01 m between passes.
            Dim diff As Double = 9.0E+99           ' Holds the current difference between b
            Dim smallestDiff As Double = 9.0E+99   ' Holds the smallest difference between b
            Dim b As Double, bAtSmallestDiff As Double
            Try
                ' Loop until b stabilizes
                Dim ljAtSmallestDiff As Double
                Dim MaxLoopCount As Integer = 1000
                Dim LoopCount As Integer = 0
                Do
                    ' Iterate
                    Dim b_before As Double = Calc_b()
                    Dim Lj As Double = Calc_Lj(b_before)
                    b = Calc_b()

                    ' Update difference & store smallest difference
                    diff = Math.Abs(b - b_before)
                    If Math.Abs(diff) < smallestDiff Then
                        smallestDiff = Math.Abs(diff)
                        bAtSmallestDiff = b
                        ljAtSmallestDiff = Lj
                    End If

                    LoopCount += 1

                    ' Break out of loop once the change in b is small enough or the loop limit is reached
                Loop Until diff <= 0.01 Or LoopCount = MaxLoopCount

                ' If the loop did not converge, use the answer with the smallest difference
                If LoopCount = MaxLoopCount Then
                    ' When the cap is hit, the window is rebuilt from the b that came closest to
                    ' converging, so Lj_Top/Lj_Bot end up matching that b rather than the last
                    ' pass. A run that converges exactly on pass 1000 also takes this path.
                    Call Calc_Lj(bAtSmallestDiff)
                    Call Calc_b()
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' One entry per vibration-mode antinode. Entries must be solved before their windows are
    ''' meaningful.
    ''' </summary>
    Public Class clsCorrelationLength_Collection : Inherits CollectionBase
        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsCorrelationLength
            Get
                ' An index past the end returns Nothing instead of throwing. A negative index
                ' still reaches List and throws.
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return CType(List(Index), clsCorrelationLength)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Sub Add(ByVal yf As Double, ByVal Elev As Double, ByVal RisElems As Riser_Elements.clsRisElem_Collection)
            Dim NewItem As New clsCorrelationLength
            With NewItem
                .SetAll(yf, Elev, RisElems)
            End With
            List.Add(NewItem)
        End Sub

        ''' <summary>
        ''' Clear the Correlation Length List and populates new Correlation Lengths at the location of
        ''' each Antinode in a vibration mode shape.
        ''' </summary>
        ''' <param name="Antinodes">Array of the locations of the Antinodes in a vibration mode shape</param>
        Public Sub Setup(ByVal Antinodes As ArrayList, ByVal yf As Double, ByVal RisElems As Riser_Elements.clsRisElem_Collection)
            ' Any previous entries are discarded. One unsolved entry is made per antinode, with
            ' elevations in metres like h. An empty list leaves the collection empty. Each item
            ' must convert to Double.
            List.Clear()
            For i As Integer = 0 To Antinodes.Count - 1
                ' Create New Correlation Length at each Antinode
                Dim tmpElev As Double = CType(Antinodes.Item(i), Double)
                Dim NewItem As New clsCorrelationLength
                NewItem.SetAll(yf, tmpElev, RisElems)
                List.Add(NewItem)
            Next
        End Sub

        ''' <summary>
        ''' Updates the Correlation Lengths to their new yf values
        ''' </summary>
        Public Sub Update_yf(ByVal Yf As Double)
            Try
                For i As Integer = 0 To List.Count - 1
                    Dim CorrLen As clsCorrelationLength = CType(List.Item(i), clsCorrelationLength)
                    ' Every entry gets the same yf before all are re-solved, without output.
                    CorrLen.yf = Yf
                Next

                'Solve for new correlation length values
                Solve()

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Solve all Correlation Lengths in the Collection
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Solve(Optional ByRef Output As clsOutput_Collection = Nothing)
            Try
                For i As Integer = 0 To List.Count - 1
                    Dim CorrLen As clsCorrelationLength = CType(List.Item(i), clsCorrelationLength)
                    CorrLen.Solve()
                    Dim tmpNum As String = Str(i + 1)
                    If Output IsNot Nothing Then Output.AddLine("Correlation Length # " & tmpNum & ":", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    ' After Solve, this runs Calc_Lj once more with the converged b. It rewrites
                    ' the window and writes it to Output under 1-based numbering that matches the
                    ' header above.
                    Dim Lj As Double = CorrLen.Calc_Lj(CorrLen.Calc_b(), i + 1, Output)
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

    End Class

    ' This class contains all of the data/calcs for determining the Eurocode 1993-1-6 stress criteria
    Partial Public Class clsStress_Euro

        ''' <summary>
        ''' Holds the EN 1993-1-6 fabrication class and builds the load combinations and buckling
        ''' output for the stack.
        ''' </summary>
        Private _CodeName As String
        Private _CodeDesc As String
        Private _Fab_Class As String ' Fabrication Class
        Private _UserInput As clsUserInputCollection
        Public Property UserInput As clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(value As clsUserInputCollection)
                _UserInput = value
            End Set
        End Property

        Public Property CodeName() As String
            Get
                Return _CodeName
            End Get
            Set(ByVal Value As String)
                _CodeName = Value
            End Set
        End Property

        Public Property CodeDesc() As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal Value As String)
                _CodeDesc = Value
            End Set
        End Property


        Public Property Fab_Class() As String
            Get
                Return _Fab_Class
            End Get
            Set(ByVal Value As String)
                _Fab_Class = Value
            End Set
        End Property


        Public Sub SetAll(ByVal _q As Double, ByVal _Importance As Double, ByVal _Exposure As String, ByVal _Override_Flex_Criteria As Boolean)
        End Sub

        Public Sub New()
            Defaults()
        End Sub
        Public Sub Defaults()
        End Sub

        ' Clone function
        Public Function Clone() As Code_Euro.clsStress_Euro
            Dim tmpStress As New Code_Euro.clsStress_Euro

            With tmpStress
                .CodeName = CodeName
                .CodeDesc = CodeDesc
                .Fab_Class = Fab_Class
                .UserInput = UserInput
            End With

            Return tmpStress
        End Function

        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection
            Dim tmp_UserInputs As New clsUserInputCollection
            Try
                With tmp_UserInputs
                    ' Input Section Title
                    .Add("", Me.CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", Me.CodeDesc, "", "", Nothing, False)

                    ' Class
                    Dim tmp_FabClassList As New ArrayList
                    tmp_FabClassList.Add("A")
                    tmp_FabClassList.Add("B")
                    tmp_FabClassList.Add("C")
                    ' Any class other than A, B or C is reset to C here. This changes Fab_Class
                    ' itself, so the dropdown default is always one of the listed values.
                    Select Case Fab_Class
                        Case "A", "B", "C" ' Do Nothing
                        Case Else : Fab_Class = "C"
                    End Select
                    Dim tmp_FabQuality As String = MultiLine( _
                     "Fabrication quality class: ", _
                     "    A      Excellent", _
                     "    B      High", _
                     "    C      Normal")
                    .AddDropDown("Class", "Fabrication Quality Class (A=Excellent, B=High, C=Normal)", Fab_Class, tmp_FabClassList, tmp_FabQuality, "ENGLISH", "", "")
                End With

                ' Save it to the current set of inputs
                Me.UserInput = tmp_UserInputs

                ' Return it
                Return tmp_UserInputs

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                Me.Fab_Class = UserInput.GetValFromDGV("Class", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Friend Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal readOrWrite As String)
            Try
                Dim inKey As String = "EN1993-1-6"
                ' Stored under the key "EN1993-1-6FAB_CLASS", with C as the default value.
                LineIO(objSR, objSW, readOrWrite, inKey & "FAB_CLASS", Me.Fab_Class, "C")
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Sub StdLoadCombinations(ByRef Combos As Meca_Loading.clsLoadCombo_Collection, ByVal IsGuyed As Boolean, ByVal IsHot As Boolean, ByVal Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria, ByVal Codes As Module_Codes.clsCodes, Optional ByVal Disable_STS_Basis As Boolean = True)
            Dim ASD As Boolean = True
            Dim LoadFacs As New Meca_Loading.clsLoadFac_Collection
            Dim Add_Disclaimer As Boolean = False

            Try
                ' The collection is marked non-ASD and automatic regardless of the wind or seismic
                ' basis.
                Combos.ASD = False
                Combos.Automatic = True

                ' Wind Loads Per EN 1991-1-4: Article 8.1(9: "their characteristic values (CEN/ISO-2394: 1998 E constituting the basis for all partial factors) 
                ' should be treated as variable actions Qk in the combinations of actions as given in EN 1990".
                ' General Unity Checks to be performed per EN 1991-1-4: Section 1.5.3.9, states that general guidance can be found in EN 1990.
                ' This tells us we can refer to EN 1990 and use the load combination expressions found in Appendix A
                Combos.Description.Add("Wind Combinations:")
                Dim failColor As Double = 1.1
                Dim ServiceFactor As Double = 0


                If Codes.WindConversion().ASD = True Then
                    Combos.Description.Add("  Service wind loads specified, use combos per EN 1990 Appendix A")
                    ServiceFactor = 1
                Else
                    Combos.Description.Add("  Ultimate wind loads specified, Since EN 1990 Appendix A combinations are based upon Service Loads we need to divide the wind loads by 1.5 to get them to a comparable Service Load basis.")
                    ServiceFactor = 1.5
                End If

                ' Tables A.1.2(B) & A.1.2(C) --> EN 1990: page 43
                ' Seeing that loads/responses are linearly proportional, we can factor in the reduction
                ' factor in the A1.2C Combo at the end
                LoadFacs.Clear()
                LoadFacs.AddDead(0.9)
                Combos.AddGuyorSelf(LoadFacs.Combo_String("A: "), True, False, failColor, LoadFacs.Clone(), IsGuyed)   ' 0.9D

                LoadFacs.Clear()
                LoadFacs.AddDead(1.1)
                ' Wind, live and operating factors are divided by ServiceFactor only in this
                ' combo. With service wind (1) they stay 1.5, 0.9 and 0.9. With ultimate wind
                ' (1.5) they become 1.0, 0.6 and 0.6. Combos B, C and serviceability use fixed
                ' factors either way.
                LoadFacs.AddWind(1.5 / ServiceFactor)
                LoadFacs.AddLive(0.6 * 1.5 / ServiceFactor)
                LoadFacs.AddOper(0.6 * 1.5 / ServiceFactor)
                Combos.AddGuyorSelf(LoadFacs.Combo_String("A: "), True, False, failColor, LoadFacs.Clone(), IsGuyed)   ' 1.1D + (1.5/SF)*W + (0.6*1.5/SF)*L + (0.6*1.5/SF)*Oper

                LoadFacs.Clear()
                LoadFacs.AddDead(1.35)
                LoadFacs.AddWind(1.5)
                LoadFacs.AddLive(0.9)
                LoadFacs.AddOper(0.9)
                Combos.AddGuyorSelf(LoadFacs.Combo_String("B: "), True, False, failColor, LoadFacs.Clone(), IsGuyed)  ' 1.35D + 1.5W + 0.9L + 0.9Oper

                LoadFacs.Clear()
                LoadFacs.AddDead(1.0)
                Combos.AddGuyorSelf(LoadFacs.Combo_String("B: "), True, False, failColor, LoadFacs.Clone(), IsGuyed)   ' 1.0D

                LoadFacs.Clear()
                LoadFacs.AddDead(1.0)
                LoadFacs.AddWind(1.3)
                LoadFacs.AddLive(0.78)
                LoadFacs.AddOper(0.78)
                Combos.AddGuyorSelf(LoadFacs.Combo_String("C: "), True, False, failColor, LoadFacs.Clone(), IsGuyed)   ' 1.0D + 1.3W + 0.78L + 0.78Oper (0.6*1.3=0.78)

                LoadFacs.Clear()
                LoadFacs.AddDead(1.0)
                Combos.AddGuyorSelf(LoadFacs.Combo_String("C: "), True, False, failColor, LoadFacs.Clone(), IsGuyed)   ' 1.0D

                ' Service Level Combinations per Table A1.4 of EN 1990-01
                LoadFacs.Clear()
                LoadFacs.AddDead(1.0)
                LoadFacs.AddWind(1.0)
                Combos.AddGuyorSelf(LoadFacs.Combo_String("Serviceability: "), False, True, failColor, LoadFacs.Clone(), IsGuyed) ' 1.0D + 1.0W

                ' Seismic Combinations
                If Codes.Seismic <> "Code_Seismic_None" Then
                    Combos.Description.Add("")
                    Combos.Description.Add("Seismic Combinations:")

                    ' Per EN 1998-1-1: Para 4.2.4 Table 4.3 these combinations are based on Ultimate loads
                    ' If seismic basis is ultimate (USD), just use table A1.3 straight, since the ULS seismic
                    ' loads must be used.
                    ' If the seismic basis is ASD, since the seismic loads are considered to be ultimate loads,
                    ' and since the load combinations used to check against buckling are per Table A1.4 with
                    ' the loads that are considered to be service loads, we need to convert the seismic ultimate
                    ' load combinations to service load combintions by factoring by 1.5.
                    ' In summary:
                    '   ASD - Need Service Loads, but since the code note may use USD loads, so we'll have to it by 1.5
                    '   USD - Need Ultimate Loads, but since the code not may use ASD loads, so we'll have to do it by 1.5

                    Dim SeismicFactor As Double
                    ' Any basis other than "ASD" is treated as ultimate, with a factor of 1.
                    Select Case Codes.SeismicBasis
                        Case "ASD"
                            Combos.Description.Add("   Seismic code are based upon service loads, and EN 1990 Table A1.3 combinations assume ultimate loads, so we multiply loads by 1.5 to simulate ultimate loads")
                            SeismicFactor = 1.5
                        Case Else   ' In case this particular code someday changes to USD from the standard
                            Combos.Description.Add("   Seismic code is based upon ultimate loads, and so are EN 1990 Table A1.3 combinations, so we use the factors from that table")
                            SeismicFactor = 1
                    End Select

                    ' Table A1.2(B) --> EN 1990: Page 43
                    LoadFacs.Clear()
                    LoadFacs.AddDead(1.0)
                    ' SeismicFactor scales only the two strength combos. The seismic
                    ' serviceability combo below always uses 1.0.
                    LoadFacs.AddSeismic(1.0 * SeismicFactor)
                    LoadFacs.AddLive(1.0)
                    LoadFacs.AddOper(1.0)
                    Combos.AddGuyorSelf(LoadFacs.Combo_String(""), True, False, failColor, LoadFacs.Clone(), IsGuyed)   ' 1.0D + 1.0E + 1.0L + 1.0Oper

                    LoadFacs.Clear()
                    LoadFacs.AddDead(1.0)
                    LoadFacs.AddSeismic(1.0 * SeismicFactor)
                    Combos.AddGuyorSelf(LoadFacs.Combo_String(""), True, False, failColor, LoadFacs.Clone(), IsGuyed)  ' 1.0D + 1.0E

                    ' Table A1.4 --> EN 1990: Page 45
                    LoadFacs.Clear()
                    LoadFacs.AddDead(1.0)
                    LoadFacs.AddSeismic(1.0)
                    Combos.AddGuyorSelf(LoadFacs.Combo_String("Serviceability: "), False, True, failColor, LoadFacs.Clone(), IsGuyed) ' 1.0D + 1.0E
                End If

                ' Add In Disclaimer about loading
                If Add_Disclaimer Then Combos.AddDisclaimer()

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Function Actual_Stress(ByVal FEA As Meca_RisFEA.clsRisFEA,
         ByVal PrimaryLoads As Meca_Loading.clsLoadPrimary_Collection,
         ByVal ComboLoads As Meca_Loading.clsLoadCombo_Collection,
         ByVal WindPress As ArrayList,
         ByVal RefElevs As Meca_RefElevs.clsRefElevs,
         ByVal Units As String,
         ByRef WorstRisStresses As Module_WorstRisStress.clsWorstRisStress_Collection,
         ByRef TOC As clsTOC_Collection, ByVal LiftAnal As Boolean,
         ByVal NonlinearAnalysis As Boolean) As clsOutput_Collection
            ' Checks buckling for each combo that has Stress set. For every element and combo it
            ' produces a result and a secondary-moment check, and it keeps the worst unity ratio
            ' per element.
            Dim SF As Single  ' Service Factor for stress
            Dim Verdict As String = "PASS"
            Dim Tmp_Output As New clsOutput_Collection
            Dim CurrOutput As New clsOutput_Collection
            Dim Nb As Double, Ncrit As Double

            Try
                Dim StackStressElems As New Code_Euro.clsStress_Elem_Euro_Collection
                StackStressElems.CreateBlanks(FEA.RisElems.Count)

                ' Get Cold, Hot, or Corroded loads
                Dim Corroded As Boolean = FEA.Config.Corroded
                Dim Hot As Boolean = FEA.Config.Hot

                For i As Integer = 0 To ComboLoads.Count - 1
                    Dim CurrCombLoad As Meca_Loading.clsLoadCombo = ComboLoads.Item(i)
                    ' Skipped combos still advance i, so load numbers stay aligned with the FEA
                    ' results.
                    If CurrCombLoad.Stress = False Then GoTo Continue_For

                    ' Get Service Factor for Stress
                    SF = CurrCombLoad.SF
                    ' In a single-line If, the Else belongs to the inner If. So a nonzero SF from
                    ' the combo is kept, and only SF = 0 falls back: to 1.5 for ASD collections
                    ' and 1 otherwise. StdLoadCombinations sets ASD to False, so its combos fall
                    ' back to 1.
                    If SF = 0 Then If ComboLoads.ASD = True Then SF = 1.5 Else SF = 1

                    ' Initialize the Elem_Load_Collection
                    Dim Tmp_Elem_Collection As New Code_Euro.clsStress_Elem_Euro_Collection

                    ' Currently, the value in the Loads_FEA is back in M, since the load combos are a combination of different sections, and they are all already in the
                    ' metric units.  So we need to convert back to english units before inputting.
                    Dim Corr_Load_Index As Integer = PrimaryLoads.Count + i
                    Dim Corr_Load_Num As String = StrInt(Corr_Load_Index + 1)
                    For j As Integer = 0 To FEA.RisElems.Count - 1
                        ' Define the current Element on the riser stack
                        Dim tmp_RisElem As Riser_Elements.clsRisElem = FEA.RisElems.Item(j)
                        Dim TmpElev_Top As Double = tmp_RisElem.Elev + RefElevs.Elev_Adj
                        Dim TmpElev_Bot As Double = FEA.RisElems.ElBot(tmp_RisElem) + RefElevs.Elev_Adj
                        Dim tmpMemb As Meca_FEA.clsMemb = FEA.Members.Item(j)
                        Dim tmp_StressElem As New Code_Euro.clsStress_Elem_Euro
                        Dim tmpEndForces1 As New Meca_FEA.clsMembEndForce
                        ' Lift analysis reads end 1 and reports the element top. Otherwise it
                        ' reads end 2 and reports the element bottom, so the force and the
                        ' elevation always come from the same end.
                        If LiftAnal Then
                            tmpEndForces1 = FEA.MemberEndForces.GetForces(tmpMemb.Num, 1, CInt(Corr_Load_Num), 0)
                        Else
                            tmpEndForces1 = FEA.MemberEndForces.GetForces(tmpMemb.Num, 2, CInt(Corr_Load_Num), 0)
                        End If
                        Dim tmpElev As Double
                        If LiftAnal Then
                            tmpElev = TmpElev_Top + FEA.RisElems.Elev_Adj
                        Else
                            tmpElev = TmpElev_Bot + FEA.RisElems.Elev_Adj
                        End If

                        ' For a circular section only the magnitude matters, so the two components
                        ' combine as a vector resultant.
                        Dim tmpV As Double = (tmpEndForces1.Fy ^ 2 + tmpEndForces1.Fz ^ 2) ^ 0.5
                        Dim tmpM As Double = (tmpEndForces1.My ^ 2 + tmpEndForces1.Mz ^ 2) ^ 0.5
                        Dim tmpN As Double = -tmpEndForces1.Fx
                        Dim tmpWindConv As Double = CurrCombLoad.Load_Factors.Get_Factor("Wind")
                        Dim tmpWindPress As Double
                        ' A missing or empty list means no wind pressure. Otherwise it is indexed
                        ' by element, so it needs at least one entry per element.
                        If WindPress IsNot Nothing Then
                            If WindPress.Count > 0 Then
                                tmpWindPress = WindPress(j)
                            Else : tmpWindPress = 0
                            End If
                        Else : tmpWindPress = 0
                        End If

                        ' 4.44823 is newtons per pound-force, and 0.304801 / 12 is metres per
                        ' inch. Axial force therefore goes from lbf to N, and moment from lbf·in
                        ' to N·m.
                        tmp_StressElem.SetAll(tmpElev,
                                              CInt(Corr_Load_Num),
                                              tmp_RisElem,
                                              Corroded,
                                              Hot,
                                              Fab_Class,
                                              SF,
                                              (tmpN * 4.44823),
                                              (tmpM * 4.44823 * 0.304801 / 12.0),
                                              0,
                                              tmpWindPress * MecaUnits.Unit_WindPress.Metric_Per_English,
                                              0,
                                              tmp_RisElem.Press * MecaUnits.Unit_Stress.Metric_Per_English,
                                              4, 4)

                        ' Save the Critical Combo for comparing to Secondary Moment
                        If j = FEA.RisElems.Count - 1 Then
                            Nb = tmpN * 4.44823
                            Ncrit = tmp_StressElem.Ncrit
                        End If

                        ' Initialize sub-verdict & unity ratio
                        Dim tmp_SubVerdict As String = "PASS"
                        Dim UR As Double = tmp_StressElem.Unity_Ratio

                        ' Set tmp_SubVerdict and overall verdict to FAIL as appropriate
                        If UR > 1 Then
                            tmp_SubVerdict = "FAIL"
                            Verdict = "FAIL"
                        Else
                            tmp_SubVerdict = "PASS"
                        End If

                        ' Check current compotent to see if it has the highest unity ratio for the current member
                        StackStressElems.SetItem(Find_Worst_Act_Stress(StackStressElems.Item(j), tmp_StressElem), j)

                        ' Add the Stress Element to the total Stress Output Collection
                        Tmp_Elem_Collection.Add(tmp_StressElem)

                        ' Save the Worst Unity Ratio along with the load case to which it belongs
                        Dim WorstRisStress As New Module_WorstRisStress.clsWorstRisStress
                        With WorstRisStress
                            .ElTop = TmpElev_Top
                            .ElBot = TmpElev_Bot
                            .LoadNum = CInt(Corr_Load_Num)
                            .LoadCase = CurrCombLoad.Desc_Long
                            .ControllingCase = "Buckling"
                            .Ratio = UR
                        End With
                        ' WorstRisStresses must already hold an entry for every element index.
                        Dim tmpWorstRisStress As Module_WorstRisStress.clsWorstRisStress = WorstRisStresses.Item(j)
                        tmpWorstRisStress.CheckWorst(WorstRisStress)

                    Next j

                    Dim TableSubTitle As String
                    Dim RefTitle As String
                    Dim TOCDesc As String
                    If LiftAnal = False Then
                        TableSubTitle = ", Load # " & Corr_Load_Num
                        RefTitle = " Per EN 1993-1-6:2007, Load # " & Corr_Load_Num
                        TOCDesc = "Load Combination #" & Corr_Load_Num & " " & CurrCombLoad.Desc_Long & " (" & CurrCombLoad.Config.Description(False, False) & "), FS = " & CurrCombLoad.SF.ToString
                    Else
                        TableSubTitle = ", Ld # " & Corr_Load_Num.ToString & ", Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                        RefTitle = " Per EN 1993-1-6:2007, Load # " & Corr_Load_Num.ToString & ", Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                        TOCDesc = "Load Combination #" & Corr_Load_Num & " " & CurrCombLoad.Desc_Long & " (" & CurrCombLoad.Config.Description(False, False) & "), FS = " & CurrCombLoad.SF.ToString
                    End If

                    'Production of an output that includes a table with all members for every case to have an clear summary good to include in the report.
                    Tmp_Output.Add(Actual_Stress_Table("    Buckling Summary" & TableSubTitle, "Buckling Summary" & RefTitle, TOCDesc, _
                     Tmp_Elem_Collection, Units, TOC, LiftAnal, False))

                    ' Check to see if there is the possibility of Large Deflection effects on the Circumferential results
                    Dim Nratio As Double = Nb / Ncrit
                    Dim NratioOutput As New clsOutput_Collection

                    Dim SecMomentVerdict As String
                    If Nratio > 0.1# Then
                        ' Check to see if we did a non-Linear Analysis, if so the verdict is GOOD - everything else we still have to fail
                        If NonlinearAnalysis Then
                            NratioOutput.AddLine("Since Nratio > 0.1 then Secondary Moments Must be considered, but since a non-linear analysis", Color.Green, HorizontalAlignment.Center, 12, FontStyle.Regular)
                            NratioOutput.AddLine("has been performed then the consideration of secondary moments has already been addressed.", Color.Green, HorizontalAlignment.Center, 12, FontStyle.Regular)
                            SecMomentVerdict = "PASS"
                        Else
                            NratioOutput.AddLine("Since Nratio > 0.1 then Secondary Moments must be considered.  Please re-run and perform", Color.Red, HorizontalAlignment.Center, 12, FontStyle.Regular)
                            NratioOutput.AddLine("a non-linear analysis so that Secondary moments will be considered in the analysis.", Color.Red, HorizontalAlignment.Center, 12, FontStyle.Regular)
                            SecMomentVerdict = "FAIL"
                        End If
                    Else
                        SecMomentVerdict = "PASS"
                        NratioOutput.AddLine("Since Nratio <= 0.1 then Secondary Moments need not be considered.", Color.Green, HorizontalAlignment.Center, 12, FontStyle.Regular)
                    End If
                    Tmp_Output.AddHdr("      Secondary Moments" & TableSubTitle, "Check to see if Secondary Moments need to be Considered" & TableSubTitle, "Per EN 1993-3-2: Para 5.2.3", SecMomentVerdict, Windows.Forms.HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
                    Tmp_Output.AddBlank()
                    ' Both forces are divided by 1000 for display in the large force unit.
                    Tmp_Output.Add("Nb", "Design Value of Total Vertical Load at Base [5.5]", Nb / 1000.0#, "METRIC", MecaUnits.Unit_Force_Big, Nothing)
                    Tmp_Output.Add("Ncrit", "Elastic Critical Value for Failure at Base: s_xRcr*A [5.5]", Ncrit / 1000.0#, "METRIC", MecaUnits.Unit_Force_Big, Nothing)
                    Tmp_Output.Add("Nratio", "Nb / Ncrit   [5.5]", Nratio, "METRIC", MecaUnits.Unit_None3, Nothing)
                    Tmp_Output.AddBlank()
                    Tmp_Output.Add(NratioOutput)

                    'Production of an output that includes a table applying the formulas from meridional stress part of the code to produce the same output 
                    'just like the previous section, but only for suggestions for the report to be reviewed.
                    Tmp_Output.Add(Actual_Stress_Meridional_Table("       Meridional Buckling" & TableSubTitle, "Meridional Buckling" & RefTitle, TOCDesc, _
                     Tmp_Elem_Collection, Units, TOC, LiftAnal, False))

                    'Production of an output that includes a table applying the formulas from circumferential stress part of the code to produce the same output 
                    'just like the previous second section, but only for suggestions for the report to be reviewed.
                    Tmp_Output.Add(Actual_Stress_Circum_Table("       Circumferential Buckling" & TableSubTitle, "Circumferential Buckling" & RefTitle, TOCDesc, _
                     Tmp_Elem_Collection, Units, TOC, LiftAnal, False))

Continue_For:
                Next i

                ' ************************************************************
                ' Table containing the controlling verdict for each member.
                ' ************************************************************
                Dim Tmp_MemberSummaryOutput As New clsOutput_Collection
                ' Lift analysis gets only the per-combo tables, with no worst-case member summary.
                If LiftAnal = False Then
                    Tmp_MemberSummaryOutput.Add(Actual_Stress_Table("Stack Compressive Stress Summary", "STACK COMPRESSIVE STRESSES PER EN 1991-1-6, Worst Case", "Highest Unity ratios for each member and the load case that produces it.", StackStressElems, Units, TOC, LiftAnal, True))
                    Tmp_MemberSummaryOutput.Add(Tmp_Output)
                Else
                    Tmp_MemberSummaryOutput.Add(Tmp_Output)
                End If

                Return Tmp_MemberSummaryOutput

            Catch ex As Exception
                Throw ex
            End Try

        End Function

    End Class

#End Region

End Module
