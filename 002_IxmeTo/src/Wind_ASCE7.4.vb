' Holds the wind-design inputs for one ASCE7 tower analysis and derives the gust effect factor G
' from them through a chain of helper functions. Calc_G calls Calc_Q, Calc_Zmean, Calc_Lzmean and
' Calc_Izmean, and each of these rebuilds Zmean from H(), so all of them depend on the shared
' RisElems collection and on the current Exposure letter. IsFlexible chooses between the rigid and
' flexible branches. The flexible branch also reads Nat_Freq from DynMode and damping through
' Beta, and DynMode and its siblings are normally supplied together through PassParams before G is
' requested. FileIO persists only the scalar inputs.
#Region "Imports"

Imports System.IO
Imports System.Math
Imports System.Windows.Forms
Imports MecaLibrary
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Module_ASCE7
Imports MecaLibrary.MecaTextFile
Imports MecaLibrary.MecaOutput.clsOutput_Collection
Imports MecaLibrary.MecaDLL_Syntax
Imports MecaLibrary.MecaInput
Imports Damp_Criteria_Module
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.MecaDoc
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.Meca_fileAscii
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.MecaStr
Imports System.Collections
Imports System.Windows
Imports System.Drawing
Imports MecaLibrary.MecaUnits.MecaUnits_Module
Imports MecaLibrary.MecaMath
Imports Bluebit.MatrixLibrary
Imports MecaLibrary.Meca_WindConversion
Imports MecaLibrary.Module_WindCodes
Imports MecaLibrary.Meca_WindOutput
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.Module_WindAreas

#End Region 'Imports

Partial Public Module Wind_ASCE7

    '''<summary>Combined Wind tower (in)elastic base shear and overturning moment analysis using ASCE7 provisions</summary>
#Region "ASCE7-10 and 16"

    '''<summary>Combined Wind tower (in)elastic base shear and overturning moment analysis using ASCE7 provisions</summary>
    Partial Public Class clsWind_ASCE716

#Region "Variables"

        'Code used for Wind Loading
        Private _CodeName As String
        Private _CodeDesc As String

        'Basic Parameters common to all Wind Codes
        Private _V As Double 'Basic wind speed in mph
        Private _Exposure As String
        Private _Category As Integer

        ''' <summary>
        ''' Both lists start empty rather than Nothing, so readers of List_Elev and WindPress get a
        ''' usable ArrayList until a caller replaces it.
        ''' </summary>
        Private _List_Elev As ArrayList = New ArrayList 'Elevations at which Pw is given
        Private _WindPress As ArrayList = New ArrayList 'Wind pressure 

        ''' <summary>
        ''' No default instance is created here; D() creates an empty collection on demand, but H()
        ''' iterates this field as it stands.
        ''' </summary>
        Private _RisElems As clsRisElem_Collection
        Private _WindAreas As clsWindArea_Collection

        Private _Elev_Adj As Double              'Manual Adjustment to elevation
        Private _Base_Dist As Double
        Private _Encl_Elev As Double                'Enclosure Elevation

        'Other MWFRS Parameters
        Private _Kd As Double
        Private _Kzt As Double

        'Damping
        Private _Damping_Struc As Double
        Private _Damping_Aero As Double

        ''' <summary>
        ''' These start as fresh objects and are replaced wholesale by PassParams, so the class then
        ''' shares the caller's instances instead of owning copies.
        ''' </summary>
        Private _DynMode As New clsDynMode 'Dynamic Modes
        Private _FEA As New clsRisFEA  'New FEA model

        Private _WindLoads As New clsMembJointLoad_Collection
        Private _Damping_Criteria As New clsDamp_Criteria

        Private _UserInput As clsUserInputCollection
        Private _Altitude As Double

#End Region 'Variables

#Region "Dynamic Properties"

        Public Property V() As Double
            Get
                Return _V
            End Get
            Set(ByVal value As Double)
                _V = value
            End Set
        End Property

        Public Property Exposure() As String
            Get
                ' An unrecognised or empty letter is overwritten in the field with "C" on read, so
                ' one read through this property also repairs what the field-based lookups (Alpha,
                ' Zg, Amean, Bmean, C, Zmin) later see.
                Select Case _Exposure
                    Case "A", "B", "C", "D"

                    Case Else
                        _Exposure = "C"
                End Select

                Return _Exposure
            End Get
            Set(ByVal value As String)
                _Exposure = value
            End Set
        End Property

        Public Property Category() As Integer
            Get
                Return _Category
            End Get
            Set(ByVal value As Integer)
                _Category = value
            End Set
        End Property

        Public Property List_Elev() As ArrayList
            Get
                Return _List_Elev
            End Get
            Set(ByVal value As ArrayList)
                _List_Elev = value
            End Set
        End Property

        Public Property WindPress() As ArrayList
            Get
                Return _WindPress
            End Get
            Set(ByVal value As ArrayList)
                _WindPress = value
            End Set
        End Property

        Public Property RisElems() As clsRisElem_Collection
            Get
                Return _RisElems
            End Get
            Set(ByVal value As clsRisElem_Collection)
                _RisElems = value
            End Set
        End Property

        Public Property WindAreas() As clsWindArea_Collection
            Get
                Return _WindAreas
            End Get
            Set(ByVal value As clsWindArea_Collection)
                _WindAreas = value
            End Set
        End Property

        Public Property Elev_Adj() As Double
            Get
                Return _Elev_Adj
            End Get
            Set(ByVal value As Double)
                _Elev_Adj = value
            End Set
        End Property

        Public Property Base_Dist() As Double
            Get
                Return _Base_Dist
            End Get
            Set(ByVal value As Double)
                _Base_Dist = value
            End Set
        End Property

        Public Property Encl_Elev() As Double
            Get
                Return _Encl_Elev
            End Get
            Set(ByVal value As Double)
                _Encl_Elev = value
            End Set
        End Property

        Public Property Kd() As Double
            Get
                ' Any zero or negative factor is replaced by 1 and stored, so an unset Kd never
                ' zeroes a product.
                If _Kd <= 0 Then
                    _Kd = 1
                End If

                Return _Kd
            End Get
            Set(ByVal value As Double)
                _Kd = value
            End Set
        End Property

        Public Property Kzt() As Double
            Get
                ' Only an exact zero is defaulted to 1 and stored; a negative Kzt passes through
                ' unchanged, unlike Kd.
                If _Kzt = 0 Then
                    _Kzt = 1
                End If

                Return _Kzt
            End Get
            Set(ByVal value As Double)
                _Kzt = value
            End Set
        End Property

        Public Property Damping_Struc() As Double
            Get
                Return _Damping_Struc
            End Get
            Set(ByVal value As Double)
                _Damping_Struc = value
            End Set
        End Property

        Public Property Damping_Aero() As Double
            Get
                Return _Damping_Aero
            End Get
            Set(ByVal value As Double)
                _Damping_Aero = value
            End Set
        End Property

        Public Property UserInput() As clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As clsUserInputCollection)
                _UserInput = value
            End Set
        End Property

#End Region 'Dynamic Properties

#Region "Code Specific Properties"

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

        ''' <summary>
        ''' A new conversion object is built on every read from the current V and Category, so later
        ''' changes to either show up on the next read.
        ''' </summary>
        Public ReadOnly Property Basis() As clsWindConversion
            Get
                Dim MW As New clsWindConversion
                Dim R As Double 'Mean recurrence interval in years

                ' Category picks the mean recurrence interval: 1 gives 300 years, 2 gives 700, and
                ' 3, 4 or any other value, including an unset 0, gives 1700.
                Select Case Category
                    Case 1
                        R = 300.0
                    Case 2
                        R = 700.0
                    Case 3, 4
                        R = 1700.0
                    Case Else
                        R = 1700.0
                End Select

                'Wind map is in ULTIMATE MRI
                MW.SetAll("ASCE 7-10", V, 3.0, R, False)

                Return MW
            End Get
        End Property
        Public Property WindLoads() As clsMembJointLoad_Collection
            Get
                Return _WindLoads
            End Get
            Set(value As clsMembJointLoad_Collection)
                _WindLoads = value
            End Set
        End Property

        Public Property Damp_Criteria() As clsDamp_Criteria
            Get
                Return _Damping_Criteria
            End Get
            Set(value As clsDamp_Criteria)
                _Damping_Criteria = value
            End Set
        End Property

        Public Property DynMode() As clsDynMode
            Get
                Return _DynMode
            End Get
            Set(ByVal value As clsDynMode)
                _DynMode = value
            End Set
        End Property

        Public Property FEA() As clsRisFEA
            Get
                Return _FEA
            End Get
            Set(ByVal value As clsRisFEA)
                _FEA = value
            End Set
        End Property

        Public Property Altitude() As Double
            Get
                Return _Altitude
            End Get
            Set(ByVal value As Double)
                _Altitude = value
            End Set
        End Property


#End Region 'Code Specific Properties

#Region "Code Specific Functions"


        ''' <summary>
        ''' Alpha and Zg are used together in Calc_Kz as the power-law exponent and gradient height;
        ''' they read the raw field, so they rely on it already holding A to D, which the
        ''' constructor ensures by setting "C".
        ''' </summary>
        Public Function Alpha() As Double
            Select Case _Exposure
                Case "A"
                    Return 5.0
                Case "B"
                    Return 7.0
                Case "C"
                    Return 9.5
                Case "D"
                    Return 11.5
            End Select
        End Function

        Public Function Zg() As Double
            Select Case _Exposure
                Case "A"
                    Return 1500.0
                Case "B"
                    Return 1200.0
                Case "C"
                    Return 900.0
                Case "D"
                    Return 700.0
            End Select
        End Function

        Public Function Atri() As Double
            Select Case _Exposure
                Case "A"
                    Return 0.2
                Case "B"
                    Return 1.0 / 7.0
                Case "C"
                    Return 1.0 / 9.5
                Case "D"
                    Return 1.0 / 11.5
            End Select
        End Function

        Public Function Btri() As Double
            Select Case _Exposure
                Case "A"
                    Return 0.64
                Case "B"
                    Return 0.84
                Case "C"
                    Return 1.0
                Case "D"
                    Return 1.07
            End Select
        End Function

        ''' <summary>
        ''' Amean and Bmean feed Calc_Vzmean, C feeds Calc_Izmean and Zmin feeds Calc_Zmean, each
        ''' keyed on the same exposure letter.
        ''' </summary>
        Public Function Amean() As Double
            Select Case _Exposure
                Case "A"
                    Return 1.0 / 3.0
                Case "B"
                    Return 0.25
                Case "C"
                    Return 1.0 / 6.5
                Case "D"
                    Return 1.0 / 9.0
            End Select
        End Function

        Public Function Bmean() As Double
            Select Case _Exposure
                Case "A"
                    Return 0.3
                Case "B"
                    Return 0.45
                Case "C"
                    Return 0.65
                Case "D"
                    Return 0.8
            End Select
        End Function

        Public Function C() As Double
            Select Case _Exposure
                Case "A"
                    Return 0.45
                Case "B"
                    Return 0.3
                Case "C"
                    Return 0.2
                Case "D"
                    Return 0.15
            End Select
        End Function

        Public Function Zmin() As Double
            Select Case _Exposure
                Case "A"
                    Return 60.0
                Case "B"
                    Return 30.0
                Case "C"
                    Return 15.0
                Case "D"
                    Return 7.0
            End Select
        End Function

        ''' <summary>
        ''' Eps and L read through the Exposure property, so an invalid letter is first normalised
        ''' to "C" before the lookup; both feed Calc_Lzmean.
        ''' </summary>
        Public Function Eps() As Double
            Select Case Exposure
                Case "A"
                    Return 1.0 / 2.0
                Case "B"
                    Return 1.0 / 3.0
                Case "C"
                    Return 1.0 / 5.0
                Case "D"
                    Return 0.125
            End Select
        End Function

        Public Function L() As Double
            Select Case Exposure
                Case "A"
                    Return 180.0
                Case "B"
                    Return 320.0
                Case "C"
                    Return 500.0
                Case "D"
                    Return 650.0
            End Select
        End Function

#End Region 'Code Specific Functions

#Region "Files"

        '''<summary>Reads or Writes Input data to/from .Tri Data File</summary>
        Public Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)
            Dim Prefix As String

            Try
                ' Only the prefix is upper-cased; the suffixes are appended afterwards, so the Kd
                ' key is written and looked up as "CODES.WIND_ASCE710.Kd" with mixed case.
                Prefix = UCase("CODES.WIND_ASCE710.")

                'Function/Sub Argument passed by Reference so we can modify its value
                LineIO(objSR, objSW, ReadOrWrite, Prefix & "V", V, 120)
                ' Properties passed to a ByRef parameter are copied in and written back through
                ' the setter after the call, so a read sets V, Exposure, Kd and Altitude. The last
                ' argument is the default value. Category, Kzt, damping and the other inputs are
                ' not persisted here.
                LineIO(objSR, objSW, ReadOrWrite, Prefix & "EXPOSURE", Exposure, "C")
                LineIO(objSR, objSW, ReadOrWrite, Prefix & "Kd", Kd, 1)
                LineIO(objSR, objSW, ReadOrWrite, Prefix & "ALTITUDE", Altitude, 0)

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Assigns references, so later changes made by the caller to these FEA, mode and damping
        ''' objects are seen by Nat_Freq and Calc_G.
        ''' </summary>
        Public Sub PassParams(_FEA As clsRisFEA, DynMode1 As clsDynMode, Damp_Criteria1 As clsDamp_Criteria)
            FEA = _FEA
            DynMode = DynMode1
            Damp_Criteria = Damp_Criteria1
        End Sub

#End Region ' Files

#Region "Forms"

#End Region ' Forms

#Region "Constructors"
        Public Sub New()

            MyBase.New()

            ' These defaults match the FileIO defaults for V, Exposure and Kd, so a new object and
            ' one read from a file lacking those keys start the same.
            V = 120.0 'mph
            Exposure = "C"
            Kd = 1.0

        End Sub

#End Region 'Constructors

#Region "Calculations"

    ''' <summary>
    ''' Takes the frequency from DynMode and substitutes 1.0 Hz when it is zero or negative, so the
    ''' divisions and the logarithm in Calc_G's flexible branch always get a positive frequency.
    ''' </summary>
    Public ReadOnly Property Nat_Freq() As Double
        Get
            Nat_Freq = DynMode.Frequency
            If Nat_Freq <= 0 Then
                Nat_Freq = 1.0
            End If

        End Get

    End Property

        ''' <summary>
        ''' Height above ground is Elev plus Base_Dist, with anything at or below 15 ft held at 15.
        ''' Example, Exposure C at 33 ft: 2.01 × (33/900)^(2/9.5) ≈ 2.01 × 0.499 ≈ 1.00.
        ''' </summary>
        Private Function Calc_Kz(Elev As Double) As Double
            Dim temp As Double

            Try
                If Elev + Base_Dist <= 15.0 Then
                    temp = 2.01 * (15.0 / Zg()) ^ (2.0 / Alpha())
                Else
                    temp = 2.01 * ((Elev + Base_Dist) / Zg()) ^ (2.0 / Alpha())
                End If

                Return temp

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        '''<summary> ' in feet</summary>
        Private Function Calc_Lzmean(Optional ByRef Output As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Dim Lzmean As Double
            Dim Zmean As Double
            Dim tmp As clsOutput_Collection = Nothing

            Try
                ' Zmean is recomputed from H() on every call rather than cached, so it follows any
                ' change to RisElems or Exposure.
                Zmean = Calc_Zmean(tmp, "ENGLISH")  'Per ASCE7, this parameter is defined using ENGLISH ONLY

                ' Example, Exposure C with H = 100 ft: Zmean = 60, so Lzmean = 500 × (60/33)^0.2 ≈
                ' 500 × 1.127 ≈ 564 ft. The value is always in feet; Units only labels the output
                ' row.
                Lzmean = L() * (Zmean / 33) ^ Eps()

                If Not Output Is Nothing Then
                    Output.Add("Lzmean", "l * (Zmean / 33) ^ eps", Lzmean, Units)
                End If

                Return Lzmean

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Private Function Calc_Izmean(Optional ByRef Output As clsOutput_Collection = Nothing,
                                     Optional ByVal Units As String = "ENGLISH") As Double
            Dim Izmean As Double
            Dim Zmean As Double
            Dim tmp As clsOutput_Collection = Nothing

            Try
                Zmean = Calc_Zmean(tmp, "ENGLISH") 'Per ASCE7, this parameter is defined using ENGLISH ONLY

                ' In VB the / operator gives a Double, so 1 / 6 is about 0.1667 and not integer
                ' zero. Example, Exposure C at Zmean = 60: 0.2 × (33/60)^(1/6) ≈ 0.2 × 0.905 ≈
                ' 0.181.
                Izmean = C() * (33 / Zmean) ^ (1 / 6)

                If Not Output Is Nothing Then
                    Output.Add("Izm", "c * (33 / Zmean) ^ (1 / 6)", Izmean, Units)
                End If

                Return Izmean

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Private Function Calc_Vzmean(Optional ByRef Output As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Dim Vzmean As Double
            Dim Zmean As Double
            Dim tmp As clsOutput_Collection = Nothing

            Try
                Zmean = Calc_Zmean(tmp, "ENGLISH")       'Per ASCE7, this parameter is defined using ENGLISH ONLY

                ' The factor 1.46667 converts mph to ft/s. Example, Exposure C, Zmean = 60, V =
                ' 120: 0.65 × (60/33)^(1/6.5) × 176 ≈ 0.65 × 1.096 × 176 ≈ 125 ft/s.
                Vzmean = Bmean() * (Zmean / 33) ^ Amean() * V * 1.46667 'Hourly average wind Speed at height Zmean

                If Not Output Is Nothing Then
                    Output.Add("V0", "Wind Velocity converted to " & Unit_Velocity_Basic.UnitStr(Units), V * 80 / 66, "ENGLISH", Unit_Velocity_Basic)
                    Output.Add("VZmean", "Bmean * (Zmean/33)^Amean * V0", Vzmean, Units, Unit_Velocity_Basic)
                End If

                Return Vzmean

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Private Function Beta() As Double
            ' A zero structural damping is replaced by 0.002 and stored in the property, so the
            ' default persists after the first call.
            If Damping_Struc = 0.0 Then 'Input in fraction of total critical damping (e.g.: 0.02 per API 530 Part 5 Wind Loads Eq 36)
                Damping_Struc = 0.002
            End If

            ' The total damping ratio is the sum of both parts and becomes the divisor of the
            ' resonant term in Calc_G.
            Beta = Damping_Struc + Damping_Aero

            'API 530 Part 5 Wind Loads
            Return Beta
        End Function

        Private Function Calc_G(Optional ByRef Output As clsOutput_Collection = Nothing,
                                Optional ByVal Units As String = "ENGLISH") As Double
            Dim G As Double
            Dim Q As Double
            Dim IsFlex As Boolean
            Dim Zmean, Lzmean, Izmean As Double
            Dim tmp As clsOutput_Collection = Nothing

            Try
                'Tri 6 is based on Wind include Dynamic analysis when premitted.
                Q = Calc_Q(tmp, "ENGLISH")

                'Check if structure is flexible or dynamically sensitive
                'to account for Elev as well as to display natural frequencies.
                IsFlex = IsFlexible(Nothing)

                ' Each helper receives tmp by reference, so tmp is reset before every call to keep
                ' the helpers from writing into a collection another helper may have filled.
                tmp = Nothing
                Zmean = Calc_Zmean(tmp, "ENGLISH")

                tmp = Nothing
                Lzmean = Calc_Lzmean(tmp, "ENGLISH")

                tmp = Nothing
                Izmean = Calc_Izmean(tmp, "ENGLISH")

                If Not IsFlex Then

                    Dim g1 As Double
                    Dim g2 As Double

                    'CIRCULAR STRUCTURE - C8.7.1.
                    g1 = 0.925 * ((1.0 + 1.7 * 3.4 * Izmean * Q) / (1.0 + 1.7 * 3.4 * Izmean))
                    g2 = 0.85

                    If Not Output Is Nothing Then
                        Output.Add("G1", ".925*((1+1.7*3.4*Izmean*Q)/(1+1.7*3.4*Izmean))", g1, Units)
                        Output.Add("G2", "Constant value of 0.85 for rigid structure f > 1Hz", g2, Units)
                    End If

                    G = Min(g1, g2)

                    If Not Output Is Nothing Then
                        Output.Add("G", "Lessor of G1 Or G2", G, Units)
                    End If

                Else
                    If Not Output Is Nothing Then
                        Output.AddLine("Gust factor (Flexible Or Dynamically sensitive Structure) :  ")
                    End If

                    Dim Vzmean As Double
                    Dim N1 As Double
                    Dim Rn As Double
                    Dim Nh As Double
                    Dim Rh As Double
                    Dim Nb As Double
                    Dim Rb As Double
                    Dim Nd As Double
                    Dim Rd As Double
                    Dim InnerExp As Double
                    Dim R As Double
                    Dim gust As Double

                    'FLEXIBLE (Dynamically Sensitive) STRUCTURE - C8.7.1.
                    'Natural frequency, N1 (Hz)
                    Vzmean = Calc_Vzmean(Output, Units)
                    ' Reduced frequency. Example: f = 1 Hz, Lzmean = 564 ft and Vzmean = 125 ft/s
                    ' give N1 ≈ 4.5.
                    N1 = Nat_Freq * Lzmean / Vzmean

                    If Not Output Is Nothing Then
                        Output.Add("N1", "f * Lzmean / VZmean", N1, Units, Unit_Hz)
                    End If

                    'Calculate Rn 
                    Rn = 7.465 * N1 / (1 + 10.302 * N1) ^ (5.0 / 3.0)

                    If Not Output Is Nothing Then
                        Output.Add("Rn", "7.465 * N1 / (1 + 10.302 * N1)^(5/3)", Rn, Units)
                    End If

                    'Calculate Nh and Rh
                    Nh = 4.6 * Nat_Freq * H() / Vzmean

                    If Not Output Is Nothing Then
                        Output.Add("nh", "4.6 * f * h / VZmean", Nh, Units)
                    End If

                    ' The guard avoids dividing by zero. As nh tends to 0, the expression tends to
                    ' 1 − 2nh/3, so 1 is its limit. The Rb and Rd branches follow the same rule.
                    If Nh = 0.0 Then
                        Rh = 1.0

                        If Not Output Is Nothing Then
                            Output.Add("Rh", "Constant value of 1", Rh, Units)
                        End If
                    Else
                        Rh = 1.0 / Nh - (1.0 / (2.0 * Nh ^ 2)) * (1.0 - Exp(-2.0 * Nh))

                        If Not Output Is Nothing Then
                            Output.Add("Rh", "(1 / nh) - (1 / (2 * nh^2)) *(1 - Exp(-2*nh))", Rh, Units)
                        End If
                    End If

                    'Calculate Nb and Rb
                    Nb = 4.6 * Nat_Freq * D() / Vzmean

                    If Not Output Is Nothing Then
                        Output.Add("nb", "4.6 * f * b / VZmean", Nb, Units)
                    End If

                    If Nb = 0.0 Then
                        Rb = 1.0

                        If Not Output Is Nothing Then
                            Output.Add("Rb", "Constant value of 1", Rb, Units)
                        End If
                    Else
                        Rb = 1.0 / Nb - (1.0 / (2.0 * Nb ^ 2)) * (1.0 - Exp(-2.0 * Nb))

                        If Not Output Is Nothing Then
                            Output.Add("Rb", "(1 / nb) - (1 / (2 * nb^2)) * (1 - Exp(-2 * nb))", Rb, Units)
                        End If
                    End If

                    'Calculate Nd and Rd
                    Nd = 15.4 * Nat_Freq * D() / Vzmean

                    If Not Output Is Nothing Then
                        Output.Add("nd", "15.4 * f * d / VZmean", Nd, Units)
                    End If

                    If Nd = 0.0 Then
                        Rd = 1.0

                        If Not Output Is Nothing Then
                            Output.Add("Rd", "Constant value of 1", Rd, Units)
                        End If
                    Else
                        Rd = 1.0 / Nd - (1.0 / (2.0 * Nd ^ 2)) * (1.0 - Exp(-2.0 * Nd))

                        If Not Output Is Nothing Then
                            Output.Add("Rd", "(1 / nd) - (1 / (2 * nd^2)) * (1 - Exp(-2 * nd))", Rd, Units)
                        End If
                    End If

                    ' / and * have equal precedence and run left to right, so this is (1/Beta) ×
                    ' Rn × Rh × Rb × (0.53 + 0.47 Rd). Lower total damping therefore raises R.
                    InnerExp = 1 / Beta() * Rn * Rh * Rb * (0.53 + 0.47 * Rd)
                    R = Sqrt(InnerExp)

                    If Not Output Is Nothing Then
                        Output.Add("R", "Sqrt((1 / Beta) * Rn * Rh * Rb * (.53 + .47 * Rd))", R, Units)
                    End If

                    'Calculate gust factor using unsimplified equation, Eq.26.9.2
                    gust = 3.5
                    ' The peak factor needs 2·ln(3600·f) positive, that is f above 1/3600 Hz.
                    ' Example: f = 1 gives sqrt(16.38) + 0.577/4.05 ≈ 4.05 + 0.14 ≈ 4.19.
                    gust = (2.0 * Log(3600 * Nat_Freq)) ^ 0.5 + 0.577 / (2.0 * Log(3600 * Nat_Freq)) ^ 0.5

                    If Not Output Is Nothing Then
                        Output.Add("g", "(2 * Ln(3600 * NF1))^0.5 + 0.577 / (2 * Ln(3600 * NF1))^0.5", gust, Units)
                    End If

                    ' With R = 0, the root reduces to 3.4·Q and G equals the rigid g1, so the
                    ' flexible result differs from the rigid one only through the resonant term,
                    ' and it is not capped at 0.85.
                    G = 0.925 * ((1 + 1.7 * Izmean * (3.4 ^ 2 * Q ^ 2 + gust ^ 2 * R ^ 2) ^ 0.5) / (1.0 + 1.7 * 3.4 * Izmean))

                    If Not Output Is Nothing Then
                        Output.Add("G", ".925*((1+1.7*Izm*(3.4^2 * Q^2 +g^2 * R^2)^.5)/(1+1.7*3.4*Izm))", G, Units)
                    End If

                End If

                Return G

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        Private Function H() As Double
            ' The maximum starts at 0, so an empty collection or all non-positive elevations give
            ' H = 0, and Calc_Zmean then falls back to Zmin.
            Dim R As Double = 0.0

            Try

                'NOTE: Add in Antennas and/or Appurtenances in Final Analysis

                For Each RE As clsRisElem In RisElems
                    If RE.Elev > R Then
                        R = RE.Elev
                    End If

                Next RE

                H = R

            Catch ex As Exception
                Throw ex
            End Try

            Return H

        End Function

        Private Function D() As Double
            ' An empty collection is created lazily and kept in RisElems, so D() never calls AvgOD
            ' on Nothing.
            If RisElems Is Nothing Then
                RisElems = New clsRisElem_Collection
            End If

            ' This single value serves as b in Calc_Q and as both b and d in Calc_G's flexible
            ' branch.
            Return RisElems.AvgOD("Whole Stack", "OD")

        End Function

        '''<summary>in feet</summary>
        Private Function Calc_Zmean(Optional ByRef Output As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Dim Zmean As Double
            Try

                ' Zmean is the larger of Zmin and 0.6·H. Example, Exposure C: H = 100 gives 60,
                ' while H = 20 gives 12, which is below 15, so Zmean = 15.
                If Zmin() > 0.6 * H() Then
                    Zmean = Zmin()

                    If Not Output Is Nothing Then
                        Output.Add("Zmean", "Equal to Zmin", Zmean, Units)
                    End If

                Else
                    Zmean = 0.6 * H()

                    If Not Output Is Nothing Then
                        Output.Add("Zmean", "0.6 * H", Zmean, Units)
                    End If

                End If

            Catch ex As Exception
                Throw ex
            End Try

            Return Zmean
        End Function

        Private Function Calc_qz(Elev As Double, Optional Units As String = "ENGLISH", Optional output As clsOutput_Collection = Nothing) As Double
            Dim qz As Double
            Try

                'THIS FUNCTION IS NOT BEING USED ANYMORE AS WE OPTED TO REPLACE WIND PRESSURES EVALUATION USING A TABLE WITH
                'A STRUCTURAL ENGINEER CALCULATION PACK

                'ASCE7-10 Equation 30.3.1

                'Equivalent flat ground wind speed
                Dim tmp As clsOutput_Collection = Nothing
                ' Ke is always requested in English units, and its output rows go to a discarded
                ' collection.
                Dim Ke As Double = Calc_Ke("ENGLISH", tmp)

                'Velocity pressure
                qz = 0.00256 * Calc_Kz(Elev) * Kzt * Ke * V ^ 2

                ' Only the formula label changes with Units; the value is always the English psf
                ' result, and the second branch tags it as "ENGLISH".
                If Units = "ENGLISH" Then
                    If Not output Is Nothing Then output.Add("qz", "0.00256 * Kzt * Kd * Ke * V^2 * I", qz, Units, Unit_WindPress)
                Else
                    If Not output Is Nothing Then output.Add("qz", "0.613 * Kzt * Kd * Ke * V^2 * I", qz, "ENGLISH", Unit_WindPress)
                End If

                'qz calculated with V in MPH results in psf
                Return qz

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        Private Function Calc_Q(Optional ByRef Output As clsOutput_Collection = Nothing,
                                Optional ByVal Units As String = "ENGLISH") As Double
            Dim Lzmean As Double
            Dim Q As Double
            Dim tmp As clsOutput_Collection = Nothing

            Try

                Lzmean = Calc_Lzmean(tmp, "ENGLISH")
                ' D() is evaluated before H(), so it creates an empty RisElems if none is set.
                ' Example: b = 10 ft, h = 100 ft and Lzmean = 564 ft give (0.195)^0.63 ≈ 0.357,
                ' then 1/(1 + 0.225) ≈ 0.816, so Q ≈ 0.90.
                Q = Sqrt(1.0 / (1.0 + 0.63 * ((D() + H()) / Lzmean) ^ 0.63))

                If Not Output Is Nothing Then
                    Output.Add("Q", "Sqrt(1/(1+.63*((b+h)/Lzmean)^.63))", Q, Units)
                End If

            Catch ex As Exception
                Throw ex
            End Try

            Return Q

        End Function

#End Region 'Calculations


#Region "Ascii Output"

#End Region 'Ascii Output
    End Class
#End Region

End Module
