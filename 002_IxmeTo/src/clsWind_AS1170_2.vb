' Holds the inputs for a wind calculation labelled AS 1170.2 (regional gust speed V, recurrence
' interval, terrain category and the Md, Ms and Mt multipliers) and turns them into per-element
' wind pressures and uniform member loads for a riser model. Values arrive through Defaults,
' FileIO, UserInput_GetFromForm or Conversion. UserInput_Setup lays them out as grid rows.
' Calc_Wind_Press walks the riser elements, fills the shared WindLoads and WindPress lists and
' returns a formatted results table. UserInput_Setup must run before UserInput_GetFromForm,
' because the latter reads back the collection the former stores.
Option Explicit On

Imports System.IO
Imports MecaLibrary
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.MecaTables
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Meca_WindConversion
Imports MecaLibrary.Meca_Beams


Imports Damp_Criteria_Module
Imports DamperModule
Imports MecaLibrary.MembJointLoads


Public Module Code_Australian
    ''' <summary>
    ''' Keeps one set of wind inputs together with the model, damping and result objects it works
    ''' on; the calculation methods read V, Md and Ms from the instance rather than taking them as
    ''' arguments.
    ''' </summary>
    Public Class clsWind_AS1170_2

#Region "Globals"

#Region "I/O"
        Private _CodeName As String
        Public Property CodeName() As String
            Get
                Return _CodeName
            End Get
            Set(value As String)
                _CodeName = value
            End Set
        End Property

        Private _CodeDesc As String
        Public Property CodeDesc() As String
            Get
                Return _CodeDesc
            End Get
            Set(value As String)
                _CodeDesc = value
            End Set
        End Property


        ''' <summary>
        ''' Riser finite element model whose elements, members and reference elevations supply every
        ''' height and area used here; Conversion and Calc_Wind_Press overwrite it with the model
        ''' they are given.
        ''' </summary>
        Private _FEA As New MecaLibrary.Meca_RisFEA.clsRisFEA
        Public Property FEA() As MecaLibrary.Meca_RisFEA.clsRisFEA
            Get
                Return _FEA
            End Get
            Set(value As MecaLibrary.Meca_RisFEA.clsRisFEA)
                _FEA = value
            End Set
        End Property


        ''' <summary>
        ''' Set by Calc_Wind_Press to the model's minimum-frequency mode each time it runs.
        ''' </summary>
        Private _DynMode As New MecaLibrary.Meca_FEA.clsDynMode
        Public Property DynMode() As MecaLibrary.Meca_FEA.clsDynMode
            Get
                Return _DynMode
            End Get
            Set(value As MecaLibrary.Meca_FEA.clsDynMode)
                _DynMode = value
            End Set
        End Property

        '   Damping Criteria
        Private _DampCriteria As New Damp_Criteria_Module.clsDamp_Criteria
        ''' <summary>
        ''' Replaced by Conversion and Calc_Wind_Press with the criteria object passed to them.
        ''' </summary>
        Public Property DampCriteria() As Damp_Criteria_Module.clsDamp_Criteria
            Get
                Return _DampCriteria
            End Get
            Set(value As Damp_Criteria_Module.clsDamp_Criteria)
                _DampCriteria = value
            End Set
        End Property

        ''' <summary>
        ''' Uniform member loads from Calc_Wind_Press, one per riser element in element order;
        ''' cleared at the start of each run so it holds only the latest calculation.
        ''' </summary>
        Private _WindLoads As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
        Public Property WindLoads() As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _WindLoads
            End Get
            Set(value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
                _WindLoads = value
            End Set
        End Property

        ''' <summary>
        ''' Wind pressure per riser element, filled in step with WindLoads and cleared at the same
        ''' point, so both lists stay the same length and order.
        ''' </summary>
        Private _WindPress As New ArrayList
        Public Property WindPress() As ArrayList
            Get
                Return _WindPress
            End Get
            Set(value As ArrayList)
                _WindPress = value
            End Set
        End Property

#End Region

#Region "Base Wind"

        ''' <summary>
        ''' Regional gust wind speed, treated as metric (meters per second per the input note);
        ''' defaults to 40.
        ''' </summary>
        Private _V As Double
        Public Property V() As Double
            Get
                Return _V
            End Get
            Set(value As Double)
                _V = value
            End Set
        End Property

        ''' <summary>
        ''' Wind direction multiplier; it multiplies V in every design speed computed here, and
        ''' Conversion fills it from the BS 6399 Sa value.
        ''' </summary>
        Private _Md As Double
        Public Property Md() As Double
            Get
                Return _Md
            End Get
            Set(value As Double)
                _Md = value
            End Set
        End Property


        ''' <summary>
        ''' Shielding multiplier, the third factor in Vs = V*Md*Ms; Conversion fills it from the BS
        ''' 6399 Sp value.
        ''' </summary>
        Private _Ms As Double
        Public Property Ms() As Double
            Get
                Return _Ms
            End Get
            Set(value As Double)
                _Ms = value
            End Set
        End Property

        ''' <summary>
        ''' Topographic multiplier; entered, saved, read back and cloned alongside the other inputs.
        ''' </summary>
        Private _Mt As Double
        Public Property Mt() As Double
            Get
                Return _Mt
            End Get
            Set(value As Double)
                _Mt = value
            End Set
        End Property


        ''' <summary>
        ''' Terrain category held as text '1' to '4'; numeric assignments elsewhere are converted to
        ''' string implicitly, and Lookup_S2 converts it back to an array index.
        ''' </summary>
        Private _Terrain As String
        Public Property Terrain() As String
            Get
                Return _Terrain
            End Get
            Set(value As String)
                _Terrain = value
            End Set
        End Property

#End Region

#Region "Wind Direction Multiplier Md"
        ''' <summary>
        ''' Average recurrence interval R in years, default 250; handed to the conversion basis
        ''' together with V.
        ''' </summary>
        Private _Recurrence As Double
        Public Property Recurrence() As Double
            Get
                Return _Recurrence
            End Get
            Set(value As Double)
                _Recurrence = value
            End Set
        End Property


        ''' <summary>
        ''' Region code text; Defaults, FileIO and Clone neither set nor copy it.
        ''' </summary>
        Private _Region As String
        Public Property Region() As String
            Get
                Return _Region
            End Get
            Set(value As String)
                _Region = value
            End Set
        End Property


#End Region


#Region "Input"
        ''' <summary>
        ''' Built by UserInput_Setup and read back by key in UserInput_GetFromForm; it has no
        ''' initializer, so it is Nothing until setup has run.
        ''' </summary>
        Private _UserInput As MecaLibrary.MecaInput.clsUserInputCollection
        Public Property UserInput() As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = value
            End Set
        End Property
#End Region


#End Region

        ''' <summary>
        ''' Every new instance starts from the same input values that Defaults sets.
        ''' </summary>
        Public Sub New()
            Defaults()
        End Sub

        ''' <summary>
        ''' Resets the six user inputs; FileIO passes the same numbers as the last argument of its
        ''' calls.
        ''' </summary>
        Public Sub Defaults()
            V = 40
            Md = 1
            Ms = 1
            Mt = 1
            ' The integer 1 is stored as the text '1' because Terrain is a String.
            Terrain = 1
            Recurrence = 250
        End Sub

        ''' <summary>
        ''' A fresh conversion object is built on every read, so it reflects the current V and
        ''' Recurrence; the 3 matches the 3-second gust basis described in the V note.
        ''' </summary>
        Public ReadOnly Property Basis() As MecaLibrary.Meca_WindConversion.clsWindConversion
            Get
                Dim obj As New MecaLibrary.Meca_WindConversion.clsWindConversion
                obj.SetAll("AS 1170.2", V, 3, Recurrence, True)
                Basis = obj
            End Get
        End Property

        ''' <summary>
        ''' Copies the inputs of another code's object into this one and writes the reasoning to
        ''' Output. Only the BS 6399 branch changes any values; the other listed code names match a
        ''' Case that does nothing, leaving the current inputs as they are while the header and
        ''' blank lines are still produced.
        ''' </summary>
        Public Sub Conversion(ByVal OrigWindCode As String, ByVal Codes As clsCodes, _
                              ByVal _FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, _
                              ByVal _DampCriteria As Damp_Criteria_Module.clsDamp_Criteria, _
                              ByVal Units As String, _
                              Optional ByVal _TOC As MecaLibrary.MecaOutput.clsTOC_Collection = Nothing, _
                              Optional ByVal _Output As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing)


            ' These local collections gather this step's results and reach the caller only through
            ' the optional _Output and _TOC at the end.
            Dim Output As New MecaLibrary.MecaOutput.clsOutput_Collection
            Dim TOC As New MecaLibrary.MecaOutput.clsTOC_Collection
            Dim NewWindCode As String
            Dim Vs As Double

            Try
                '   Wind
                Me.FEA = _FEA
                Me.DampCriteria = _DampCriteria
                NewWindCode = "Code_Wind_BSCP3"

                '   Output
                Output.AddHdr("Wind Conversion to AS 1170.2", _
                              "Wind Conversion from " & OrigWindCode & " to " & NewWindCode, _
                              "A Code is being utilized in this analysis which is based upon " & NewWindCode, "NEUTRAL", System.Windows.Forms.HorizontalAlignment.Center)
                Output.AddBlank()


                ' Matching is on the exact code-name text; a name that matches no Case produces
                ' only the header and blank lines.
                Select Case OrigWindCode

                    Case "Code_Wind_BS6399"
                        ' Inside this block the dotted names refer to the BS 6399 object. Me.Basis
                        ' is evaluated before V is replaced, so the source basis is converted into
                        ' a basis built from the old V and Recurrence, both in metric.
                        With Codes.Wind_BS6399
                            '-------------
                            '   Velocity
                            V = Me.Basis.Vortex_Convert_Wind_Speed(.Basis, Me.Basis, "METRIC", "METRIC", Output)

                            '-------------
                            '   Terrain
                            If .Terrain = "A" Then
                                ' BS 6399 terrain 'A' maps to category 1 and any other value to
                                ' category 3, as the two output lines record.
                                Terrain = 1
                                Output.Add("Terrain", "BS 6399 'Site in Town' assumed equivalent to BS CP3 Terrain 1", Terrain, "NONE", Unit_None0)
                            Else
                                Terrain = 3
                                Output.Add("Terrain", "BS 6399 'Site in Country' assumed equivalent to BS CP3 Terrain 3", Terrain, "NONE", Unit_None0)
                            End If

                            '-------------
                            '   Sa   ---> Md
                            Md = .Calc_Sa(Units)
                            ' Md now holds the BS 6399 Sa value evaluated in the caller's Units;
                            ' Ms below takes Sp unchanged.
                            Output.Add("S1", "Assumed to be equal to BS 6399 value for Sa", Md, "NONE", Unit_None3)

                            '-------------
                            '   Sp   ---> Ms
                            Ms = .Sp
                            Output.Add("S3", "Assumed to be equal to BS 6399 value for Sp", Ms, "NONE", Unit_None3)

                            ' h supplies the current stack height in meters as the elevation; the
                            ' resulting Vs stays in a local and is not stored on the object.
                            Vs = Calc_Vs(h, Units, Output)

                        End With

                    Case "Code_Wind_ASCE705"
                    Case "Code_Wind_ASCE710"
                    Case "Code_Wind_Indian"
                    Case "Code_Wind_NBCC10"
                    Case "Code_Wind_CICIND10"
                    Case "Code_Wind_EURO"
                    Case "Code_Wind_Manual"

                End Select
                Output.AddBlank()

                '   Add Results for this step
                If Not (_Output Is Nothing) Then _Output.Add(Output.Clone)
                If Not (_TOC Is Nothing) Then _TOC.Add(TOC.Clone)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub


        '################################################################################################
        Public Function UserInput_Setup() As MecaLibrary.MecaInput.clsUserInputCollection

            ' Builds the grid rows from the current property values, so the form shows whatever
            ' the object holds at the moment of the call. The keys V, R, Terrain, Md, Ms and Mt
            ' must stay identical to those read back in UserInput_GetFromForm.
            Dim MyUserInput As New MecaLibrary.MecaInput.clsUserInputCollection

            Try
                '   Set from UserInput Class
                With MyUserInput
                    ' Title row carrying CodeDesc, which stays Nothing unless the caller has set
                    ' it.
                    .Add("", CodeDesc, "", "METRIC", Unit_None3, "TITLE", CodeDesc)

                    Dim V_Note As String = MecaLibrary.MecaFunctions.MultiLine( _
                        "Per Para 2.2, the regional 3 sec gust wind speed in meters per second, for annual", _
                        "probability of exceedance of 1/R as given in Section 3.", _
                        "", _
                        "    Table 3.1", _
                        " Regional                                          Region", _
                        " Wind Speed        ---------Non-cyclonic----------            ---------Cyclonic------", _
                        "                   A(1 to 7)      W           B                 C                D    ", _
                        "     V5               32          39          28               Fc33             Fd35", _
                        "     V10              34          41          33               Fc39             Fd43", _
                        "     V20              37          43          38               Fc45             Fd51", _
                        "     V50              39          45          44               Fc52             Fd60", _
                        "     V100             41          47          48               Fc56             Fd66", _
                        "     V200             43          49          52               Fc61             Fd72", _
                        "     V500             45          51          57               Fc66             Fd80", _
                        "     V1000            46          53          60               Fc70             Fd85", _
                        "     V2000            48          54          63               Fc73             Fd90", _
                        "     VR          67-41R^-0.1 104-70R^-.045 106-92R^-0.1  Fc(122-104R^-0.1)  Fd(156-142R^-0.1)", _
                        "     For ultimate limit states:  Fd = 1.01, Fd = 1.1")
                    ' The table in the note is shown to the user only; V itself is entered
                    ' directly and nothing is looked up from it.
                    .Add("V", "Regional 3 sec gust wind speed For annual Probability Of 1/R", V, "METRIC", Unit_Velocity, "DOUBLE", V_Note)

                    Dim R_Note As String = MecaLibrary.MecaFunctions.MultiLine( _
                        "Average recurrence interval is the inverse of the annual probability of exceedance of the", _
                        "wind speed.  Refer to AS/NZS 1170.0 for information on values of annual probability of ", _
                        "excedance appropriate for design of the structures.")
                    ' The row is typed INTEGER although Recurrence is a Double.
                    .Add("R", "Average Recurence Interval", Recurrence, "METRIC", Unit_Years, "INTEGER", R_Note)

                    Dim Terrain_Note As String = MecaLibrary.MecaFunctions.MultiLine( _
                        "Para 4.2.1 - Terrain Category Definitions:", _
                        "   Category 1 - Exposed open terrain with few or no obstructions and water surfaces", _
                        "                at serviceability wind speeds.", _
                        "   Category 2 - Water surfaces, open terrain, grassland with few, well-scattered", _
                        "                obstructions having heights generally from 1.5 m to 10 m", _
                        "   Category 3 - Terrain with numerous closely spaced obstructions 3 m to 5 m high", _
                        "                Such as areas of suburban housing.", _
                        "   Category 4 - Terrain with numerous large, high (10 m to 30 m high) and closely", _
                        "                Spaced obstructions such as large city centres and well-developed ", _
                        "                industrial complexes.")
                    ' Choices are the text values '1' to '4', matching the string held in Terrain.
                    Dim T_List As New ArrayList
                    T_List.Add("1") : T_List.Add("2") : T_List.Add("3") : T_List.Add("4")
                    .AddDropDown("Terrain", "Terrain Category as defined in Para 4.2.1", Terrain, T_List, Terrain_Note)

                    Dim Md_Note As String = MecaLibrary.MecaFunctions.MultiLine( _
                        "Wind direction muliplier ", _
                        "Regions A and W:  Per Table 3.2", _
                        "Regions B, C and D - 0.95 for determining the resultant forces and overtuning moments ", _
                        "                   on complete buildings and wind actions on major structural elements.", _
                        "                    1.0 for all other cases (Including Cladding)")
                    .Add("Md", "Wind Direction Multipliers", Md, "METRIC", Unit_None3, "DOUBLE", Md_Note)


                    Dim Ms_Note As String = MecaLibrary.MecaFunctions.MultiLine( _
                        "Shielding Multiplier per Para 4.3.1.  The shileding multiplier that is appropriate to", _
                        "a particular direction shall be as given in Table 4.3.  The shielding multiplier shall be", _
                        "1.0 where the average upwind ground gradient is greater than 0.2 or where the effects of ", _
                        "shielding are not applicable for a particular wind direcitno or are ignored.", _
                        "", _
                        "Tabel 4.3  - Shielding Multiplier (Ms)", _
                        "Shielding Parameter (s)             Ms", _
                        "      <= 1.5                        0.7", _
                        "         3.0                        0.8", _
                        "         6.0                        0.9", _
                        "       >12.0                        1.0", _
                        "", _
                        "Shielding parameter (s):   s = ls / (hs*bs)^0.5", _
                        "                           ls = h*(10/ns + 5)  ", _
                        "                           ns = Number of upwind shielding buildings within a 45 sector or radius 20h", _
                        "                                and with hs >= h", _
                        "                           hs = Average roof height of shielding buildings", _
                        "                           bs = Average breadth of shielding buildings, normal to wind stream")
                    .Add("Ms", "Shielding Multiplier per Para 4.3", Ms, "METRIC", Unit_None3, "DOUBLE", Ms_Note)


                    Dim Mt_Note As String = MecaLibrary.MecaFunctions.MultiLine( _
                        "Topographic Multiplier shall be taken as follows:", _
                        "    Mt = Mh * Mice (1 + 0.00015 E)", _
                        "    Mh = hill shape multiplier", _
                        "    Mlee = Lee (effect) multiplier (taken as 1.0, except in New Zealand Lee zones see clause 4.4.3)", _
                        "    E  = Site elevation above mean sea level in meters")
                    .Add("Mt", "Topographic Multiplier per Para 4.4", Mt, "METRIC", Unit_None3, "DOUBLE", Mt_Note)

                End With


                ' Stored on the object so UserInput_GetFromForm and Calc_Wind_Press can reach it;
                ' the same instance is also returned to the caller.
                Me.UserInput = MyUserInput

                Return MyUserInput

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        '################################################################################################
        Public Sub UserInput_GetFromForm(ByVal dgv As System.Windows.Forms.DataGridView, ByVal Units As String)

            ' Each input is read back from the grid by key in metric; UserInput must already have
            ' been built by UserInput_Setup, since it has no value before that.
            Try
                V = UserInput.GetValFromDGV("V", "METRIC", dgv)
                Md = UserInput.GetValFromDGV("Md", "METRIC", dgv)
                Ms = UserInput.GetValFromDGV("Ms", "METRIC", dgv)
                Mt = UserInput.GetValFromDGV("Mt", "METRIC", dgv)
                ' The grid value is assigned to the String Terrain by implicit conversion.
                Terrain = UserInput.GetValFromDGV("Terrain", "METRIC", dgv)
                ' The recurrence row is keyed 'R', as set up in UserInput_Setup, not 'Recurrence'.
                Recurrence = UserInput.GetValFromDGV("R", "METRIC", dgv)
            Catch ex As Exception
                Throw ex
            End Try


        End Sub
        '################################################################################################
        Public Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal readOrWrite As String)

            ' One call per field serves both directions, chosen by readOrWrite, so key names and
            ' field order are shared by writing and reading; a new field added here is handled
            ' both ways at once.
            Try
                LineIO(objSR, objSW, readOrWrite, "WIND_AS1170_2.V", V, 40)
                LineIO(objSR, objSW, readOrWrite, "WIND_AS1170_2.Md", Md, 1)
                LineIO(objSR, objSW, readOrWrite, "WIND_AS1170_2.Ms", Ms, 1)
                LineIO(objSR, objSW, readOrWrite, "WIND_AS1170_2.Mt", Mt, 1)
                LineIO(objSR, objSW, readOrWrite, "WIND_AS1170_2.Terrain", Terrain, "1")
                LineIO(objSR, objSW, readOrWrite, "WIND_AS1170_2.R", Recurrence, 250)

            Catch ex As Exception
                Throw ex
            End Try


        End Sub


        '################################################################################################
        Public Function Clone() As clsWind_AS1170_2

            ' Only the six inputs are copied; the copy gets its own new FEA, DynMode,
            ' DampCriteria, WindLoads and WindPress from the field initializers, while CodeName,
            ' CodeDesc, Region and UserInput are left unset.
            Dim MyCopy As New clsWind_AS1170_2

            With MyCopy
                .V = V
                .Md = Md
                .Ms = Ms
                .Mt = Mt
                .Terrain = Terrain
                .Recurrence = Recurrence
            End With

            Return MyCopy

        End Function
        '################################################################################################


        Private Function h() As Double
            '   Returns the structure height in meters
            Return FEA.RisElems.StackHt * 0.304801
        End Function

        ''' <summary>
        ''' Same height as h, raised by the model's base distance with the same 0.304801 factor;
        ''' this mirrors the z_Adj_m step in Calc_Wind_Press.
        ''' </summary>
        Private Function h_adj() As Double
            '   Returns the adjusted structure height in meters adjusted for wind base height
            Return h() + FEA.RefElevs.Base_Dist * 0.304801
        End Function

        ''' <summary>
        ''' Returns 2 or 3 (class B or C) from the stack height in meters, writing the reasoning to
        ''' Output when one is given. The two tests run one after another and the second sets the
        ''' final value: h above 50 gives 3, otherwise 2. Example: h = 30 gives 3 from the first
        ''' test, then 2 from the second, so 2 is returned; h = 60 gives 3 both times.
        ''' </summary>
        Private Function Calc_StrucClass(Optional ByRef Output As clsOutput_Collection = Nothing) As Integer

            Try
                If h() >= 80 Then
                    If Not (Output Is Nothing) Then Output.AddLine("BS 4076 Para 4.1(b) --> Since Stack Height >= 80 m (262.5 ft), use class C")
                    Calc_StrucClass = 3
                ElseIf h() > 10 And h() < 80 Then
                    If Not (Output Is Nothing) Then
                        Output.AddLine("BS 4076 Para 4.1(b) --> Since Stack Ht > 10 m (32.8 ft) And < 80 m (262.5 ft)")
                        Output.AddLine("                        Increase S2 for Class C by the term (S2b-S2c)*(80-h)/70")
                        Output.AddLine("                        S2b = S2 for Class B, S2c = S2 for Class C, ")
                        Output.AddLine("                        And H Is Stack Ht in Meters")
                    End If
                    Calc_StrucClass = 3
                Else
                    If Not (Output Is Nothing) Then Output.AddLine("BS 4076 Para 4.1(b) --> Since Stack Height <= 10 m (32.8 ft) then Class B")
                    Calc_StrucClass = 2
                End If

                If h() > 50 Then
                    Calc_StrucClass = 3
                    If Not (Output Is Nothing) Then Output.AddLine("Per Para 5.5.2, since h > 50 m the structure is Class C")
                Else
                    Calc_StrucClass = 2
                    If Not (Output Is Nothing) Then Output.AddLine("Per Para 5.5.2, since h <= 50 m the structure is Class B")
                End If

            Catch ex As Exception
                Throw ex
            End Try

        End Function


        ''' <summary>
        ''' Returns V*Md*Ms; Elev does not enter the product, so every elevation gets the same
        ''' speed, and Units is only passed to the output line. Example: V = 40, Md = 0.95, Ms = 0.9
        ''' gives 38 * 0.9 = 34.2.
        ''' </summary>
        Public Function Calc_Vs(ByVal Elev As Double, Optional ByVal Units As String = "METRIC", Optional ByRef Output As clsOutput_Collection = Nothing) As Double

            Try

                Dim _Vs As Double

                '   Determine Value for "Vs"
                _Vs = V * Md * Ms

                If Not (Output Is Nothing) Then Output.Add("Vs", "Design Wind Velocity:  V * S1 * S2 * S3 ", _Vs, "METRIC", Unit_Velocity, Units)


                Return _Vs

            Catch ex As Exception
                Throw ex
            End Try


        End Function
        '################################################################################################

        Private Function Lookup_S2(ByRef Elev As Single, ByRef StrucClass As Short) As Single

            ' Returns S2 from a table indexed by terrain (1 to 4), structure class (1 to 3) and
            ' one of 16 elevations from 3 to 200, interpolating between the two rows that bracket
            ' Elev. Index 0 of each dimension is left unused so that the indices equal the
            ' category numbers.
            Dim S2 As Single
            Dim Arr_Elev(16) As Single
            ' Dimensions are terrain, structure class and elevation row, in that order.
            Dim Arr_S2(4, 3, 16) As Single


            Try

                '########################################################################
                '   Terrain 1
                '########################################################################
                Arr_Elev(1) = 3
                Arr_S2(1, 1, 1) = 0.83 : Arr_S2(1, 2, 1) = 0.78 : Arr_S2(1, 3, 1) = 0.73
                Arr_S2(2, 1, 1) = 0.72 : Arr_S2(2, 2, 1) = 0.67 : Arr_S2(2, 3, 1) = 0.63
                Arr_S2(3, 1, 1) = 0.64 : Arr_S2(3, 2, 1) = 0.6 : Arr_S2(3, 3, 1) = 0.55
                Arr_S2(4, 1, 1) = 0.56 : Arr_S2(4, 2, 1) = 0.52 : Arr_S2(4, 3, 1) = 0.47

                Arr_Elev(2) = 5
                Arr_S2(1, 1, 2) = 0.88 : Arr_S2(1, 2, 2) = 0.83 : Arr_S2(1, 3, 2) = 0.78
                Arr_S2(2, 1, 2) = 0.79 : Arr_S2(2, 2, 2) = 0.74 : Arr_S2(2, 3, 2) = 0.7
                Arr_S2(3, 1, 2) = 0.7 : Arr_S2(3, 2, 2) = 0.65 : Arr_S2(3, 3, 2) = 0.6
                Arr_S2(4, 1, 2) = 0.6 : Arr_S2(4, 2, 2) = 0.55 : Arr_S2(4, 3, 2) = 0.5

                Arr_Elev(3) = 10
                Arr_S2(1, 1, 3) = 1 : Arr_S2(1, 2, 3) = 0.95 : Arr_S2(1, 3, 3) = 0.9
                Arr_S2(2, 1, 3) = 0.93 : Arr_S2(2, 2, 3) = 0.88 : Arr_S2(2, 3, 3) = 0.83
                Arr_S2(3, 1, 3) = 0.78 : Arr_S2(3, 2, 3) = 0.74 : Arr_S2(3, 3, 3) = 0.69
                Arr_S2(4, 1, 3) = 0.67 : Arr_S2(4, 2, 3) = 0.62 : Arr_S2(4, 3, 3) = 0.58

                Arr_Elev(4) = 15
                Arr_S2(1, 1, 4) = 1.03 : Arr_S2(1, 2, 4) = 0.99 : Arr_S2(1, 3, 4) = 0.94
                Arr_S2(2, 1, 4) = 1 : Arr_S2(2, 2, 4) = 0.95 : Arr_S2(2, 3, 4) = 0.91
                Arr_S2(3, 1, 4) = 0.88 : Arr_S2(3, 2, 4) = 0.83 : Arr_S2(3, 3, 4) = 0.78
                Arr_S2(4, 1, 4) = 0.74 : Arr_S2(4, 2, 4) = 0.69 : Arr_S2(4, 3, 4) = 0.64

                Arr_Elev(5) = 20
                Arr_S2(1, 1, 5) = 1.06 : Arr_S2(1, 2, 5) = 1.01 : Arr_S2(1, 3, 5) = 0.96
                Arr_S2(2, 1, 5) = 1.03 : Arr_S2(2, 2, 5) = 0.98 : Arr_S2(2, 3, 5) = 0.94
                Arr_S2(3, 1, 5) = 0.95 : Arr_S2(3, 2, 5) = 0.9 : Arr_S2(3, 3, 5) = 0.85
                Arr_S2(4, 1, 5) = 0.79 : Arr_S2(4, 2, 5) = 0.75 : Arr_S2(4, 3, 5) = 0.7

                Arr_Elev(6) = 30
                Arr_S2(1, 1, 6) = 1.09 : Arr_S2(1, 2, 6) = 1.05 : Arr_S2(1, 3, 6) = 1
                Arr_S2(2, 1, 6) = 1.07 : Arr_S2(2, 2, 6) = 1.03 : Arr_S2(2, 3, 6) = 0.98
                Arr_S2(3, 1, 6) = 1.01 : Arr_S2(3, 2, 6) = 0.97 : Arr_S2(3, 3, 6) = 0.92
                Arr_S2(4, 1, 6) = 0.9 : Arr_S2(4, 2, 6) = 0.85 : Arr_S2(4, 3, 6) = 0.79

                Arr_Elev(7) = 40
                Arr_S2(1, 1, 7) = 1.12 : Arr_S2(1, 2, 7) = 1.08 : Arr_S2(1, 3, 7) = 1.03
                Arr_S2(2, 1, 7) = 1.1 : Arr_S2(2, 2, 7) = 1.06 : Arr_S2(2, 3, 7) = 1.01
                Arr_S2(3, 1, 7) = 1.05 : Arr_S2(3, 2, 7) = 1.01 : Arr_S2(3, 3, 7) = 0.96
                Arr_S2(4, 1, 7) = 0.97 : Arr_S2(4, 2, 7) = 0.93 : Arr_S2(4, 3, 7) = 0.89

                Arr_Elev(8) = 50
                Arr_S2(1, 1, 8) = 1.14 : Arr_S2(1, 2, 8) = 1.1 : Arr_S2(1, 3, 8) = 1.06
                Arr_S2(2, 1, 8) = 1.12 : Arr_S2(2, 2, 8) = 1.08 : Arr_S2(2, 3, 8) = 1.04
                Arr_S2(3, 1, 8) = 1.08 : Arr_S2(3, 2, 8) = 1.04 : Arr_S2(3, 3, 8) = 1
                Arr_S2(4, 1, 8) = 1.02 : Arr_S2(4, 2, 8) = 0.98 : Arr_S2(4, 3, 8) = 0.94

                Arr_Elev(9) = 60
                Arr_S2(1, 1, 9) = 1.15 : Arr_S2(1, 2, 9) = 1.12 : Arr_S2(1, 3, 9) = 1.08
                Arr_S2(2, 1, 9) = 1.14 : Arr_S2(2, 2, 9) = 1.1 : Arr_S2(2, 3, 9) = 1.06
                Arr_S2(3, 1, 9) = 1.1 : Arr_S2(3, 2, 9) = 1.06 : Arr_S2(3, 3, 9) = 1.02
                Arr_S2(4, 1, 9) = 1.05 : Arr_S2(4, 2, 9) = 1.02 : Arr_S2(4, 3, 9) = 0.98

                Arr_Elev(10) = 80
                Arr_S2(1, 1, 10) = 1.18 : Arr_S2(1, 2, 10) = 1.15 : Arr_S2(1, 3, 10) = 1.11
                Arr_S2(2, 1, 10) = 1.17 : Arr_S2(2, 2, 10) = 1.13 : Arr_S2(2, 3, 10) = 1.09
                Arr_S2(3, 1, 10) = 1.13 : Arr_S2(3, 2, 10) = 1.1 : Arr_S2(3, 3, 10) = 1.06
                Arr_S2(4, 1, 10) = 1.1 : Arr_S2(4, 2, 10) = 1.07 : Arr_S2(4, 3, 10) = 1.03

                Arr_Elev(11) = 100
                Arr_S2(1, 1, 11) = 1.2 : Arr_S2(1, 2, 11) = 1.17 : Arr_S2(1, 3, 11) = 1.13
                Arr_S2(2, 1, 11) = 1.19 : Arr_S2(2, 2, 11) = 1.16 : Arr_S2(2, 3, 11) = 1.12
                Arr_S2(3, 1, 11) = 1.16 : Arr_S2(3, 2, 11) = 1.12 : Arr_S2(3, 3, 11) = 1.09
                Arr_S2(4, 1, 11) = 1.13 : Arr_S2(4, 2, 11) = 1.1 : Arr_S2(4, 3, 11) = 1.07

                Arr_Elev(12) = 120
                Arr_S2(1, 1, 12) = 1.22 : Arr_S2(1, 2, 12) = 1.19 : Arr_S2(1, 3, 12) = 1.15
                Arr_S2(2, 1, 12) = 1.21 : Arr_S2(2, 2, 12) = 1.18 : Arr_S2(2, 3, 12) = 1.14
                Arr_S2(3, 1, 12) = 1.18 : Arr_S2(3, 2, 12) = 1.15 : Arr_S2(3, 3, 12) = 1.11
                Arr_S2(4, 1, 12) = 1.15 : Arr_S2(4, 2, 12) = 1.13 : Arr_S2(4, 3, 12) = 1.1

                Arr_Elev(13) = 140
                Arr_S2(1, 1, 13) = 1.24 : Arr_S2(1, 2, 13) = 1.2 : Arr_S2(1, 3, 13) = 1.17
                Arr_S2(2, 1, 13) = 1.22 : Arr_S2(2, 2, 13) = 1.19 : Arr_S2(2, 3, 13) = 1.16
                Arr_S2(3, 1, 13) = 1.2 : Arr_S2(3, 2, 13) = 1.17 : Arr_S2(3, 3, 13) = 1.13
                Arr_S2(4, 1, 13) = 1.17 : Arr_S2(4, 2, 13) = 1.15 : Arr_S2(4, 3, 13) = 1.12

                Arr_Elev(14) = 160
                Arr_S2(1, 1, 14) = 1.25 : Arr_S2(1, 2, 14) = 1.22 : Arr_S2(1, 3, 14) = 1.19
                Arr_S2(2, 1, 14) = 1.24 : Arr_S2(2, 2, 14) = 1.21 : Arr_S2(2, 3, 14) = 1.18
                Arr_S2(3, 1, 14) = 1.21 : Arr_S2(3, 2, 14) = 1.18 : Arr_S2(3, 3, 14) = 1.15
                Arr_S2(4, 1, 14) = 1.19 : Arr_S2(4, 2, 14) = 1.17 : Arr_S2(4, 3, 14) = 1.14

                Arr_Elev(15) = 180
                Arr_S2(1, 1, 15) = 1.26 : Arr_S2(1, 2, 15) = 1.23 : Arr_S2(1, 3, 15) = 1.2
                Arr_S2(2, 1, 15) = 1.25 : Arr_S2(2, 2, 15) = 1.22 : Arr_S2(2, 3, 15) = 1.19
                Arr_S2(3, 1, 15) = 1.23 : Arr_S2(3, 2, 15) = 1.2 : Arr_S2(3, 3, 15) = 1.17
                Arr_S2(4, 1, 15) = 1.2 : Arr_S2(4, 2, 15) = 1.19 : Arr_S2(4, 3, 15) = 1.16

                Arr_Elev(16) = 200
                Arr_S2(1, 1, 16) = 1.27 : Arr_S2(1, 2, 16) = 1.24 : Arr_S2(1, 3, 16) = 1.21
                Arr_S2(2, 1, 16) = 1.26 : Arr_S2(2, 2, 16) = 1.24 : Arr_S2(2, 3, 16) = 1.21
                Arr_S2(3, 1, 16) = 1.24 : Arr_S2(3, 2, 16) = 1.21 : Arr_S2(3, 3, 16) = 1.18
                Arr_S2(4, 1, 16) = 1.22 : Arr_S2(4, 2, 16) = 1.21 : Arr_S2(4, 3, 16) = 1.18

                ' Below the first elevation the first row is used, and above the last the last row
                ' is used, with no extrapolation. Example: terrain 1, class 1, Elev 12 falls
                ' between rows 3 (10) and 4 (15), whose values 1.00 and 1.03 go to Interpolate; a
                ' linear blend would give 1.012.
                If Elev < Arr_Elev(1) Then
                    S2 = Arr_S2(Terrain, StrucClass, 1)
                ElseIf Elev > Arr_Elev(16) Then
                    S2 = Arr_S2(Terrain, StrucClass, 16)
                Else
                    Dim i As Short
                    For i = 1 To 15
                        ' Each bracket includes its lower elevation and excludes its upper one,
                        ' and the first match returns at once.
                        If (Elev >= Arr_Elev(i) And Elev < Arr_Elev(i + 1)) Then
                            ' S2 sits in the result position between the two table values and is
                            ' returned as Interpolate leaves it.
                            Call Interpolate(Arr_S2(Terrain, StrucClass, i), S2, Arr_S2(Terrain, StrucClass, i + 1), Arr_Elev(i), Elev, Arr_Elev(i + 1))
                            Return S2
                        End If
                    Next i
                    Return 0.0#
                End If

            Catch ex As Exception
                Throw ex
            End Try

            Return S2

        End Function
        '################################################################################################
        Public Function Calc_Shape_Fac(ByVal Elev_m As Double, ByVal OD_m As Double) As Double

            ' Picks a shape factor from the product of the diameter and the design speed V*Md*Ms;
            ' Elev_m is not used. The bands are: below 6 gives 1.2, 6 up to 12 gives 0.6, 12 up to
            ' 33 gives 0.7, and 33 or more gives 0.8. Example: V = 40, Md = Ms = 1 and OD 0.5 m
            ' give 20, so 0.7.
            Dim VS As Double
            Dim Vsdp As Double


            Try


                '########################################################################
                '   CALCULATE the Shape Factor
                '########################################################################
                VS = V * Md * Ms
                Vsdp = OD_m * VS

                ' The branches are ordered so that the final Else catches only 6 <= Vsdp < 12.
                If Vsdp < 6.0 Then
                    Calc_Shape_Fac = 1.2
                ElseIf Vsdp >= 33 Then
                    Calc_Shape_Fac = 0.8
                ElseIf Vsdp < 33 And Vsdp >= 12 Then
                    Calc_Shape_Fac = 0.7
                Else
                    Calc_Shape_Fac = 0.6
                End If

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        '################################################################################################
        Public Function StrucClass_Ltr(ByVal StrucClass As Object) As String
            ' Class numbers 1, 2 and 3 map to A, B and C; any other value is reported as C.
            Select Case StrucClass
                Case 1 : Return "A"
                Case 2 : Return "B"
                Case 3 : Return "C"
                Case Else : Return "C"
            End Select
        End Function

        ''' <summary>
        ''' Runs the full wind calculation over the riser model and returns the formatted output. It
        ''' replaces FEA, DynMode and DampCriteria with the given objects, clears and refills
        ''' WindLoads and WindPress, and rebuilds UserInput from the current properties. It then
        ''' computes speed, pressure, area and force for each riser element and lays them out in one
        ''' table.
        ''' </summary>
        Public Function Calc_Wind_Press(ByVal _FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, ByVal _DampCriteria As Damp_Criteria_Module.clsDamp_Criteria, ByVal Units As String, ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection) As MecaLibrary.MecaOutput.clsOutput_Collection

            Dim Output As New MecaLibrary.MecaOutput.clsOutput_Collection

            Dim Title As String, Desc As String
            Dim StrucClass As Integer
            Dim arr_Z As ArrayList
            Dim arr_ZB As ArrayList
            Dim arr_S2 As ArrayList
            Dim arr_S2_Add As ArrayList
            Dim arr_Vs As ArrayList
            Dim arr_Q As ArrayList
            Dim arr_AreaT As ArrayList, arr_ForceU As ArrayList, arr_ForceT As ArrayList
            Dim arr_S2_Calc As ArrayList, arr_ForceTloc As ArrayList

            Dim Tbl As MecaLibrary.MecaTables.clsTableData
            Dim i As Integer

            Try
                '########################################################################################################
                '########################################################################################################
                '   INITIALIZE
                '########################################################################################################
                '########################################################################################################
                Me.FEA = _FEA
                ' MinFreqMode is read from the model just stored, so FEA has to be assigned on the
                ' line above first.
                Me.DynMode = Me.FEA.DynModes.MinFreqMode
                Me.DampCriteria = _DampCriteria


                ' Clearing here leaves only this call's loads and pressures in the shared lists.
                WindLoads.Clear()
                WindPress.Clear()

                '########################################################################################################
                '   Output:  Title, Note, etc.
                '########################################################################################################
                Title = "Wind Load Calculations"
                Desc = "per BS CP 3: Chapter V Part II 1972"
                Output.AddHdr("Wind Loads per BS CP3 Ch V Pt II", Title, Desc, "NEUTRAL", System.Windows.Forms.HorizontalAlignment.Center)
                Output.AddBlank()



                '########################################################################################################
                '########################################################################################################
                '########################################################################################################
                '   USER INPUT
                '########################################################################################################
                '########################################################################################################
                '########################################################################################################
                Call UserInput_Setup()
                ' UserInput_Setup has just rebuilt the rows from the current properties, so the
                ' echoed inputs are those in the object; call UserInput_GetFromForm beforehand to
                ' pick up edits made on a form.
                Output.Add(UserInput.Output(Units))
                Output.AddBlank()


                '########################################################################################################
                '   Determine Structures Classification
                '########################################################################################################
                StrucClass = Calc_StrucClass(Output)
                Output.AddBlank()

                '########################################################################################################
                '########################################################################################################
                '   CALULATIONS
                '########################################################################################################
                '########################################################################################################
                arr_Z = New ArrayList
                arr_ZB = New ArrayList
                arr_S2 = New ArrayList
                arr_S2_Add = New ArrayList
                arr_Vs = New ArrayList
                arr_Q = New ArrayList
                arr_AreaT = New ArrayList
                arr_ForceU = New ArrayList
                arr_ForceT = New ArrayList
                arr_S2_Calc = New ArrayList
                arr_ForceTloc = New ArrayList

                ' One pass per riser element in model order; index i also selects FEA.Members(i),
                ' so elements and members must be listed in matching order.
                For i = 0 To FEA.RisElems.Count - 1
                    Dim RisElem As Riser_Elements.clsRisElem
                    Dim z_m As Double, Zbot_m As Double, OD_m As Double, dz_m As Double
                    Dim z_Adj_m As Double
                    Dim S2 As Double
                    Dim Vs As Double
                    Dim q As Double
                    Dim qKN_m2 As Double
                    Dim Areai As Double
                    Dim ForceZi As Double


                    '########################################################################################################
                    '   Retrieve Risers Elevation and OD each iteration
                    '########################################################################################################
                    RisElem = FEA.RisElems(i)
                    ' Top elevation, bottom elevation and diameter are scaled into meters; dz_m is
                    ' the element's own height, used later to turn a load per length into a total
                    ' force.
                    z_m = RisElem.Elev * 0.304801
                    Zbot_m = FEA.RisElems.ElBot(RisElem) * 0.304801
                    OD_m = RisElem.OD * 0.304801
                    dz_m = z_m - Zbot_m

                    '########################################################################################################
                    '   Adjust Elevation based upon reference elevation
                    '########################################################################################################
                    z_Adj_m = z_m + FEA.RefElevs.Base_Dist * 0.304801
                    ' Elevations are raised by the base distance, so the table shows heights above
                    ' the wind base.
                    arr_Z.Add(z_Adj_m)
                    arr_S2_Calc.Add(S2)

                    '########################################################################################################
                    '   Determine Value for Adjusted Force "Vs"
                    '########################################################################################################
                    Vs = V * Md * Ms
                    ' The design speed V*Md*Ms does not depend on the element, so the Vs and q
                    ' columns repeat one value down the table.
                    arr_Vs.Add(Vs)


                    '########################################################################################################
                    '   Calc Wind Pressure "qv"              Para 4.3
                    '########################################################################################################
                    q = 0.613 * Math.Pow(Vs, 2)
                    ' q comes from 0.613*Vs^2 and is divided by 1000 for the kN/m^2 column.
                    ' Example: Vs = 40 gives q = 0.613 * 1600 = 980.8, shown as 0.9808.
                    qKN_m2 = q / 1000
                    arr_Q.Add(qKN_m2)
                    ' WindPress keeps the undivided q, scaled by the unit object's
                    ' English_Per_Metric factor.
                    WindPress.Add(q * Unit_WindPress.English_Per_Metric)

                    '########################################################################################################
                    '   Multiple Area by Wind Pressure for WITHIN its zone to get the wind force (Para 1.3)
                    '   Total Area = DB + Equipment + Insulation
                    '########################################################################################################
                    Areai = RisElem.WindAreas.Total * 0.304801      'Add up all area components
                    ' The element's total wind area is scaled by 0.304801 and multiplied by q to
                    ' give ForceZi, a force per unit length that is recorded as a uniform member
                    ' load.
                    arr_AreaT.Add(Areai)
                    ForceZi = q * Areai

                    arr_ForceU.Add(ForceZi)
                    ' The load goes under the 'Wind' case to the member that shares index i with
                    ' this element.
                    WindLoads.AddMembUni_N_per_m("WindLoads", FEA.Members(i).Num, ForceZi, "Wind")

                    '########################################################################################################
                    '   Multiple Force by Delta Elevation to get Incremental Wind Force  
                    '########################################################################################################
                    arr_ForceT.Add(ForceZi * dz_m)                  '   kN
                Next i
                ' The sum of all element totals is appended as one extra entry, so arr_ForceT is
                ' one longer than the other columns and supplies a total row. Example: q = 980.8
                ' on an area of 0.6096 gives ForceZi of about 597.9, and over dz 3.048 this adds
                ' about 1822 to the sum.
                arr_ForceT.Add(Arraylist_Summation(arr_ForceT))

                '########################################################################################################
                '########################################################################################################
                '   Table:   Results
                '########################################################################################################
                '########################################################################################################
                Tbl = New MecaLibrary.MecaTables.clsTableData
                With Tbl

                    ' Elevation and total force are each listed twice, once converted to metric
                    ' and once to English, so both unit systems appear side by side.
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_Z, "METRIC", "METRIC")
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_Z, "METRIC", "ENGLISH")
                    .Cols.AddCol("S2", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_S2, "ENGLISH", Units)
                    .Cols.AddCol("Vs", "", Unit_Velocity, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_Vs, "METRIC", "METRIC")
                    .Cols.AddCol("q", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_Q, "METRIC", "METRIC")
                    .Cols.AddCol("Area", "", Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_AreaT, "METRIC", "METRIC")
                    .Cols.AddCol("Force", "Uniform", Unit_UniForce_lb_ft, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_ForceU, "METRIC", "METRIC")
                    .Cols.AddCol("Force", "Total", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_ForceT, "METRIC", "ENGLISH")
                    .Cols.AddCol("Force", "Total", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arr_ForceT, "METRIC", "METRIC")

                    .SetAll("", "", "", 4, 85, Font_Normal, Font_Normal, True, True, True, True, False, HorizontalAlignment.Center)

                    ' The notes are fixed text and are printed the same whatever values the loop
                    ' computed.
                    .AddNote("S2_ClassC = S2 for Class C at Elevation {per BS4076 Para 4.1(b)}")
                    .AddNote("S2_Add    = Additional amount added to S2 {per BS4076 Para 4.1(b)}")
                    .AddNote("S2        = S2_ClassC + S2_Add  {per BS 4076 Para 4.1 (b)}")
                    .AddNote("Vs        = V * S1 * S2 * S3 * Fac_BS4076    {Para 4.3 with Adjustment per BS 4076 App B.3.1}")
                    .AddNote("S2        = Ground Roughness, building size and height above ground factor   {Table 3}")
                    .AddNote("Vs        = V * S1 * S2 * S3    {Para 4.3}")
                    .AddNote("q         = 0.613 * Vs^2        {Para 4.3}")

                End With

                Output.AddTable(Tbl)

                Output.AddBlank()

                Return Output

            Catch ex As Exception
                Throw ex
            End Try
        End Function


    End Class
End Module
