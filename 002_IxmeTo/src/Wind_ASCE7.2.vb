' Builds ASCE 7-05 seismic load combinations and back-solves an equivalent wind speed from a
' pressure. It also holds ASCE 7-10 wind input and derives the exposure-dependent terrain
' constants, the velocity pressure coefficient Kz and the gust factor G from it. In the 7-10
' class, the Exposure letter is the shared state behind every table function, and those functions
' feed Calc_Kz, Calc_Lzmean, Calc_Izmean and Calc_Vzmean. Calc_G then combines them with the
' frequency and damping reached through DynMode and FEA, which PassParams supplies. FileIO stores
' only V, Exposure and Kd.
Imports MecaLibrary.Meca_WindConversion
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaInput
Imports Damp_Criteria_Module
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Module_WindAreas
Imports Module_Codes
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.MembJointLoads

Partial Public Module Wind_ASCE7

    Partial Public Class clsWind_ASCE705
        ''' <summary>
        ''' Adds seismic combinations to Combos only when a seismic code other than
        ''' "Code_Seismic_None" is chosen; otherwise Combos is left untouched. Stress_ASD picks
        ''' between the three ASD combinations (Sec 2.4) and the three strength combinations (Sec
        ''' 2.3), each written with its description text.
        ''' </summary>
        Public Sub StdSeismicCombinations(ByRef Combos As clsLoadCombo_Collection, ByVal Stress_ASD As Boolean, ByVal SF As Single, ByVal IsGuyed As Boolean, ByVal Codes As clsCodes)

            ' A single factor list is reused for every combination: it is cleared before each one
            ' is filled, and its Clone is what gets handed to Combos.
            Dim LoadFac As New clsLoadFac_Collection

            Try
                If Codes.Seismic <> "Code_Seismic_None" Then
                    If Codes.SeismicBasis = "ASD" Then
                        ' SF is passed ByVal, so the division changes only the value used here and
                        ' shown in the description; for example, SF = 1.333 becomes 0.889, printed
                        ' with format "#.###".
                        SF /= 1.5
                        With Combos.Description
                            .Add("  Since ASCE 7-05 is based upon Strength loads for seismic and the seismic criteria selected")
                            .Add("  uses ASD loads, we adjust the Stress Factor by dividing it by 1.5.  SF = " & Format(SF, "#.###"))
                        End With
                    Else
                        ' Since based upon Strength loads, don't adjust the factor
                    End If
                    If Stress_ASD = True Then
                        With Combos.Description
                            .Add("  Based upon ASCE 7-05 for ASD Loads (Sec 2.4)")
                        End With
                        ' Now add in the Seismic Combos (Only adjust for the SF factor)
                        LoadFac.Clear()
                        LoadFac.AddDead(1)
                        LoadFac.AddSeismic(0.7)
                        LoadFac.AddSeismicVer(0.7)
                        Combos.AddGuyorSelf("D + 0.7*(Eh+Ev)", True, True, SF, LoadFac.Clone, IsGuyed)

                        LoadFac.Clear()
                        LoadFac.AddDead(1)
                        LoadFac.AddLive(0.75)
                        ' This is the 0.75 live-load share applied to the 0.7 seismic factor, so
                        ' 0.75 × 0.7 = 0.525 on both the horizontal and vertical seismic parts.
                        LoadFac.AddSeismic(0.525)
                        LoadFac.AddSeismicVer(0.525)
                        Combos.AddGuyorSelf("D+0.75*L+0.75*0.7*(Eh+Ev)", True, True, SF, LoadFac.Clone, IsGuyed)

                        LoadFac.Clear()
                        LoadFac.AddDead(0.6)
                        LoadFac.AddSeismic(0.7)
                        ' A negative vertical factor models Eh - Ev, so vertical seismic acts
                        ' against the reduced 0.6 dead load in the uplift case.
                        LoadFac.AddSeismicVer(-0.7)
                        Combos.AddGuyorSelf("0.6*D+0.7*(Eh-Ev)", True, False, SF, LoadFac.Clone, IsGuyed)
                    Else
                        With Combos.Description
                            .Add("  Based upon ASCE 7-05 for Strength Loads (Sec 2.3)")
                        End With
                        ' Now add in the Seismic Combos (Only adjust for the SF factor)
                        LoadFac.Clear()
                        LoadFac.AddDead(1.2)
                        LoadFac.AddLive(1)
                        LoadFac.AddSeismic(1)
                        LoadFac.AddSeismicVer(1)
                        ' Uses the same pair of Boolean flags as the ASD uplift case (True,
                        ' False), while the last strength combination below uses False, True.
                        ' These flags are the only difference in how AddGuyorSelf receives
                        ' combinations of each basis.
                        Combos.AddGuyorSelf("1.2*D+1.0*L+1.0*(Eh+Ev)", True, False, SF, LoadFac.Clone, IsGuyed)

                        LoadFac.Clear()
                        LoadFac.AddDead(0.9)
                        LoadFac.AddSeismic(1)
                        LoadFac.AddSeismicVer(-1)
                        Combos.AddGuyorSelf("0.9*D+1.0*(Eh-Ev)", True, False, SF, LoadFac.Clone, IsGuyed)

                        LoadFac.Clear()
                        LoadFac.AddDead(1)
                        LoadFac.AddSeismic(0.7)
                        LoadFac.AddSeismicVer(0.7)
                        ' This service-level D + 0.7(Eh+Ev) combination is added even under
                        ' strength design, carrying the opposite flag pattern from the two
                        ' factored combinations above.
                        Combos.AddGuyorSelf("D+0.7*(Eh+Ev)", False, True, SF, LoadFac.Clone, IsGuyed)
                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Finds the wind speed whose pressure equals Press at elevation Elev by fixed-point
        ''' iteration. The speed guess feeds the gust factor, and the gust factor feeds back into
        ''' the speed.
        ''' </summary>
        Public Function Equiv_Speed_ASCE705(ByVal Elev As Double, ByVal Press As Double) As Double
            Try
                Dim Kz, Kzt, I, EF, NewValue As Double
                Kz = Calc_Kz(Elev)
                ' Topographic factor and the EF term are fixed at 1, so only Kz and the importance
                ' factor scale the pressure.
                Kzt = 1.0
                I = Importance_Factor()
                EF = 1.0
                ' Starts from a 100 guess. After the loop, V_Input stays at the last guess, which
                ' is within 0.25 of the value returned.
                NewValue = 100
                Do
                    ' V_Input is set before Calc_G so the gust factor is worked out for the
                    ' current guess.
                    V_Input = NewValue
                    Dim Gust As Double
                    Gust = Calc_G(Nothing, "ENGLISH")
                    Dim qz As Double = Press / Gust
                    ' Inverts qz = 0.00256·Kz·Kzt·I·V². For example, Press = 30, Gust = 0.85, Kz =
                    ' I = 1 gives qz = 35.29 and V = √(35.29/0.00256) ≈ 117.4.
                    NewValue = (qz / (0.00256 * Kz * EF * Kzt * I)) ^ 0.5
                Loop Until Math.Abs(NewValue - V_Input) < 0.25
                Return NewValue
            Catch ex As Exception
                Throw ex
            End Try
        End Function
    End Class

    Partial Public Class clsWind_ASCE710
        Private _CodeName As String
        Public Property CodeName() As String
            Get
                Return _CodeName
            End Get
            Set(ByVal Value As String)
                _CodeName = Value
            End Set
        End Property
        Private _CodeDesc As String
        Public Property CodeDesc() As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal Value As String)
                _CodeDesc = Value
            End Set
        End Property
        Private _V As Double

        Private _Exposure As String
        Private _Category As Integer
        Public Property V() As Double
            Get
                Return _V
            End Get
            Set(ByVal Value As Double)
                _V = Value
            End Set
        End Property
        ''' <summary>
        ''' Reading the property replaces any value outside A–D, including Nothing, with "C" and
        ''' stores it back. The setter itself accepts any string.
        ''' </summary>
        Public Property Exposure() As String
            Get
                Select Case _Exposure
                    Case "A", "B", "C", "D"
                    Case Else
                        _Exposure = "C"
                End Select
                Return _Exposure
            End Get
            Set(ByVal Value As String)
                _Exposure = Value
            End Set
        End Property
        Public Property Category() As Integer
            Get
                Return _Category
            End Get
            Set(ByVal Value As Integer)
                _Category = Value
            End Set
        End Property
        Private _List_Elev As New ArrayList
        Public Property List_Elev() As ArrayList
            Get
                Return _List_Elev
            End Get
            Set(ByVal Value As ArrayList)
                _List_Elev = Value
            End Set
        End Property
        Private _WindPress As New ArrayList
        Public Property WindPress() As ArrayList
            Get
                Return _WindPress
            End Get
            Set(ByVal Value As ArrayList)
                _WindPress = Value
            End Set
        End Property

        Private _RisElems As clsRisElem_Collection

        Public Property RisElems() As clsRisElem_Collection
            Get
                Return _RisElems
            End Get
            Set(ByVal Value As clsRisElem_Collection)
                _RisElems = Value
            End Set
        End Property
        Private _WindAreas As clsWindArea_Collection
        Public Property WindAreas() As clsWindArea_Collection
            Get
                Return _WindAreas
            End Get
            Set(ByVal Value As clsWindArea_Collection)
                _WindAreas = Value
            End Set
        End Property
        Private _Elev_Adj As Double
        Private _Base_Dist As Double
        Private _Encl_Elev As Double
        Public Property Elev_Adj() As Double
            Get
                Return _Elev_Adj
            End Get
            Set(ByVal Value As Double)
                _Elev_Adj = Value
            End Set
        End Property
        Public Property Base_Dist() As Double
            Get
                Return _Base_Dist
            End Get
            Set(ByVal Value As Double)
                _Base_Dist = Value
            End Set
        End Property
        Public Property Encl_Elev() As Double
            Get
                Return _Encl_Elev
            End Get
            Set(ByVal Value As Double)
                _Encl_Elev = Value
            End Set
        End Property

        Private _Kd As Double
        Private _Kzt As Double
        ''' <summary>
        ''' A zero or negative stored Kd is replaced by 1 on read and kept. The constructor also
        ''' starts it at 1.
        ''' </summary>
        Public Property Kd() As Double
            Get
                If _Kd <= 0 Then _Kd = 1
                Return _Kd
            End Get
            Set(ByVal Value As Double)
                _Kd = Value
            End Set
        End Property
        Public Property Kzt() As Double
            Get
                ' Only an exact zero becomes 1; a negative Kzt is returned as stored.
                If _Kzt = 0 Then _Kzt = 1
                Return _Kzt
            End Get
            Set(ByVal Value As Double)
                _Kzt = Value
            End Set
        End Property
        Private _Damping_Struc As Double
        Public Property Damping_Struc() As Double
            Get
                Return _Damping_Struc
            End Get
            Set(ByVal Value As Double)
                _Damping_Struc = Value
            End Set
        End Property
        Private _Damping_Aero As Double
        Public Property Damping_Aero() As Double
            Get
                Return _Damping_Aero
            End Get
            Set(ByVal Value As Double)
                _Damping_Aero = Value
            End Set
        End Property
        Private _UserInput As clsUserInputCollection
        Public Property UserInput() As clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal Value As clsUserInputCollection)
                _UserInput = Value
            End Set
        End Property
        ''' <summary>
        ''' Builds a new conversion object on each read, so changes to the returned object do not
        ''' persist. The Category maps to 300, 700 or 1700, with 3, 4 and any other value all giving
        ''' 1700.
        ''' </summary>
        Public ReadOnly Property Basis() As clsWindConversion
            Get
                Dim BasisTemp As New clsWindConversion
                Dim yRL As Double
                Select Case Category
                    Case 1
                        yRL = 300
                    Case 2
                        yRL = 700
                    Case 3, 4
                        yRL = 1700
                    Case Else
                        yRL = 1700
                End Select
                BasisTemp.SetAll("ASCE 7-10", V, 3, yRL, False)
                Return BasisTemp
            End Get
        End Property
        Private _WindLoads As New clsMembJointLoad_Collection
        Public Property WindLoads() As clsMembJointLoad_Collection
            Get
                Return _WindLoads
            End Get
            Set(ByVal Value As clsMembJointLoad_Collection)
                _WindLoads = Value
            End Set
        End Property
        Private _Damping_Criteria As New clsDamp_Criteria
        Public Property Damp_Criteria() As clsDamp_Criteria
            Get
                Return _Damping_Criteria
            End Get
            Set(ByVal Value As clsDamp_Criteria)
                _Damping_Criteria = Value
            End Set
        End Property
        Private _DynMode As New clsDynMode
        Public Property DynMode() As clsDynMode
            Get
                Return _DynMode
            End Get
            Set(ByVal Value As clsDynMode)
                _DynMode = Value
            End Set
        End Property
        Private _FEA As New clsRisFEA
        Public Property FEA() As clsRisFEA
            Get
                Return _FEA
            End Get
            Set(ByVal Value As clsRisFEA)
                _FEA = Value
            End Set
        End Property
        ''' <summary>
        ''' Alpha, Zg and Atri through Zmin read the field rather than the Exposure property. They
        ''' see a letter outside A–D until the property is read, and such a letter makes them return
        ''' 0. Eps and L read the property, so they always find a valid letter.
        ''' </summary>
        Public Function Alpha() As Double
            Select Case _Exposure
                Case "A" : Return 5
                Case "B" : Return 7
                Case "C" : Return 9.5
                Case "D" : Return 11.5
            End Select
        End Function
        ''' <summary>
        ''' Gradient height zg in feet, paired with Alpha in the Kz power law.
        ''' </summary>
        Public Function Zg() As Double
            Select Case _Exposure
                Case "A" : Return 1500
                Case "B" : Return 1200
                Case "C" : Return 900
                Case "D" : Return 700
            End Select
        End Function
#Region "Table 26.11-1 Terrain Exposure Constants"
        Public Function Atri() As Double
            Select Case _Exposure
                Case "A" : Return 0.2
                Case "B" : Return 1 / 7
                Case "C" : Return 1 / 9.5
                Case "D" : Return 1 / 11.5
            End Select
        End Function
        Public Function Btri() As Double
            Select Case _Exposure
                Case "A" : Return 0.64
                Case "B" : Return 0.84
                Case "C" : Return 1
                Case "D" : Return 1.07
            End Select
        End Function
        Public Function Amean() As Double
            ' Amean and Bmean give the mean-hourly speed profile used in Calc_Vzmean. C, Zmin, Eps
            ' and L give turbulence intensity and integral length scale.
            Select Case _Exposure
                Case "A" : Return 1 / 3
                Case "B" : Return 1 / 4
                Case "C" : Return 1 / 6.5
                Case "D" : Return 1 / 9
            End Select
        End Function
        Public Function Bmean() As Double
            Select Case _Exposure
                Case "A" : Return 0.3
                Case "B" : Return 0.45
                Case "C" : Return 0.65
                Case "D" : Return 0.8
            End Select
        End Function
        Public Function C() As Double
            Select Case _Exposure
                Case "A" : Return 0.45
                Case "B" : Return 0.3
                Case "C" : Return 0.2
                Case "D" : Return 0.15
            End Select
        End Function
        Public Function Zmin() As Double
            Select Case _Exposure
                Case "A" : Return 60
                Case "B" : Return 30
                Case "C" : Return 15
                Case "D" : Return 7
            End Select
        End Function
        Public Function Eps() As Double
            Select Case Exposure
                Case "A" : Return 1 / 2
                Case "B" : Return 1 / 3
                Case "C" : Return 1 / 5
                Case "D" : Return 1 / 8
            End Select
        End Function
        Public Function L() As Double
            Select Case Exposure
                Case "A" : Return 180
                Case "B" : Return 320
                Case "C" : Return 500
                Case "D" : Return 650
            End Select
        End Function
#End Region

        ''' <summary>
        ''' Persists three settings only. Each key is the type's full name plus the property name,
        ''' and the last argument matches the constructor defaults of 120, "C" and 1.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String)
            Dim sPre As String = DirectCast(Me, Object).GetType.FullName & "."
            Try
                LineIO(objSR, objSW, ReadOrWrite, sPre & NameOf(V), V, 120)
                LineIO(objSR, objSW, ReadOrWrite, sPre & NameOf(Exposure), Exposure, "C")

                LineIO(objSR, objSW, ReadOrWrite, sPre & NameOf(Kd), Kd, 1)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' The parameter named _FEA hides the field of the same name here, so the first assignment
        ''' goes through the FEA property.
        ''' </summary>
        Public Sub PassParams(ByVal _FEA As clsRisFEA, ByVal DynMode1 As clsDynMode, ByVal Damp_Criteria1 As clsDamp_Criteria)
            FEA = _FEA
            DynMode = DynMode1
            Damp_Criteria = Damp_Criteria1
        End Sub

        Public Sub New()
            V = 120
            Exposure = "C"
            Kd = 1
        End Sub
        ''' <summary>
        ''' DynMode must not be Nothing. A frequency of zero or below falls back to 1 Hz, which
        ''' keeps the logarithm and ratios in Calc_G finite.
        ''' </summary>
        ReadOnly Property Nat_Freq() As Double
            Get
                Dim NF As Double
                NF = DynMode.Frequency
                If NF <= 0 Then NF = 1
                Return NF
            End Get
        End Property
        ''' <summary>
        ''' Power-law Kz = 2.01(z/zg)^(2/α), with z taken as Elev plus Base_Dist. For exposure C at
        ''' z = 33, (33/900)^(2/9.5) ≈ 0.499, so Kz ≈ 1.00.
        ''' </summary>
        Private Function Calc_Kz(ByVal Elev As Double) As Double
            Try
                Dim Kz As Double
                ' Heights at or below 15 use 15, so Kz stays constant near the ground instead of
                ' dropping toward zero.
                If Elev + Base_Dist <= 15 Then
                    Kz = 2.01 * (15 / Zg()) ^ (2 / Alpha())
                Else
                    Kz = 2.01 * ((Elev + Base_Dist) / Zg()) ^ (2 / Alpha())
                End If
                Return Kz
            Catch ex As Exception
                Throw ex
            End Try
        End Function
#Region "Figure 26.9-1 Gust Factors"
        '7.5.2 Flexible Structures
        Private Function Calc_Lzmean(Optional ByRef Output As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try
                Dim Lzmean, Zmean As Double
                Zmean = Calc_Zmean(Nothing, "ENGLISH")
                ' For exposure C with Zmean = 60: 500 × (60/33)^0.2 ≈ 563.5 ft.
                Lzmean = L() * (Zmean / 33) ^ Eps()
                If Output IsNot Nothing Then Output.Add("Lzmean", "l * (Zmean / 33) ^ eps", Lzmean, Units)
                Return Lzmean
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Private Function Calc_Izmean(Optional ByRef Output As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try
                Dim Izmean, Zmean As Double
                Zmean = Calc_Zmean(Nothing, "ENGLISH")
                ' For exposure C with Zmean = 60: 0.2 × (33/60)^(1/6) ≈ 0.181.
                Izmean = C() * (33 / Zmean) ^ (1 / 6)
                If Output IsNot Nothing Then Output.Add("Izm", "c * (33 / Zmean) ^ (1 / 6)", Izmean, Units)
                Return Izmean
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Private Function Calc_Vzmean(Optional ByRef Output As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try
                Dim Vzmean, Zmean As Double
                Zmean = Calc_Zmean(Nothing, "ENGLISH")
                ' 1.46667 converts mph to ft/s (88/60). For exposure C, Zmean = 60 and V = 120,
                ' this gives 0.65 × 1.096 × 176 ≈ 125.4 ft/s.
                Vzmean = Bmean() * (Zmean / 33) ^ Amean() * V * 1.46667
                If Output IsNot Nothing Then
                    Output.Add("V0", "Wind Velocity converted to " & Unit_Velocity_Basic.UnitStr(Units), V * 80 / 66, "ENGLISH", Unit_Velocity_Basic)
                    Output.Add("VZmean", "Bmean * (Zmean/33)^Amean * V0", Vzmean, Units, Unit_Velocity_Basic)
                End If
                Return Vzmean
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' A zero structural damping is replaced with 0.002 and kept. Calc_Ba runs with the FEA and
        ''' DynMode objects that PassParams supplies before the structural and aerodynamic damping
        ''' are added.
        ''' </summary>
        Private Function Beta() As Double
            If Damping_Struc = 0 Then Damping_Struc = 0.002
            Calc_Ba(FEA, DynMode, "ENGLISH", Nothing)
            Dim TotalBeta As Double = Me.Damping_Struc + Me.Damping_Aero
            Beta = TotalBeta
        End Function
        ''' <summary>
        ''' Q, Zmean, Lzmean and Izmean are worked out without output, whichever branch is taken.
        ''' IsFlexible picks the rigid form or the resonant form of the gust factor.
        ''' </summary>
        Private Function Calc_G(Optional ByRef Output As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try
                Dim Q, G As Double
                Dim Zmean, Lzmean, IZmean As Double
                Dim Flexible As Boolean
                Q = Calc_Q(Nothing, "ENGLISH")

                Flexible = IsFlexible(Nothing)
                Zmean = Calc_Zmean(Nothing, "ENGLISH")
                Lzmean = Calc_Lzmean(Nothing, "ENGLISH")
                IZmean = Calc_Izmean(Nothing, "ENGLISH")
                'See if it is not flexible
                If Flexible = False Then
                    ' Rigid gust factor. With Izmean = 0.181 and Q = 0.9, the ratio is
                    ' 1.9415/2.046, so G1 ≈ 0.878; the minimum below then gives G = 0.85.
                    Dim G1 As Double = 0.925 * ((1.0 + 1.7 * 3.4 * IZmean * Q) / (1.0 + 1.7 * 3.4 * IZmean)) 'Eq 26.9-6
                    Dim G2 As Double = 0.85     'Constant value for rigid structures
                    If Output IsNot Nothing Then
                        Output.Add("G1", ".925*((1+1.7*3.4*Izmean*Q)/(1+1.7*3.4*Izmean))", G1, Units)
                        Output.Add("G2", "Constant value of 0.85 for rigid structure f > 1Hz", G2, Units)
                    End If
                    G = Math.Min(G1, G2)
                    If Output IsNot Nothing Then Output.Add("G", "Lessor of G1 Or G2", G, Units)
                Else
                    '7.5.2 Flexible (Dynamically Sensitive) Structures
                    If Output IsNot Nothing Then Output.AddLine("Gust factor (Flexible Or Dynamically sensitive Structure) :  ")
                    Dim Vzmean As Double
                    ' Unlike the other helpers, Calc_Vzmean gets the caller's Output, so V0 and
                    ' VZmean appear in the report only on the flexible path.
                    Vzmean = Calc_Vzmean(Output, Units)
                    Dim NF1, RN, Rh, Rb, Rd, R As Double
                    ' Reduced frequency N1 is nondimensional: Hz × ft / (ft/s).
                    NF1 = Nat_Freq() * Lzmean / Vzmean
                    If Output IsNot Nothing Then Output.Add("N1", "f * Lzmean / VZmean", NF1, Units, Unit_Hz)
                    RN = 7.465 * NF1 / (1 + 10.302 * NF1) ^ (5 / 3)
                    If Output IsNot Nothing Then Output.Add("Rn", "7.465 * N1 / (1 + 10.302 * N1)^(5/3)", RN, Units)
                    Dim nh As Double
                    nh = 4.6 * Nat_Freq() * H() / Vzmean
                    If Output IsNot Nothing Then Output.Add("nh", "4.6 * f * h / VZmean", nh, Units)
                    ' A zero argument takes the limiting value 1 of the admittance expression,
                    ' which would otherwise divide by zero.
                    If nh = 0 Then
                        Rh = 1
                        If Output IsNot Nothing Then
                            Output.Add("Rh", "Constant value of 1", Rh, Units)
                        End If
                    Else
                        ' With nh = 1: 1 - 0.5 × (1 - e^-2) ≈ 0.568.
                        Rh = 1 / nh - 1 / (2 * nh ^ 2) * (1 - Math.Exp(-2 * nh))
                        If Output IsNot Nothing Then
                            Output.Add("Rh", "(1 / nh) - (1 / (2 * nh^2)) *(1 - Exp(-2*nh))", Rh, Units)
                        End If
                    End If
                    ' Both nb and nd are built from D(); they differ only in the 4.6 and 15.4
                    ' multipliers.
                    Dim nb As Double = 4.6 * Nat_Freq() * D() / Vzmean
                    If Output IsNot Nothing Then Output.Add("nb", "4.6 * f * b / VZmean", nb, Units)
                    If nb = 0 Then
                        Rb = 1
                        If Output IsNot Nothing Then Output.Add("Rb", "Constant value of 1", Rb, Units)
                    Else
                        Rb = 1 / nb - 1 / (2 * nb ^ 2) * (1 - Math.Exp(-2 * nb))
                        If Output IsNot Nothing Then Output.Add("Rb", "(1 / nb) - (1 / (2 * nb^2)) * (1 - Exp(-2 * nb))", Rb, Units)
                    End If
                    Dim nd As Double = 15.4 * Nat_Freq() * D() / Vzmean
                    If Output IsNot Nothing Then Output.Add("nd", "15.4 * f * d / VZmean", nd, Units)
                    If nd = 0 Then
                        Rd = 1
                        If Output IsNot Nothing Then
                            Output.Add("Rd", "Constant value of 1", Rd, Units)
                        End If

                    Else
                        Rd = 1 / nd - 1 / (2 * nd ^ 2) * (1 - Math.Exp(-2 * nd))
                        If Output IsNot Nothing Then Output.Add("Rd", "(1 / nd) - (1 / (2 * nd^2)) * (1 - Exp(-2 * nd))", Rd, Units)
                    End If
                    ' Beta is called here, so the damping defaults and Calc_Ba run only on the
                    ' flexible path.
                    R = Math.Sqrt((1 / Beta()) * RN * Rh * Rb * (0.53 + 0.47 * Rd))
                    If Output IsNot Nothing Then
                        Output.Add("R", "Sqrt((1 / Beta) * Rn * Rh * Rb * (.53 + .47 * Rd))", R, Units)
                    End If
                    Dim PeakFactor As Double = 3.5
                    ' The 3.5 start value is always overwritten. At f = 1 Hz, ln 3600 ≈ 8.19, so g
                    ' ≈ 4.05 + 0.14 ≈ 4.19.
                    PeakFactor = (2 * Math.Log(3600 * Nat_Freq())) ^ 0.5 + 0.577 / (2 * Math.Log(3600 * Nat_Freq())) ^ 0.5
                    If Output IsNot Nothing Then
                        Output.Add("g", "(2 * Ln(3600 * NF1))^0.5 + 0.577 / (2 * Ln(3600 * NF1))^0.5", PeakFactor, Units)
                    End If

                    ' Flexible gust factor: the background term (3.4·Q) and the resonant term
                    ' (g·R) are combined as the square root of the sum of their squares, then
                    ' normalised by the same 1 + 1.7·3.4·Izmean denominator used for rigid
                    ' structures.
                    G = 0.925 * ((1.0 + 1.7 * IZmean * (3.4 ^ 2 * Q ^ 2 + PeakFactor ^ 2 * R ^ 2) ^ 0.5) / (1.0 + 1.7 * 3.4 * IZmean))
                    If Output IsNot Nothing Then Output.Add("G", ".925*((1+1.7*Izm*(3.4^2 * Q^2 +g^2 * R^2)^.5)/(1+1.7*3.4*Izm))", G, Units)
                End If
                Return G
            Catch ex As Exception
                Throw ex
            End Try
        End Function
#End Region


    End Class
End Module
