' Holds the settings for BS CP3 Chapter V Part II wind loading on a stack and computes its design
' wind speed Vs = V * S1 * S2 * S3. S2 comes from a structure class and an elevation lookup, and
' is optionally blended between classes B and C under the BS 4076 rules. Settings reach the object
' in three ways: from a DataGridView through UserInput_Setup followed by UserInput_GetFromForm,
' from a project file through FileIO, or from an existing BS 6399 wind setup through Conversion.
' Stack height is read from the shared FEA model, so FEA must be assigned before any S2 or Vs
' calculation. Each calculation step can write its reasoning and values into an output collection
' for the report.
Imports BluebitSoft
Imports System.IO
Imports MecaLibrary
Imports Damp_Criteria_Module
Imports MecaLibrary.MecaSection
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaFiles
Imports MecaLibrary.Meca_Meshing
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_Nodes
Imports MecaLibrary.Meca_Material
Imports MecaLibrary.Meca_ReinfConcrete
Imports MecaLibrary.Meca_Members
Imports MecaLibrary.Meca_Joints
Imports MecaLibrary.Meca_RisBase
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.Meca_WindConversion

Partial Public Module Code_BS


#Region "BS CP3 Chapter V Part II"


    Partial Public Class clsWind_BSCP3

#Region "Private Members"
        Private _CodeName As String
        Private _CodeDesc As String
        Private _FEA As MecaLibrary.Meca_RisFEA.clsRisFEA
        Private _DynMode As MecaLibrary.Meca_FEA.clsDynMode
        Private _DampCriteria As Damp_Criteria_Module.clsDamp_Criteria
        Private _WindLoads As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
        Private _Use_BS4076 As Boolean
        Private _Fac_BS4076 As Double
        Private _WindPress As ArrayList
        ''' <summary>
        ''' Basic wind speed V, topography factor S1 and statistical factor S3 are multiplied with
        ''' S2 in Calc_Vs to give the design wind speed.
        ''' </summary>
        Private _V, _S1, _S3 As Double
        ''' <summary>
        ''' Terrain is stored as text from "1" to "4" to match the drop-down list built in
        ''' UserInput_Setup. Integer assignments, as in Defaults and SetAll, are converted to that
        ''' text implicitly.
        ''' </summary>
        Private _Terrain As String
        ''' <summary>
        ''' Filled by UserInput_Setup and read back by UserInput_GetFromForm; it stays Nothing until
        ''' setup has run.
        ''' </summary>
        Private _UserInput As clsUserInputCollection

        Public Property V As Double
            Get
                Return _V
            End Get
            Set(value As Double)
                _V = value
            End Set
        End Property
        Public Property S1 As Double
            Get
                Return _S1
            End Get
            Set(value As Double)
                _S1 = value
            End Set
        End Property
        Public Property S3 As Double
            Get
                Return _S3
            End Get
            Set(value As Double)
                _S3 = value
            End Set
        End Property
        Public Property Terrain As String
            Get
                Return _Terrain
            End Get
            Set(value As String)
                _Terrain = value
            End Set
        End Property
        Public Property UserInput As clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As clsUserInputCollection)
                _UserInput = value
            End Set
        End Property
        ''' <summary>
        ''' The parameter names shadow the private fields, so the values are stored through the
        ''' properties via Me. The integer Terrain is stored as its text form, for example 3 becomes
        ''' "3".
        ''' </summary>
        Public Sub SetAll(ByVal _V As Double, ByVal _S1 As Double, ByVal _S3 As Double, ByVal _Terrain As Integer)
            Me.V = _V
            Me.S1 = _S1
            Me.S3 = _S3
            Me.Terrain = _Terrain
        End Sub

#End Region

#Region "Public Members"

#Region "Public Instance Variables"
        Public Property CodeName As String
            Get
                Return _CodeName
            End Get
            Set(ByVal value As String)
                _CodeName = value
            End Set
        End Property
        Public Property CodeDesc As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal value As String)
                _CodeDesc = value
            End Set
        End Property
        Public Property FEA As MecaLibrary.Meca_RisFEA.clsRisFEA
            Get
                Return _FEA
            End Get
            Set(ByVal value As MecaLibrary.Meca_RisFEA.clsRisFEA)
                _FEA = value
            End Set
        End Property
        Public Property DynMode As MecaLibrary.Meca_FEA.clsDynMode
            Get
                Return _DynMode
            End Get
            Set(ByVal value As MecaLibrary.Meca_FEA.clsDynMode)
                _DynMode = value
            End Set
        End Property
        Public Property DampCriteria As Damp_Criteria_Module.clsDamp_Criteria
            Get
                Return _DampCriteria
            End Get
            Set(ByVal value As Damp_Criteria_Module.clsDamp_Criteria)
                _DampCriteria = value
            End Set
        End Property
        Public Property WindLoads As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _WindLoads
            End Get
            Set(ByVal value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
                _WindLoads = value
            End Set
        End Property
        Public Property Use_BS4076 As Boolean
            Get
                Return _Use_BS4076
            End Get
            Set(ByVal value As Boolean)
                _Use_BS4076 = value
            End Set
        End Property
        Public Property Fac_BS4076 As Double
            Get
                Return _Fac_BS4076
            End Get
            Set(ByVal value As Double)
                _Fac_BS4076 = value
            End Set
        End Property
        Public Property WindPress As ArrayList
            Get
                Return _WindPress
            End Get
            Set(ByVal value As ArrayList)
                _WindPress = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Creates the owned model objects first, so they exist before Defaults runs and before any
        ''' calculation reads FEA. Fac_BS4076 is not initialised here, so it keeps the Double
        ''' default of 0.
        ''' </summary>
        Public Sub New()
            FEA = New MecaLibrary.Meca_RisFEA.clsRisFEA
            DynMode = New MecaLibrary.Meca_FEA.clsDynMode
            DampCriteria = New Damp_Criteria_Module.clsDamp_Criteria
            WindLoads = New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            WindPress = New ArrayList
            Defaults()
        End Sub
#End Region

#Region "Defaults"
        ''' <summary>
        ''' These values are the same fallbacks that FileIO passes for each key.
        ''' </summary>
        Public Sub Defaults()
            V = 30
            S1 = 1
            S3 = 1
            Terrain = 1
            Use_BS4076 = True
        End Sub
#End Region

#Region "BS CP3 Output Wind Basis"
        ''' <summary>
        ''' A new object is built on every read, so it always carries the current V. The arguments 3
        ''' and 50 correspond to the 3 second gust and 50 year return period named in the help text
        ''' for V.
        ''' </summary>
        ReadOnly Property Basis As Meca_WindConversion.clsWindConversion
            Get
                Dim Wind As New Meca_WindConversion.clsWindConversion
                Wind.SetAll("BS CP 3 Ch V Pt II", V, 3, 50, True)
                Return Wind
            End Get
        End Property
#End Region

#Region "Conversion to Hyperstatic Platform Wind Code"
        ''' <summary>
        ''' Rewrites V, Terrain, S1 and S3 from another code's settings held in Codes. Each
        ''' assumption is logged to a local output collection, which is cloned into _Output and _TOC
        ''' only when the caller supplies those collections.
        ''' </summary>
        Public Sub Conversion(ByVal OrigWindCode As String, ByVal Codes As IxmeTo.Module_Codes.clsCodes, ByVal _FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, ByVal _DampCriteria As Damp_Criteria_Module.clsDamp_Criteria, ByVal Units As String, Optional ByVal _TOC As MecaOutput.clsTOC_Collection = Nothing, Optional ByVal _Output As MecaOutput.clsOutput_Collection = Nothing)
            Dim Output As New clsOutput_Collection
            Dim TOC As New clsTOC_Collection
            Try
                ' Must come before the Select, because the S2 and Vs steps below read the stack
                ' height through FEA.
                Me.FEA = _FEA
                Me.DampCriteria = _DampCriteria

                'First Output the Basic Wind Data for this Code
                Dim WindCode As String = "Code_Wind_BSCP3"
                ' The header records both code names, so the report shows which code the derived
                ' settings came from.
                Output.AddHdr("Wind Conversion to BS CP3 Ch V Pt II", "Wind Conversion from " & OrigWindCode & " to " & WindCode, "A Code is being utilized in this analysis which is based upon " & WindCode)
                Output.AddBlank()
                ' Only the BS 6399 branch changes any setting. The other listed codes, and any
                ' unrecognised name, leave V, S1, S3 and Terrain as they were and produce only the
                ' header and blank lines.
                Select Case OrigWindCode
                    Case "Code_Wind_BS6399"
                        Dim ThisWind As Code_BS.clsWind_BS6399 = Codes.Wind_BS6399
                        'Wind Speed Vsite is based upon the original BS 6399 Basis for BSCP 3
                        '   Vortex Convert from one wind code to another is requiring to convert the wind speed
                        '   from the original basis to the wind basis of this new code
                        'Basic Wind Speed
                        Me.V = Basis.Vortex_Convert_Wind_Speed(ThisWind.Basis, Basis, "METRIC", "METRIC", Output)

                        'Rule of Thumb to Establish Terrain
                        If ThisWind.Terrain = "A" Then
                            Me.Terrain = 1
                            Output.Add("Terrain", "BS 6399 'Site in Town' assumed equivalent to BS CP3 Terrain 1", Me.Terrain, "NONE", Unit_None0)
                        Else
                            ' Every Terrain value other than "A" lands here and maps to 3; both 1
                            ' and 3 lie within the 1 to 4 drop-down range.
                            Me.Terrain = 3
                            Output.Add("Terrain", "BS 6399 'Site in Country' assumed equivalent to BS CP3 Terrain 3", Me.Terrain, "NONE", Unit_None0)
                        End If

                        'Topography Factor
                        Me.S1 = ThisWind.Calc_Sa(Units)
                        Output.Add("S1", "Assumed to be equal to BS 6399 value for Sa", Me.S1, "NONE", Unit_None3)

                        '"S2" Ground Roughness and Building Size Factor
                        Dim Tmp_S2 = Calc_S2(h, 0, Output)

                        'Structure Risk Factor
                        Me.S3 = ThisWind.Sp
                        Output.Add("S3", "Assumed to be equal to BS 6399 value for Sp", Me.S3, "NONE", Unit_None3)

                        'Wind Speed
                        Dim Vs = Calc_Vs(h, Units, Output)

                        ' The S2 and Vs values above are computed at the full stack height h only
                        ' to write them to Output; neither is stored on the object. Passing the
                        ' literal 0 for the ByRef increment of Calc_S2 discards that increment.
                        ' Setting ThisWind to Nothing only drops the local reference and leaves
                        ' Codes.Wind_BS6399 untouched.
                        ThisWind = Nothing

                    Case "Code_Wind_ASCE705"

                    Case "Code_Wind_ASCE710"

                    Case "Code_Wind_Indian"

                    Case "Code_Wind_NBCC10"

                    Case "Code_Wind_CICIND10"

                    Case "Code_Wind_EURO"

                    Case "Code_Wind_Manual"

                    Case Else
                        Exit Select
                End Select

                Output.AddBlank()
                'Add the Output and TOC collection to the overall output for the project
                If Not _Output Is Nothing Then _Output.Add(Output.Clone)
                ' The local TOC receives no entries in this method, so the clone added here is
                ' empty.
                If Not _TOC Is Nothing Then _TOC.Add(TOC.Clone)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

#End Region

#Region "User Input Setup"
        ''' <summary>
        ''' Builds the grid rows for the five settings from their current values and stores the
        ''' collection in UserInput. UserInput_GetFromForm reads through that stored collection, so
        ''' this method must run first.
        ''' </summary>
        Public Function UserInput_Setup() As clsUserInputCollection
            Dim UserInput As New clsUserInputCollection
            Try
                With UserInput
                    .Add("", CodeDesc, "", "METRIC", Unit_None3, "TITLE", CodeDesc)
                    .Add("V", "Basic Wind Speed", V, "METRIC", Unit_Velocity, "DOUBLE", "Basic Wind Speed based upon 50 year return & 3 second gust {Para 5.2}")
                    Dim Txt As String = MultiLine("Topography factor taking into consideration topographic features such as hills,", _
                                                  "valleys, cliffs, escarpments or ridges, which can significantly affect the wind", _
                                                  "speed in their vicinity.  Where the average slope of the ground does not exceed", _
                                                  "0.05 within a kilometer radius of the site, the terrain may be taken as level ", _
                                                  "and the topography factor S1 should be taken as 1.0.  {Par 5.4}")
                    .Add("S1", "Topography Factor  {Para 5.4}", S1, "METRIC", Unit_None3, "DOUBLE", Txt)
                    Txt = MultiLine("The S3 factor is based upon statistical concepts, given in Appendix C, which", _
                                    "take account of the degree of security required and the period of time in years", _
                                    "during which there will be exposure to wind.  Whatever wind speed is adopted for", _
                                    "design purposes, there is always a probability, however small, that it may be", _
                                    "exceeded in a storm of exceptional violence; the greater the period of years over", _
                                    "of years over which there will be exposure to the wind, the greater is this", _
                                    "probability.  Fig 2 shows values of S3 equivalent to a period of exposure of 50 yrs", _
                                    "plotted against this period of years.  Normally wind loads on completed structures", _
                                    "should be calculated at S3 = 1 with the following exceptions:  1) Temporary structures", _
                                    "2) Structures where a shorter period of exposure to wind may be expected, 3) Structures", _
                                    "where a longer period of exposure to wind may be required, 4) structures where the", _
                                    "greater than normal safety is required.")
                    .Add("S3", "Factor based upon Statistical Concepts {Para 5.6}", S3, "METRIC", Unit_None3, "DOUBLE", "Default = 1")
                    ' The options are the text values "1" to "4", the same form in which Terrain
                    ' holds its value.
                    Dim ComboList As New ArrayList
                    ComboList.Add("1")
                    ComboList.Add("2")
                    ComboList.Add("3")
                    ComboList.Add("4")
                    Txt = MultiLine("Ground roughness, building size and height above ground Factor S2:", _
                                    "1 = Open country with no obstructions", _
                                    "2 = Open country with scattered windbreaks", _
                                    "3 = Country with many windbreaks", _
                                    "4 = Surface with large and frequent obstructions")
                    .AddDropDown("Terrain", "Ground Roughness as defined in Para 5.5.1", Terrain, ComboList, Txt, "METRIC")
                    Txt = MultiLine("BS 4076 'Steel Chimneys' provides specific guidance as it relates to the ", _
                                    "application of wind loads to a chimney. ", _
                                    "Force Coefficient = 0.6 for cylinder with no ribs", _
                                    "S3 factor whall not be taken as less than 1.0", _
                                    "", _
                                    "S2:  > 80 m S2 shall be taken from the Class C column", _
                                    "", _
                                    "     Between 10 m and 80 m, the Class C factor shall be increased by the", _
                                    "     Difference between class B and C at the appropriate level, multiplied", _
                                    "     by 80 minus the chimney height and divided by 70.  For exmample:", _
                                    "           Add (BH - CH)*(80-h) / 70  ", _
                                    "           BH = Class B Factor, CH = Class C Factor, h = Chimney Height", _
                                    "     For chimneys less than 10 m high, values of Class B column shall be used")
                    ' The help text states the blend rule that Calc_S2 applies when this box is
                    ' ticked and the stack height is between 10 m and 80 m.
                    .AddCheckbox("Use_BS4076", "Apply the criteria from BS 4076 Para 4.1", Use_BS4076, Txt)
                End With
                Me.UserInput = UserInput
                Return UserInput

            Catch ex As Exception
                Throw (ex)
            End Try
        End Function
#End Region

#Region "Get User Input Data from DataGridView"
        ''' <summary>
        ''' Reads back the rows created by UserInput_Setup, using the same keys. A cell that cannot
        ''' be converted by CDbl or CBool raises an exception, which is passed on to the caller.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As System.Windows.Forms.DataGridView, ByVal Units As String)
            Try
                V = CDbl(UserInput.GetValFromDGV("V", "METRIC", dgv))
                S1 = CDbl(UserInput.GetValFromDGV("S1", "METRIC", dgv))
                S3 = CDbl(UserInput.GetValFromDGV("S3", "METRIC", dgv))
                Terrain = CStr(UserInput.GetValFromDGV("Terrain", "METRIC", dgv))
                Use_BS4076 = CBool(UserInput.GetValFromDGV("Use_BS4076", "METRIC", dgv))
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
#End Region

        ''' <summary>
        ''' Handles the five settings in one fixed order with one key each, reading or writing
        ''' according to readOrWrite. The fallback values are the same as those set in Defaults.
        ''' Fac_BS4076 and the model objects are not written to or read from the file.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal readOrWrite As String)
            Try
                LineIO(objSR, objSW, readOrWrite, "WIND_BSCP3.V", V, 30)
                LineIO(objSR, objSW, readOrWrite, "WIND_BSCP3.S1", S1, 1)
                LineIO(objSR, objSW, readOrWrite, "WIND_BSCP3.S3", S3, 1)
                LineIO(objSR, objSW, readOrWrite, "WIND_BSCP3.Terrain", Terrain, "1")
                LineIO(objSR, objSW, readOrWrite, "WIND_BSCP3.USE_BS4076", Use_BS4076, True)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub


        ''' <summary>
        ''' Copies only the five user settings. The new object gets its own fresh FEA, DynMode,
        ''' DampCriteria, WindLoads and WindPress from its constructor rather than sharing this
        ''' object's, and its Fac_BS4076 stays 0.
        ''' </summary>
        Public Function Clone() As clsWind_BSCP3
            Dim Wind As New clsWind_BSCP3
            With Wind
                .V = Me.V
                .S1 = Me.S1
                .S3 = Me.S3
                .Terrain = Me.Terrain
                .Use_BS4076 = Me.Use_BS4076
            End With
            Return Wind
        End Function


#End Region

#Region "Private Members"

        ''' <summary>
        ''' Returns the stack height from the shared FEA model scaled to metres, matching the metre
        ''' limits used in the class and S2 tests. For example, a StackHt of 200 gives about 60.96
        ''' m. FEA must be set before this is called.
        ''' </summary>
        Private Function h() As Double
            h = FEA.RisElems.StackHt * 0.304801
        End Function
        ''' <summary>
        ''' Returns the stack height plus the model's base distance, with both scaled by the same
        ''' factor as h.
        ''' </summary>
        Private Function h_adj() As Double
            h_adj = h() + FEA.RefElevs.Base_Dist * 0.304801
        End Function
        ''' <summary>
        ''' Picks the structure class from the stack height h: 3 means class C and 2 means class B.
        ''' With BS 4076 on, h &gt;= 80 m and 10 &lt; h &lt; 80 m both give class C (the second case
        ''' is blended later in Calc_S2), and h &lt;= 10 m gives class B. With BS 4076 off, the
        ''' split is at 50 m: for example, h = 60 m is class C and h = 50 m is class B. Explanation
        ''' lines are written only when Output is passed.
        ''' </summary>
        Private Function Calc_StrucClass(Optional ByRef Output As clsOutput_Collection = Nothing) As Integer
            Try
                Dim iType As Integer
                If Use_BS4076 Then                                           '@3.57
                    If h() >= 80 Then                                                 '@3.58
                        If Not Output Is Nothing Then Output.AddLine("BS 4076 Para 4.1(b) --> Since Stack Height >= 80 m (262.5 ft), use class C")
                        iType = 3
                    ElseIf h() > 10 And h() < 80 Then                                '@3.60
                        If Not Output Is Nothing Then
                            Output.AddLine("BS 4076 Para 4.1(b) --> Since Stack Ht > 10 m (32.8 ft) And < 80 m (262.5 ft)")    '@3.61
                            Output.AddLine("                        Increase S2 for Class C by the term (S2b-S2c)*(80-h)/70")
                            Output.AddLine("                        S2b = S2 for Class B, S2c = S2 for Class C, ")
                            Output.AddLine("                        And H Is Stack Ht in Meters")
                        End If
                        iType = 3
                    Else
                        If Not Output Is Nothing Then Output.AddLine("BS 4076 Para 4.1(b) --> Since Stack Height <= 10 m (32.8 ft) then Class B")
                        iType = 2
                    End If
                Else
                    If h() > 50 Then                                                 '@3.64
                        iType = 3
                        If Not Output Is Nothing Then Output.AddLine("Per Para 5.5.2, since h > 50 m the structure is Class C")
                    Else
                        iType = 2
                        If Not Output Is Nothing Then Output.AddLine("Per Para 5.5.2, since h <= 50 m the structure is Class B")
                    End If
                End If
                Return iType

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Returns S2 at elevation Elev, while the class and any BS 4076 blending depend on the
        ''' overall height h, so every elevation on one stack follows the same rule. Calc_StrucClass
        ''' is called here without Output, so its explanation lines appear only when it is called
        ''' directly with an Output. The BS 4076 increment is returned through Add_BS4076 and is 0
        ''' whenever no blending applies.
        ''' </summary>
        Private Function Calc_S2(ByVal Elev As Double, ByRef Add_BS4076 As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                Dim iType As Integer
                Dim Tmp_S2 As Double
                iType = Calc_StrucClass()
                If Use_BS4076 Then                                                      '@3.57
                    ' These branches mirror those in Calc_StrucClass, so the class chosen there
                    ' and the blend chosen here agree.
                    If h() >= 80 Then                                                 '@3.58
                        Tmp_S2 = Lookup_S2(Elev, iType)                                      '@3.59
                        Add_BS4076 = 0
                    ElseIf h() > 10 And h() < 80 Then                                '@3.60
                        Dim Tmp_S2_B As Double = Lookup_S2(Elev, 2)
                        Dim Tmp_S2_C As Double = Lookup_S2(Elev, 3)
                        ' Blend example: with h = 45 m, a class B S2 of 1.00 and a class C S2 of
                        ' 0.90, the increment is (1.00 - 0.90) * 35 / 70 = 0.05, so S2 = 0.95. At
                        ' h = 80 the increment is 0, and as h approaches 10 m the result
                        ' approaches the full class B value.
                        Add_BS4076 = (Tmp_S2_B - Tmp_S2_C) * (80 - h) / 70
                        Tmp_S2 = Tmp_S2_C + Add_BS4076
                    Else
                        ' Here h <= 10 m, so iType is 2 and the class B value is used.
                        Tmp_S2 = Lookup_S2(Elev, iType)                                 '@3.62
                        Add_BS4076 = 0
                    End If
                Else
                    Tmp_S2 = Lookup_S2(Elev, iType)
                    Add_BS4076 = 0
                End If
                If Not Output Is Nothing Then Output.Add("S2", "Ground Roughness Factor per BS CP 3 Table 3", Tmp_S2, "NONE", Unit_None3)
                Return Tmp_S2

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Computes the design wind speed at elevation Elev. S2 is requested without Output, so
        ''' only Vs is logged, and passing a literal for the BS 4076 increment discards it. Example:
        ''' V = 30, S1 = 1, S2 = 0.95 and S3 = 1 give Vs = 28.5.
        ''' </summary>
        Public Function Calc_Vs(ByVal Elev As Double, Optional ByVal Units As String = "METRIC", Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                Dim Tmp_S2 As Double
                'Calculate the S2 Factor
                Dim S2 = Calc_S2(Elev, 0)
                Dim Vs As Double = V * S1 * S2 * S3
                ' Units selects the display system for the logged value. The S factors carry no
                ' unit, so the returned Vs is in the same system as V.
                If Not Output Is Nothing Then Output.Add("Vs", "Design Wind Velocity:  V * S1 * S2 * S3 ", Vs, "METRIC", Unit_Velocity, Units)
                Return Vs

            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region

    End Class
#End Region

End Module
