' Implements Indian-code checks for a stack model: along-wind static and dynamic wind loads,
' vortex-shedding resonance, seismic shear distribution, allowable and actual compressive
' stresses, stiffening rings and the standard load combinations. Every calculation reads geometry,
' masses, mode shapes and member forces from a shared FEA model object whose element list
' (RisElems) and member list (Members) are walked by the same index, so both must stay in the same
' order. Model values arrive in English units and are converted to SI for the arithmetic. Results
' come back as report collections and as member load collections that later analyses consume. The
' vortex check clones the wind object and reruns it at the critical speed. Allowable stresses must
' be built by Allow_Stress before Actual_Stress reads them by element index.
Imports Bluebit.MatrixLibrary
Imports MecaLibrary
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Meca_RefElevs
Public Module Code_Indian


#Region "Wind Indian"
    ''' <summary>
    ''' Holds the wind inputs (V, K1, K3, Terrain, Modes) and, after Calc_Wind_Press runs, the
    ''' per-element results in WindLoads, WindLoads_Static, WindPress and List_Press_Static, all in
    ''' RisElems order. Calc_Wind_Press clears and refills those four collections on every call, so
    ''' they only ever describe the most recent run. The same class serves the vortex check, where a
    ''' clone with V set to the critical speed is run in vortex mode.
    ''' </summary>
    Public Class clsWind_Indian

        Private _CodeName As String
        Private _CodeDesc As String
        ''' <summary>
        ''' Wind speed used directly as Vb in Calc_Wind_Press and Calc_Vz; on the clone built by the
        ''' vortex check it holds the critical speed Vcr instead.
        ''' </summary>
        Private _V As Double
        Private _K1 As Double
        Private _K3 As Double
        ''' <summary>
        ''' Kept as the dropdown text "1" to "4"; it is converted implicitly to an integer when
        ''' passed to CalcK2, where it selects the terrain row of the height-factor table.
        ''' </summary>
        Private _Terrain As String
        ''' <summary>
        ''' Mode count for the dynamic loads: 0 means every mode in FEA.DynModes, and any n of 1 or
        ''' more means modes 0 to n-1 by list position.
        ''' </summary>
        Private _Modes As Integer

        Private _UserInput As MecaLibrary.MecaInput.clsUserInputCollection
        ''' <summary>
        ''' Filled with the total (static plus combined dynamic) uniform load per member, in lb/ft,
        ''' tagged with the load type "Wind".
        ''' </summary>
        Private _WindLoads As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
        ''' <summary>
        ''' Filled with the static-only uniform load per member, in lb/ft, tagged "Vortex"
        ''' regardless of the mode of the run.
        ''' </summary>
        Private _WindLoads_Static As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection


        Private _RefElevs As New MecaLibrary.Meca_RefElevs.clsRefElevs
        Private _DampCriteria As New Damp_Criteria_Module.clsDamp_Criteria
        ''' <summary>
        ''' One pressure per element: the total load per foot divided by the element's
        ''' WindAreas.Total, appended in element order.
        ''' </summary>
        Private _WindPress As New ArrayList
        ''' <summary>
        ''' Static counterpart of WindPress: static load per foot divided by the element's
        ''' WindAreas.Total, one entry per element.
        ''' </summary>
        Private _List_Press_Static As New ArrayList
        ''' <summary>
        ''' Keeps the 80 m prompt in Calc_Wind_Press from appearing more than once per instance;
        ''' Clone does not copy it, so each clone starts with it True.
        ''' </summary>
        Private _DisplayIncreaseModes As Boolean = True
        Private _FEA As New MecaLibrary.Meca_RisFEA.clsRisFEA


        Public Property V() As Double
            Get
                Return _V
            End Get
            Set(ByVal Value As Double)
                _V = Value
            End Set
        End Property
        Public Property K1() As Double
            Get
                Return _K1
            End Get
            Set(ByVal Value As Double)
                _K1 = Value
            End Set
        End Property
        Public Property K3() As Double
            Get
                Return _K3
            End Get
            Set(ByVal Value As Double)
                _K3 = Value
            End Set
        End Property
        Public Property Terrain() As String
            Get
                Return _Terrain
            End Get
            Set(ByVal Value As String)
                _Terrain = Value
            End Set
        End Property
        Public Property UserInput() As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal Value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = Value
            End Set
        End Property
        Public Property CodeName As String
            Get
                Return _CodeName
            End Get
            Set(ByVal Value As String)
                _CodeName = Value
            End Set
        End Property
        Public Property CodeDesc As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal Value As String)
                _CodeDesc = Value
            End Set
        End Property

        Public Property WindLoads() As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _WindLoads
            End Get
            Set(ByVal Value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
                _WindLoads = Value
            End Set
        End Property
        Public Property WindLoads_Static() As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _WindLoads_Static
            End Get
            Set(ByVal Value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
                _WindLoads_Static = Value
            End Set
        End Property
        Public Property RefElevs() As MecaLibrary.Meca_RefElevs.clsRefElevs
            Get
                Return _RefElevs
            End Get
            Set(ByVal Value As MecaLibrary.Meca_RefElevs.clsRefElevs)
                _RefElevs = Value
            End Set
        End Property
        Public Property FEA As MecaLibrary.Meca_RisFEA.clsRisFEA
            Get
                Return _FEA
            End Get
            Set(ByVal Value As MecaLibrary.Meca_RisFEA.clsRisFEA)
                _FEA = Value
            End Set
        End Property
        Public Property DampCriteria() As Damp_Criteria_Module.clsDamp_Criteria
            Get
                Return _DampCriteria
            End Get
            Set(ByVal Value As Damp_Criteria_Module.clsDamp_Criteria)
                _DampCriteria = Value
            End Set
        End Property
        Public Property WindPress() As ArrayList
            Get
                Return _WindPress
            End Get
            Set(ByVal Value As ArrayList)
                _WindPress = Value
            End Set
        End Property
        Public Property List_Press_Static() As ArrayList
            Get
                Return _List_Press_Static
            End Get
            Set(ByVal Value As ArrayList)
                _List_Press_Static = Value
            End Set
        End Property
        Public Property Modes As Integer
            Get
                Return _Modes
            End Get
            Set(ByVal value As Integer)
                _Modes = value
            End Set
        End Property
        ''' <summary>
        ''' Builds a fresh conversion object on every read from the current V, so it always reflects
        ''' the latest wind speed; the literal arguments are passed through unchanged.
        ''' </summary>
        Public ReadOnly Property Basis As MecaLibrary.Meca_WindConversion.clsWindConversion
            Get
                Dim WindConv As New MecaLibrary.Meca_WindConversion.clsWindConversion
                WindConv.SetAll("IS 875 Part 3", V, 3, 50, True)
                Return WindConv
            End Get
        End Property
        ''' <summary>
        ''' The parameters shadow the fields of the same name, so each right-hand side here is the
        ''' argument; the assignments go through the properties.
        ''' </summary>
        Public Sub SetAll(ByVal _V As Double, ByVal _S1 As Double, ByVal _S3 As Double, ByVal _Terrain As String)
            V = _V
            K1 = _S1
            K3 = _S3
            Terrain = _Terrain
        End Sub

        ''' <summary>
        ''' These defaults equal the fallback values used by FileIO, so a new object and a file
        ''' missing these keys end up with the same inputs.
        ''' </summary>
        Public Sub New()
            V = 30.0#
            K1 = 1.0#
            K3 = 1.0#
            Terrain = "1"
            Modes = 1
        End Sub

        ''' <summary>
        ''' Builds the input grid rows keyed "V", "K1", "K3", "Terrain" and "Modes";
        ''' UserInput_GetFromForm reads them back by exactly these keys, so a key changed here must
        ''' change there too. The built collection is also stored in UserInput so Calc_Wind_Press
        ''' can print the inputs.
        ''' </summary>
        Public Function UserInput_Setup() As MecaLibrary.MecaInput.clsUserInputCollection

            Dim objInput As New MecaLibrary.MecaInput.clsUserInputCollection
            Try
                With objInput
                    ' Title row: it carries the code description and no editable value.
                    .Add("", CodeDesc, "", "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "TITLE", CodeDesc)
                    .Add("V", "Wind Speed", V, "METRIC", MecaLibrary.MecaUnits.Unit_Velocity, , , , , "METRIC")
                    .Add("K1", "Topography Factor (Ref IS 875 Para 5.3.1)", K1, "METRIC", MecaLibrary.MecaUnits.Unit_None2, , "Default = 1")
                    .Add("K3", "Probability Factor (Ref IS 875 Para 5.3.2)", K3, "METRIC", MecaLibrary.MecaUnits.Unit_None2, , "Default = 1")

                    Dim DropDown As New ArrayList
                    DropDown.Add("1")
                    DropDown.Add("2")
                    DropDown.Add("3")
                    DropDown.Add("4")
                    Dim str As String = "1 = Open country with no obstructions, 2 = Open country with scattered windbreaks, " &
                                        "3 = Country with many windbreaks, 4 = Surface with large and frequent obstructions"
                    ' The four choices become the terrain index 1 to 4 used as the first subscript
                    ' of the K2 table in CalcK2.
                    .AddDropDown("Terrain", "Terrain Roughness (Ref IS 875 Para 5.3.2.1)", Terrain, DropDown, str)
                    Dim modestr As String = MultiLine("Enter the maximum number of modes that are be considered in the Along Wind Loads.",
                                                      "IS 6533 Para 8.3.6 indicates that the first mode is sufficient for most chimneys;",
                                                      "however, higher modes should be considered when the chimney is very tall (>= 80 m),",
                                                      "or when consideration of mass, stiffness and disposition of various loads acting on",
                                                      "the chimney require a more thorough analysis",
                                                      "If the user enters 0, then all of the modes will be considered.",
                                                      "Entering any value >= 1 will use all modes up to and including the number entered.")
                    ' Integer row; the help text explains that 0 selects every mode and n selects
                    ' modes 1 to n, matching how Calc_Wind_Press builds its mode range.
                    .Add("Modes", "Number of Modes to be Considered in Dynamic Load Calculations", Modes,
                        "METRIC", MecaLibrary.MecaUnits.Unit_Integer, "INTEGER", modestr, , , "METRIC")
                End With
                UserInput = objInput
                Return objInput
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Copies the edited grid values back into the properties by the keys created in
        ''' UserInput_Setup, so UserInput must already hold that collection. Exceptions are rethrown
        ''' to the caller.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units_DGV As String)
            Try
                V = UserInput.GetValFromDGV("V", Units_DGV, dgv)
                K1 = UserInput.GetValFromDGV("K1", Units_DGV, dgv)
                K3 = UserInput.GetValFromDGV("K3", Units_DGV, dgv)
                Terrain = UserInput.GetValFromDGV("Terrain", Units_DGV, dgv)
                Modes = UserInput.GetValFromDGV("Modes", Units_DGV, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Loads or saves each input under a "WIND_INDIAN." key, with the direction chosen by
        ''' readOrWrite. The last argument of each call is the fallback, which matches the
        ''' constructor defaults. Computed results are not persisted and are rebuilt by
        ''' Calc_Wind_Press.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal readOrWrite As String)
            Try
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_INDIAN.V", V, 30)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_INDIAN.K1", K1, 1)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_INDIAN.K3", K3, 1)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_INDIAN.TERRAIN", Terrain, "1")
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "WIND_INDIAN.MODES", Modes, 1)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Returns the height factor K2 for an elevation in metres, a terrain category 1 to 4 and a
        ''' structure class "A", "B" or "C". The whole table is rebuilt on every call: K2(terrain,
        ''' class column, row), with rows for 10 m to 500 m held in Elev_Meters(1..14). Example: 25
        ''' m, terrain 1, class A lies between the 20 m row (1.12) and the 30 m row (1.15), and
        ''' Interpolate is given those two values and elevations.
        ''' </summary>
        Private Function CalcK2(ByRef Elev As Single, ByRef Terrain_Cat As Integer, ByRef Struc_Class As String) As Single

            Dim Index As Short
            Dim StrucClassNum As Integer

            Dim Elev_Meters(16) As Single
            Dim K2(4, 3, 16) As Single
            Elev_Meters(1) = 10
            K2(1, 1, 1) = 1.05
            K2(1, 2, 1) = 1.03
            K2(1, 3, 1) = 0.99

            K2(2, 1, 1) = 1.0
            K2(2, 2, 1) = 0.98
            K2(2, 3, 1) = 0.93

            K2(3, 1, 1) = 0.91
            K2(3, 2, 1) = 0.88
            K2(3, 3, 1) = 0.82

            K2(4, 1, 1) = 0.8
            K2(4, 2, 1) = 0.76
            K2(4, 3, 1) = 0.67

            Elev_Meters(2) = 15
            K2(1, 1, 2) = 1.09
            K2(1, 2, 2) = 1.07
            K2(1, 3, 2) = 1.03

            K2(2, 1, 2) = 1.05
            K2(2, 2, 2) = 1.02
            K2(2, 3, 2) = 0.97

            K2(3, 1, 2) = 0.97
            K2(3, 2, 2) = 0.94
            K2(3, 3, 2) = 0.87

            K2(4, 1, 2) = 0.8
            K2(4, 2, 2) = 0.76
            K2(4, 3, 2) = 0.67


            Elev_Meters(3) = 20
            K2(1, 1, 3) = 1.12
            K2(1, 2, 3) = 1.1
            K2(1, 3, 3) = 1.06

            K2(2, 1, 3) = 1.07
            K2(2, 2, 3) = 1.05
            K2(2, 3, 3) = 1.0

            K2(3, 1, 3) = 1.01
            K2(3, 2, 3) = 0.98
            K2(3, 3, 3) = 0.91

            K2(4, 1, 3) = 0.8
            K2(4, 2, 3) = 0.76
            K2(4, 3, 3) = 0.67

            Elev_Meters(4) = 30
            K2(1, 1, 4) = 1.15
            K2(1, 2, 4) = 1.13
            K2(1, 3, 4) = 1.09

            K2(2, 1, 4) = 1.12
            K2(2, 2, 4) = 1.1
            K2(2, 3, 4) = 1.04

            K2(3, 1, 4) = 1.06
            K2(3, 2, 4) = 1.03
            K2(3, 3, 4) = 0.96

            K2(4, 1, 4) = 0.97
            K2(4, 2, 4) = 0.93
            K2(4, 3, 4) = 0.83

            Elev_Meters(5) = 50
            K2(1, 1, 5) = 1.2
            K2(1, 2, 5) = 1.18
            K2(1, 3, 5) = 1.14

            K2(2, 1, 5) = 1.17
            K2(2, 2, 5) = 1.15
            K2(2, 3, 5) = 1.1

            K2(3, 1, 5) = 1.12
            K2(3, 2, 5) = 1.09
            K2(3, 3, 5) = 1.02

            K2(4, 1, 5) = 1.1
            K2(4, 2, 5) = 1.05
            K2(4, 3, 5) = 0.95

            Elev_Meters(6) = 100
            K2(1, 1, 6) = 1.26
            K2(1, 2, 6) = 1.24
            K2(1, 3, 6) = 1.2

            K2(2, 1, 6) = 1.24
            K2(2, 2, 6) = 1.22
            K2(2, 3, 6) = 1.17

            K2(3, 1, 6) = 1.2
            K2(3, 2, 6) = 1.17
            K2(3, 3, 6) = 1.1

            K2(4, 1, 6) = 1.2
            K2(4, 2, 6) = 1.15
            K2(4, 3, 6) = 1.05

            Elev_Meters(7) = 150
            K2(1, 1, 7) = 1.3
            K2(1, 2, 7) = 1.28
            K2(1, 3, 7) = 1.24

            K2(2, 1, 7) = 1.28
            K2(2, 2, 7) = 1.25
            K2(2, 3, 7) = 1.21

            K2(3, 1, 7) = 1.24
            K2(3, 2, 7) = 1.21
            K2(3, 3, 7) = 1.15

            K2(4, 1, 7) = 1.24
            K2(4, 2, 7) = 1.2
            K2(4, 3, 7) = 1.1

            Elev_Meters(8) = 200
            K2(1, 1, 8) = 1.32
            K2(1, 2, 8) = 1.3
            K2(1, 3, 8) = 1.26

            K2(2, 1, 8) = 1.3
            K2(2, 2, 8) = 1.28
            K2(2, 3, 8) = 1.24

            K2(3, 1, 8) = 1.27
            K2(3, 2, 8) = 1.24
            K2(3, 3, 8) = 1.18

            K2(4, 1, 8) = 1.27
            K2(4, 2, 8) = 1.22
            K2(4, 3, 8) = 1.13

            Elev_Meters(9) = 250
            K2(1, 1, 9) = 1.34
            K2(1, 2, 9) = 1.32
            K2(1, 3, 9) = 1.28

            K2(2, 1, 9) = 1.32
            K2(2, 2, 9) = 1.31
            K2(2, 3, 9) = 1.26

            K2(3, 1, 9) = 1.29
            K2(3, 2, 9) = 1.26
            K2(3, 3, 9) = 1.2

            K2(4, 1, 9) = 1.28
            K2(4, 2, 9) = 1.24
            K2(4, 3, 9) = 1.16

            Elev_Meters(10) = 300
            K2(1, 1, 10) = 1.35
            K2(1, 2, 10) = 1.34
            K2(1, 3, 10) = 1.3

            K2(2, 1, 10) = 1.34
            K2(2, 2, 10) = 1.32
            K2(2, 3, 10) = 1.28

            K2(3, 1, 10) = 1.31
            K2(3, 2, 10) = 1.28
            K2(3, 3, 10) = 1.22

            K2(4, 1, 10) = 1.3
            K2(4, 2, 10) = 1.26
            K2(4, 3, 10) = 1.17

            Elev_Meters(11) = 350
            K2(1, 1, 11) = 1.37
            K2(1, 2, 11) = 1.35
            K2(1, 3, 11) = 1.31

            K2(2, 1, 11) = 1.36
            K2(2, 2, 11) = 1.34
            K2(2, 3, 11) = 1.29

            K2(3, 1, 11) = 1.32
            K2(3, 2, 11) = 1.3
            K2(3, 3, 11) = 1.24

            K2(4, 1, 11) = 1.31
            K2(4, 2, 11) = 1.27
            K2(4, 3, 11) = 1.19

            Elev_Meters(12) = 400
            K2(1, 1, 12) = 1.38
            K2(1, 2, 12) = 1.36
            K2(1, 3, 12) = 1.32

            K2(2, 1, 12) = 1.37
            K2(2, 2, 12) = 1.35
            K2(2, 3, 12) = 1.3

            K2(3, 1, 12) = 1.34
            K2(3, 2, 12) = 1.31
            K2(3, 3, 12) = 1.25

            K2(4, 1, 12) = 1.32
            K2(4, 2, 12) = 1.28
            K2(4, 3, 12) = 1.2

            Elev_Meters(13) = 450
            K2(1, 1, 13) = 1.39
            K2(1, 2, 13) = 1.37
            K2(1, 3, 13) = 1.33

            K2(2, 1, 13) = 1.38
            K2(2, 2, 13) = 1.36
            K2(2, 3, 13) = 1.31

            K2(3, 1, 13) = 1.35
            K2(3, 2, 13) = 1.32
            K2(3, 3, 13) = 1.26

            K2(4, 1, 13) = 1.33
            K2(4, 2, 13) = 1.29
            K2(4, 3, 13) = 1.21

            Elev_Meters(14) = 500
            K2(1, 1, 14) = 1.4
            K2(1, 2, 14) = 1.38
            K2(1, 3, 14) = 1.34

            K2(2, 1, 14) = 1.39
            K2(2, 2, 14) = 1.37
            K2(2, 3, 14) = 1.32

            K2(3, 1, 14) = 1.36
            K2(3, 2, 14) = 1.33
            K2(3, 3, 14) = 1.28

            K2(4, 1, 14) = 1.34
            K2(4, 2, 14) = 1.3
            K2(4, 3, 14) = 1.22


            Try
                ' Maps the class letter to column 1 to 3, ignoring case. Any other text leaves
                ' StrucClassNum at 0, whose table cells are never filled, so the lookup yields 0.
                Select Case Struc_Class.ToUpper
                    Case "A"
                        StrucClassNum = 1
                    Case "B"
                        StrucClassNum = 2
                    Case "C"
                        StrucClassNum = 3
                End Select

                ' Elevations under 10 m take the 10 m row as is, with no interpolation toward
                ' ground level.
                If Elev < Elev_Meters(1) Then
                    Return K2(Terrain_Cat, StrucClassNum, 1)
                ElseIf Elev > Elev_Meters(14) Then
                    Return K2(Terrain_Cat, StrucClassNum, 16)
                End If

                ' Each pass tests the half-open band from row Index up to, but not including, row
                ' Index+1. An elevation exactly on a tabulated row therefore uses that row as the
                ' lower bound, while exactly 500 m matches no band and reaches the final Return 0.
                For Index = 1 To 13
                    If Elev >= Elev_Meters(Index) And Elev < Elev_Meters(Index + 1) Then
                        ' Interpolate gets the lower value, the output variable (the function's
                        ' own return variable CalcK2), the upper value, the lower elevation, the
                        ' target elevation and the upper elevation.
                        Call Interpolate(K2(Terrain_Cat, StrucClassNum, Index), CalcK2, K2(Terrain_Cat, StrucClassNum, Index + 1), Elev_Meters(Index), Elev, Elev_Meters(Index + 1))
                        Return CalcK2
                    End If
                Next

                'If it gets to here there was a problem getting it
                Return 0.0#
            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Returns the pulsation coefficient mk for an elevation in metres, interpolating linearly
        ''' between the Mk_Table rows for 0 to 1000 m. Example: at 30 m the loop stops at Index 4
        ''' (40 m, 0.48) with Index-1 at 20 m (0.55): (0.07 / -20) * (30 - 40) + 0.48 = 0.515.
        ''' Elevations above 1000 m or below 0 match no band and return 0.
        ''' </summary>
        Private Function CalcMk(ByRef Elev As Single) As Single
            Dim Elev_Meters(9) As Single
            Dim Mk_Table(9) As Single
            Dim Mk_Table_Alt(9) As Single
            Dim Index As Integer

            Try
                Elev_Meters(1) = 0
                Mk_Table(1) = 0.6
                Mk_Table_Alt(1) = 0.83

                Elev_Meters(2) = 10
                Mk_Table(2) = 0.6
                Mk_Table_Alt(2) = 0.83

                Elev_Meters(3) = 20
                Mk_Table(3) = 0.55
                Mk_Table_Alt(3) = 0.75

                Elev_Meters(4) = 40
                Mk_Table(4) = 0.48
                Mk_Table_Alt(4) = 0.65

                Elev_Meters(5) = 60
                Mk_Table(5) = 0.46
                Mk_Table_Alt(5) = 0.6

                Elev_Meters(6) = 100
                Mk_Table(6) = 0.42
                Mk_Table_Alt(6) = 0.54

                Elev_Meters(7) = 200
                Mk_Table(7) = 0.38
                Mk_Table_Alt(7) = 0.46

                Elev_Meters(8) = 350
                Mk_Table(8) = 0.35
                Mk_Table_Alt(8) = 0.4

                Elev_Meters(9) = 1000
                Mk_Table(9) = 0.35
                Mk_Table_Alt(9) = 0.4

                ' The scan runs from the top row down and returns on the first band that contains
                ' Elev. At Index 1 the lower bound is the unset Elev_Meters(0), which is 0, so
                ' that band covers only exactly 0 m, and that value is already caught by the band
                ' for Index 2.
                For Index = 9 To 1 Step -1
                    If Elev <= Elev_Meters(Index) And Elev >= Elev_Meters(Index - 1) Then
                        CalcMk = ((Mk_Table(Index - 1) - Mk_Table(Index)) / (Elev_Meters(Index - 1) - Elev_Meters(Index))) * (Elev - Elev_Meters(Index)) + Mk_Table(Index)
                        Return CalcMk
                    End If
                Next

                Return 0.0#
            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Constant shape factor; Calc_Wind_Press relies on the element wind areas, which its table
        ''' note says already include shape factors.
        ''' </summary>
        Public Function Calc_Shape_Fac() As Double
            Return 0.7
        End Function
        ''' <summary>
        ''' Returns the coefficient of dynamic influence for the parameter (1/n)·V/1200 (E1a), using
        ''' the lined or the unlined column, interpolating linearly over the rows 0 to 0.2. Example,
        ''' lined, E1a = 0.06: the band is 0.05 (1.9) to 0.075 (2.1), so (-0.2 / -0.025) * (0.06 -
        ''' 0.075) + 2.1 = 1.98. Values above 0.2 or below 0 fall through to 0.
        ''' </summary>
        Private Function CalcE1(ByRef E1a As Single, ByRef Lined As Boolean) As Single
            Dim Elev_Meters(9) As Single
            Dim Lined_Table(9) As Single
            Dim Unlin_Table(9) As Single
            Dim Index As Integer

            Try
                Elev_Meters(1) = 0
                Lined_Table(1) = 1.2
                Unlin_Table(1) = 1.3

                Elev_Meters(2) = 0.025
                Lined_Table(2) = 1.7
                Unlin_Table(2) = 2.5

                Elev_Meters(3) = 0.05
                Lined_Table(3) = 1.9
                Unlin_Table(3) = 3.1

                Elev_Meters(4) = 0.075
                Lined_Table(4) = 2.1
                Unlin_Table(4) = 3.5

                Elev_Meters(5) = 0.1
                Lined_Table(5) = 2.3
                Unlin_Table(5) = 3.75

                Elev_Meters(6) = 0.125
                Lined_Table(6) = 2.45
                Unlin_Table(6) = 4.1

                Elev_Meters(7) = 0.15
                Lined_Table(7) = 2.6
                Unlin_Table(7) = 4.3

                Elev_Meters(8) = 0.175
                Lined_Table(8) = 2.7
                Unlin_Table(8) = 4.5

                Elev_Meters(9) = 0.2
                Lined_Table(9) = 2.75
                Unlin_Table(9) = 4.7


                ' Same downward band scan as CalcMk. The Lined flag only chooses which column is
                ' interpolated; the band search is shared.
                For Index = 9 To 1 Step -1
                    If E1a <= Elev_Meters(Index) And E1a >= Elev_Meters(Index - 1) Then
                        If Lined = True Then
                            CalcE1 = ((Lined_Table(Index - 1) - Lined_Table(Index)) / (Elev_Meters(Index - 1) - Elev_Meters(Index))) * (E1a - Elev_Meters(Index)) + Lined_Table(Index)
                        Else
                            CalcE1 = ((Unlin_Table(Index - 1) - Unlin_Table(Index)) / (Elev_Meters(Index - 1) - Elev_Meters(Index))) * (E1a - Elev_Meters(Index)) + Unlin_Table(Index)
                        End If
                        Return CalcE1
                    End If
                Next

                Return 0.0#
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the space correlation coefficient. First it interpolates three columns against
        ''' stack height in metres: v1 applies at parameter ≤ 0.05, v2 at 0.1 and v3 at ≥ 0.2. Then
        ''' it interpolates between those by the parameter E1. Example, 100 m, between the 60 m and
        ''' 120 m rows: v1 = 0.617, v2 = 0.683, v3 = 0.5; with E1 = 0.075 the result is v1 + (v2 -
        ''' v1) / 0.05 * 0.025 = 0.65.
        ''' </summary>
        Private Function Calcv(ByVal E1 As Single, ByVal StackHt_meters As Double) As Single

            Dim Elev_Meters(9) As Single
            Dim v_Table1(9) As Single
            Dim v_Table2(9) As Single
            Dim v_Table3(9) As Single
            Dim Index As Integer
            Dim v1 As Single, v2 As Single, v3 As Single

            Try
                Elev_Meters(1) = 0
                v_Table1(1) = 0.7
                v_Table2(1) = 0.0#
                v_Table3(1) = 0.0#

                Elev_Meters(2) = 45
                v_Table1(2) = 0.7
                v_Table2(2) = 0.0#
                v_Table3(2) = 0.0#

                Elev_Meters(3) = 60
                v_Table1(3) = 0.65
                v_Table2(3) = 0.75
                v_Table3(3) = 0.0#

                Elev_Meters(4) = 120
                v_Table1(4) = 0.6
                v_Table2(4) = 0.65
                v_Table3(4) = 0.75

                Elev_Meters(5) = 150
                v_Table1(5) = 0.55
                v_Table2(5) = 0.6
                v_Table3(5) = 0.7

                Elev_Meters(6) = 300
                v_Table1(6) = 0.45
                v_Table2(6) = 0.5
                v_Table3(6) = 0.6

                Elev_Meters(7) = 450
                v_Table1(7) = 0.0#
                v_Table2(7) = 0.4
                v_Table3(7) = 0.5

                Elev_Meters(8) = 1000
                v_Table1(8) = 0.0#
                v_Table2(8) = 0.4
                v_Table3(8) = 0.5

                Dim Elev As Single

                ' Height is narrowed to Single so it matches the Single table arrays in the
                ' interpolation arithmetic.
                Elev = StackHt_meters

                ' GoTo leaves the scan on the first band found. If the height is above 1000 m or
                ' negative, no band matches and v1, v2 and v3 stay 0, so the function returns 0.
                For Index = 8 To 1 Step -1
                    If Elev <= Elev_Meters(Index) And Elev >= Elev_Meters(Index - 1) Then
                        v1 = (((v_Table1(Index - 1) - v_Table1(Index)) / (Elev_Meters(Index - 1) - Elev_Meters(Index))) * (Elev - Elev_Meters(Index))) + v_Table1(Index)
                        v2 = (((v_Table2(Index - 1) - v_Table2(Index)) / (Elev_Meters(Index - 1) - Elev_Meters(Index))) * (Elev - Elev_Meters(Index))) + v_Table2(Index)
                        v3 = (((v_Table3(Index - 1) - v_Table3(Index)) / (Elev_Meters(Index - 1) - Elev_Meters(Index))) * (Elev - Elev_Meters(Index))) + v_Table3(Index)
                        GoTo RoundOut
                    End If
                Next

' Parameter bands: ≤ 0.05 gives v1, ≥ 0.2 gives v3, above 0.05 up to 0.1 moves linearly from v1
' toward v2, and above 0.1 moves linearly from v2 toward v3.
RoundOut:       If E1 <= 0.05 Then

                    Return v1
                ElseIf E1 >= 0.2 Then

                    Return v3
                ElseIf E1 > 0.05 And E1 <= 0.1 Then

                    Return (((v2 - v1) / (0.05 - 0.0#)) * (E1 - 0.05)) + v1
                Else

                    Return (((v3 - v2) / (0.2 - 0.1)) * (E1 - 0.1)) + v2
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the design wind speed V·K1·K2·K3 at height z, with z and StackHt in metres; the
        ''' class used for K2 comes from the whole stack height, not from z. When Output is
        ''' supplied, the K2 and Vz rows are appended to it, and so is the class row written by
        ''' Calc_Class. The vortex check calls this with the stack top height to get the speed that
        ''' bounds its resonance window.
        ''' </summary>
        Public Function Calc_Vz(z As Double, StackHt As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double

            Try
                Dim k2 As Double
                k2 = CalcK2(z, Terrain, Calc_Class(StackHt, Output))
                If Output IsNot Nothing Then Output.Add("k2", "Height Factor per IS 875 Table 2", k2, "METRIC", MecaUnits.Unit_None3, "METRIC")

                Dim Vz As Double = V * K1 * k2 * K3 'IS 875 Part 3 5.3.2
                ' z is multiplied by the metres-to-feet factor before it is formatted into the row
                ' label.
                If Output IsNot Nothing Then Output.Add("Vz", "Wind Speed at Elevation " & MecaUnits.Unit_Elev.SendStrToForm(z * 3.280829131138021, "METRIC", True, False), Vz, "METRIC", MecaUnits.Unit_Velocity, "METRIC")
                Return Vz
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Picks the structure class from stack height in metres: above 50 m is "C", 20 m to 50 m
        ''' inclusive is "B", anything lower is "A". Example: 35 m gives "B" and 50 m also gives
        ''' "B". When Output is given, the matching explanation row is appended.
        ''' </summary>
        Public Function Calc_Class(StackHt As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As String
            Try
                Dim stgStrucClass As String
                Dim Table1 As New clsOutput_Collection

                If StackHt > 50 Then
                    stgStrucClass = "C"
                    If Output IsNot Nothing Then Output.Add("Class", "Stack Height is greater than 50 m (165 ft)", "C", "NONE", MecaUnits.Unit_String)
                ElseIf StackHt >= 20 And StackHt <= 50 Then
                    stgStrucClass = "B"
                    If Output IsNot Nothing Then Output.Add("Class", "Stack Height is between 20m and 50 m", "B", "NONE", MecaUnits.Unit_String)
                Else
                    stgStrucClass = "A"
                    If Output IsNot Nothing Then Output.Add("Class", "Stack Height is less than 20 m", "A", "NONE", MecaUnits.Unit_String)
                End If

                Return stgStrucClass
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Copies only the inputs (names, V, K1, K3, Terrain, Modes). Result collections, RefElevs,
        ''' DampCriteria and the prompt flag start fresh, which lets the vortex check change V on
        ''' the copy without touching this instance.
        ''' </summary>
        Public Function Clone() As clsWind_Indian
            Dim Wind_Indian As New clsWind_Indian
            Wind_Indian.CodeName = CodeName
            Wind_Indian.CodeDesc = CodeDesc
            Wind_Indian.V = V
            Wind_Indian.K1 = K1
            Wind_Indian.K3 = K3
            Wind_Indian.Terrain = Terrain
            Wind_Indian.Modes = Modes
            Return Wind_Indian
        End Function
        ''' <summary>
        ''' Builds the wind report and fills the load collections. The first element loop computes
        ''' K2, Vz, q, the projected area, the static force Pst, the mass and mk for each element
        ''' and stores the static member loads. Each selected mode then gets a generalised
        ''' acceleration and a dynamic force Pdyn per element. Finally each element total is Pst
        ''' plus the square root of the sum of Pdyn² over the modes, which goes to WindLoads and
        ''' WindPress. With Vortex set, the speed is used unfactored, q = V²/16 and only the first
        ''' mode is used.
        ''' </summary>
        Public Function Calc_Wind_Press(FEA As MecaLibrary.Meca_RisFEA.clsRisFEA,
                                        _RefElevs As MecaLibrary.Meca_RefElevs.clsRefElevs,
                                        _DampCriteria As Damp_Criteria_Module.clsDamp_Criteria,
                                        Lined As Boolean, Units As String,
                                        ByRef TOC As clsTOC_Collection,
                                        Optional Vortex As Boolean = False,
                                        Optional Vortex_DynMode As MecaLibrary.Meca_FEA.clsDynMode = Nothing) As clsOutput_Collection
            Try
                '-------------------------------------------------------------------------
                'Assign reference elevations and damping criteria to global variables in this class
                'These will be used in some of the other procedures within this class
                Me.RefElevs = _RefElevs
                Me.DampCriteria = _DampCriteria
                '-------------------------------------------------------------------------
                If UserInput Is Nothing Then UserInput_Setup()
                ' All four result collections are emptied first, so every call replaces the
                ' previous results rather than adding to them.
                WindPress.Clear()
                List_Press_Static.Clear()
                WindLoads.Clear()
                WindLoads_Static.Clear()
                Dim VelPoint As String

                ' Model heights are in feet; multiplying by the elevation unit factor gives
                ' metres, the unit the class thresholds and table lookups expect.
                Dim StackHt As Double = FEA.RisElems.StackHt * MecaUnits.Unit_Elev.Metric_Per_English
                Dim StackHt_Total As Double = StackHt + (RefElevs.Base_Dist * MecaUnits.Unit_Elev.Metric_Per_English)

                ' Asks once per instance, and only when the stack is at least 80 m and a single
                ' mode is selected. Answering Yes sets Modes to 0 (all modes); either answer
                ' clears the flag, so later runs on this object do not ask again.
                If StackHt >= 80.0# And Modes = 1 And _DisplayIncreaseModes = True Then
                    If MsgBox("This stack is >= 80 m, and IS 6533 Para 8.3.6 recommends that more than the first mode be " &
                              "considered when calcualting dynamic wind loads.  Would you like for the # of modes to be increased?", MsgBoxStyle.YesNo, "Increase Modes") = MsgBoxResult.Yes Then
                        Modes = 0
                        _DisplayIncreaseModes = False
                    Else
                        _DisplayIncreaseModes = False
                    End If
                End If


                Dim Output As New clsOutput_Collection
                ' The class letter is computed once from the stack height and reused for every
                ' element's K2 lookup; the explanation row goes into Output, which is later merged
                ' into the report.
                VelPoint = Calc_Class(StackHt, Output)

                Dim Vb As Double = V

                ' Parallel lists, one entry per element in RisElems order. After the loop each
                ' also gets a summary entry (a total or a blank), so the element count is Count -
                ' 1 of the list and later loops must stop at RisElems.Count - 1.
                Dim Elev As New ArrayList
                Dim WindCoeff As New ArrayList
                Dim Vz As New ArrayList
                Dim q As New ArrayList
                Dim z As New ArrayList
                Dim Area As New ArrayList
                Dim Pst As New ArrayList
                Dim Mass As New ArrayList
                Dim mk As New ArrayList
                Dim PstSum As New ArrayList

                For fc As Integer = 0 To FEA.RisElems.Count - 1
                    Dim el As Riser_Elements.clsRisElem = FEA.RisElems(fc)
                    'Going up the stack so the height is always the top of the element that you are looking at
                    Dim elevtop As Double = el.Elev * MecaUnits.Unit_Elev.Metric_Per_English
                    Dim elevbot As Double = FEA.RisElems.ElBot(el) * MecaUnits.Unit_Elev.Metric_Per_English
                    ' Each element spans from its bottom elevation (ElBot) to its own Elev (top),
                    ' both converted to metres; Height is that span.
                    Dim Height As Double = elevtop - elevbot

                    ' The table elevation adds the base distance from RefElevs, so K2 is looked up
                    ' at height above the reference level rather than above the stack base.
                    Dim Elev_RefTemp As Double = elevtop + (RefElevs.Base_Dist * MecaUnits.Unit_Elev.Metric_Per_English)

                    Dim K2 As Double = CalcK2(Elev_RefTemp, Terrain, VelPoint)

                    Dim Vz_El As Double
                    Dim q_El As Double
                    ' Normal mode: Vz = Vb·K1·K2·K3 and q = 0.6·Vz². Example: Vb = 44, K1 = K3 =
                    ' 1, K2 = 1.2 gives Vz = 52.8 and q ≈ 1673. In vortex mode Vz is just V (the
                    ' critical speed on the clone) and q = V²/16, so 10 gives 6.25.
                    If Vortex = False Then
                        Vz_El = Vb * K1 * K2 * K3 'IS 875 Part 3 5.3.2

                        q_El = 0.6 * (Vz_El ^ 2) 'IS 875 Part 3 5.4
                    Else
                        Vz_El = V
                        q_El = (Vz_El ^ 2) / 16.0
                    End If


                    ' WindAreas.Total, converted with the large-length factor, times the element
                    ' height gives the projected wind area. Example: a total of 2 m and a height
                    ' of 3 m give 6 m². Pst is then that area times q.
                    Dim Area_El As Double = el.WindAreas.Total * MecaUnits.Unit_Len_Big.Metric_Per_English * Height
                    ' Average weight per length (corroded or not, per the model config) converted
                    ' to metric and multiplied by height gives the element mass used in the
                    ' dynamic sums.
                    Dim Wt_Uni As Double = FEA.RisMasses.Avg_Weight_of_RisElem(el, FEA.RisElems, FEA.Config.Corroded) * MecaUnits.Unit_WtUni.Metric_Per_English
                    Dim Mass_El As Double = Wt_Uni * Height
                    Dim Pst_El As Double = Area_El * q_El

                    'Write all of the values to the class-wide arraylists, ordered as the RisElems collection
                    Elev.Add(Elev_RefTemp)
                    WindCoeff.Add(K2)
                    Vz.Add(Vz_El)
                    q.Add(q_El)
                    Area.Add(Area_El)
                    z.Add(Height)
                    Mass.Add(Mass_El)
                    Pst.Add(Pst_El)

                    ' mk is taken at the element top measured from the stack base, without the
                    ' base distance that the K2 lookup adds.
                    Dim mk_val As Double = CalcMk(elevtop)
                    mk.Add(mk_val)

                    ' Pst spread over the element height is converted to lb/ft for the member
                    ' load. Dividing by the element's WindAreas.Total in model units gives the
                    ' pressure stored in List_Press_Static.
                    Dim Pst_Force_Lb_In As Double = Pst_El / Height * MecaUnits.Unit_UniForce_lb_ft.English_Per_Metric
                    Dim Memb_Area As Double = el.WindAreas.Total
                    Dim Pst_Press As Double = Pst_Force_Lb_In / Memb_Area
                    ' The member at the same index as the element receives the load, which relies
                    ' on Members and RisElems being in the same order.
                    Dim Membnum As Integer = FEA.Members(fc).Num

                    WindLoads_Static.AddMembUni_lb_per_ft("Static Wind Load Memb # " & fc.ToString, Membnum, Pst_Force_Lb_In, "Vortex")
                    List_Press_Static.Add(Pst_Press)
                Next

                'Now do the Sum and Average values
                Pst.Add(MecaFunctions.Arraylist_Summation(Pst))
                Area.Add(MecaFunctions.Arraylist_Summation(Area))
                z.Add(MecaFunctions.Arraylist_Summation(z))
                Elev.Add("Total")
                WindCoeff.Add("")
                Vz.Add("")
                q.Add("")
                Mass.Add(MecaFunctions.Arraylist_Summation(Mass))
                mk.Add("")

                '----------------------------------------------------------------------------
                '----------------------------------------------------------------------------
                'WORK UP THE STATIC LOADING
                '----------------------------------------------------------------------------
                '----------------------------------------------------------------------------
                Dim Table_Static As New clsOutput_Collection
                Dim HdrLine1, HdrLine2, ShortHdrStatic, ShortHdr As String, NormalizedPress As String, NormalizedVel As String
                ' Vortex runs relabel the headings and symbols (Vcr, qcr) so the clone's report
                ' reads as the along-wind part of the vortex check.
                If Vortex = False Then
                    HdrLine1 = "Wind Loadings  per Indian Standards (Design Wind Speed Vb)"
                    ShortHdr = "Wind Loads Per Indian Code"
                    ShortHdrStatic = "   Wind Loads: "
                    NormalizedPress = "q"
                    NormalizedVel = "Vz"
                Else
                    HdrLine1 = "Along Wind Loads @ Vcr Acting During Vortex Shedding"
                    ShortHdr = "   Along Wind Loads for Vcr"
                    ShortHdrStatic = "   Along Wind: "
                    NormalizedPress = "qcr"
                    NormalizedVel = "Vcr"
                End If

                HdrLine2 = "Ref IS 875 (Part 3) 1987 and IS 6533 Part 2: 1989"


                Table_Static.AddHdr(ShortHdr, HdrLine1, HdrLine2, "NEUTRAL", HorizontalAlignment.Center)
                Table_Static.AddBlank()
                Table_Static.Add(UserInput.Output(Units))
                Table_Static.Add(Output)
                ' The wind speed Vb is printed with an English output unit, beside the metric
                ' values in the tables.
                Table_Static.Add(NormalizedVel, "Design Wind Speed in Imperial Units", Vb, "METRIC", MecaUnits.Unit_Velocity, "ENGLISH")
                Table_Static.AddBlank()
                Dim HdrLine_Static As String

                If Vortex = False Then
                    HdrLine_Static = "Static Wind Load (Design Wind Speed Vb)"
                Else
                    HdrLine_Static = "Static Wind Load (Critical Wind Speed Vcr)"
                End If

                Dim tblData As New MecaTables.clsTableData

                With tblData
                    ' Each column is bound to one of the parallel lists; some lists appear twice,
                    ' once with metric and once with English output units.
                    .Cols.AddCol("z", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , Elev, "METRIC", "METRIC")
                    .Cols.AddCol("z", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , Elev, "METRIC", "ENGLISH")
                    .Cols.AddCol("h", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , z, "METRIC", "METRIC")
                    .Cols.AddCol("K2", , MecaUnits.Unit_None3, , , WindCoeff, "METRIC", "METRIC")
                    .Cols.AddCol(NormalizedVel, , MecaUnits.Unit_Velocity, , , Vz, "METRIC", "METRIC")
                    .Cols.AddCol(NormalizedPress, , MecaUnits.Unit_WindPress, , , q, "METRIC", "METRIC")
                    .Cols.AddCol("Area", , MecaUnits.Unit_Len_Big_2, , , Area, "METRIC", "METRIC")
                    .Cols.AddCol("Pst", , MecaUnits.Unit_Force, , , Pst, "METRIC", "ENGLISH")
                    .Cols.AddCol("Pst", , MecaUnits.Unit_Force, , , Pst, "METRIC", "METRIC")

                    .SetAll(ShortHdrStatic & "Static", HdrLine_Static, , 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, True, True, False, HorizontalAlignment.Center)
                    .AddNote("K2  = Factor for Elevation (IS 875 Table 2) | Vz   = Vb * K1 * K2 * K3  (IS 875 Para 5.3)")
                    .AddNote("q   = 0.6 * Vz^2          (IS 875 Para 5.4) | Area = Eff Wind Area incl Shape Factors ")
                    .AddNote("Pst = Static Force: Area*q (IS 6533: 8.2.3) | h    = Height of Element")
                End With

                Table_Static.AddTable(tblData)
                Table_Static.AddBlank()

                '----------------------------------------------------------------------------
                '----------------------------------------------------------------------------
                'WORK UP THE DYNAMIC LOADING
                '----------------------------------------------------------------------------
                '----------------------------------------------------------------------------

                Dim mode1 As Integer
                ' Normal mode uses positions 0 to Modes - 1, or 0 to the last mode when Modes is
                ' 0; vortex mode always uses position 0 only. With no modes and Modes = 0, mode2
                ' is -1 and the mode loop does not run.
                Dim mode2 As Integer
                If Vortex = False Then
                    mode1 = 0
                    If Modes = 0 Then
                        mode2 = FEA.DynModes.Count - 1
                    Else
                        mode2 = Modes - 1
                    End If
                Else
                    mode1 = 0
                    mode2 = 0
                End If

                ' One Pdyn list per mode in loop order. The total loop indexes it by mode counter,
                ' which matches the list position only because mode1 is always 0.
                Dim PdynPerMode As New List(Of ArrayList)

                For modecounter As Integer = mode1 To mode2
                    Dim mode As New MecaLibrary.Meca_FEA.clsDynMode
                    ' A missing entry keeps the newly created default mode object.
                    If FEA.DynModes(modecounter) IsNot Nothing Then mode = FEA.DynModes(modecounter)

                    Dim Phi As New ArrayList
                    Dim Phi_Press As New ArrayList
                    Dim AccelModeList As New ArrayList
                    Dim h_Power_2 As New ArrayList
                    Dim Num_Array As New ArrayList
                    Dim Den_Array As New ArrayList

                    ' Without a usable mode shape the element factors are filled with zeros from
                    ' Arraylist_Create, so the element loops still find one phi per element.
                    If mode Is Nothing Then
                        mode = New MecaLibrary.Meca_FEA.clsDynMode(FEA.RisElems.Count)
                    ElseIf mode.NormalizedModeShapeList.Count = 0 Then
                        mode.NormalizedModeShapeList = MecaFunctions.Arraylist_Create(0, FEA.RisElems.Count)
                    End If

                    Dim SumNum As Double = 0.0#
                    Dim SumDen As Double = 0.0#

                    ' First pass builds the generalised sums: Num = phi·Pst·mk and Den = phi²·M,
                    ' totalled over all elements in SumNum and SumDen.
                    For fc As Integer = 0 To FEA.RisElems.Count - 1
                        Dim el As Riser_Elements.clsRisElem = FEA.RisElems(fc)
                        Dim ElevTop As Double = el.Elev * MecaUnits.Unit_Elev.Metric_Per_English
                        Dim ElevBot As Double = FEA.RisElems.ElBot(el) * MecaUnits.Unit_Elev.Metric_Per_English
                        Dim Diam As Double = el.OD * MecaUnits.Unit_Len_Big.Metric_Per_English


                        ' These reads use element indexes only, never the trailing summary entry
                        ' of each list.
                        Dim qz As Double = q.Item(fc)
                        Dim phi_val As Double = mode.NormalizedModeShapeList.Item(fc)
                        Dim Pstat As Double = Pst.Item(fc)
                        Dim MassItem As Double = Mass.Item(fc)
                        Dim Zebci As Double = mk.Item(fc)
                        Dim Numer As Double = phi_val * Pstat * Zebci
                        Dim Denom As Double = (phi_val ^ 2) * MassItem
                        SumNum += Numer
                        SumDen += Denom

                        Phi.Add(phi_val)
                        Num_Array.Add(Numer)
                        Den_Array.Add(Denom)
                    Next
                    Num_Array.Add(MecaFunctions.Arraylist_Summation(Num_Array))
                    Den_Array.Add(MecaFunctions.Arraylist_Summation(Den_Array))

                    ' The parameter is T·Vb/1200, which both CalcE1 and Calcv take. Example: T = 2
                    ' s and Vb = 44 give 0.0733, and the lined E1 then interpolates between 1.9
                    ' and 2.1 to about 2.09.
                    Dim mode_Period As Double = (mode.Period * Vb) / 1200
                    Dim E1_Val As Double = CalcE1(mode_Period, Lined)

                    ' Calcv is looked up at the stack height without the base distance, the same
                    ' height used to pick the class.
                    Dim Coef_v As Double = Calcv(mode_Period, StackHt)

                    For fc As Integer = 0 To FEA.RisElems.Count - 1
                        Dim el As Riser_Elements.clsRisElem = FEA.RisElems(fc)
                        Dim ElevTop As Double = el.Elev * MecaUnits.Unit_Elev.Metric_Per_English
                        Dim ElevBot As Double = FEA.RisElems.ElBot(el) * MecaUnits.Unit_Elev.Metric_Per_English

                        Dim Height As Double = z.Item(fc)
                        Dim phi_val As Double = Phi.Item(fc)
                        ' The generalised acceleration N for the element is its phi scaled by
                        ' SumNum/SumDen, so it follows the mode shape.
                        Dim Accel As Double = phi_val * SumNum / SumDen
                        Dim MassItem As Double = Mass.Item(fc)
                        ' Pdyn = M·E1·N·v, with E1 and v shared by all elements of this mode.
                        Dim Pdyn As Double = MassItem * E1_Val * Accel * Coef_v  '8.3.1

                        Phi_Press.Add(Accel)
                        AccelModeList.Add(Pdyn)
                    Next

                    ' The Pdyn list gets its total appended, and Phi and Phi_Press get blanks, so
                    ' all columns of the mode table have the same length.
                    AccelModeList.Add(MecaFunctions.Arraylist_Summation(AccelModeList))
                    Phi_Press.Add("")
                    Phi.Add("")


                    Dim ModeHdr As String, ModeFactor As String
                    If Vortex = False Then
                        ModeHdr = "Dynamic Wind Loading for Mode # " & mode.ModeNum.ToString & " (Design Wind Speed Vb)"
                        ModeFactor = "(1/n) * Vb / 1200"
                    Else
                        ModeHdr = "Dynamic Wind Loading for Mode # " & mode.ModeNum.ToString & " (Critical Wind Speed Vcr)"
                        ModeFactor = "(1/n) * Vcr / 1200"
                    End If

                    ' Each mode gets its own heading and parameter rows ahead of its table,
                    ' labelled by the mode's ModeNum rather than its list position.
                    Table_Static.AddHdr(ShortHdrStatic & "Dynamic Mode # " & mode.ModeNum.ToString,
                                        ModeHdr, , "NEUTRAL", HorizontalAlignment.Center)
                    Table_Static.AddBlank()
                    Table_Static.Add("n", "Natural Frequency", mode.Frequency, Units, MecaUnits.Unit_Hz)
                    Table_Static.Add("T", "Period of vibration", mode.Period, Units, MecaUnits.Unit_Period)
                    Table_Static.Add("E1", ModeFactor, mode_Period, Units, MecaUnits.Unit_None3)
                    Table_Static.Add("Coef_E1", "Coefficient of Dynamic Influence (Table 5)", E1_Val, Units, MecaUnits.Unit_None2)
                    Table_Static.Add("Coef_v", "Space Correlation Coefficient (Table 7)", Coef_v, Units, MecaUnits.Unit_None2)


                    Dim DynStateTable As New MecaTables.clsTableData
                    With DynStateTable
                        .Cols.AddCol("z", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , Elev, "METRIC", "METRIC")
                        .Cols.AddCol("z", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , Elev, "METRIC", "ENGLISH")
                        .Cols.AddCol("Pst", , MecaUnits.Unit_Force, , , Pst, "METRIC", "METRIC")
                        .Cols.AddCol("Phi", , MecaUnits.Unit_None3, , , Phi, "METRIC", "METRIC")
                        .Cols.AddCol("Num", , MecaUnits.Unit_None2, , , Num_Array, "METRIC", "METRIC")
                        .Cols.AddCol("Den", , MecaUnits.Unit_None2, , , Den_Array, "METRIC", "METRIC")
                        .Cols.AddCol("M", , MecaUnits.Unit_Wt, , , Mass, "METRIC", "METRIC")
                        .Cols.AddCol("mk", , MecaUnits.Unit_None3, , , mk, "METRIC", "METRIC")
                        .Cols.AddCol("N", , MecaUnits.Unit_Accel, , , Phi_Press, "METRIC", "METRIC")
                        .Cols.AddCol("Pdyn", , MecaUnits.Unit_Force, , , AccelModeList, "METRIC", "ENGLISH")
                        .Cols.AddCol("Pdyn", , MecaUnits.Unit_Force, , , AccelModeList, "METRIC", "METRIC")
                        .SetAll(, , , 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, False, True, False, HorizontalAlignment.Center)
                        .AddNote("M   = Mass Of Element                 | mk   = Coef Of Pulsation  (Is 6533 Table 6)")
                        .AddNote("Num = Phi * Pst * mk (IS 6533: 8.3.4) | Phi  = Normalized Mode Shape")
                        .AddNote("Den = Phi^2 * M      (IS 6533: 8.3.4) | Pst  = Static Wind Load")
                        .AddNote("N   = Deduced Accel: Phi * Num_Total / Den_Total  (IS 6533: 8.3.4) ")
                        .AddNote("Pdyn = Dynamic Force: M * E1 * N * v   (IS 6533: 8.3.2)")
                    End With

                    Table_Static.AddTable(DynStateTable)
                    Table_Static.AddBlank()
                    ' The Pdyn list for this mode, with its total row, is kept for the combined
                    ' total below.
                    PdynPerMode.Add(AccelModeList)
                Next


                'Work up the total
                Dim Ptot As New ArrayList
                ' Combined element load: Pst plus the square root of the sum of squared Pdyn over
                ' the selected modes. Example: Pst = 10, with Pdyn of 3 and 4 in two modes, gives
                ' 10 + 5 = 15. With no modes run, Ptot equals Pst.
                For fc As Integer = 0 To FEA.RisElems.Count - 1

                    Dim PAtElem As Double = Pst(fc)
                    Dim PAtElem_Tot As Double = 0.0#

                    For ModeCount As Integer = mode1 To mode2
                        Dim PdynModeElem As Double = PdynPerMode(ModeCount).Item(fc)
                        PAtElem_Tot += (PdynModeElem ^ 2)
                    Next
                    Dim PTotAtElem As Double = PAtElem + (PAtElem_Tot ^ 0.5)
                    Ptot.Add(PTotAtElem)

                    ' The total force per element height is converted to lb/ft for the member
                    ' load; dividing by WindAreas.Total gives the pressure stored in WindPress.
                    Dim PTot_Press As Double = PTotAtElem / z.Item(fc) * MecaUnits.Unit_UniForce_lb_ft.English_Per_Metric
                    Dim Memb_Area As Double = FEA.RisElems(fc).WindAreas.Total
                    Dim P_Press As Double = PTot_Press / Memb_Area

                    Dim Membnum As Integer = FEA.Members(fc).Num

                    WindLoads.AddMembUni_lb_per_ft("Total Wind Load Memb # " & fc.ToString, Membnum, PTot_Press, "Wind")
                    WindPress.Add(P_Press)
                Next
                Ptot.Add(MecaFunctions.Arraylist_Summation(Ptot))
                Dim ShortTitle As String, NumOfRows As Integer
                If Vortex = False Then
                    ShortTitle = "Total Static + Dynamic Wind Load (Design Wind Speed Vb)"
                    NumOfRows = 4
                Else
                    ShortTitle = "Total Static + Dynamic Wind Load (Critical Wind Speed Vcr)"
                    NumOfRows = 10
                End If
                ' With no modes in the model, the total table is skipped, but WindLoads and
                ' WindPress are already filled from Pst.
                If FEA.DynModes.Count <= 0 Then GoTo GetOut
                Dim DynStateTable3 As New MecaTables.clsTableData
                With DynStateTable3
                    .Cols.AddCol("z", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , Elev, "METRIC", "METRIC")
                    .Cols.AddCol("z", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , Elev, "METRIC", "ENGLISH")
                    .Cols.AddCol("Pst", "All Modes", MecaUnits.Unit_Force, HorizontalAlignment.Right, , Pst, "METRIC", "METRIC")

                    ' Math.Min keeps the column loop within DynModes when the requested mode count
                    ' is larger than what the model holds.
                    For ModeCount As Integer = mode1 To Math.Min(mode2, FEA.DynModes.Count - 1)
                        Dim ModeArray As ArrayList = PdynPerMode(ModeCount)
                        .Cols.AddCol("Pdyn", "Mode # " & FEA.DynModes.Item(ModeCount).ModeNum.ToString, MecaUnits.Unit_Force, HorizontalAlignment.Right, , ModeArray, "METRIC", "METRIC")
                    Next

                    .Cols.AddCol("Ptot", , MecaUnits.Unit_Force, , , Ptot, "METRIC", "ENGLISH")
                    .Cols.AddCol("Ptot", , MecaUnits.Unit_Force, , , Ptot, "METRIC", "METRIC")
                    .SetAll(ShortHdrStatic & "Total", ShortTitle, , NumOfRows, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, True, True, False, HorizontalAlignment.Center)
                    .AddNote("Pst  = Static Wind Load (IS 6533: 8.2.3)  |  Pdyn = Dynamic Wind Load   (IS 6533:8.3.2)")
                    .AddNote("Ptot = Total Force:  Pst + Summation for all Modes[(Pdyn)^2]^0.5  (IS 6533: Para 8.3.7)")
                End With
                Table_Static.AddTable(DynStateTable3)
                Table_Static.AddBlank()


                '=================================================================================================
                '=================================================================================================
                '=================================================================================================
GetOut:         Return Table_Static

            Catch ex As Exception
                Throw ex
            End Try

        End Function

    End Class
#End Region

#Region "Vortex_Indian"
    ''' <summary>
    ''' Checks one mode for vortex shedding. It computes the critical speed Vcr from the average
    ''' diameter of the top third and the mode frequency, and tests whether Vcr lies in a window of
    ''' the design wind speed. Inside the window it applies across-wind forces in Z and along-wind
    ''' forces in X from a wind clone run at Vcr, solves the FEA and compares the tip deflection
    ''' with the allowable. Results are written into the DynMode object through SetResults.
    ''' </summary>
    Public Class clsVortex_Indian
        Private _CodeName As String
        Private _CodeDesc As String
        ''' <summary>
        ''' Arrangement selector: "Single" uses 5·Dt·f, "Group" takes St from the group routine, and
        ''' any other value is handled as a user-entered Strouhal number.
        ''' </summary>
        Private _Group As String = "Single"
        Private _Spacing As Double
        Private _Custom_S As Double
        ''' <summary>
        ''' Number of modes offered in the input grid and saved to file; the Vortex method itself
        ''' checks only the one DynMode it is given.
        ''' </summary>
        Private _NumOfModes_Vortex As Integer = 2


        Private _UserInput As MecaLibrary.MecaInput.clsUserInputCollection
        Private _FEA As MecaLibrary.Meca_RisFEA.clsRisFEA
        Private _DynMode As MecaLibrary.Meca_FEA.clsDynMode
        Private _Wind_Indian As clsWind_Indian


        Private _Defl_Criteria As Module_Defl_Criteria.clsDefl_Criteria
        Private _Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria
        Private _Lined As Boolean
        ''' <summary>
        ''' Filled from the wind clone's WindLoads at Vcr. It is replaced, not appended to, on each
        ''' resonance check.
        ''' </summary>
        Private _AlongLoads As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
        ''' <summary>
        ''' Across-wind resonance loads, one per member, in lb/ft, built only when Vcr falls inside
        ''' the resonance window.
        ''' </summary>
        Private _AcrossLoads As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection


        Public Property CodeName As String
            Get
                Return _CodeName
            End Get
            Set(ByVal Value As String)
                _CodeName = Value
            End Set
        End Property
        Public Property CodeDesc As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal Value As String)
                _CodeDesc = Value
            End Set
        End Property
        Public Property Group() As String
            Get
                Return _Group
            End Get
            Set(ByVal Value As String)
                _Group = Value
            End Set
        End Property
        Public Property Spacing() As Double
            Get
                Return _Spacing
            End Get
            Set(ByVal Value As Double)
                _Spacing = Value
            End Set
        End Property
        Public Property Custom_S() As Double
            Get
                Return _Custom_S
            End Get
            Set(ByVal Value As Double)
                _Custom_S = Value
            End Set
        End Property


        Public Property UserInput() As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal Value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = Value
            End Set
        End Property
        Public Property FEA As MecaLibrary.Meca_RisFEA.clsRisFEA
            Get
                Return _FEA
            End Get
            Set(ByVal Value As MecaLibrary.Meca_RisFEA.clsRisFEA)
                _FEA = Value
            End Set
        End Property
        Public Property DynMode As MecaLibrary.Meca_FEA.clsDynMode
            Get
                Return _DynMode
            End Get
            Set(ByVal Value As MecaLibrary.Meca_FEA.clsDynMode)
                _DynMode = Value
            End Set
        End Property
        Public Property Wind_Indian As clsWind_Indian
            Get
                Return _Wind_Indian
            End Get
            Set(ByVal Value As clsWind_Indian)
                _Wind_Indian = Value
            End Set
        End Property


        Public Property Defl_Criteria() As Module_Defl_Criteria.clsDefl_Criteria
            Get
                Return _Defl_Criteria
            End Get
            Set(ByVal Value As Module_Defl_Criteria.clsDefl_Criteria)
                _Defl_Criteria = Value
            End Set
        End Property
        Public Property Damp_Criteria() As Damp_Criteria_Module.clsDamp_Criteria
            Get
                Return _Damp_Criteria
            End Get
            Set(ByVal Value As Damp_Criteria_Module.clsDamp_Criteria)
                _Damp_Criteria = Value
            End Set
        End Property
        Public Property Lined() As Boolean
            Get
                Return _Lined
            End Get
            Set(ByVal Value As Boolean)
                _Lined = Value
            End Set
        End Property
        Public Property AlongLoads As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _AlongLoads
            End Get
            Set(value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
                _AlongLoads = value
            End Set
        End Property

        Public Property AcrossLoads As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _AcrossLoads
            End Get
            Set(value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
                _AcrossLoads = value
            End Set
        End Property

        Public Property NumOfModes_Vortex As Integer
            Get
                Return _NumOfModes_Vortex
            End Get
            Set(value As Integer)
                _NumOfModes_Vortex = value
            End Set
        End Property
        ''' <summary>
        ''' The parameters shadow the fields, so each assignment passes the argument through the
        ''' property.
        ''' </summary>
        Public Sub SetAll(ByVal _Group As String, ByVal _Spacing As Double, ByVal _Custom_S As Double)
            Group = _Group
            Spacing = _Spacing
            Custom_S = _Custom_S
        End Sub

        ''' <summary>
        ''' Copies only the inputs; the FEA, mode, criteria and load collections are set again by
        ''' each Vortex call.
        ''' </summary>
        Public Function Clone() As clsVortex_Indian
            Dim VortexIndian As New clsVortex_Indian
            With VortexIndian
                .CodeName = CodeName
                .CodeDesc = CodeDesc
                .Group = Group
                .Spacing = Spacing
                .Custom_S = Custom_S
                .NumOfModes_Vortex = NumOfModes_Vortex
            End With
            Return VortexIndian
        End Function
        ''' <summary>
        ''' The Spacing row is added only for "Group" and the S row only for "Custom", so the grid
        ''' shows only the inputs that apply to the current arrangement. The dropdown's extra
        ''' argument links it to the custom entry row.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As MecaLibrary.MecaInput.clsUserInputCollection

            Dim objInput As New MecaLibrary.MecaInput.clsUserInputCollection
            Try
                With objInput
                    .Add("", CodeDesc, "", "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "TITLE", CodeDesc)
                    Dim D As New ArrayList
                    Dim str As String = MultiLine("Single = A Single Stack (St = 0.2)", "Group  = 2 or More Identical Steel Stacks WIthout Coupling", "Custom = Enter a custom value for the strouhal number")
                    D.Add("Single")
                    D.Add("Group")
                    D.Add("Custom")
                    .AddDropDown("Arrange", "Stack Arrangement", Group, D, str, , , CodeName & "Custom")
                    If Group = "Group" Then .Add("Spacing", "Center to center stack spacing (Only used for 'Group')", Spacing, "ENGLISH", MecaLibrary.MecaUnits.Unit_Len_Big, , "The spacing is only applicable if there is a 'Group' of stack, otherwise ignore this input since it's not used.")
                    If Group = "Custom" Then
                        Dim str2 As String = MultiLine("If 'Custom' is selected above, then manually enter a value ", "for strouhal number.  This value could be based upon testing,", "past experience, or other tehnical papers or publications. ")
                        .Add("S", "Manually entered Strouhal Number (Only used for 'Custom')", Custom_S, Units, MecaLibrary.MecaUnits.Unit_None4, , str2)
                    End If

                    .Add("Modes", "Number of Modes to consider in Vortex Shedding Analysis", NumOfModes_Vortex, Units, MecaLibrary.MecaUnits.Unit_Integer, "INTEGER",
                         "Enter the number of modes to consider in the vortex shedding analysis.  Generally only the 1st and maybe the 2nd modes are necessary")
                End With
                UserInput = objInput
                Return objInput
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Reads all four keys back, including Spacing and S, even when UserInput_Setup did not add
        ''' those rows for the current arrangement.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try

                Group = UserInput.GetValFromDGV("Arrange", Units, dgv)
                Spacing = UserInput.GetValFromDGV("Spacing", Units, dgv)
                Custom_S = UserInput.GetValFromDGV("S", Units, dgv)
                NumOfModes_Vortex = UserInput.GetValFromDGV("Modes", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Saves or loads the arrangement inputs under "VORTEX_BS4076." keys, with fallbacks
        ''' "Single", 0, 0 and 2; renaming a key stops existing files from supplying that value.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal readOrWrite As String)
            Try

                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "VORTEX_BS4076.GROUP", Group, "Single")
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "VORTEX_BS4076.SPACING", Spacing, 0)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "VORTEX_BS4076.S", Custom_S, 0)
                MecaFileIO.LineIO(objSR, objSW, readOrWrite, "VORTEX_BS4076.NUMOFMODES_VORTEX", NumOfModes_Vortex, 2)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' The inputs are stored on the instance so helper calls such as the wind clone can reach
        ''' them. The load collections are emptied before any branch runs, so a run that ends
        ''' outside the window leaves both empty.
        ''' </summary>
        Public Function Vortex(ByRef _FEA As MecaLibrary.Meca_RisFEA.clsRisFEA,
                               _DynMode As MecaLibrary.Meca_FEA.clsDynMode,
                               _Wind_Indian As clsWind_Indian,
                               _Defl_Criteria As Module_Defl_Criteria.clsDefl_Criteria,
                               _Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria,
                               _Lined As Boolean, Units As String,
                               ByRef TOC_orig As clsTOC_Collection) As clsOutput_Collection
            Try
                FEA = _FEA
                DynMode = _DynMode
                Wind_Indian = _Wind_Indian
                Defl_Criteria = _Defl_Criteria
                Damp_Criteria = _Damp_Criteria
                Lined = _Lined

                AlongLoads.Clear()
                AcrossLoads.Clear()

                ' A missing mode is replaced by a new one sized to the element count, and an empty
                ' mode shape is filled with zeros, so the element loop can always read one phi per
                ' element.
                If DynMode Is Nothing Then
                    DynMode = New MecaLibrary.Meca_FEA.clsDynMode(FEA.RisElems.Count)
                ElseIf DynMode.NormalizedModeShapeList.Count = 0 Then
                    DynMode.NormalizedModeShapeList = MecaFunctions.Arraylist_Create(0, FEA.RisElems.Count)
                End If


                ' Stack height stays in feet for the FEA range helpers and the deflection
                ' criterion; StackHt_m uses the feet-to-metres factor.
                Dim StackHt_Ft As Double = FEA.RisElems.StackHt
                Dim StackHt_m As Double = StackHt_Ft * 0.304801
                Dim Mass_Tributary As Double = FEA.RisMasses.Avg_Weight_of_Range(StackHt_Ft, 2.0 / 3.0 * StackHt_Ft,
                                                                              _FEA.Config.Corroded) * MecaUnits.Unit_WtUni.Metric_Per_English
                ' Diameters are averaged over the top third, from the stack top down to two thirds
                ' of its height, using the wind OD, then converted to metres.
                Dim OD_Tributary As Double = FEA.RisElems.AvgODRange(StackHt_Ft, 2.0 / 3.0 * StackHt_Ft,
                                                                     "WindOD") * MecaUnits.Unit_Len_Big.Metric_Per_English


                'Calculate the critical wind speed
                Dim Table_Vortex1 As New clsOutput_Collection
                ' Damping is looked up by the mode's ModeNum, so the damping criteria must hold a
                ' value for that mode number.
                Dim f As Double = DynMode.Frequency
                Dim Bs As Double = Damp_Criteria.Bs(DynMode.ModeNum)
                Dim VcrMax As Double
                Table_Vortex1.AddBlank()
                Table_Vortex1.AddHdr("Vortex Shedding Indian Code", "Vortex Shedding Analysis", "Ref IS 6533 (Part 1) 1989", "NEUTRAL", HorizontalAlignment.Center)
                Table_Vortex1.AddBlank()
                Table_Vortex1.Add("f", "Natural Frequency for Mode # " & DynMode.ModeNum.ToString, f, Units, MecaUnits.Unit_Hz)
                Table_Vortex1.Add("Bs", "Structural Damping", Bs, Units, MecaUnits.Unit_None4)
                Table_Vortex1.Add("Dt", "Top 1/3 Average Diameter", OD_Tributary, "METRIC", MecaUnits.Unit_Len_Big, "METRIC")
                Table_Vortex1.Add("Sc", "Scruton Number (Provided for information only)", DynMode.Calc_Sc(Nothing, "ENGLISH"), "NONE", MecaUnits.Unit_None2)


                ' Single stack: Vcr = 5·Dt·f, the same as Dt·f/St with St = 0.2. Example: Dt = 2 m
                ' and f = 1 Hz give Vcr = 10 m/s.
                If Group = "Single" Then
                    VcrMax = 5 * OD_Tributary * f
                    Table_Vortex1.Add("Vcr", "Critical Wind Speed: 5 * Dt *f   (IS 6533: Annex A, Eqn 1)", VcrMax, "METRIC", MecaUnits.Unit_Velocity, "METRIC")
                ElseIf Group = "Group" Then
                    Dim Vortex_STS As New Code_STS.clsVortex_STS16

                    ' A missing spacing is replaced by 1.0 after a message, and the new value
                    ' stays on this object, so it is kept by later runs and saves.
                    If Spacing <= 0 Then
                        MsgBox("A group arrangement has been specified, but no value for the spacing of the identical stacks has been specified." &
                               "  A value of 1 m has been assumed in order to proceed with the calculations")
                        Spacing = 1.0#
                    End If
                    Vortex_STS.Spacing = Spacing
                    Table_Vortex1.AddLine("A group of stacks was specified, and there is nothing provided in IS 6533 to handle this situation.")
                    Table_Vortex1.AddLine("Therefore we will use the criteria in ASME STS-1 to calculate St for a group of identical stacks.")

                    Table_Vortex1.AddBlank()
                    ' The group routine writes its own rows into the report and returns St; Vcr is
                    ' then Dt·f/St.
                    Dim St As Double = Vortex_STS.Calc_S(OD_Tributary, Table_Vortex1, "METRIC")
                    VcrMax = OD_Tributary * f / (St)
                    Table_Vortex1.Add("Vcr", "Critical Wind Speed: Dt * f / St (IS 6533: Annex A, Eqn 1)", VcrMax, "METRIC", MecaUnits.Unit_Velocity, "METRIC")
                Else
                    ' Custom arrangement: Vcr = Dt·f/S with the user's S.
                    Dim S As Double = Custom_S
                    Table_Vortex1.Add("St", "Strouhal number entered by user", S, "METRIC", MecaUnits.Unit_None3)
                    VcrMax = OD_Tributary * f / S
                    Table_Vortex1.Add("Vcr", "Critical Wind Speed: Dt * f / St (IS 6533: Annex A, Eqn 1)", VcrMax, "METRIC", MecaUnits.Unit_Velocity, "METRIC")
                End If
                Table_Vortex1.Add("Vcr", "Critical Wind Speed in Imperial Units", VcrMax, "METRIC", MecaUnits.Unit_Velocity, "ENGLISH")

                ' The critical pressure is Vcr²/16; for Vcr = 10 m/s that is 6.25. It drives the
                ' across-wind forces below.
                Dim qcr As Double = (VcrMax ^ 2) / 16.0
                Table_Vortex1.Add("qcr", "Speed Thrust for Vcr:  Vcr^2 / 16 (IS 6533: Annex A, Eqn 2)", qcr, "METRIC", MecaUnits.Unit_WindPress, "METRIC")
                Table_Vortex1.AddBlank()

                Dim PASS_FAIL As String = "PASS"

                '------------------------------
                'Calculate the Allowable Deflection at the top of the stack
                '------------------------------
                Dim Dia_ft As Double = OD_Tributary * 3.280829131138021
                Dim DeflAllow_Vortex As Double = Defl_Criteria.MaxTipDefl_Vortex(Dia_ft, StackHt_Ft)


                ' With strakes the mode is recorded as passing without a resonance check, with
                ' zero deflection and the allowable still reported.
                If Damp_Criteria.Vortex_Device = "Strakes" Then
                    Table_Vortex1.Add(Damp_Criteria.Strake_Disclaimer)
                    DynMode.SetResults(Bs, 0, DeflAllow_Vortex, "PASS", VcrMax * MecaUnits.Unit_Velocity.English_Per_Metric,
                                       Nothing, Nothing, 0, "Pass: Strakes")

                Else
                    'Check for resonance
                    Table_Vortex1.AddLine("Check for Resonance:  (IS 6533: Pt 2, 8.4)", Color.Blue)
                    Table_Vortex1.Add("Lined", "Is the Stack Lined", Boolean_To_String(Lined), "METRIC", MecaUnits.Unit_String)
                    ' Vz is taken at the stack top, measured from the stack base, and its K2 and
                    ' Vz rows are written into this report.
                    Dim Vz As Double = Wind_Indian.Calc_Vz(StackHt_m, StackHt_m, Table_Vortex1)

                    'Determination of wind speed based upon lined-ness of chimney
                    Dim VLower_Res As Double
                    Dim VUper_Res As Double


                    Dim comment As String = ""
                    ' Lined stacks use 0.5·Vz to 0.8·Vz and unlined stacks 0.33·Vz to 0.8·Vz.
                    ' Example: Vz = 40 m/s lined gives 20 to 32 m/s.
                    If Lined Then
                        VLower_Res = 0.5 * Vz
                        Table_Vortex1.Add("Vlwr", "Lower Limit for Design Wind for Lined Chimney: 0.5*Vz", VLower_Res, "METRIC", MecaUnits.Unit_Velocity)
                        VUper_Res = 0.8 * Vz
                        Table_Vortex1.Add("Vupr", "Upper Limit for Design Wind for Lined Chimney: 0.8*Vz", VUper_Res, "METRIC", MecaUnits.Unit_Velocity, "METRIC")
                    Else
                        VLower_Res = 0.33 * Vz
                        Table_Vortex1.Add("Vlwr", "Lower Limit for Design Wind for Lined Chimney: 0.33*Vz", VLower_Res, "METRIC", MecaUnits.Unit_Velocity)
                        VUper_Res = 0.8 * Vz
                        Table_Vortex1.Add("Vupr", "Upper Limit for Design Wind for Lined Chimney: 0.8*Vz", VUper_Res, "METRIC", MecaUnits.Unit_Velocity, "METRIC")
                    End If
                    Table_Vortex1.AddBlank()

                    Dim VCheck As Boolean = False
                    ' Both limits are inclusive. Example: with a 20 to 32 window, Vcr = 25
                    ' requires the resonance check, and Vcr = 15 passes with the comment "Pass:
                    ' Vcr<20.00 m/s".
                    If VcrMax >= VLower_Res And VcrMax <= VUper_Res Then
                        Table_Vortex1.AddLine("Since Vlwr <= Vcr <= Vupr then Resonance must be checked per IS 6533 Annex A", Color.Orange, HorizontalAlignment.Center)
                        VCheck = True
                    Else
                        If VcrMax < VLower_Res Then
                            Table_Vortex1.AddLine("Since Vcr < Vlwr, Resonance does not need to be checked.", Color.Green, HorizontalAlignment.Center)
                            comment = "Pass: Vcr<" & Format(VLower_Res, "0.00") & " m/s"
                        Else
                            Table_Vortex1.AddLine("Since Vcr > Vupr, Resonance does not need to be checked", Color.Green, HorizontalAlignment.Center)
                            comment = "Pass: Vcr>" & Format(VUper_Res, "0.00") & " m/s"
                        End If
                    End If
                    Table_Vortex1.AddBlank()

                    ' Resonance path: build the across-wind forces, rerun the along-wind loads at
                    ' Vcr, solve the combined load case, and judge the mode by the resulting
                    ' deflection.
                    If VCheck Then
                        Dim Elev As New ArrayList
                        Dim MI As New ArrayList
                        Dim Phi As New ArrayList
                        Dim F_qcr As New ArrayList
                        Dim Cy As New ArrayList
                        Dim od As New ArrayList
                        Dim h As New ArrayList

                        For fc As Integer = 0 To FEA.RisElems.Count - 1
                            Dim el As Riser_Elements.clsRisElem = FEA.RisElems(fc)
                            ' Feet are converted with 0.304801; the element elevation includes the
                            ' base distance from the model's RefElevs for display.
                            Dim elevtop As Double = el.Elev * 0.304801
                            Dim elevbot As Double = FEA.RisElems.ElBot(el) * 0.304801
                            Dim elevRefer As Double = elevtop + (FEA.RefElevs.Base_Dist * 0.304801)

                            Dim outerdia As Double = el.WindOD * 0.304801
                            Dim height As Double = elevtop - elevbot
                            Dim t As Double = el.Thick(FEA.Config.Corroded) * 25.4
                            Dim Phi_val As Double = DynMode.NormalizedModeShapeList.Item(fc)
                            ' Cy is fixed at 0.25, so Fe1 = 0.25·qcr·d·h. Example: qcr = 6.25, d =
                            ' 2 m, h = 3 m give Fe1 = 9.375, and F1 scales that by the element's
                            ' phi.
                            Dim Cy_Val As Double = 0.25
                            Dim Fe1 As Double = Cy_Val * qcr * outerdia * height  'Eqn 6.3
                            Dim F1 As Double = Fe1 * Phi_val
                            Elev.Add(elevRefer)
                            h.Add(height)
                            od.Add(outerdia)
                            Cy.Add(Cy_Val)
                            MI.Add(Fe1)
                            Phi.Add(Phi_val)
                            F_qcr.Add(F1)


                            'Now store the forces in the Across Loads forces class for this module
                            Dim F1_Force_Lb_In As Double = F1 / height * MecaUnits.Unit_UniForce_lb_ft.English_Per_Metric
                            Dim Membnum As Integer = FEA.Members(fc).Num

                            AcrossLoads.AddMembUni_lb_per_ft("Across Wind Resonance Load", Membnum, F1_Force_Lb_In, "Vortex")

                        Next
                        ' Total rows are appended only to the lists that have a meaningful sum;
                        ' the other columns are one entry shorter.
                        F_qcr.Add(MecaFunctions.Arraylist_Summation(F_qcr))
                        h.Add(MecaFunctions.Arraylist_Summation(h))
                        MI.Add(MecaFunctions.Arraylist_Summation(MI))



                        Dim tbl As New MecaTables.clsTableData
                        With tbl
                            .Cols.AddCol("z", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , Elev, "METRIC", "METRIC")
                            .Cols.AddCol("z", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , Elev, "METRIC", "ENGLISH")
                            .Cols.AddCol("h", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , h, "METRIC", "METRIC")
                            .Cols.AddCol("d", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , od, "METRIC", "METRIC")
                            .Cols.AddCol("Cy", , MecaUnits.Unit_None2, HorizontalAlignment.Right, , Cy, "METRIC", "METRIC")
                            .Cols.AddCol("Fe1", , MecaUnits.Unit_Force, HorizontalAlignment.Right, , MI, "METRIC", "METRIC")
                            .Cols.AddCol("Phi", , MecaUnits.Unit_None3, HorizontalAlignment.Right, , Phi, "NONE", "NONE")
                            .Cols.AddCol("F1", , MecaUnits.Unit_Force, HorizontalAlignment.Right, , F_qcr, "METRIC", "ENGLISH")
                            .Cols.AddCol("F1", , MecaUnits.Unit_Force, HorizontalAlignment.Right, , F_qcr, "METRIC", "METRIC")
                            .SetAll("   Across Wind: Resonance Forces", _
                                    "Resonance Forces per IS 6533 (Part 2) 1989 Annex A Para A-4", _
                                    "Forces are acting perpendicular to the direction of the wind", 4, 85, _
                                    MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, True, True, False, HorizontalAlignment.Center)
                            .AddNote("z   = Elevation to top of Element    |  h    = Height of Element")
                            .AddNote("d   = Outer Diameter                 |  Cy   = Coeff of Transverse Force")
                            .AddNote("Fe1 = Cy * qcr * d * h  (Eqn 2)      |  Phi  = Mode Shape")
                            .AddNote("F1  = Aerodynamic Force: Fe1 * Phi (Eqn 2)")
                        End With
                        Table_Vortex1.AddTable(tbl)
                        Table_Vortex1.AddBlank()

                        ' A clone with V = Vcr runs the wind calculation in vortex mode, which
                        ' uses q = Vcr²/16 and only the first mode. Its report is added to this
                        ' one, and its total member loads become AlongLoads.
                        Dim Wind_Instance_Vcr As clsWind_Indian = Wind_Indian.Clone
                        Wind_Instance_Vcr.V = VcrMax
                        Table_Vortex1.Add(Wind_Instance_Vcr.Calc_Wind_Press(FEA, FEA.RefElevs, Damp_Criteria, Lined, Units, TOC_orig, True, DynMode))
                        AlongLoads = Wind_Instance_Vcr.WindLoads

                        'Apply the resonance load in the across wind direction and get the deflections resulting from the across wind resonance force
                        'get Force vector to be sent to the analysis
                        Dim num As Integer
                        With FEA
                            ' Along-wind loads are built along X and across-wind loads along Z,
                            ' then added into one load vector so a single solve gives both
                            ' components.
                            Dim Pdyn As Vector = .Create_Load_Vector(AlongLoads, MecaFunctions.Direction_Vector(1, 0, 0))
                            Dim Fe1 As Vector = .Create_Load_Vector(AcrossLoads, MecaFunctions.Direction_Vector(0, 0, 1))
                            'Vector Addition: Along Wind + Across Wind
                            Dim P As Vector = Pdyn + Fe1


                            'Analyze it and get the results
                            .Loads.Clear()
                            .Loads.Resize(P.Length, 1)
                            .Loads.SetColumn(0, P)
                            .Solve_Linear()

                            ' Max_Joint_Defl returns the largest deflection and sets num to its
                            ' joint; the X and Z components are then read at that same joint for
                            ' the report.
                            Dim MaxDefl As Double = .JointDefl.Max_Joint_Defl(1, num)
                            Dim MaxAlong As Double = Math.Abs(.JointDefl.GetDefl(num, Axis.X, 1, .JointDefl.MaxIterations))
                            Dim MaxAcross As Double = Math.Abs(.JointDefl.GetDefl(num, Axis.Z, 1, .JointDefl.MaxIterations))

                            Table_Vortex1.AddHdr("   Deflection due to Vortex Shedding", "Calculated Deflection for Vortex Shedding", , "NEUTRAL", HorizontalAlignment.Center)
                            Table_Vortex1.AddBlank()
                            Table_Vortex1.Add("Dx", "Deflection due to Along Wind", MaxAlong, "METRIC", MecaUnits.Unit_Len, "METRIC")
                            Table_Vortex1.Add("Dz", "Deflection due to Across Wind (Perpendicular to Wind Direction)", MaxAcross, "METRIC", MecaUnits.Unit_Len, "METRIC")
                            Table_Vortex1.Add("Dtot", "Max Resultant Deflection: (Dx^2 + Dz^2)^0.5", MaxDefl, "METRIC", MecaUnits.Unit_Len, "METRIC")
                            Table_Vortex1.AddBlank()

                            ' The mode fails when the resultant deflection exceeds the allowable;
                            ' the result and the critical speed, converted to English units, go
                            ' into the mode through SetResults.
                            If MaxDefl > DeflAllow_Vortex Then
                                PASS_FAIL = "FAIL"
                                comment = "Fail"
                            Else
                                PASS_FAIL = "PASS"
                                comment = "Pass"
                            End If
                            DynMode.SetResults(Bs, MaxDefl, DeflAllow_Vortex, _
                                                    PASS_FAIL, VcrMax * MecaUnits.Unit_Velocity.English_Per_Metric, Nothing, Nothing, 0, comment)
                        End With
                    Else
                        ' Outside the window the mode passes with zero deflection, and the comment
                        ' set earlier names the limit that Vcr fell outside.
                        PASS_FAIL = "PASS"
                        DynMode.SetResults(Bs, 0, DeflAllow_Vortex, _
                                               PASS_FAIL, VcrMax * MecaUnits.Unit_Velocity.English_Per_Metric, Nothing, Nothing, 0, comment)
                    End If
                End If

                Return Table_Vortex1


            Catch ex As Exception
                Throw ex
            End Try

        End Function
    End Class
#End Region

#Region "EQ_Indian"
    ''' <summary>
    ''' Holds the seismic inputs (zone, importance, beta, mass factors) and produces the seismic
    ''' report and a member load collection. Seismic_Output looks up the zone factor, the Cv
    ''' coefficient from slenderness and Sa/g from frequency and damping. It then spreads a shear V
    ''' = Cv·Ah·W·shape over each element. SeismicLoads is cleared and refilled on every run.
    ''' </summary>
    Public Class clsEQ_Indian
        Private _CodeName As String
        Private _CodeDesc As String
        Private _Zone As String
        Private _Importance As Double
        Private _Beta As Double
        Private _UserInput As MecaLibrary.MecaInput.clsUserInputCollection
        Private _SeismicLoads As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
        Private _Fac_Live As Double
        Private _Fac_Oper As Double

        Public Property CodeName As String
            Get
                Return _CodeName
            End Get
            Set(ByVal Value As String)
                _CodeName = Value
            End Set
        End Property
        Public Property CodeDesc As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal Value As String)
                _CodeDesc = Value
            End Set
        End Property
        Public Property Zone() As String
            Get
                Return _Zone
            End Get
            Set(ByVal Value As String)
                _Zone = Value
            End Set
        End Property
        Public Property Importance() As Double
            Get
                Return _Importance
            End Get
            Set(ByVal Value As Double)
                _Importance = Value
            End Set
        End Property
        Public Property Beta() As Double
            Get
                Return _Beta
            End Get
            Set(ByVal Value As Double)
                _Beta = Value
            End Set
        End Property
        Public Property UserInput() As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal Value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = Value
            End Set
        End Property
        Public Property SeismicLoads As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _SeismicLoads
            End Get
            Set(value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
                _SeismicLoads = value
            End Set
        End Property

        Public Property Fac_Live As Double
            Get
                Return _Fac_Live
            End Get
            Set(value As Double)
                _Fac_Live = value
            End Set
        End Property
        Public Property Fac_Oper As Double
            Get
                Return _Fac_Oper
            End Get
            Set(value As Double)
                _Fac_Oper = value
            End Set
        End Property
        ''' <summary>
        ''' Constructor defaults: zone V, importance 2.0, beta 1.5. Fac_Live and Fac_Oper stay 0
        ''' here, while FileIO falls back to 0.6 for them when a file lacks the keys.
        ''' </summary>
        Public Sub New()
            Zone = "V"
            Importance = 2.0
            Beta = 1.5
        End Sub
        Public Sub SetAll(ByVal _Zone As String, ByVal _ImportanceFac As Double, ByVal _Beta As Double)
            Zone = _Zone
            Importance = _ImportanceFac
            Beta = _Beta
        End Sub

        ''' <summary>
        ''' Saves or loads the five inputs under "EQ_INDIAN." keys, with the direction chosen by
        ''' ReadOrWrite.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String)
            Try
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "EQ_INDIAN.ZONE", Zone, "V")
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "EQ_INDIAN.IMPORTANCE", Importance, 2)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "EQ_INDIAN.BETA", Beta, 1.5)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "EQ_INDIAN.FAC_LIVE", Fac_Live, 0.6)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "EQ_INDIAN.FAC_OPER", Fac_Oper, 0.6)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Builds the grid: a zone dropdown O to V, importance and beta rows with reference help
        ''' text, and the two mass-factor rows. The keys here are the ones UserInput_GetFromForm
        ''' reads back. Seismic_Output rebuilds this collection so its printed inputs match the
        ''' current properties.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As MecaLibrary.MecaInput.clsUserInputCollection

            Dim objInput As New MecaLibrary.MecaInput.clsUserInputCollection
            Try
                With objInput
                    .Add("", CodeDesc, "", "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "TITLE", CodeDesc)
                    Dim D As New ArrayList

                    With D
                        .Add("O")
                        .Add("I")
                        .Add("II")
                        .Add("III")
                        .Add("IV")
                        .Add("V")
                    End With
                    Dim str As String = MultiLine("Zone: ", "Zone O", "Zone I", "Zone II", "Zone III", "Zone IV", "Zone V")
                    .AddDropDown("Zone", "Seismic Zone", Zone, D, str)

                    Dim str2 As String = MultiLine("Importance Factor :",
                                                  "Per Table 4: ",
                                                  "6.0      Containment structures of atomic power reactors for Preliminary designs",
                                                  "2.0      Dams (All types)",
                                                  "2.0      Containers of inflammable or poisonous gases or liquids",
                                                  "1.5      Important service And community structures (Chimneys).",
                                                  "1.0      All Others")
                    .Add("I", "Important Factor", Importance, "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, , str2)


                    Dim strBeta As String = MultiLine("Beta: ", "Per Table 3 values Of Beta For different soil-foundation Systems",
                                                          "Type I Rock Or Hard Soils",
                                                          "    Beta = 1(All foundations)",
                                                          "                Type II Medium Soils",
                                                          "    Beta = 1.0(Piles, raft And Combined Or Isolated RCC Footings With Tie beams)",
                                                          "                Beta = 1.2(Isolated RCC Footings without tie beams Or unreinforced Strip Foundations)",
                                                          "                Beta = 1.2(Well Foundations)",
                                                          "                Type III Soft Soils",
                                                          "    Beta = 1(Piles passing through soil but resting On soil type I)",
                                                          "                Beta = 1.2(Piles Not covered elsewhere)",
                                                          "                Beta = 1.0(Raft Foundations)",
                                                          "                Beta = 1.2(Combined Or isolated RCC Footings With Tie Beams)",
                                                          "                Beta = 1.5(Isolated RCC footings without Tie Beams Or Unreinforced Strip Foundations)",
                                                          "                Beta = 1.5(Well Foundations)")
                    .Add("Beta", "Beta: Soil-Foundation Coeffient", Beta, "ENGLISH", MecaLibrary.MecaUnits.Unit_None2, , strBeta)

                    Dim str_Seismic As String = MultiLine("Enter a factor to apply to loads specified for the consideration as seismic masses.",
                                                          "Enter 0 to have the load not considered as a seismic mass",
                                                          "Enter 1 to have 100% of the load to be considered as a seismic mass",
                                                          "Enter between 0 and 1 to have some fractional amount of the load considered as a seismic mass")
                    .Add("Fac_Live", "Factor to apply to Live loads to be treated as Mass", Fac_Live, "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, , str_Seismic)
                    .Add("Fac_Oper", "Factor to apply to operating loads to be treated as Masses", Fac_Oper, "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, , str_Seismic)
                End With

                UserInput = objInput
                Return objInput
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Reads the grid values back into the properties by the keys created in UserInput_Setup.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                Zone = UserInput.GetValFromDGV("Zone", Units, dgv)
                Importance = UserInput.GetValFromDGV("I", Units, dgv)
                Beta = UserInput.GetValFromDGV("Beta", Units, dgv)
                Fac_Live = UserInput.GetValFromDGV("Fac_Live", Units, dgv)
                Fac_Oper = UserInput.GetValFromDGV("Fac_Oper", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Maps the zone to Fo: I 0.05, II 0.1, III 0.2, IV 0.25, V 0.4. Any other text, including
        ''' the dropdown's "O", falls to 0.4. When Out is supplied the result row is appended.
        ''' </summary>
        Public Function Calc_Fo(Optional ByRef Out As clsOutput_Collection = Nothing) As Double
            Dim Fo As Double
            If Zone = "I" Then
                Fo = 0.05
            ElseIf Zone = "II" Then
                Fo = 0.1
            ElseIf Zone = "III" Then
                Fo = 0.2
            ElseIf Zone = "IV" Then
                Fo = 0.25
            ElseIf Zone = "V" Then
                Fo = 0.4
            Else
                Fo = 0.4
            End If
            If Out IsNot Nothing Then Out.Add("Fo", "Seismic Zone Factor per IS 1883 Table 2", Fo, "NONE", MecaUnits.Unit_None2)

            Return Fo
        End Function

        ''' <summary>
        ''' Returns Cv for the slenderness K = h'/rg, interpolating between K = 5 (1.02) and K = 50
        ''' (1.5), and clamping outside that range. The loop has no Exit For, so a K exactly on a
        ''' tabulated value matches two bands and the second call writes the same tabulated value.
        ''' </summary>
        Private Function Calc_Cv(ByRef K As Single, Optional Output As clsOutput_Collection = Nothing) As Single
            Dim K_Table(10) As Single
            Dim Cv_Table(10) As Single
            Dim Index As Integer
            Try
                K_Table(1) = 5
                Cv_Table(1) = 1.02
                K_Table(2) = 10
                Cv_Table(2) = 1.12
                K_Table(3) = 15
                Cv_Table(3) = 1.19
                K_Table(4) = 20
                Cv_Table(4) = 1.25
                K_Table(5) = 25
                Cv_Table(5) = 1.3
                K_Table(6) = 30
                Cv_Table(6) = 1.35
                K_Table(7) = 35
                Cv_Table(7) = 1.39
                K_Table(8) = 40
                Cv_Table(8) = 1.43
                K_Table(9) = 45
                Cv_Table(9) = 1.47
                K_Table(10) = 50
                Cv_Table(10) = 1.5


                If K < 5 Then
                    Calc_Cv = Cv_Table(1)
                ElseIf K > 50 Then
                    Calc_Cv = Cv_Table(10)
                Else
                    For Index = 1 To 9
                        If K >= K_Table(Index) And K <= K_Table(Index + 1) Then
                            Call Interpolate(Cv_Table(Index), Calc_Cv, Cv_Table(Index + 1), K_Table(Index), K, K_Table(Index + 1))
                        End If
                    Next
                End If
                If Output IsNot Nothing Then Output.Add("Cv", "Coefficient from Table 5", Calc_Cv, "NONE", MecaUnits.Unit_None1)

                Return Calc_Cv
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns Sa/g for a frequency and a damping value in two steps. First each damping column
        ''' is interpolated across frequency; the rows run downward from 10 Hz to 0.333 Hz. Then the
        ''' result is interpolated across damping at the bounds 0.02, 0.05, 0.1 and 0.2. The caller
        ''' passes the log decrement as Damp.
        ''' </summary>
        Private Function Calc_Sag(ByVal Freq As Single, Damp As Single, Optional ByRef Output As clsOutput_Collection = Nothing) As Single
            Dim Index As Short
            Dim Freq_Table(10) As Single
            Dim Sag_Table(10, 4) As Single
            Dim Sag_Table_Por1(10) As Single
            Dim Sag_Table_Por2(10) As Single
            Dim Sag_Result_Por(10) As Single
            Dim Freq1 As Single, Freq2 As Single

            Try
                Freq_Table(1) = 10 'hz
                Sag_Table(1, 1) = 0.28
                Sag_Table(1, 2) = 0.19
                Sag_Table(1, 3) = 0.15
                Sag_Table(1, 4) = 0.12

                Freq_Table(2) = 3.333 'hz
                Sag_Table(2, 1) = 0.28
                Sag_Table(2, 2) = 0.188
                Sag_Table(2, 3) = 0.15
                Sag_Table(2, 4) = 0.12

                Freq_Table(3) = 2.5 'hz
                Sag_Table(3, 1) = 0.27
                Sag_Table(3, 2) = 0.18
                Sag_Table(3, 3) = 0.14
                Sag_Table(3, 4) = 0.11

                Freq_Table(4) = 1.25 'hz
                Sag_Table(4, 1) = 0.175
                Sag_Table(4, 2) = 0.125
                Sag_Table(4, 3) = 0.097
                Sag_Table(4, 4) = 0.073

                Freq_Table(5) = 0.833 'hz
                Sag_Table(5, 1) = 0.126
                Sag_Table(5, 2) = 0.095
                Sag_Table(5, 3) = 0.07
                Sag_Table(5, 4) = 0.05

                Freq_Table(6) = 0.625 'hz
                Sag_Table(6, 1) = 0.098
                Sag_Table(6, 2) = 0.073
                Sag_Table(6, 3) = 0.055
                Sag_Table(6, 4) = 0.039

                Freq_Table(7) = 0.5 'hz
                Sag_Table(7, 1) = 0.079
                Sag_Table(7, 2) = 0.06
                Sag_Table(7, 3) = 0.046
                Sag_Table(7, 4) = 0.03

                Freq_Table(8) = 0.417 'hz
                Sag_Table(8, 1) = 0.067
                Sag_Table(8, 2) = 0.05
                Sag_Table(8, 3) = 0.04
                Sag_Table(8, 4) = 0.027

                Freq_Table(9) = 0.357 'hz
                Sag_Table(9, 1) = 0.06
                Sag_Table(9, 2) = 0.045
                Sag_Table(9, 3) = 0.036
                Sag_Table(9, 4) = 0.022

                Freq_Table(10) = 0.333 'hz
                Sag_Table(10, 1) = 0.058
                Sag_Table(10, 2) = 0.041
                Sag_Table(10, 3) = 0.032
                Sag_Table(10, 4) = 0.022

                If Freq < 0.333 Then
                    Sag_Table_Por1(1) = Sag_Table(1, 1)
                    Sag_Table_Por1(2) = Sag_Table(1, 2)
                    Sag_Table_Por1(3) = Sag_Table(1, 3)
                    Sag_Table_Por1(4) = Sag_Table(1, 3)

                    Sag_Table_Por2(1) = Sag_Table(1, 1)
                    Sag_Table_Por2(2) = Sag_Table(1, 2)
                    Sag_Table_Por2(3) = Sag_Table(1, 3)
                    Sag_Table_Por2(4) = Sag_Table(1, 3)

                    Freq1 = Freq_Table(1)
                    Freq2 = Freq_Table(2)
                ElseIf Freq > 10 Then
                    Sag_Table_Por1(1) = Sag_Table(10, 1)
                    Sag_Table_Por1(2) = Sag_Table(10, 2)
                    Sag_Table_Por1(3) = Sag_Table(10, 3)
                    Sag_Table_Por1(4) = Sag_Table(10, 3)

                    Sag_Table_Por2(1) = Sag_Table(10, 1)
                    Sag_Table_Por2(2) = Sag_Table(10, 2)
                    Sag_Table_Por2(3) = Sag_Table(10, 3)
                    Sag_Table_Por2(4) = Sag_Table(10, 3)


                    Freq1 = Freq_Table(10)
                    Freq2 = Freq_Table(10)
                Else
                    ' The rows descend, so a band is found when Freq is at or below row Index and
                    ' at or above row Index+1. Example: 1.0 Hz lies between the 1.25 Hz and 0.833
                    ' Hz rows. Exit For stops at the first match, before Index+1 could pass the
                    ' last row.
                    For Index = 1 To 10
                        If Freq <= Freq_Table(Index) And Freq >= Freq_Table(Index + 1) Then
                            Sag_Table_Por1(1) = Sag_Table(Index, 1)
                            Sag_Table_Por1(2) = Sag_Table(Index, 2)
                            Sag_Table_Por1(3) = Sag_Table(Index, 3)
                            Sag_Table_Por1(4) = Sag_Table(Index, 3)

                            Sag_Table_Por2(1) = Sag_Table(Index + 1, 1)
                            Sag_Table_Por2(2) = Sag_Table(Index + 1, 2)
                            Sag_Table_Por2(3) = Sag_Table(Index + 1, 3)
                            Sag_Table_Por2(4) = Sag_Table(Index + 1, 3)

                            Freq1 = Freq_Table(Index)
                            Freq2 = Freq_Table(Index + 1)

                            Exit For
                        End If
                    Next
                End If

                ' Interpolate writes into Sag_Result_Por(Index), giving one value per damping
                ' column at the requested frequency.
                For Index = 1 To 4
                    Call Interpolate(Sag_Table_Por1(Index), Sag_Result_Por(Index), Sag_Table_Por2(Index), Freq1, Freq, Freq2)
                Next

                Dim Sa_over_G_Result As Single

                ' Damping of 0.2 or more takes column 4 and 0.02 or less takes column 1; values
                ' between are interpolated within their band: 0.1 to 0.2, 0.05 to 0.1, or 0.02 to
                ' 0.05.
                If Damp >= 0.2 Then
                    Sa_over_G_Result = Sag_Result_Por(4)
                ElseIf Damp <= 0.02 Then
                    Sa_over_G_Result = Sag_Result_Por(1)
                Else
                    If Damp <= 0.2 And Damp >= 0.1 Then
                        Call Interpolate(Sag_Result_Por(4), Sa_over_G_Result, Sag_Result_Por(3), 0.2, Damp, 0.1)
                    ElseIf Damp <= 0.1 And Damp >= 0.05 Then
                        Call Interpolate(Sag_Result_Por(3), Sa_over_G_Result, Sag_Result_Por(2), 0.1, Damp, 0.05)
                    Else
                        Call Interpolate(Sag_Result_Por(2), Sa_over_G_Result, Sag_Result_Por(1), 0.05, Damp, 0.02)
                    End If
                End If

                Calc_Sag = Sa_over_G_Result
                If Output IsNot Nothing Then Output.Add("Sa/g", "Averge Acceleration Spetra from Fig 2", Calc_Sag, "NONE", MecaUnits.Unit_None3)

                Return Sa_over_G_Result
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        ''' <summary>
        ''' Builds the seismic report from the first-mode dynamic results and fills SeismicLoads
        ''' with one uniform load per member. All arithmetic is in metres and newtons; the loads are
        ''' converted back to lb/in for the FEA. The model needs at least one dynamic mode, because
        ''' MinPeriodFirstMode is read unconditionally.
        ''' </summary>
        Public Function Seismic_Output(ByVal FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, ByVal DampCriteria As Damp_Criteria_Module.clsDamp_Criteria, ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            Dim Table_Seismic As New clsOutput_Collection

            'Clear the class level loads arraylist so it may be re-generated
            SeismicLoads.Clear()

            Try
                Dim Description1, Description2 As String
                Description1 = "Seismic Loads Per IS 1893 - 1975"
                Description2 = "All seismic loads are based upon the lowest period calculated of First Mode."
                Table_Seismic.AddHdr(Description1, Description1, Description2, "NEUTRAL", HorizontalAlignment.Center)
                Table_Seismic.AddBlank()
                ' Rebuilding the input grid makes the printed inputs reflect the current property
                ' values.
                UserInput_Setup(Units)
                Table_Seismic.Add(UserInput.Output(Units))

                Dim Fo As Double = Calc_Fo(Table_Seismic)
                Dim Fo_Corrected As Double = 0.0
                Dim StackHt_ft As Double = FEA.RisElems.StackHt  'feet
                Dim StackHt_m As Double = StackHt_ft * 0.304801

                ' The first-mode entry with the lowest period is used; its damping Bs becomes a
                ' log decrement of 2π·Bs. Example: Bs = 0.02 gives 0.126.
                Dim DynMode_Pd As MecaLibrary.Meca_FEA.clsDynMode = FEA.DynModes.MinPeriodFirstMode
                Dim Damp As Double = DampCriteria.Bs(DynMode_Pd.ModeNum)
                Dim Beta_dec_Del As Double = Damp * 2 * Math.PI

                Table_Seismic.Add("Del", "Log Decrement Damping", Beta_dec_Del, "NONE", MecaUnits.Unit_None4)
                Table_Seismic.Add("n", "Natural Frequency", DynMode_Pd.Frequency, Units, MecaUnits.Unit_Hz)
                Table_Seismic.Add("T", "Period of Vibration", DynMode_Pd.Period, Units, MecaUnits.Unit_Period)
                Table_Seismic.AddBlank()

                Dim RadGyration_Value As Double
                Dim H_over_K_Value As Double
                Dim Sag_Value, Cv_value As Double
                Dim Ah_Value As Double

                Dim x_dist As Double
                ' Without elements only the header and the mode rows are produced, and no loads
                ' are generated.
                If FEA.RisElems.Count > 0 Then

                    ' The radius of gyration of the last element in the collection is converted
                    ' from inches to metres; K = h'/rg. Example: 60 m over 1.0 m gives K = 60,
                    ' which Calc_Cv clamps to 1.5.
                    RadGyration_Value = FEA.RisElems(FEA.RisElems.Count - 1).RadOfGyration(FEA.Config.Corroded) * 25.4 / 1000 'meters
                    H_over_K_Value = StackHt_m / RadGyration_Value
                    Table_Seismic.AddBlank()
                    x_dist = StackHt_m
                    Table_Seismic.Add("h'", "Height of Stack", x_dist, "METRIC", MecaUnits.Unit_Elev, "METRIC")
                    Table_Seismic.Add("rg", "Radius of Gyration of Base Section", RadGyration_Value, "METRIC", MecaUnits.Unit_Len, "METRIC")
                    Table_Seismic.Add("K", "h' / rg", H_over_K_Value, Units, MecaUnits.Unit_None2)

                    Cv_value = Calc_Cv(H_over_K_Value, Table_Seismic)
                    Sag_Value = Calc_Sag(DynMode_Pd.Frequency, Beta_dec_Del, Table_Seismic)

                    ' Ah = Beta·I·Fo·Sa/g. Example: 1.5 × 2.0 × 0.4 × 0.1 = 0.12.
                    Ah_Value = Beta * Importance * Fo * Sag_Value
                    Table_Seismic.Add("Ah", "Seismic Coefficient: Beta * I * Fo * Sa/g  (Para 3.4.2.3.b)", Ah_Value, "NONE", MecaUnits.Unit_None4)

                    Dim ElevTop As ArrayList
                    Dim W, V As ArrayList
                    Dim x_dist_mid As New ArrayList
                    Dim x_dist_xprime_over_h As New ArrayList
                    W = New ArrayList
                    ElevTop = New ArrayList
                    V = New ArrayList

                    ' W_Elem is declared outside the loop, so a member that is not a cylinder
                    ' reuses the weight from the previous element, or 0 before any cylinder.
                    Dim W_Elem As Double
                    For fc As Integer = 0 To FEA.RisElems.Count - 1
                        Dim el As Riser_Elements.clsRisElem = FEA.RisElems(fc)
                        Dim ElevTopOfElem As Double = el.Elev * 0.304801
                        Dim ElevBottomOfElem As Double = FEA.RisElems.ElBot(el) * 0.304801
                        Dim ElevMidOfElem As Double = (ElevTopOfElem + ElevBottomOfElem) / 2

                        Dim memb As MecaLibrary.Meca_FEA.clsMemb = FEA.Members(fc)
                        If memb.MembType = "CYLINDER" Or memb.MembType = "MODIFIED CYLINDER" Then
                            Dim MassPerLengthofMemb As Double
                            ' Effective mass in lb/in times the member length gives pounds, and
                            ' 4.44823 turns that into newtons.
                            MassPerLengthofMemb = FEA.Masses.EffMembMass_lb_per_in(memb.Num, FEA.Members, FEA.Joints, True, True)
                            W_Elem = MassPerLengthofMemb * memb.Length * 4.44823 'N
                        End If

                        Dim x_dist_ElemBotofStack As Double
                        'Distance from the top of the stack to the mid-point of the element (meters)
                        x_dist_ElemBotofStack = StackHt_m - ElevMidOfElem

                        Dim Seismic_Result_Value As Double
                        Dim Vsha As Double
                        ' Shape factor (5/3)(x'/h') - (2/3)(x'/h')². Example: x'/h' = 0.5 gives
                        ' 0.833 - 0.167 = 0.667, and x'/h' = 1 gives 1.
                        Vsha = ((5.0# / 3.0#) * (x_dist_ElemBotofStack / StackHt_m)) - ((2.0# / 3.0#) * (x_dist_ElemBotofStack / StackHt_m) ^ 2.0#)  '(2)

                        Seismic_Result_Value = Cv_value * Ah_Value * W_Elem * Vsha

                        ' The shear in newtons is converted to pounds with 0.2248 and divided by
                        ' the member length, giving a uniform lb/in load on that member.
                        SeismicLoads.AddMembUni_lb_per_in("Seismic Load", memb.Num, Seismic_Result_Value * 0.22480851934364907 / memb.Length, "Seismic")  'lb/in

                        ElevTop.Add(ElevMidOfElem)
                        x_dist_mid.Add(x_dist_ElemBotofStack)
                        W.Add(W_Elem)
                        V.Add(Seismic_Result_Value)
                        x_dist_xprime_over_h.Add(x_dist_ElemBotofStack / x_dist)
                    Next
                    ' Only W and V get totals; the other columns end one row shorter.
                    W.Add(MecaFunctions.Arraylist_Summation(W))
                    V.Add(MecaFunctions.Arraylist_Summation(V))


                    Dim Buffer As New MecaTables.clsTableData
                    With Buffer
                        .Cols.AddCol("Elev", , MecaUnits.Unit_Elev, HorizontalAlignment.Right, , ElevTop, "METRIC", "METRIC")
                        .Cols.AddCol("x'", , MecaUnits.Unit_Elev, HorizontalAlignment.Right, , x_dist_mid, "METRIC", "METRIC")
                        .Cols.AddCol("x'/h'", , MecaUnits.Unit_None3, HorizontalAlignment.Right, , x_dist_xprime_over_h, "NONE", "NONE")
                        .Cols.AddCol("W", , MecaUnits.Unit_Force, HorizontalAlignment.Right, , W, "METRIC", "ENGLISH")
                        .Cols.AddCol("W", , MecaUnits.Unit_Force, HorizontalAlignment.Right, , W, "METRIC", "METRIC")
                        .Cols.AddCol("V", , MecaUnits.Unit_Force, HorizontalAlignment.Right, , V, "METRIC", "ENGLISH")
                        .Cols.AddCol("V", , MecaUnits.Unit_Force, HorizontalAlignment.Right, , V, "METRIC", "METRIC")
                        .SetAll(,,, 10, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, False, True, False, HorizontalAlignment.Center)
                        .AddNote("Elev = Elevation to mid-point of element")
                        .AddNote("x'   = Distance from the top of stack:  h' - Elev   (Ref 5.3.4)")
                        .AddNote("W    = Weight of Element")
                        .AddNote("V    = Seismic Shear force:  Cv*Ah*W*[ (5/3)*(x'/h') - (2/3)*(x'/h')^2]  (Para 5.3.4)")
                    End With
                    Table_Seismic.AddTable(Buffer)
                    Table_Seismic.AddBlank()
                End If

                Return Table_Seismic
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Copies the zone, importance, beta and both mass factors; names, input grid and loads
        ''' start fresh.
        ''' </summary>
        Friend Function Clone() As clsEQ_Indian
            Dim Seismic_Indian As New clsEQ_Indian
            With Seismic_Indian
                .Zone = Zone
                .Importance = Importance
                .Beta = Beta
                .Fac_Live = Val(Fac_Live)
                .Fac_Oper = Val(Fac_Oper)
            End With
            Return Seismic_Indian
        End Function
    End Class
#End Region

#Region "Stress_Indian"
    ''' <summary>
    ''' Builds the allowable compressive stress per element and checks each stress-flagged load
    ''' combination against it. It also checks stiffening rings and writes the standard load
    ''' combinations. Allow_Stress fills Allowables in element order, and Actual_Stress reads
    ''' Allowables(fc) for the same element, so Allow_Stress must run first on the same model.
    ''' </summary>
    Public Class clsStress_Indian
        Private _CodeName As String
        Private _CodeDesc As String
        Private _UserInput As New MecaLibrary.MecaInput.clsUserInputCollection
        Private _Allowables As New clsAllow_Indian_Collection

        Public Property UserInput As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = value
            End Set
        End Property
        Public Property CodeName As String
            Get
                Return _CodeName
            End Get
            Set(ByVal Value As String)
                _CodeName = Value
            End Set
        End Property
        Public Property CodeDesc As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal Value As String)
                _CodeDesc = Value
            End Set
        End Property

        Public Property Allowables As clsAllow_Indian_Collection
            Get
                Return _Allowables
            End Get
            Set(value As clsAllow_Indian_Collection)
                _Allowables = value
            End Set
        End Property

        ''' <summary>
        ''' This code takes no extra user inputs, so the collection is returned empty; the form and
        ''' file methods below have nothing to transfer.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As MecaLibrary.MecaInput.clsUserInputCollection
            Dim objInput As New MecaLibrary.MecaInput.clsUserInputCollection
            Try
                Return objInput
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
        End Sub
        Public Sub FileIO(ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String)
        End Sub
        ''' <summary>
        ''' For each element it computes t, the mean diameter D, the buckling factors A and B and
        ''' Allow = 0.5·Fy·A·B, stores them in Allowables and tabulates them. Hot and corroded flags
        ''' from the model config pick the material and thickness values used.
        ''' </summary>
        Public Function Allow_Stress(FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            Dim Table_Stress As New clsOutput_Collection
            Try
                Table_Stress.AddHdr("Indian Allowable Stress", "ALLOWABLE STRESS SUMMARY FOR STACK PER INDIAN CODE", _
                                    "Ref IS 6533 Part 2: 1989 'Code of Practice for Design and Construction of Steel Chimney'", "NEUTRAL", HorizontalAlignment.Center)


                'Clear the class-level list of allowable stresses before going into the loop to generate them
                Allowables.Clear()

                Dim ElevationArr, Lratio, Dovertratio, A, B, Fy, Allow As ArrayList
                A = New ArrayList
                B = New ArrayList
                Fy = New ArrayList
                Allow = New ArrayList
                ElevationArr = New ArrayList
                Lratio = New ArrayList
                Dovertratio = New ArrayList
                Dim ShellThickness As New ArrayList
                Dim D_Dia As New ArrayList
                Dim Leff As New ArrayList
                Dim cur_Allow_Indian As clsAllow_Indian
                For fc As Integer = 0 To FEA.RisElems.Count - 1
                    Dim el As Riser_Elements.clsRisElem = FEA.RisElems(fc)

                    'Get Dimensions of element (OD and Shell Thickness) in Metric
                    Dim ElevationTop As Double = el.Elev * 0.304801
                    Dim ElevationBot As Double = FEA.RisElems.ElBot(el) * 0.304801
                    Dim OD As Double = el.OD * 0.304801
                    Dim ShellThick As Double = el.Thick(FEA.Config.Corroded) * 25.4 / 1000 'in to meters
                    Dim E As Double = el.E(FEA.Config.Hot) * MecaUnits.Unit_Stress.Metric_Per_English
                    Dim curFy As Double = el.Fy(FEA.Config.Hot) * MecaUnits.Unit_Stress.Metric_Per_English
                    Dim Leff_El As Double = el.Leff * 0.304801

                    cur_Allow_Indian = New clsAllow_Indian
                    With cur_Allow_Indian

                        .t = ShellThick 'Thickness of Equivalent shell = t (Ref IS 6533 Part 2, Annex C, Para C-1)
                        ' The diameter of the equivalent shell is OD minus one thickness, i.e. the
                        ' mean diameter.
                        .D = OD - .t 'Diameter of Equivalent shell

                        ' A = 1 while he/D is under 21, else 1/(0.84 + (0.019·he/D)²). Example:
                        ' he/D = 30 gives 1/(0.84 + 0.3249) ≈ 0.858.
                        If (Leff_El / .D) < 21 Then
                            .A = 1 '(Ref IS 6533 Part 2, Annex C, Para C-2, page 5)

                        Else
                            .A = 1 / (0.84 + (0.019 * Leff_El / .D) ^ 2)
                        End If

                        ' B = 1 while D/t is under 130, else 270·(t/D)·(1 - 67·t/D). Example: D/t
                        ' = 200 gives 1.35 × 0.665 ≈ 0.898.
                        If .D / .t < 130 Then '(Ref IS 6533 Part 2, Annex C, Para C-2, page 7)
                            .B = 1
                        Else
                            .B = 270 * (.t / .D) * (1 - 67 * (.t / .D))
                        End If

                        .Allow = 0.5 * curFy * .A * .B '(Ref IS 6533 Part 2, Annex C, Para C-2, page 7, Eqn 34)

                        ' The table elevation is the element bottom, while Fy and Allow are
                        ' divided by 1000 for display only; the stored Allow keeps its unscaled
                        ' value.
                        ElevationArr.Add(ElevationBot)
                        Lratio.Add(Leff_El / .D)
                        Dovertratio.Add(.D / .t)
                        A.Add(.A)
                        B.Add(.B)
                        Fy.Add(curFy / 1000)
                        Allow.Add(.Allow / 1000)

                        Leff.Add(Leff_El)
                        D_Dia.Add(.D)
                        ShellThickness.Add(.t)

                    End With
                    ' One entry per element in RisElems order, which is the index Actual_Stress
                    ' uses to find an element's allowable.
                    Allowables.Add(cur_Allow_Indian)
                Next

                Dim Buffer As New MecaTables.clsTableData
                With Buffer

                    .Cols.AddCol("Elev", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , ElevationArr, "METRIC", "METRIC")
                    .Cols.AddCol("Elev", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , ElevationArr, "METRIC", "ENGLISH")
                    .Cols.AddCol("he", , MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, , Leff, "METRIC", "METRIC")
                    .Cols.AddCol("D", , MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, , D_Dia, "METRIC", "METRIC")
                    .Cols.AddCol("t", , MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, , ShellThickness, "METRIC", "METRIC")

                    .Cols.AddCol("he/D", , MecaUnits.Unit_None2, HorizontalAlignment.Right, , Lratio, "METRIC", "METRIC")
                    .Cols.AddCol("D/t", , MecaUnits.Unit_None2, HorizontalAlignment.Right, , Dovertratio, "METRIC", "METRIC")
                    .Cols.AddCol("Fy", , MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, , Fy, "METRIC", "METRIC")
                    .Cols.AddCol("A", , MecaUnits.Unit_None3, HorizontalAlignment.Right, , A, "METRIC", "METRIC")
                    .Cols.AddCol("B", , MecaUnits.Unit_None3, HorizontalAlignment.Right, , B, "METRIC", "METRIC")
                    .Cols.AddCol("Allow", "Comp", MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, , Allow, "METRIC", "ENGLISH")
                    .Cols.AddCol("Allow", "Comp", MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, , Allow, "METRIC", "METRIC")

                    .SetAll(, , , 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, False, True, False, HorizontalAlignment.Center)

                    .AddNote("D     = Mean Diameter (Corroded)      t     = Corroded Thickness of Stack Shell")
                    .AddNote("he    = Effective Ht for Buckling     Fyld  = Yield stress of Stack")

                    .AddNote("A     = 1 / [0.84 + (0.019*he/D)^2]   {he/D > 21}  -OR-  1 {he/D <= 21} ")
                    .AddNote("B     = 270 *(t/D) *(1-67*(t/D))      {D/t > 130}  -OR-  1 {D/t <= 130} ")
                    .AddNote("Allow = Allowable Compressive stress  (Annex C): 0.5 * Fyld * A * B")


                End With
                Table_Stress.AddTable(Buffer)
                Table_Stress.AddBlank()

                Return Table_Stress
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        ''' <summary>
        ''' Replaces the stored worst result with a copy of the new one only when its ratio is
        ''' strictly higher, so on a tie the earlier load combination is kept.
        ''' </summary>
        Public Function Find_Worst_Act_Stress(ByRef OldActStress As clsActual_Indian, ByVal NewActStress As clsActual_Indian) As clsActual_Indian
            Try
                Dim oldratio As Double = OldActStress.WorstRatio
                Dim newratio As Double = NewActStress.WorstRatio
                If newratio > oldratio Then OldActStress = NewActStress.Clone
                Return OldActStress
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' For each combination flagged for stress it reads the member end forces and converts them
        ''' to SI. It then forms fa, fb and the unity ratio against the factored allowable, and
        ''' tracks the worst ratio per element in two places: locally in WorstStress and in the
        ''' shared WorstRisStresses collection passed in. It emits a table per combination, plus
        ''' pressure stresses when applicable. Non-lift runs put the worst-case table first.
        ''' </summary>
        Public Function Actual_Stress(FEA As MecaLibrary.Meca_RisFEA.clsRisFEA,
                                      PrimaryLoads As MecaLibrary.Meca_Loading.clsLoadPrimary_Collection,
                                      ComboLoads As MecaLibrary.Meca_Loading.clsLoadCombo_Collection,
                                      WindPress As ArrayList,
                                      RefElevs As MecaLibrary.Meca_RefElevs.clsRefElevs,
                                      Units As String,
                                      ByRef WorstRisStresses As Module_WorstRisStress.clsWorstRisStress_Collection,
                                      ByRef TOC As clsTOC_Collection, LiftAnal As Boolean) As clsOutput_Collection

            Dim Output_perSF As New clsOutput_Collection
            Dim Output_PressStress As New clsOutput_Collection

            Dim SF As Single

            Dim supposedWs As String = ""
            Dim HdrLine2 As String = ""

            Try
                'temporary pass/fail variables
                Dim PASS_FAIL As String = "PASS"
                Dim rtb As New RichTextBox

                Dim WorstStress As New clsActual_Indian_Collection
                ' One blank record per element, all ratios 0, so the first combination with a
                ' positive ratio at an element replaces its blank.
                WorstStress.CreateBlanks(FEA.RisElems.Count)
                Dim corroded As Boolean = FEA.Config.Corroded

                For Loadcounter As Integer = 0 To ComboLoads.Count - 1
                    Dim comboload As MecaLibrary.Meca_Loading.clsLoadCombo = ComboLoads(Loadcounter)
                    If comboload.Stress Then

                        ' A combination with no stress factor gets 1.5 under ASD combinations and
                        ' 1.0 otherwise. Example: an ASD set with SF 0 multiplies the allowable by
                        ' 1.5.
                        SF = comboload.SF
                        If SF = 0.0 Then
                            If ComboLoads.ASD Then
                                SF = 1.5
                            Else
                                SF = 1.0
                            End If
                        End If

                        Dim Geometric_Stress_Thisload As New clsActual_Indian_Collection

                        'Performs calculations in SI units; output is exported in the user-specified system of units
                        Dim mainloadCount As Integer = PrimaryLoads.Count + Loadcounter
                        Dim ComboLoadNum As String = StrInt(mainloadCount + 1)


                        For fc As Integer = 0 To FEA.RisElems.Count - 1
                            Dim el As Riser_Elements.clsRisElem = FEA.RisElems(fc)
                            Dim elevtop As Double = el.Elev + RefElevs.Elev_Adj()
                            Dim elevbot As Double = FEA.RisElems.ElBot(el) + RefElevs.Elev_Adj()

                            Dim memb As MecaLibrary.Meca_FEA.clsMemb = FEA.Members(fc)
                            Dim Act_Stresses As New clsActual_Indian

                            Dim memb_forces As New MecaLibrary.Meca_FEA.clsMembEndForce

                            ' Lifting analyses read the member end forces with the selector 2, and
                            ' normal analyses with 1.
                            If LiftAnal Then
                                memb_forces = FEA.MemberEndForces.GetForces(memb.Num, 2, ComboLoadNum)
                            Else
                                memb_forces = FEA.MemberEndForces.GetForces(memb.Num, 1, ComboLoadNum)
                            End If
                            Dim PASS_FAIL_str As String = "PASS"

                            'We have the allowable stresses, find the max unity check
                            With Act_Stresses
                                .ElBot = (elevbot + FEA.RisElems.Elev_Adj) * 0.304801
                                .LoadIndex = Loadcounter
                                ' Shear and moment are the resultants of their two transverse
                                ' components, and the axial force stays signed. The factor 4.44823
                                ' converts pounds to newtons.
                                .Shear = ((memb_forces.Fy ^ 2 + memb_forces.Fz ^ 2) ^ 0.5) * 4.44823
                                .Moment = ((memb_forces.My ^ 2 + memb_forces.Mz ^ 2) ^ 0.5) * 4.44823 * 0.304801 / 12.0 'ft-lb to N-m
                                .Vertical = memb_forces.Fx * 4.44823 'lb --> N

                                Dim vertload As Double = .Vertical
                                Dim bendingload As Double = .Moment
                                'Metric area in meters
                                Dim Amemb As Double = memb.Ax * 645.16 * 0.000001
                                'Metric Section Modulus area in meters
                                Dim Smemb As Double = memb.S * 16387.064 * 0.000000001
                                ' Area and section modulus go from in² and in³ to m² and m³, so fa
                                ' and fb come out in pascals.
                                .fa = vertload / Amemb 'Pascals
                                .fb = bendingload / Smemb 'Pascals

                                'Get the minimum allowable for this element
                                Dim Allowable As clsAllow_Indian = Allowables(fc)
                                ' The stored allowable is multiplied by 1000 to reach the units of
                                ' fa and fb, then by SF. Case1 is |fa + fb| over that value, so
                                ' tension and compression are treated alike.
                                .Allow = Allowable.Allow * 1000 * SF
                                'Compare the combined bending and direct to the axial section strength
                                Act_Stresses.Case1 = Math.Abs(Act_Stresses.fa + Act_Stresses.fb) / .Allow '(Ref IS 6533 Part 2: Para 0.3.2)

                            End With

                            'Assess now the worst stressed for the entire FEA and update if need be
                            Dim worstrat_Single_Member As Double = Act_Stresses.WorstRatio(Act_Stresses.Controlling_Case)
                            ' A ratio above 1.0 fails this member and marks the whole run as
                            ' failed; a ratio of exactly 1.0 passes.
                            If worstrat_Single_Member > 1.0 Then
                                PASS_FAIL_str = "FAIL"
                                PASS_FAIL = "FAIL"
                            Else
                                PASS_FAIL_str = "PASS"
                            End If
                            ' The per-element worst record is updated in place, and this
                            ' combination's record also goes into the table list for this
                            ' combination.
                            WorstStress.SetItem(Find_Worst_Act_Stress(WorstStress(fc), Act_Stresses), fc)
                            Geometric_Stress_Thisload.Add(Act_Stresses)

                            'Add to the list of worst stressed member
                            '----------------------------------------------------------------------
                            Dim WorstRisStress As New Module_WorstRisStress.clsWorstRisStress
                            With WorstRisStress
                                .ElTop = elevtop
                                .ElBot = elevbot
                                .LoadNum = ComboLoadNum
                                .LoadCase = comboload.Desc_Long
                                ' The controlling-case text is chosen by which case ratio equals
                                ' the worst ratio; Case1 is tested first, so it wins a tie.
                                Select Case worstrat_Single_Member
                                    Case Act_Stresses.Case1
                                        .ControllingCase = Act_Stresses.Desc_Case1
                                    Case Act_Stresses.Case2
                                        .ControllingCase = Act_Stresses.Desc_Case2
                                End Select
                                .Ratio = worstrat_Single_Member
                            End With
                            ' The record for each element is handed to the shared collection
                            ' passed by reference, which keeps its own worst entry per element.
                            WorstRisStresses(fc).CheckWorst(WorstRisStress)


                        Next


                        'Output the Stress output at every load combination
                        Dim LineTwo_leading As String = ""
                        Dim LineTwo_Central As String = ""
                        Dim LineTwo_trailing As String = ""
                        If LiftAnal Then
                            LineTwo_leading = "Stack Lifting Stress, Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                            LineTwo_Central = "Stack Lifting Stresses Per IS 6533, Load # " & ComboLoadNum & ", Lift Angle = " &
                                FEA.Config.RiserAngle.ToString & " Deg"
                            LineTwo_trailing = "Load Combination #" & ComboLoadNum & " " & comboload.Desc_Long & " (" & comboload.Config.Description(False, False) & "), FS = " & comboload.SF.ToString
                        Else
                            LineTwo_leading = "    Stack Compressive Stress, Load # " & ComboLoadNum
                            LineTwo_Central = "STACK COMPRESSIVE STRESSES PER IS 6533, Load # " & ComboLoadNum
                            LineTwo_trailing = "Load Combination #" & ComboLoadNum & " " & comboload.Desc_Long & " (" & comboload.Config.Description(False, False) & "), FS = " & comboload.SF.ToString
                        End If

                        ' Each combination gets its own table; lifting runs use lift-angle
                        ' headings instead of the compressive-stress ones.
                        Output_perSF.Add(Actual_Stress_Table(LineTwo_leading, LineTwo_Central, LineTwo_trailing, Geometric_Stress_Thisload, Units, TOC, LiftAnal))

                        Dim Press_Factor As Double
                        Press_Factor = comboload.Load_Factors.Get_Factor("Pressure")
                        ' Pressure stresses are added only when the combination has a nonzero
                        ' pressure factor, the model is pressurised and this is not a lifting run.
                        ' fa and fb are rescaled with the stress unit factor over 1000 before
                        ' being passed on.
                        If Not Press_Factor = 0 And FEA.IsPressure And Not LiftAnal Then
                            Dim fa_metric, fb_metric As ArrayList
                            fa_metric = MecaFunctions.Arraylist_Factor(Geometric_Stress_Thisload.List_fa, MecaUnits.Unit_Stress.English_Per_Metric / 1000)
                            fb_metric = MecaFunctions.Arraylist_Factor(Geometric_Stress_Thisload.List_fb, MecaUnits.Unit_Stress.English_Per_Metric / 1000)
                            With New Riser_Pressure.clsPressure_Collection
                                Output_PressStress.Add(.PressureStress(FEA, comboload, fa_metric, fb_metric, WorstRisStresses, Units, TOC))
                            End With
                        End If

                    End If

                Next

                Dim LineOne_Critical As String = "Stack Compressive Stress, Worst Case"
                Dim LineTwo_Critical As String = "STACK COMPRESSIVE STRESSES PER IS 6533, Worst Case"
                Dim LineThree_Critical As String = "Highest Unity ratios for each member and the load case that produces it."

                Dim Critical_Output As New clsOutput_Collection
                ' Non-lift output order: the worst-case table per element, then the
                ' per-combination tables, then the pressure tables. Lifting runs return only the
                ' per-combination tables.
                If Not LiftAnal Then
                    Critical_Output.Add(Actual_Stress_Table(LineOne_Critical, LineTwo_Critical, LineThree_Critical, WorstStress, Units, TOC, LiftAnal))
                    Critical_Output.Add(Output_perSF)
                    Critical_Output.Add(Output_PressStress)
                Else
                    Critical_Output.Add(Output_perSF)
                End If

                Return Critical_Output

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Formats one collection of stress records as a table: forces are divided by 1000 and
        ''' stresses by 1,000,000 for display, with one row per record in the order given.
        ''' </summary>
        Public Function Actual_Stress_Table(TOC_Entry As String,
                                      Title_Line1 As String,
                                      Title_Line2 As String,
                                      ActStress As clsActual_Indian_Collection,
                                      Units As String,
                                      ByRef TOC As clsTOC_Collection, LiftAnal As Boolean) As clsOutput_Collection

            Dim ElBot As New ArrayList
            Dim Moment As New ArrayList
            Dim Shear As New ArrayList
            Dim Vertical As New ArrayList
            Dim fa As New ArrayList
            Dim fb As New ArrayList
            Dim ftot As New ArrayList
            Dim Allow As New ArrayList
            Dim CaseOne As New ArrayList
            Dim OutputElevation_ListBins_Compress As New ArrayList
            Try
                For Cmbcntr As Integer = 0 To ActStress.Count - 1
                    Dim Stress As clsActual_Indian = ActStress(Cmbcntr)
                    With Stress
                        OutputElevation_ListBins_Compress.Add(.ElBot)
                        Shear.Add(.Shear / 1000.0)
                        Moment.Add(.Moment / 1000.0)
                        Vertical.Add(.Vertical / 1000.0)
                        fa.Add(.fa / 1000000.0)
                        fb.Add(.fb / 1000000.0)
                        ' ftot is the signed sum fa + fb, while the Case1 ratio used the absolute
                        ' value of that sum.
                        ftot.Add((.fa + .fb) / 1000000.0)
                        Allow.Add(.Allow / 1000000.0)
                        CaseOne.Add(.Case1)
                    End With
                Next

                Dim Buffer_Base As New MecaTables.clsTableData
                With Buffer_Base
                    ' Lifting tables show a metric "Elev" column; other tables show "Bot El" in
                    ' English units.
                    If LiftAnal Then
                        .Cols.AddCol("Elev", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , OutputElevation_ListBins_Compress, "METRIC", "METRIC")
                    Else
                        .Cols.AddCol("Bot El", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , OutputElevation_ListBins_Compress, "METRIC", "ENGLISH")
                    End If
                    .Cols.AddCol("Shear", , MecaUnits.Unit_Force_Big, HorizontalAlignment.Right, , Shear, "METRIC", "METRIC")
                    .Cols.AddCol("Moment", , MecaUnits.Unit_Moment_Big, HorizontalAlignment.Right, , Moment, "METRIC", "METRIC")
                    .Cols.AddCol("Vert", , MecaUnits.Unit_Force_Big, HorizontalAlignment.Right, , Vertical, "METRIC", "METRIC")
                    .Cols.AddCol(" fa ", , MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, , fa, "METRIC", "METRIC")
                    .Cols.AddCol(" fb ", , MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, , fb, "METRIC", "METRIC")
                    .Cols.AddCol(" ftot ", , MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, , ftot, "METRIC", "METRIC")
                    .Cols.AddCol(" ftot ", , MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, , ftot, "METRIC", "ENGLISH")
                    .Cols.AddCol("Allow", "Comp", MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, , Allow, "METRIC", "ENGLISH")
                    .Cols.AddCol("Allow", "Comp", MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, , Allow, "METRIC", "METRIC")
                    .Cols.AddCol("Case1", , MecaUnits.Unit_Unity, HorizontalAlignment.Right, , CaseOne, "METRIC", "METRIC")

                    .SetAll(TOC_Entry, Title_Line1, Title_Line2, 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, False, HorizontalAlignment.Center)
                    .AddNote("fa     = Axial Stress                    | fb    = Bending Stress")
                    .AddNote("ftot   = Combined Axial & Bend: fa + fb  | Case1 = Unity Ratio: ftot / Allow ")
                    .AddNote("Allow  = Allowable Compressive Stress Calculated from Annex A multiplied by FS")

                End With
                Dim Output_Buff As New clsOutput_Collection
                Output_Buff.AddTable(Buffer_Base)
                Output_Buff.AddBlank()
                Return Output_Buff
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' When the model has at most one stiffening ring, each element's corroded thickness is
        ''' checked against tmin = D/300. Otherwise each ring is checked: the inertia it must
        ''' provide, from an equivalent shell strip, is compared with the ring's own inertia, and
        ''' its spacing Ls with Lmax = 1500·t is reported.
        ''' </summary>
        Public Function Stiff_Rings(FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, TreatConesAsStiffeners As Boolean, Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            '--------------------------------------------------------------------
            'Part 0 of output
            Dim Output_Start As New clsOutput_Collection
            '--------------------------------------------------------------------
            Static StiffCircHead As String
            ' These locals are Static, so in VB they keep their values between calls on the same
            ' instance; each is assigned before it is read within a call.
            Static StiffeningHeadStr As String
            Static Ie_min As Single
            Static Ratio_Ie_Is As Single
            Static Text_AStress As String
            Static PASS_FAIL As String

            Try
                ' The branch depends on FEA.RisStiffRings.Count: one ring or fewer gives the plain
                ' thickness check, more than one gives the ring-by-ring check.
                With Output_Start
                    'no defined stiffeners on the structure, do checks based upon raw input of D,t,fy, and h
                    If FEA.RisStiffRings.Count <= 1 Then
                        'Check out each of the elements for the minimum shell thickness
                        Dim Elev As New ArrayList
                        Dim dia As New ArrayList
                        Dim t As New ArrayList
                        Dim tmin As New ArrayList
                        Dim Ratio As New ArrayList
                        Dim Text As New ArrayList
                        PASS_FAIL = "PASS"

                        For fc As Integer = 0 To FEA.RisElems.Count - 1
                            Dim el As Riser_Elements.clsRisElem = FEA.RisElems(fc)
                            Dim elevtop As Double = (el.Elev * 0.304801) + (FEA.RefElevs.Elev_Adj * 0.304801)
                            Dim elevbot As Double = (FEA.RisElems.ElBot(el) * 0.304801) + (FEA.RefElevs.Elev_Adj * 0.304801)
                            Dim OD As Double = el.OD * 0.304801
                            Dim ShellThick As Double = el.Thick(FEA.Config.Corroded) * 25.4
                            Dim E As Double = el.E(FEA.Config.Hot) * MecaUnits.Unit_Stress.Metric_Per_English
                            Dim fy As Double = el.Fy(FEA.Config.Hot) * MecaUnits.Unit_Stress.Metric_Per_English

                            ' tmin in millimetres is the OD in metres × 1000 / 300. Example: a 3 m
                            ' stack needs more than 10 mm; an 8 mm shell gives a ratio of 1.25 and
                            ' fails.
                            Dim tmin_Calc As Double = OD / 300.0# * 1000
                            Dim Txt As String = ""
                            Dim Ratio_Calc As Double = tmin_Calc / ShellThick
                            ' Only a strictly thicker shell passes; t equal to tmin is reported as
                            ' needing a ring.
                            If ShellThick > tmin_Calc Then
                                Txt = "Pass: t Greater than tmin"
                            Else
                                Txt = "Fail, Ring Req'd (t less than tmin)"
                                PASS_FAIL = "FAIL"
                            End If

                            Elev.Add(elevtop)
                            dia.Add(OD)
                            t.Add(ShellThick)
                            tmin.Add(tmin_Calc)
                            Ratio.Add(Ratio_Calc)
                            Text.Add(Txt)
                        Next
                        Dim tbl As New MecaTables.clsTableData
                        With tbl
                            .Cols.AddCol("Elev", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , Elev, "METRIC", "METRIC")
                            .Cols.AddCol("d", , MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, , dia, "METRIC", "METRIC")
                            .Cols.AddCol("t", , MecaUnits.Unit_Len, HorizontalAlignment.Right, , t, "METRIC", "METRIC")
                            .Cols.AddCol("tmin", , MecaUnits.Unit_Len, HorizontalAlignment.Right, , tmin, "METRIC", "METRIC")
                            .Cols.AddCol("Ratio", "tmin/t", MecaUnits.Unit_Unity, HorizontalAlignment.Right, , Ratio, "NONE", "NONE")
                            .Cols.AddCol("Result", , MecaUnits.Unit_String, HorizontalAlignment.Left, , Text, "NONE", "NONE")
                            .SetAll("Stiffening Ring Analysis", "Check Stiffening Rings per IS 6533 (Part 2) : Para A-9",
                                    "If thickness > 300 * d then no rings are required", 12, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True,
                                    False, HorizontalAlignment.Center)
                        End With
                        .AddTable(tbl)
                        .AddBlank()
                        If PASS_FAIL = "PASS" Then
                            .AddLine("All checks passed, no stiffening rings are required on the stack.", Color.Green, HorizontalAlignment.Center)
                        Else
                            .AddLine("All checks did NOT pass, therefore the stack requires stiffening at one or more locations.", Color.Red, HorizontalAlignment.Center)
                        End If
                        .AddBlank()

                        '--------------------------------------------------------------------
                        '--------------------------------------------------------------------
                        'There are defined stiffening rings in the FEA
                        'Check those rings out geometrically & those segments between rings out structurally
                        '--------------------------------------------------------------------
                        '--------------------------------------------------------------------
                    Else

                        Dim StiffRingID As New ArrayList
                        Dim RingID As New ArrayList
                        Dim ElevArr As New ArrayList
                        Dim tom_eff_Arr As New ArrayList
                        Dim wom_Arr As New ArrayList
                        Dim Ie_Regd_Arr As New ArrayList
                        Dim Is_supp_Arr As New ArrayList
                        Dim Stiff_Spacing_Arr As New ArrayList
                        Dim Ratio_Ie_Is_Arr As New ArrayList
                        Dim Text_Arr As New ArrayList
                        Dim Lmax_Arr As New ArrayList
                        Dim Ls_Lmax As New ArrayList

                        Dim Hot As Boolean = FEA.Config.Hot
                        Dim Corroded As Boolean = FEA.Config.Corroded

                        PASS_FAIL = "PASS"

                        If FEA.RisStiffRings.Count = 0 Then
                            Return Nothing
                        End If

                        For RingCounter As Integer = 0 To FEA.RisStiffRings.Count - 1

                            ' Rings are numbered 1 upward in list order for the table, separately
                            ' from each ring's own ID.
                            Dim RingNumber As Integer = RingCounter + 1
                            StiffRingID.Add(RingNumber)
                            Dim StiffRing As MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing = FEA.RisStiffRings(RingCounter)
                            'Elevation corresponding to the stiffening ring
                            Dim Elev As Double = StiffRing.Elevation
                            'Corresponding element at the elevation
                            Dim El As MecaLibrary.Riser_Elements.clsRisElem = FEA.RisElems.FindElem(Elev)
                            Dim ElIndex As Integer = FEA.RisElems.FindIndex(Elev)

                            With StiffRing
                                ' The elevation shown includes the element elevation adjustment;
                                ' the element lookup above used the unadjusted ring elevation.
                                ElevArr.Add(.Elevation + FEA.RisElems.Elev_Adj)
                                RingID.Add(.Stiff_Ring_ID)

                                'Calculate the thickness, width and minimum moment of inertia that the ring is required to provide
                                'Equivalent thickness is D/200 and the equivalent width equals 16 times the thickness
                                Dim OD As Double = El.OD * 0.304801
                                ' te = D/200 in mm, we = 16·te, and Ie = we·te³/12, scaled by 0.1⁴
                                ' to turn mm⁴ into cm⁴. Example: D = 3 m gives te = 15 mm, we =
                                ' 240 mm and Ie = 67,500 mm⁴ = 6.75 cm⁴.
                                Dim te As Double = OD * 1000 / 200.0#
                                Dim we As Double = 16 * te
                                Ie_min = we * (te ^ 3) / 12 * (0.1 ^ 4)
                                Ie_Regd_Arr.Add(Ie_min)

                                ' The ring's combined inertia about y, from its section
                                ' properties, is converted to the metric inertia unit so it can be
                                ' compared with Ie.
                                Dim Is_supp As Double = .SectProp(False).Comb_Iy * MecaUnits.Unit_Len_4.Metric_Per_English
                                Is_supp_Arr.Add(Is_supp)
                                wom_Arr.Add(we)
                                tom_eff_Arr.Add(te)

                                Dim Stiff_Spac As Double = .Stiffener_Spacing * 0.304801
                                Stiff_Spacing_Arr.Add(Stiff_Spac)
                                ' A ring passes when Ie/Is is under 1, meaning the ring supplies
                                ' more inertia than required; any failing ring fails the whole
                                ' check.
                                Ratio_Ie_Is = Ie_min / Is_supp
                                If Ratio_Ie_Is < 1.0 Then
                                    Text_AStress = "PASS"
                                Else
                                    Text_AStress = "FAIL"
                                    PASS_FAIL = "FAIL"
                                End If
                                Ratio_Ie_Is_Arr.Add(Ratio_Ie_Is)
                                Text_Arr.Add(Text_AStress)

                                Dim tn_thickness As Double = El.Thick(FEA.Config.Corroded) * 25.4

                                ' Lmax = 1500·t, with t in mm, divided by 1000 to give metres.
                                ' Example: t = 8 mm gives 12 m.
                                Dim Lmax As Double = 1500 * tn_thickness / 1000
                                Lmax_Arr.Add(Lmax)

                                ' Ls/Lmax is only reported; it does not affect PASS_FAIL.
                                Dim Ls_Lmax_Calc As Double = Stiff_Spac / Lmax
                                Ls_Lmax.Add(Ls_Lmax_Calc)
                            End With
                        Next
                        StiffCircHead = "Circumferential Stiffening Ring"
                        StiffeningHeadStr = "Stress Analysis"

                        'Create a table to hold the main ring data
                        Dim Buffer_Main_Stiff As New MecaTables.clsTableData
                        With Buffer_Main_Stiff
                            Dim NumOfStiffRings As Integer = FEA.RisStiffRings.Count
                            .Cols.AddCol("Num", , MecaUnits.Unit_Integer, HorizontalAlignment.Center, , StiffRingID, "ENGLISH", Units)
                            .Cols.AddCol("Stiff", "Ring", MecaUnits.Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Left, RingID, "ENGLISH", "METRIC")
                            .Cols.AddCol("Elev", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , ElevArr, "ENGLISH", "METRIC")
                            .Cols.AddCol("Ls", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , Stiff_Spacing_Arr, "METRIC", "METRIC")
                            .Cols.AddCol("Lmax", , MecaUnits.Unit_Elev2, HorizontalAlignment.Right, , Lmax_Arr, "METRIC", "METRIC")
                            .Cols.AddCol("te", , MecaUnits.Unit_Len, HorizontalAlignment.Right, , tom_eff_Arr, "METRIC", "METRIC")
                            .Cols.AddCol("we", , MecaUnits.Unit_Len, HorizontalAlignment.Right, , wom_Arr, "METRIC", "METRIC")
                            .Cols.AddCol("Ie", , MecaUnits.Unit_Len_4, HorizontalAlignment.Right, , Ie_Regd_Arr, "METRIC", "METRIC")
                            .Cols.AddCol("Is", , MecaUnits.Unit_Len_4, HorizontalAlignment.Right, , Is_supp_Arr, "METRIC", "METRIC")
                            .Cols.AddCol("Ratio", "Ls/Lmax", MecaUnits.Unit_Unity, HorizontalAlignment.Center, HorizontalAlignment.Center, Ls_Lmax, "ENGLISH", Units)
                            .Cols.AddCol("Ratio", "Ie/Is", MecaUnits.Unit_Unity, HorizontalAlignment.Center, HorizontalAlignment.Center, Ratio_Ie_Is_Arr, "NONE", Units)
                            .SetAll("Stiffening Rings per Indian Code", "Stiffening Ring check per IS 6533 (Part 2) Annex A, Para A-9", "",
                            4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, False, HorizontalAlignment.Center)
                            .AddNote("Ls   = Sum Of 1/2 Of Distances On Each side Of Stiffening Ring")
                            .AddNote("Lmax = Maximum spacing of stiffeners:  1500*t ")
                            .AddNote("Is   = Moment Of Inertia Of Stiffener")
                            .AddNote("te   = Equivalent thickness required for shell = D/200")
                            .AddNote("we   = Equivalent width: 16*te")
                            .AddNote("Ie   = Equivalent Stiffness required for stiffener: we*te^2 / 12  (Para A-9)")
                        End With
                        With Output_Start
                            .AddTable(Buffer_Main_Stiff)
                            .AddBlank()
                            .AddBlank()
                        End With
                    End If
                End With

                Return Output_Start
            Catch ex As Exception
                Throw ex
            End Try
        End Function


        ''' <summary>
        ''' Fills the combination set with wind combinations and, unless seismic is off, seismic
        ''' combinations, each using the service stress factor Service_SF. Each combination gets
        ''' Load_Factors.Clone, and the next combination is built by changing the same collection
        ''' further, as when the live factor is added to the dead + wind set.
        ''' </summary>
        Public Sub StdLoadCombinations(ByRef Combos As MecaLibrary.Meca_Loading.clsLoadCombo_Collection, IsGuyed As Boolean, IsHot As Boolean, Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria, Codes As Module_Codes.clsCodes)
            Dim ServiceLoads As Boolean = True
            Dim Load_Factors As New MecaLibrary.Meca_Loading.clsLoadFac_Collection
            Dim ServiceLoad_StressFactor As Boolean = False
            Dim Service_SF As Double

            Dim Extra_Disclaimer As Boolean = False

            Try

                Combos.ASD = True
                Combos.Automatic = True

                Combos.Description.Add("Wind Combinations:")

                ' Select Case on a Boolean: False (a non-ASD wind basis) gives SF 2.7 plus the
                ' explanatory note; the ServiceLoads variable is True, so that case covers ASD and
                ' gives 1.8.
                Select Case Codes.WindConversion.ASD
                    Case False
                        Service_SF = 2.7
                        Combos.Description.Add("  IS 6533 stress criteria is based upon limit states, and the IS 875 wind is based")
                        Combos.Description.Add("  upon service loads.  Since a wind code has been selected that is based upon Ultimate")
                        Combos.Description.Add("  loading, then there is an inconsistency.  To reconcile the load factors are kept to")
                        Combos.Description.Add("  be the same as indicated in IS 6533 Part 2 Para 6.5 and 9.1; however, since ultimate ")
                        Combos.Description.Add("  loads are generally about 1.5 times higher than service loads, the stress factor is")
                        Combos.Description.Add("  Multiplied by 1.5:  SF = 1.8*1.5 = 2.7")
                        Extra_Disclaimer = True
                    Case ServiceLoads
                        Service_SF = 1.8

                        If Codes.Wind = "Code_Wind_Indian" Then
                            Combos.Description.Add("  Use the standard load combinations in IS 6533 Part 2, Para 6.5 and 9.1.")
                        Else
                            Combos.Description.Add("  A wind criteria other than IS 875 has been specified.  Since the wind criteria")
                            Combos.Description.Add("  specified is based upon Service Loads (ASD), And IS 875 wind loads have the")
                            Combos.Description.Add("  same basis, use the same load combinations as those specified in ")
                            Combos.Description.Add("  IS 6533 Part 2, Para 6.5 and 9.1.")
                            Extra_Disclaimer = True
                        End If
                End Select

                ' 0.9·D + 1.6·W; the two Boolean flags passed with it differ from those of the D +
                ' WS combination below.
                Load_Factors.Clear()
                Load_Factors.AddDead(0.9)
                Load_Factors.AddWind(1.6)
                Combos.AddGuyorSelf("0.9*D+1.6*W", True, False, Service_SF, Load_Factors.Clone, IsGuyed)


                ' Live is added onto the same dead + wind factors, producing 0.9·D + 1.6·L +
                ' 1.6·W.
                Load_Factors.AddLive(1.6)
                Combos.AddGuyorSelf("0.9*D+1.6*L+1.6*W", True, False, Service_SF, Load_Factors.Clone, IsGuyed)

                ' Factors are reset for the unfactored dead plus static wind combination.
                Load_Factors.Clear()
                Load_Factors.AddDead(1.0)
                Load_Factors.AddWindStatic(1.0)
                Combos.AddGuyorSelf("D+WS", False, True, Service_SF, Load_Factors.Clone, IsGuyed)

                If Not Codes.Seismic = "Code_Seismic_None" Then

                    'Add normal Dead+Live and Seismic Combinations
                    Combos.Description.Add("")
                    Combos.Description.Add("Seismic Combinations:")
                    ' Only an "ASD" seismic basis resets Service_SF to 1.8; any other basis keeps
                    ' the value set in the wind section.
                    Select Case Codes.SeismicBasis
                        Case "ASD"
                            Service_SF = 1.8

                            If Codes.Seismic = "Code_Seismic_Indian" Then
                                Combos.Description.Add("  Use the standard combinations in IS 6533 Part 2, Para 6.5 and 9.1.")
                            Else
                                Combos.Description.Add("  A seismic criteria other than IS 1893 has been specified.  Since the seismic criteria")
                                Combos.Description.Add("  specified is based upon Service Loads (ASD), and IS 1893 seismic loads have the")
                                Combos.Description.Add("  same basis, it Is deemed acceptable to use the same load combinations as those")
                                Combos.Description.Add("  specified in IS 6533 Part 2, Para 6.5 and 9.1. ")
                                Extra_Disclaimer = True
                            End If
                    End Select

                    Combos.Description.Add("  IS 6533 Part 2 Para 9.1 only addresses wind, but it is applied to seismic also")
                    Load_Factors.Clear()
                    Load_Factors.AddDead(0.9)
                    Load_Factors.AddSeismic(1.6)
                    Combos.AddGuyorSelf("0.9*D+1.6*E", True, False, Service_SF, Load_Factors.Clone, IsGuyed)

                    Load_Factors.AddLive(1.6)
                    Combos.AddGuyorSelf("0.9*D+1.6*L+1.6*E", True, False, Service_SF, Load_Factors.Clone, IsGuyed)

                    Load_Factors.Clear()
                    Load_Factors.AddDead(1.0)
                    Load_Factors.AddSeismic(1.0)
                    Combos.AddGuyorSelf("D+E", False, True, Service_SF, Load_Factors.Clone, IsGuyed)

                End If

                ' The disclaimer is added once, if any branch reported that a non-Indian wind or
                ' seismic basis was mixed in.
                If Extra_Disclaimer Then Combos.AddDisclaimer()

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Copies the names and a deep copy of Allowables, so the copy's allowables can be rebuilt
        ''' without affecting this instance.
        ''' </summary>
        Friend Function Clone() As clsStress_Indian
            Dim Indian_Stress_New As New clsStress_Indian
            With Indian_Stress_New
                .CodeName = CodeName
                .CodeDesc = CodeDesc
                .Allowables = Allowables.Clone
            End With
            Return Indian_Stress_New
        End Function
    End Class
#End Region

#Region "Allowable Stress Indian"
    ''' <summary>
    ''' Allowable stress data for one element: mean diameter D and thickness t in metres, buckling
    ''' factors A and B, and Allow = 0.5·Fy·A·B. Actual_Stress multiplies Allow by 1000 to bring it
    ''' to pascals.
    ''' </summary>
    Public Class clsAllow_Indian
        Private _Allow As Double
        Private _D As Double
        Private _t As Double
        Private _B As Double
        Private _A As Double
        Public Sub New()

        End Sub
        Public Property Allow() As Double
            Get
                Return _Allow
            End Get
            Set(ByVal Value As Double)
                _Allow = Value
            End Set
        End Property
        Public Property A As Double
            Get
                Return _A
            End Get
            Set(value As Double)
                _A = value
            End Set
        End Property

        Public Property D As Double
            Get
                Return _D
            End Get
            Set(value As Double)
                _D = value
            End Set
        End Property
        Public Property t As Double
            Get
                Return _t
            End Get
            Set(value As Double)
                _t = value
            End Set
        End Property
        Public Property B As Double
            Get
                Return _B
            End Get
            Set(value As Double)
                _B = value
            End Set
        End Property
        ''' <summary>
        ''' The parameters shadow the fields, so each right-hand side is the argument, stored
        ''' through the property.
        ''' </summary>
        Public Sub SetAll(ByVal _Allow As Double, ByVal _A As Double, ByVal _D As Double, ByVal _t As Double, ByVal _B As Double)
            Allow = _Allow
            A = _A
            D = _D
            t = _t
            B = _B
        End Sub
        ''' <summary>
        ''' Field-by-field copy; all members are Doubles, so the copy shares nothing with the
        ''' original.
        ''' </summary>
        Friend Function Clone() As clsAllow_Indian
            Dim cl As New clsAllow_Indian
            With cl
                .Allow = Allow
                .A = A
                .D = D
                .t = t
                .B = B
            End With
            Return cl
        End Function
    End Class
    ''' <summary>
    ''' Ordered list of allowables, one per element, filled by Allow_Stress and read by element
    ''' index in Actual_Stress.
    ''' </summary>
    Public Class clsAllow_Indian_Collection
        Inherits CollectionBase
        ''' <summary>
        ''' An index past the end returns Nothing instead of throwing; a negative index still passes
        ''' the check and reaches the list, which throws.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsAllow_Indian
            Get
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return List(Index)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds and stores a new entry from the five values.
        ''' </summary>
        Public Sub Add(ByVal Allow As Double, ByVal A As Double, ByVal D As Double, ByVal t As Double, ByVal B As Double)
            Dim allowable As New clsAllow_Indian
            allowable.SetAll(Allow, A, D, t, B)
            List.Add(allowable)
        End Sub

        Public Sub Add(ByVal Allowable As clsAllow_Indian)
            List.Add(Allowable)
        End Sub

        ''' <summary>
        ''' Copies every entry through its Clone, so the new collection has its own objects in the
        ''' same order.
        ''' </summary>
        Friend Function Clone() As clsAllow_Indian_Collection
            Dim ns As New clsAllow_Indian_Collection
            Dim v As New clsAllow_Indian
            If List.Count > 0 Then
                For cntr As Integer = 0 To List.Count - 1
                    v = List.Item(cntr)
                    ns.Add(v.Clone)
                Next
            End If
            Return ns
        End Function
    End Class
#End Region

#Region "Actual Stress Indian"
    ''' <summary>
    ''' Stress results for one element under one load combination, in SI: forces in newtons,
    ''' stresses in pascals, plus unity ratios. Only Case1 is filled by Actual_Stress; Case2 stays
    ''' 0.
    ''' </summary>
    Public Class clsActual_Indian
        Private _ElBot As Double
        Private _Shear As Double
        Private _Moment As Double
        Private _Vertical As Double
        Private _fa As Double
        Private _fb As Double
        Private _Allow As Double
        ''' <summary>
        ''' Unity ratios compared by WorstRatio; the larger one is the element's result.
        ''' </summary>
        Private _Case1 As Double
        Private _Case2 As Double
        Private _LoadIndex As Integer
        Public Sub New()

        End Sub
        Public Property ElBot As Double
            Get
                Return _ElBot
            End Get
            Set(value As Double)
                _ElBot = value
            End Set
        End Property
        Public Property Shear As Double
            Get
                Return _Shear
            End Get
            Set(value As Double)
                _Shear = value
            End Set
        End Property
        Public Property Moment As Double
            Get
                Return _Moment
            End Get
            Set(value As Double)
                _Moment = value
            End Set
        End Property
        Public Property Vertical As Double
            Get
                Return _Vertical
            End Get
            Set(value As Double)
                _Vertical = value
            End Set
        End Property
        Public Property fa As Double
            Get
                Return _fa
            End Get
            Set(value As Double)
                _fa = value
            End Set
        End Property
        Public Property fb As Double
            Get
                Return _fb
            End Get
            Set(value As Double)
                _fb = value
            End Set
        End Property
        Public Property Case1 As Double
            Get
                Return _Case1
            End Get
            Set(value As Double)
                _Case1 = value
            End Set
        End Property
        Public Property Case2 As Double
            Get
                Return _Case2
            End Get
            Set(value As Double)
                _Case2 = value
            End Set
        End Property
        Public Property LoadIndex As Integer
            Get
                Return _LoadIndex
            End Get
            Set(value As Integer)
                _LoadIndex = value
            End Set
        End Property
        Public Property Allow As Double
            Get
                Return _Allow
            End Get
            Set(value As Double)
                _Allow = value
            End Set
        End Property
        Public Sub SetAll(ByVal _ElBot As Double, _Shear As Double, _Moment As Double, _Vertical As Double, ByVal _fa As Double, _fb As Double,
                          _Case1 As Double, _Case2 As Double, _LoadIndex As Integer)
            ElBot = _ElBot
            Shear = _Shear
            Moment = _Moment
            Vertical = _Vertical
            fa = _fa
            fb = _fb
            Case1 = _Case1
            Case2 = _Case2
            LoadIndex = _LoadIndex
        End Sub

        ''' <summary>
        ''' Returns the larger of Case1 and Case2. The controlling description is written only when
        ''' the caller passes a non-Nothing string, because the default Nothing argument skips both
        ''' assignments.
        ''' </summary>
        Public Function WorstRatio(Optional ByRef Controlling_Case As String = Nothing) As Double
            Try
                Dim ratio As Double
                ratio = MecaFunctions.Maxvalue(Case1, Case2)
                Select Case ratio
                    Case Case1
                        If Controlling_Case IsNot Nothing Then Controlling_Case = Desc_Case1()
                    Case Case2
                        If Controlling_Case IsNot Nothing Then Controlling_Case = Desc_Case2()
                End Select
                Return ratio
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Passing an empty string, rather than Nothing, is what makes WorstRatio fill in the
        ''' description.
        ''' </summary>
        Public Function Controlling_Case() As String
            Dim txt As String = ""
            Dim ratio As Double = WorstRatio(txt)
            Return txt
        End Function
        ''' <summary>
        ''' FAIL only when the worst ratio is strictly above 1.
        ''' </summary>
        Public Function Result() As String
            Dim ratio As Double = WorstRatio()
            If ratio > 1 Then
                Return "FAIL"
            Else
                Return "PASS"
            End If
        End Function
        Public Function Desc_Case1() As String
            Return "Combined Bending & Axial"
        End Function
        Public Function Desc_Case2() As String
            ' Case2 has no description, so a record where Case2 controls reports empty text.
            Return ""
        End Function
        ''' <summary>
        ''' Field-by-field copy used when a new worst result replaces the stored one, so later edits
        ''' to the source record do not change the stored worst.
        ''' </summary>
        Public Function Clone() As clsActual_Indian
            Dim cl As New clsActual_Indian
            With cl
                .ElBot = ElBot
                .Shear = Shear
                .Moment = Moment
                .Vertical = Vertical
                .fa = fa
                .fb = fb
                .Allow = Allow
                .Case1 = Case1
                .Case2 = Case2
                .LoadIndex = LoadIndex
            End With
            Return cl
        End Function
    End Class
    ''' <summary>
    ''' Ordered stress records, either one per element for a combination or the running worst per
    ''' element.
    ''' </summary>
    Public Class clsActual_Indian_Collection
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Same bounds behaviour as the allowables collection: past the end returns Nothing, and a
        ''' negative index reaches the list and throws.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsActual_Indian
            Get
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return List(Index)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Public Sub Add(ByVal ElBot As Double, Shear As Double, Moment As Double, Vertical As Double, ByVal fa As Double, ByVal fb As Double,
                       Case1 As Double, Case2 As Double, ByVal LoadIndex As Integer)
            Dim stresses As New clsActual_Indian
            With stresses
                .SetAll(ElBot, Shear, Moment, Vertical, fa, fb, Case1, Case2, LoadIndex)
            End With
            List.Add(stresses)
        End Sub
        Public Sub Add(ByVal ActualStress As clsActual_Indian)
            List.Add(ActualStress)
        End Sub
        ''' <summary>
        ''' The first failing record decides; an empty collection reports PASS.
        ''' </summary>
        Public Function Result() As String
            Try
                For Each curStress As clsActual_Indian In List
                    If curStress.Result = "FAIL" Then Return "FAIL"
                Next
                Return "PASS"
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Replaces the contents with NumEntries default records, so SetItem can later write to any
        ''' index from 0 to NumEntries - 1.
        ''' </summary>
        Public Sub CreateBlanks(NumEntries As Integer)
            List.Clear()
            Try
                For cntr As Integer = 0 To NumEntries - 1
                    Dim buffer As New clsActual_Indian
                    List.Add(buffer)
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Overwrites one position in place; the index must already exist, which CreateBlanks
        ''' guarantees for the worst-stress list.
        ''' </summary>
        Public Sub SetItem(ActStress As clsActual_Indian, Index As Integer)
            List(Index) = ActStress
        End Sub
        ''' <summary>
        ''' Axial stresses in pascals, in list order, for the pressure-stress step.
        ''' </summary>
        Public Function List_fa() As ArrayList
            Dim ls As New ArrayList
            Try
                For cntr As Integer = 0 To List.Count - 1
                    Dim curstress As clsActual_Indian = List.Item(cntr)
                    ls.Add(curstress.fa)
                Next
                Return ls
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Bending stresses in pascals, in list order, paired with List_fa by index.
        ''' </summary>
        Public Function List_fb() As ArrayList
            Dim ls As New ArrayList
            Try
                For cntr As Integer = 0 To List.Count - 1
                    Dim curstress As clsActual_Indian = List.Item(cntr)
                    ls.Add(curstress.fb)
                Next
                Return ls
            Catch ex As Exception
                Throw ex
            End Try
        End Function
    End Class
#End Region


End Module
