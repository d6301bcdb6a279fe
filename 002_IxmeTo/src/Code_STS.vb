' Holds the stack design settings and runs one of the program's checks. clsCode_STS keeps wind,
' shape-factor, deflection, vibration and fatigue options as public fields. SetAll fills them in
' one call, FileIO reads or writes them through MecaFileIO.LineIO in a fixed key order, and Clone
' copies them into a new instance. Minimums walks a riser element collection, finds each element's
' allowed stiffener spacing and shell thickness from its OD with MinStiffSpacing and MinThk, and
' returns a pass/fail table. V7_05 scales the gust speed by a category factor, and clsVortex_STS16
' carries vortex-shedding inputs whose defaults are set in its constructor.
Imports MecaLibrary
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Riser_Elements.clsRisElem
Imports MecaLibrary.Meca_RefElevs
Imports Damp_Criteria_Module

Partial Public Module Code_STS
    ''' <summary>
    ''' Text options for Defl_Limit; FileIO passes Defl_Limit_None as the default argument for the
    ''' STS_Defl_Limit key.
    ''' </summary>
    Friend Const Defl_Limit_Ht As String = "HT"
    Friend Const Defl_Limit_None As String = "None"

    ''' <summary>
    ''' Text options for Fat_Criteria; FileIO passes Fat_Criteria_AISC as the default argument for
    ''' STS_Fat_Criteria.
    ''' </summary>
    Friend Const Fat_Criteria_STS As String = "STS"
    Friend Const Fat_Criteria_AISC As String = "AISC"
    Friend Const Fat_Criteria_CICIND As String = "CICIND"

    ''' <summary>
    ''' Text options for Fat_Cycles; FileIO's default for STS_Fat_Cycles is the literal "STS", which
    ''' equals Fat_Cycles_STS, so changing this constant would not change that default.
    ''' </summary>
    Friend Const Fat_Cycles_CICIND As String = "CICIND"
    Friend Const Fat_Cycles_STS As String = "STS"
    Friend Const Fat_Cycles_Manual As String = "MANUAL"

    Friend Const STS_ASCE_7_05 As String = "ASCE 7-05"
    Friend Const STS_ASCE_7_10 As String = "ASCE 7-10"
    ''' <summary>
    ''' Plain settings holder with public fields and no validation, so whatever SetAll, FileIO or a
    ''' caller writes is used as is.
    ''' </summary>
    Public Class clsCode_STS
        Public V As Double '3-sec gust speed
        Public Exposure, ASCE_Code As String
        Public Category As Integer
        Public Importance As Double

        ''' <summary>
        ''' Shape factors for the riser, small piping, large piping and LP. Files saved by versions
        ''' up to 5312 carry one piping value, which FileIO applies to both sizes.
        ''' </summary>
        Public Shape_Override As Boolean
        Public Shape_Riser As Double
        Public Shape_Pipe_Small As Double
        Public Shape_Pipe_Large As Double
        Public Shape_LP As Double

        ''' <summary>
        ''' Disable_STS_Mins is overwritten by each Minimums call with its _Disable_Mins argument,
        ''' so the most recent call decides its value.
        ''' </summary>
        Public Disable_STS_Wind, Disable_STS_Mins As Boolean
        Public Defl_Limit As String
        Public Defl_Max As Double

        Public Vib_Group As String
        Public Vib_Spacing As Double
        Public Vib_Const_Dia As Boolean

        Public Fat_Criteria As String
        Public Fat_Cycles As String
        Public Fat_Cycles_Num As Double
        Public Fat_Life As Double
        Public Fat_Cat As String
        Public FRP As Boolean

        Public DetailZ1Z2 As Boolean

        ''' <summary>
        ''' Each instance creates its own wind object; FileIO does not read or write it, and Clone
        ''' leaves the clone with its own new instance.
        ''' </summary>
        Public Wind As New Wind_ASCE7.clsWind_ASCE705
        Public Elev_Adj As Double


        ''' <summary>
        ''' Assigns each argument to the field of the same name in one call; FRP, DetailZ1Z2, Wind
        ''' and Elev_Adj have no parameter here and keep their values. _Fat_Cat arrives as a Double
        ''' and is converted to text when stored in the String field, so 3 becomes "3".
        ''' </summary>
        Public Sub SetAll(ByVal _V As Double, ByVal _Exposure As String, ByVal _Category As Integer, ByVal _Importance As Double, ByVal _ASCE_Code As String,
                            ByVal _Shape_Override As Boolean, _Shape_Riser As Double, ByVal _Shape_Pipe_Small As Double, _Shape_Pipe_Large As Double, ByVal _Shape_LP As Double,
                            ByVal _Disable_STS_Wind As Boolean, ByVal _Distable_STS_Mins As Boolean, _Defl_Limit As String, ByVal _Defl_Max As Double,
                            ByVal _Vib_Group As String, ByVal _Vib_Spacing As Double, _Vib_Const_Dia As Boolean,
                            ByVal _Fat_Criteria As String, ByVal _Fat_Cycles As String, ByVal _Fat_Cycles_Num As Double, ByVal _Fat_Life As Double, ByVal _Fat_Cat As Double)
            V = _V
            Exposure = _Exposure
            Category = _Category
            Importance = _Importance
            ASCE_Code = _ASCE_Code

            Shape_Override = _Shape_Override
            Shape_Riser = _Shape_Riser
            Shape_Pipe_Small = _Shape_Pipe_Small
            Shape_Pipe_Large = _Shape_Pipe_Large
            Shape_LP = _Shape_LP

            Disable_STS_Wind = _Disable_STS_Wind
            Disable_STS_Mins = _Distable_STS_Mins
            Defl_Limit = _Defl_Limit
            Defl_Max = _Defl_Max

            Vib_Group = _Vib_Group
            Vib_Spacing = _Vib_Spacing
            Vib_Const_Dia = _Vib_Const_Dia

            Fat_Criteria = _Fat_Criteria
            Fat_Cycles = _Fat_Cycles
            Fat_Cycles_Num = _Fat_Cycles_Num
            Fat_Life = _Fat_Life
            Fat_Cat = _Fat_Cat

        End Sub

        ''' <summary>
        ''' One routine serves both save and load. Each field gets one MecaFileIO.LineIO call with
        ''' the same stream pair and ReadOrWrite flag, and the last argument of most calls is passed
        ''' as the field's default. The key order below is the file layout, so it must stay the same
        ''' in both directions, and new keys need version gating like the checks below.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String, ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double, ByVal GprogVerNum As Integer)
            Try
                ' For GprogVerNum of 5305 or less, the jump lands on the label at the end of the
                ' Try. No LineIO call runs, and every field keeps the value it had before the
                ' call.
                If GprogVerNum <= 5305 Then GoTo ASSIGN_DEFAULTS

                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_V", V)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Exposure", Exposure, "C")
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Category", Category, 3)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Importance", Importance, 1.15)

                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Shape_Override", Shape_Override, False)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Shape_Riser", Shape_Riser, 0)
                ' Versions up to 5312 store a single STS_Shape_Piping entry, which is read into
                ' Shape_Pipe_Small and copied to Shape_Pipe_Large so both sizes start equal. Later
                ' versions store the large key first and then the small one.
                If GprogVerNum <= 5312 Then
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Shape_Piping", Shape_Pipe_Small, 0)
                    Shape_Pipe_Large = Shape_Pipe_Small
                Else
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Shape_Pipe_Large", Shape_Pipe_Large, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Shape_Pipe_Small", Shape_Pipe_Small, 0)
                End If
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Shape_LP", Shape_LP, 0)

                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Disable_STS_Wind", Disable_STS_Wind, False)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Disable_STS_Mins", Disable_STS_Mins, False)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Defl_Limit", Defl_Limit, Defl_Limit_None)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Defl_Max", Defl_Max, 200)

                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Vib_Group", Vib_Group, "Single")
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Vib_Spacing", Vib_Spacing, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Vib_Const_Dia", Vib_Const_Dia, False)

                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Fat_Criteria", Fat_Criteria, Fat_Criteria_AISC)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Fat_Cycles", Fat_Cycles, "STS")
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Fat_Cycles_Num", Fat_Cycles_Num, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Fat_Life", Fat_Life, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_Fat_Cat", Fat_Cat, "C")
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "STS_FRP", FRP, False)


                ' Normal path leaves here; the label below is reached only by the version jump.
                Exit Sub
ASSIGN_DEFAULTS:
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Builds a fresh instance and copies the scalar and string settings field by field. Later
        ''' assignments to either object's fields do not affect the other.
        ''' </summary>
        Public Function Clone() As clsCode_STS
            Dim objClone As New clsCode_STS
            With objClone
                .V = V
                .Exposure = Exposure
                .Category = Category
                .Importance = Importance

                .ASCE_Code = ASCE_Code
                .Shape_Override = Shape_Override
                .Shape_Riser = Shape_Riser
                .Shape_Pipe_Small = Shape_Pipe_Small
                .Shape_Pipe_Large = Shape_Pipe_Large
                .Shape_LP = Shape_LP


                .Disable_STS_Wind = Disable_STS_Wind
                .Disable_STS_Mins = Disable_STS_Mins
                .Defl_Limit = Defl_Limit
                .Defl_Max = Defl_Max

                .Vib_Group = Vib_Group
                .Vib_Spacing = Vib_Spacing
                .Vib_Const_Dia = Vib_Const_Dia

                .Fat_Criteria = Fat_Criteria
                .Fat_Cycles = Fat_Cycles
                .Fat_Cycles_Num = Fat_Cycles_Num
                .Fat_Life = Fat_Life
                .Fat_Cat = Fat_Cat

            End With
            Return objClone
        End Function

        ''' <summary>
        ''' Fills eight parallel ArrayLists with one entry per riser element, in collection order,
        ''' so row i of every column describes the same element. The table is always built, but it
        ''' is added to the returned collection only when _Disable_Mins is False.
        ''' </summary>
        Public Function Minimums(ByVal RisElems As clsRisElem_Collection, ByVal Corroded As Boolean, ByVal Units As String, ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection, ByRef DesignTips As MecaLibrary.Meca_DesignTips.clsDesignTip_Collection, ByVal _Disable_Mins As Boolean, Optional ByRef RTB As RichTextBox = Nothing) As MecaLibrary.MecaOutput.clsOutput_Collection
            Try
                Dim Result, Thk_Result, Ls_Result As String
                Dim Elev, Ls, LsMin, Thk, ThkMin As Double
                Dim ArrElev As New ArrayList
                Dim ArrLs, ArrLsMin As New ArrayList

                Dim ArrThk, ArrThkMin As New ArrayList
                Dim ArrThk_Result, ArrLs_Result, ArrResult As New ArrayList
                Dim RisElem As clsRisElem

                ' Stores the caller's choice on this object, so later reads of Disable_STS_Mins
                ' see it as well.
                Disable_STS_Mins = _Disable_Mins

                For i = 0 To RisElems.Count - 1
                    ' Each element starts at PASS and flips to FAIL if either check fails; a pass
                    ' in the later thickness check never resets a spacing failure.
                    Result = "PASS"
                    RisElem = RisElems.Item(i)
                    ' The Bot Elev column reports the element's bottom elevation as the collection
                    ' computes it.
                    Elev = RisElems.ElBot(RisElem)
                    Dim OD As Double = RisElem.OD
                    ArrElev.Add(Elev)

                    'Check Ls<Lmax
                    LsMin = MinStiffSpacing(OD)
                    ' LsMin holds the maximum allowed stiffener spacing for this OD and fills the
                    ' Lmax column; OD is narrowed to Single by MinStiffSpacing's parameter. For OD
                    ' 10, Lmax is 20, so Ls 22 fails while Ls 20 passes, because equality counts
                    ' as a pass.
                    ArrLsMin.Add(LsMin)
                    ArrLs.Add(RisElem.Ls)
                    Ls_Result = "PASS"
                    If LsMin < RisElem.Ls Then     'Fail
                        ArrLs_Result.Add("FAIL, Ls> Lmax")
                        Ls_Result = "FAIL"
                        Result = "FAIL"
                    Else
                        ArrLs_Result.Add("Pass, Ls<=Lmax")
                    End If

                    'Check Thk
                    ThkMin = MinThk(OD)
                    ' Tmin for this OD; a thickness exactly equal to it passes. For OD 10, Tmin is
                    ' 0.1875, so a thickness of 0.1875 passes and 0.125 fails.
                    ArrThkMin.Add(ThkMin)
                    Thk = RisElem.Thick(False)
                    ArrThk.Add(Thk)
                    If Thk >= ThkMin Then
                        ArrThk_Result.Add("Pass, Thk>=Tmin")
                    Else        'Fail
                        ArrThk_Result.Add("FAIL, Thk< Tmin")
                        Thk_Result = "FAIL"
                        Result = "FAIL"
                    End If


                    ' Each list gains exactly one entry per pass of this loop, which keeps all
                    ' table columns the same length.
                    ArrResult.Add(Result)
                Next

                ' Columns are added in display order, and each one pairs two header strings with
                ' one of the lists filled above and a unit tag.
                Dim aTable As New MecaTables.clsTableData
                With aTable
                    .Cols.AddCol("Bot", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrElev, "ENGLISH", Units)
                    .Cols.AddCol("Ls", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrLs, "ENGLISH", Units)
                    .Cols.AddCol("Lmax", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrLsMin, "ENGLISH", Units)
                    .Cols.AddCol("Is Stiff Ring", "Adequate?", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, ArrLs_Result, "ENGLISH", Units)
                    .Cols.AddCol("Thk", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrThk, "ENGLISH", Units)
                    .Cols.AddCol("Tmin", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrThkMin, "ENGLISH", Units)
                    .Cols.AddCol("Is Thk", "Adequate?", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, ArrThk_Result, "ENGLISH", Units)
                    .Cols.AddCol("Result", "", Unit_Result, HorizontalAlignment.Center, HorizontalAlignment.Center, ArrResult, "ENGLISH", Units)

                    .SetAll("ASME STS Min Stiff & Shell Thk", "Summary of ASME STS-1-2016 Minimum Stiffening Ring and Shell Thickness", "Per Table 4.4.7-1 Minimum Fabricated Plate Thickness and Maximum Stiffener Spacing", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, False, 2, False)
                    ' Notes spell out the column abbreviations; Lmax here is the value the loop
                    ' stores as LsMin.
                    .AddNote("Ls = Effective Dist between Stiff rings    Lmax= Max Stiff Spacing per Table 4.4.7-1")
                    .AddNote("Thk= Actual fabricated thickness           tmin= Min Shell Thickness per Table 4.4.7-1")


                End With

                Minimums = New MecaLibrary.MecaOutput.clsOutput_Collection
                ' When disabled, the caller gets the new empty collection rather than Nothing, so
                ' it can be iterated without a null check.
                If Disable_STS_Mins = False Then
                    Minimums.AddBlank()
                    Minimums.AddTable(aTable)
                    Minimums.AddBlank()
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the maximum stiffener spacing as a multiple of diameter in four bands, each
        ''' upper bound inclusive: 5×Dia up to 3.5, 3×Dia above 3.5 through 8.5, 2×Dia above 8.5
        ''' through 18, and 1.5×Dia above 18. The result jumps at band edges: Dia 3.5 gives 17.5 but
        ''' 3.6 gives 10.8. Zero or negative diameters fall in the first band and give 0 or a
        ''' negative spacing.
        ''' </summary>
        Public Function MinStiffSpacing(ByVal Dia As Single) As Single
            If Dia <= 3.5 Then
                MinStiffSpacing = 5 * Dia
            ElseIf Dia > 3.5 And Dia <= 8.5 Then
                MinStiffSpacing = 3 * Dia
            ElseIf Dia > 8.5 And Dia <= 18 Then
                MinStiffSpacing = 2 * Dia
            Else
                MinStiffSpacing = 1.5 * Dia
            End If
        End Function

        ''' <summary>
        ''' Uses the same diameter bands as MinStiffSpacing: 0.125 up to 3.5, 0.1875 above 3.5
        ''' through 18 (two bands share this value), and 0.25 above 18. For example, Dia 12 gives
        ''' 0.1875 and Dia 20 gives 0.25.
        ''' </summary>
        Public Function MinThk(ByVal Dia As Single) As Single
            If Dia <= 3.5 Then
                MinThk = 0.125
            ElseIf Dia > 3.5 And Dia <= 8.5 Then
                MinThk = 0.1875
            ElseIf Dia > 8.5 And Dia <= 18 Then
                MinThk = 0.1875
            Else
                MinThk = 0.25
            End If
        End Function
        ''' <summary>
        ''' Divides V by the square root of 1.6 times a Beta chosen by Category. Beta is 1 for
        ''' Category 2, 1.15 for any value other than 1 or 2, and 0.87 or 0.77 for Category 1.
        ''' Category 2 with V 115 gives 115 / 1.265 ≈ 90.9; Category 3 with V 120 gives 120 / 1.356
        ''' ≈ 88.5.
        ''' </summary>
        Public Function V7_05() As Double
            Dim Beta As Double
            Dim Vmax As Double
            'Find Beta
            If Category = 1 Then   'Category I
                Beta = 0.87    'Inverted 1/beta from table 7-2 pg 87
                Vmax = 100
                ' Category 1 is tried with 0.87 first. If that converted speed exceeds 100, Beta
                ' switches to 0.77, which the final line then uses. V 130 gives 130 / 1.180 ≈
                ' 110.2, which is over 100, so the result is 130 / 1.110 ≈ 117.1; V 110 gives 93.2
                ' and keeps 0.87.
                Dim V7 As Double = V / ((1.6 * Beta) ^ (1 / 2))
                If V7 <= Vmax Then
                    'V is lesser
                Else
                    Vmax = 125
                    Beta = 0.77     'Inverted 1/beta from table 7-2 pg 87
                    V7 = V / ((1.6 * Beta) ^ (1 / 2))
                End If
            ElseIf Category = 2 Then
                Beta = 1
            Else
                Beta = 1.15
            End If
            ' Only Beta carries out of the branches above; the returned speed is always computed
            ' here from V and that Beta.
            V7_05 = V / ((1.6 * Beta) ^ (1 / 2))
        End Function
    End Class
    Partial Public Class clsVortex_STS16
        Private _CodeName, _CodeDesc As String
        Private _Group As String
        Private _Spacing As Double
        Private _Const_Dia As Boolean
        Private _Custom_S As Double
        Private _Life As Double
        Private _Cycles_Criteria As String
        Private _Cycles_Override As Double

        Private _NumOfModes_Vortex As Integer
        ''' <summary>
        ''' Modes, damping, reference elevations and wind are normally supplied together through
        ''' Passed_Params, replacing these initial empty objects.
        ''' </summary>
        Private _DynModes As New MecaLibrary.Meca_FEA.clsDynMode_Collection
        Private _Damp_Criteria As New Damp_Criteria_Module.clsDamp_Criteria
        Private _RefElevs As New MecaLibrary.Meca_RefElevs.clsRefElevs
        Private _Wind_ASCE705 As New Wind_ASCE7.clsWind_ASCE705
        Private _UserInput As New MecaLibrary.MecaInput.clsUserInputCollection

        ''' <summary>
        ''' Separate static and fatigue load collections, each exposed through its own property.
        ''' </summary>
        Private _StaticLoads As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
        Private _FatigueLoads As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
        Private UseAvgPhi As Boolean

        Public Property Group() As String
            Get
                Return _Group
            End Get
            Set(ByVal value As String)
                _Group = value
            End Set
        End Property
        Public Property Spacing() As Double
            Get
                Return _Spacing
            End Get
            Set(ByVal value As Double)
                _Spacing = value
            End Set
        End Property
        Public Property Const_Dia() As Boolean
            Get
                Return _Const_Dia
            End Get
            Set(ByVal value As Boolean)
                _Const_Dia = value
            End Set
        End Property

        Public Property Custom_S() As Double
            Get
                Return _Custom_S
            End Get
            Set(ByVal value As Double)
                _Custom_S = value
            End Set
        End Property
        Public Property UserInput() As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = value
            End Set
        End Property

        Public Property CodeName() As String
            Get
                Return _CodeName
            End Get
            Set(ByVal value As String)
                _CodeName = value
            End Set
        End Property
        Public Property CodeDesc() As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal value As String)
                _CodeDesc = value
            End Set
        End Property

        Public Property DynModes() As MecaLibrary.Meca_FEA.clsDynMode_Collection
            Get
                Return _DynModes
            End Get
            Set(ByVal value As MecaLibrary.Meca_FEA.clsDynMode_Collection)
                _DynModes = value
            End Set
        End Property
        Public Property Damp_Criteria() As Damp_Criteria_Module.clsDamp_Criteria
            Get
                Return _Damp_Criteria
            End Get
            Set(ByVal value As Damp_Criteria_Module.clsDamp_Criteria)
                _Damp_Criteria = value
            End Set
        End Property

        Public Property RefElevs() As MecaLibrary.Meca_RefElevs.clsRefElevs
            Get
                Return _RefElevs
            End Get
            Set(ByVal value As MecaLibrary.Meca_RefElevs.clsRefElevs)
                _RefElevs = value
            End Set
        End Property
        Public Property Wind_ASCE705() As Wind_ASCE7.clsWind_ASCE705
            Get
                Return _Wind_ASCE705
            End Get
            Set(ByVal value As Wind_ASCE7.clsWind_ASCE705)
                _Wind_ASCE705 = value
            End Set
        End Property

        Public Property StaticLoads() As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _StaticLoads
            End Get
            Set(ByVal value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
                _StaticLoads = value
            End Set
        End Property
        Public Property FatigueLoads() As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _FatigueLoads
            End Get
            Set(ByVal value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
                _FatigueLoads = value
            End Set
        End Property
        Public Property Life() As Double
            Get
                Return _Life
            End Get
            Set(ByVal value As Double)
                _Life = value
            End Set
        End Property
        Public Property Cycles_Criteria() As String
            Get
                Return _Cycles_Criteria
            End Get
            Set(ByVal value As String)
                _Cycles_Criteria = value
            End Set
        End Property
        Public Property Cycles_Override() As Double
            Get
                Return _Cycles_Override
            End Get
            Set(ByVal value As Double)
                _Cycles_Override = value
            End Set
        End Property
        Public Property NumOfModes_Vortex() As Integer
            Get
                Return _NumOfModes_Vortex
            End Get
            Set(ByVal value As Integer)
                _NumOfModes_Vortex = value
            End Set
        End Property
        ''' <summary>
        ''' Sets only the group, spacing, constant-diameter and Custom_S options through their
        ''' properties. The parameters shadow the private fields of the same name, so the right-hand
        ''' names here are the arguments, not the fields.
        ''' </summary>
        Public Sub SetAll(ByVal _Group As String, ByVal _Spacing As Double, ByVal _Const_Dia As Boolean, ByVal _Custom_S As Double)
            Group = _Group
            Spacing = _Spacing
            Const_Dia = _Const_Dia
            Custom_S = _Custom_S
        End Sub
        ''' <summary>
        ''' Replaces the four inputs created at construction with the caller's objects in one call.
        ''' As in SetAll, the parameter names shadow the fields, so each property receives the
        ''' argument.
        ''' </summary>
        Public Sub Passed_Params(ByVal _DynModes As MecaLibrary.Meca_FEA.clsDynMode_Collection,
                                 ByVal _Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria,
                                 ByVal _RefElevs As MecaLibrary.Meca_RefElevs.clsRefElevs,
                                 ByVal _Wind_ASCE705 As Wind_ASCE7.clsWind_ASCE705)
            DynModes = _DynModes
            Damp_Criteria = _Damp_Criteria
            RefElevs = _RefElevs
            Wind_ASCE705 = _Wind_ASCE705
        End Sub


        ''' <summary>
        ''' CodeName, CodeDesc and Cycles_Criteria get no default and stay Nothing until set. Group
        ''' starts as "Single", the same default FileIO in clsCode_STS uses for STS_Vib_Group.
        ''' </summary>
        Sub New()
            Group = "Single"
            Spacing = 10
            Const_Dia = False
            UseAvgPhi = True
            Custom_S = 0.2
            Life = 50
            Cycles_Override = 0
            NumOfModes_Vortex = 2
        End Sub

    End Class

End Module
