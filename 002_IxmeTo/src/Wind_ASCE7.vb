' Holds the inputs for an ASCE 7-05 wind calculation and derives values from them: the basic wind
' speed, exposure and risk category, terrain coefficients chosen by exposure letter, the
' importance factor, and mean-hour speed, turbulence, length scale and aerodynamic damping. Inputs
' come in through the constructor defaults, SetAll or FileIO. PassParams then links the shared FEA
' model, dynamic mode and damping-criteria objects, which Nat_Freq, Damping_Struc, Beta and
' Calc_Ba read. Every height-based formula goes through V(), which can convert a speed entered on
' the ASCE 7-10 basis, and through the exposure functions. Calc_Ba also writes FEA and
' Damping_Aero back onto the instance.
Partial Public Module Wind_ASCE7

    '---------------------------------------------------------------------------------[ WIND : ASCE 7-05 ]
    Partial Public Class clsWind_ASCE705

#Region " minimum dimensions "

        Private _CodeName As String
        Private _CodeDesc As String
        Private _V_Input As Double          'V raw: Wind Basic Wind Speed from Inputs
        Private _Exposure As String
        Private _Category As String            'I, II, III, IV
        Private _STS_Basis As Boolean
        Private _Disable_STS_Wind As Boolean
        Private _Entered_ASCE710_Speed As Boolean
        Private _Elev_Adj As Double
        Private _Base_Dist As Double                                'what to add to elevations to account for skirt, etc.
        Private _Encl_Elev As Double
        ''' <summary>
        ''' The constructor makes a placeholder instance here. PassParams replaces it with the
        ''' shared mode object whose Frequency, ModeNum and AirDens the damping formulas read.
        ''' </summary>
        Private _DynMode As New MecaLibrary.Meca_FEA.clsDynMode     'dynamically link to this object
        Private _Damping_Criteria As New Damp_Criteria_Module.clsDamp_Criteria
        Private _Damping_Aero As Double
        Private _List_Elev As New ArrayList
        Private _WindPress As New ArrayList
        Private _WindLoads As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
        Private _RisElems As New MecaLibrary.Riser_Elements.clsRisElem_Collection
        Private _WindAreas As New MecaLibrary.Module_WindAreas.clsWindArea_Collection
        ''' <summary>
        ''' A stored 0 means "not set". The Kd and Kzt getters then report 1.0.
        ''' </summary>
        Private _Kd As Double
        Private _Kzt As Double
        Private STSMo As Double     'pressure from STS
        Private _FEA As New MecaLibrary.Meca_RisFEA.clsRisFEA
        Private _UserInput As New MecaLibrary.MecaInput.clsUserInputCollection

        Public Property CodeName As String
            Get
                Return _CodeName
            End Get
            Set(value As String)
                _CodeName = value
            End Set
        End Property
        Public Property V_Input As Double
            Get
                Return _V_Input
            End Get
            Set(value As Double)
                _V_Input = value
            End Set
        End Property
        Public Property STS_Basis As Boolean
            Get
                Return _STS_Basis
            End Get
            Set(value As Boolean)
                _STS_Basis = value
            End Set
        End Property
        Public Property Entered_ASCE710_Speed As Boolean
            Get
                Return _Entered_ASCE710_Speed
            End Get
            Set(value As Boolean)
                _Entered_ASCE710_Speed = value
            End Set
        End Property
        Public Property Exposure As String
            Get
                Return _Exposure
            End Get
            Set(value As String)
                _Exposure = value
            End Set
        End Property
        Public Property Category As String
            Get
                ' The getter repairs the stored value as well as the returned one. A field left
                ' Nothing or holding a bad code, for example after a FileIO read, becomes "III" on
                ' first read.
                Select Case _Category
                    Case "I", "II", "III", "IV"
                    Case Else
                        _Category = "III"
                End Select
                Return _Category
            End Get
            Set(value As String)
                ' Anything other than the four codes, including lowercase "iii", is stored as
                ' "III".
                Select Case value
                    Case "I", "II", "III", "IV"
                    Case Else
                        value = "III"
                End Select
                _Category = value
            End Set
        End Property
        Public Property Disable_STS_Wind As Boolean
            Get
                Return _Disable_STS_Wind
            End Get
            Set(value As Boolean)
                _Disable_STS_Wind = value
            End Set
        End Property
        Public ReadOnly Property Nat_Freq As Double
            Get
                ' A mode with no frequency yet, or with a nonpositive one, reports 1.0 so that
                ' callers never divide by zero. For example, Frequency 0 gives Nat_Freq 1.0.
                Nat_Freq = _DynMode.Frequency
                If Nat_Freq <= 0 Then Nat_Freq = 1.0#
            End Get
        End Property
        Public Property List_Elev As ArrayList
            Get
                Return _List_Elev
            End Get
            Set(value As ArrayList)
                _List_Elev = value
            End Set
        End Property
        Public Property WindPress As ArrayList
            Get
                Return _WindPress
            End Get
            Set(value As ArrayList)
                _WindPress = value
            End Set
        End Property
        Public Property RisElems As MecaLibrary.Riser_Elements.clsRisElem_Collection
            Get
                Return _RisElems
            End Get
            Set(value As MecaLibrary.Riser_Elements.clsRisElem_Collection)
                _RisElems = value
            End Set
        End Property
        Public Property WindAreas As MecaLibrary.Module_WindAreas.clsWindArea_Collection
            Get
                Return _WindAreas
            End Get
            Set(value As MecaLibrary.Module_WindAreas.clsWindArea_Collection)
                _WindAreas = value
            End Set
        End Property
        Public Property Elev_Adj As Double
            Get
                Return _Elev_Adj
            End Get
            Set(value As Double)
                _Elev_Adj = value
            End Set
        End Property
        Public Property Base_Dist As Double
            Get
                Return _Base_Dist
            End Get
            Set(value As Double)
                _Base_Dist = value
            End Set
        End Property
        Public Property Encl_Elev As Double
            Get
                Return _Encl_Elev
            End Get
            Set(value As Double)
                _Encl_Elev = value
            End Set
        End Property
        Public Property Kd As Double
            Get
                ' For a Double, comparing with Nothing compares with 0. A Kd of 0, whether never
                ' set or set explicitly, therefore reads back as 1.0 and is stored that way.
                If _Kd = Nothing Then _Kd = 1.0#
                Return _Kd
            End Get
            Set(value As Double)
                _Kd = value
            End Set
        End Property
        Public Property Kzt As Double
            Get
                If _Kzt = Nothing Then _Kzt = 1.0#
                Return _Kzt
            End Get
            Set(value As Double)
                _Kzt = value
            End Set
        End Property
        Public ReadOnly Property Damping_Struc As Double
            Get
                ' Reads the structural damping for the current mode number from the damping
                ' criteria, so the value follows whatever DynMode is currently linked.
                Damping_Struc = Damp_Criteria.Bs(DynMode.ModeNum)
            End Get
        End Property
        Public Property Damping_Aero As Double
            Get
                Return _Damping_Aero
            End Get
            Set(value As Double)
                _Damping_Aero = value
            End Set
        End Property
        Public Property UserInput() As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = value
            End Set
        End Property

#End Region


#Region "Reference Variables "

        Public Property CodeDesc As String
            Get
                Return _CodeDesc
            End Get
            Set(value As String)
                _CodeDesc = value
            End Set
        End Property
        Public Property WindLoads As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _WindLoads
            End Get
            Set(value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
                _WindLoads = value
            End Set
        End Property
        Public Property DynMode As MecaLibrary.Meca_FEA.clsDynMode
            Get
                Return _DynMode
            End Get
            Set(value As MecaLibrary.Meca_FEA.clsDynMode)
                _DynMode = value
            End Set
        End Property
        Public Property Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria
            Get
                Return _Damping_Criteria
            End Get
            Set(value As Damp_Criteria_Module.clsDamp_Criteria)
                _Damping_Criteria = value
            End Set
        End Property

        Public ReadOnly Property Basis As MecaLibrary.Meca_WindConversion.clsWindConversion
            Get
                ' Each read builds a new conversion object from the current V(). Later changes to
                ' V_Input, Category or Entered_ASCE710_Speed are reflected on the next read, not
                ' in objects already returned.
                Basis = New MecaLibrary.Meca_WindConversion.clsWindConversion
                Basis.SetAll("ASCE 7-05", V(), 3.0#, 50, True)
            End Get
        End Property
        Public Property FEA As MecaLibrary.Meca_RisFEA.clsRisFEA
            Get
                Return _FEA
            End Get
            Set(value As MecaLibrary.Meca_RisFEA.clsRisFEA)
                _FEA = value
            End Set
        End Property
#End Region

#Region " Windspeed Functions "

        ''' <summary>
        ''' The exposure functions each map the letter A–D to one terrain constant. Any other letter
        ''' leaves the function at its default of 0.
        ''' </summary>
        Public Function Alpha() As Double
            Select Case Exposure
                Case "A" : Alpha = 5.0
                Case "B" : Alpha = 7.0
                Case "C" : Alpha = 9.5
                Case "D" : Alpha = 11.5
            End Select
            Alpha = Alpha
        End Function
        Public Function Zg() As Double
            Select Case Exposure
                Case "A" : Zg = 1500.0
                Case "B" : Zg = 1200.0
                Case "C" : Zg = 900.0
                Case "D" : Zg = 700.0
            End Select
            Zg = Zg
        End Function
        ''' <summary>
        ''' Each value equals 1 / Alpha for the same exposure, for example 1 / 9.5 = 0.10526 for C.
        ''' </summary>
        Public Function Atri() As Double
            Select Case Exposure
                Case "A" : Atri = 0.2
                Case "B" : Atri = 0.14285714285714285
                Case "C" : Atri = 0.10526315789473684
                Case "D" : Atri = 0.08695652173913043
            End Select
            Atri = Atri
        End Function
        Public Function Btri() As Double
            Select Case Exposure
                Case "A" : Btri = 0.64
                Case "B" : Btri = 0.84
                Case "C" : Btri = 1.0
                Case "D" : Btri = 1.07
            End Select
            Btri = Btri
        End Function
        ''' <summary>
        ''' Each value is a unit fraction: 1/3, 1/4, 1/6.5 and 1/9 for A to D.
        ''' </summary>
        Public Function Amean() As Double
            Select Case Exposure
                Case "A" : Amean = 0.3333333333333333
                Case "B" : Amean = 0.25
                Case "C" : Amean = 0.15384615384615385
                Case "D" : Amean = 0.1111111111111111
            End Select
            Amean = Amean
        End Function
        Public Function Bmean() As Double
            Select Case Exposure
                Case "A" : Bmean = 0.3
                Case "B" : Bmean = 0.45
                Case "C" : Bmean = 0.65
                Case "D" : Bmean = 0.8
            End Select
        End Function
        Public Function C() As Double
            Select Case Exposure
                Case "A" : C = 0.45
                Case "B" : C = 0.3
                Case "C" : C = 0.2
                Case "D" : C = 0.15
            End Select
            C = C
        End Function
        Public Function Zmin() As Double
            Select Case Exposure
                Case "A" : Zmin = 60.0
                Case "B" : Zmin = 30.0
                Case "C" : Zmin = 15.0
                Case "D" : Zmin = 7.0
            End Select
            Zmin = Zmin
        End Function
        ''' <summary>
        ''' Each value is a unit fraction: 1/2, 1/3, 1/5 and 1/8 for A to D.
        ''' </summary>
        Public Function Eps() As Double
            Select Case Exposure
                Case "A" : Eps = 0.5
                Case "B" : Eps = 0.3333333333333333
                Case "C" : Eps = 0.2
                Case "D" : Eps = 0.125
            End Select
            Eps = Eps
        End Function
        Public Function L() As Double
            Select Case Exposure
                Case "A" : L = 180.0
                Case "B" : L = 320.0
                Case "C" : L = 500.0
                Case "D" : L = 650.0
            End Select
            L = L
        End Function

#End Region


#Region " Set Values "

        ''' <summary>
        ''' The parameter names shadow the fields. Assigning through the properties is therefore
        ''' what reaches the fields, and Category passes through its normalizing setter. The lists
        ''' and collections are stored by reference, so later edits by the caller show up here.
        ''' </summary>
        Public Sub SetAll(ByVal _V As Double, ByVal _Exposure1 As String, ByVal _Category As String, ByVal _Disable_STS_Wind As Boolean, ByVal _List_Elev As ArrayList, ByVal _List_Press As ArrayList, ByVal _Elems As MecaLibrary.Riser_Elements.clsRisElem_Collection, ByVal _WindAreas As MecaLibrary.Module_WindAreas.clsWindArea_Collection, ByVal _Elev_Adj As Double)
            V_Input = _V
            Exposure = _Exposure1
            Category = _Category
            Disable_STS_Wind = _Disable_STS_Wind
            List_Elev = _List_Elev
            WindPress = _List_Press
            RisElems = _Elems
            WindAreas = _WindAreas
            Elev_Adj = _Elev_Adj
        End Sub
        ''' <summary>
        ''' Sets only the scalar code inputs. Elevations, pressures, elements, wind areas and
        ''' Elev_Adj keep their current values.
        ''' </summary>
        Public Sub SetAll(ByVal _V As Double, ByVal _Exposure1 As String, ByVal _Category As String, ByVal _Disable_STS_Wind As Boolean)
            V_Input = _V
            Exposure = _Exposure1
            Category = _Category
            Disable_STS_Wind = _Disable_STS_Wind
        End Sub
        ''' <summary>
        ''' Must run before Nat_Freq, Damping_Struc, Beta or Calc_Ba are used. Those members read
        ''' these three objects, and the constructor defaults carry no model data.
        ''' </summary>
        Public Sub PassParams(ByVal _FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, ByVal DynMode1 As MecaLibrary.Meca_FEA.clsDynMode, ByVal Damp_Criteria1 As Damp_Criteria_Module.clsDamp_Criteria)
            FEA = _FEA
            DynMode = DynMode1
            Damp_Criteria = Damp_Criteria1
        End Sub
        Public Sub FileIO(ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String)
            ' Every record key starts with this prefix. The same sequence of calls serves both
            ' reading and writing, so the order of the six LineIO calls is the file order, and
            ' adding a field means adding it in one place for both directions.
            Dim S1$ = "CODES.WIND_ASCE705."
            Try
                ' The last argument is the value used as the default. These defaults match the
                ' constructor: 120, "C", "III" and False for the flags.
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, S1 & "V_INPUT", _V_Input, 120.0)
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, S1 & "EXPOSURE", _Exposure, "C")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, S1 & "CATEGORY", _Category, "III")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, S1 & "STS_BASIS", _STS_Basis, False)
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, S1 & "DISABLE_STS_WIND", _Disable_STS_Wind, False)
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, S1 & "ENTERED_ASCE710_SPEED", _Entered_ASCE710_Speed, False)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Copies only the five scalar inputs. STS_Basis comes from the constructor, which sets it
        ''' to False. Elevations, pressures, elements, FEA, mode and damping links are not carried
        ''' over, so a clone needs SetAll and PassParams again before it is used for damping.
        ''' </summary>
        Public Function Clone() As clsWind_ASCE705
            Dim newWind As New clsWind_ASCE705
            With newWind
                .V_Input = V_Input
                .Exposure = Exposure
                .Category = Category
                .Disable_STS_Wind = Disable_STS_Wind
                .Entered_ASCE710_Speed = Entered_ASCE710_Speed
            End With
            Return newWind
        End Function

        Public Sub New()
            V_Input = 120
            Exposure = "C"
            Category = "III"
            STS_Basis = False
            Disable_STS_Wind = False
            Entered_ASCE710_Speed = False
        End Sub

#End Region

#Region "Wind Conversions"
        Public Function V() As Double
            Try
                ' A speed entered on the ASCE 7-10 basis is divided by sqrt(1.6 × importance
                ' factor). For example, 150 in Category III gives 150 / sqrt(1.84) ≈ 110.6, and in
                ' Category II gives 150 / sqrt(1.6) ≈ 118.6.
                If Entered_ASCE710_Speed = True Then
                    V = V_Input / System.Math.Pow(1.6 * Importance_Factor(), 0.5)
                Else
                    V = V_Input
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Public Function Importance_Factor() As Double
            Try
                If Category = "I" Then
                    ' When the speed is entered on the ASCE 7-10 basis, this branch fixes 0.77
                    ' without calling V(). That matters because V() calls Importance_Factor in
                    ' exactly that mode, and calling V() here would recurse without end.
                    If Entered_ASCE710_Speed = True Then
                        Importance_Factor = 0.77
                    Else
                        If V() > 100 Then
                            Importance_Factor = 0.77
                        Else
                            Importance_Factor = 0.87
                        End If
                    End If
                ElseIf Category = "II" Then
                    Importance_Factor = 1.0
                ElseIf Category = "III" Then 'using this for IV category too
                    Importance_Factor = 1.15
                Else
                    Importance_Factor = 1.15
                End If
                Importance_Factor = Importance_Factor
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Private Function Calc_Kz(ByVal Elev As Double) As Double
            Try
                ' Height is measured as elevation plus Base_Dist and held at no less than 15. For
                ' example, exposure C with Elev 85 and Base_Dist 15 gives z = 100 and Kz = 2.01 ×
                ' (100/900)^(2/9.5) ≈ 1.27.
                If (Elev + Base_Dist) <= 15 Then
                    Calc_Kz = 2.01 * ((15 / Zg()) ^ (2 / Alpha()))
                Else
                    Calc_Kz = 2.01 * ((Elev + Base_Dist) / Zg()) ^ (2 / Alpha())
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Private Function Calc_Lzmean(Optional ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing, _
                Optional ByVal Units As String = "ENGLISH") As Double
            ' Zmean is always taken in English units. Units only labels the output row.
            Dim Zmean As Double = Calc_Zmean(Nothing, "ENGLISH")
            Try
                ' For example, exposure C with Zmean 60 gives 500 × (60/33)^0.2 ≈ 563.5.
                Calc_Lzmean = L() * ((Zmean / 33) ^ Eps())
                If Output IsNot Nothing Then Output.Add("Lzmean", "l * (Zmean / 33) ^ eps", Calc_Lzmean, Units, MecaLibrary.MecaUnits.Unit_None3)
            Catch ex As Exception
                Throw ex
            End Try
            Return Calc_Lzmean
        End Function
        Private Function Calc_Izmean(Optional ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing, _
                Optional ByVal Units As String = "ENGLISH") As Double
            Try
                Dim Zmean As Double = Calc_Zmean(Nothing, "ENGLISH")
                ' For example, exposure C with Zmean 60 gives 0.2 × (33/60)^(1/6) ≈ 0.181.
                Calc_Izmean = C() * ((33 / Zmean) ^ (1 / 6))
                If Output IsNot Nothing Then Output.Add("Izm", "c * (33 / Zmean) ^ (1 / 6)", Calc_Izmean, Units, MecaLibrary.MecaUnits.Unit_None3)
            Catch ex As Exception
                Throw ex
            End Try
            Return Calc_Izmean
        End Function
        Public Function Calc_Vzmean(Optional ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try
                Dim Zmean As Double = Calc_Zmean(Nothing, "ENGLISH")
                ' The factor 1.46667 converts mph to ft/s, the same as 88/60 on the V0 row. For
                ' example, exposure C with V = 120 and Zmean 60 gives 0.65 × (60/33)^0.15385 × 120
                ' × 1.46667 ≈ 125.4.
                Calc_Vzmean = Bmean() * (Zmean / 33) ^ Amean() * V() * 1.46667
                If Output IsNot Nothing Then
                    ' The V0 row is written only for English output. VZmean is written in either
                    ' case.
                    If Units = "ENGLISH" Then
                        Output.Add("V0", "Wind Velocity converted to " & MecaLibrary.MecaUnits.Unit_Velocity_Basic.UnitStr(Units), V() * 88 / 60, "ENGLISH", MecaLibrary.MecaUnits.Unit_Velocity_Basic)
                    End If
                    Output.Add("VZmean", "Bmean * (Zmean/33)^Amean * V0", Calc_Vzmean, Units, MecaLibrary.MecaUnits.Unit_Velocity_Basic)
                End If
            Catch ex As Exception
                Throw ex
            End Try
            Return Calc_Vzmean
        End Function
        Private Function Beta() As Double
            Try
                ' Total damping is the structural value for the current mode plus the aerodynamic
                ' value. Calling Calc_Ba here also overwrites FEA with itself and updates
                ' Damping_Aero.
                Beta = Damp_Criteria.Calc_Bs(DynMode.ModeNum, Nothing, "ENGLISH") + Calc_Ba(FEA, DynMode, "ENGLISH", Nothing)
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Public Function Calc_Ba(ByVal _FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, ByVal DynMode As MecaLibrary.Meca_FEA.clsDynMode, ByVal Units As String, Optional ByRef Out As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing) As Double
            ' Side effect: the passed model replaces the instance's FEA. That is the model read
            ' below, and it stays in place for later calls.
            FEA = _FEA
            Try
                ' With manual aerodynamic criteria, the stored Ba_Manual is returned and no model
                ' data is read.
                If Damp_Criteria.Criteria_Aero = "MANUAL" Then
                    Calc_Ba = Damp_Criteria.Ba_Manual
                Else
                    ' Frequency and air density come from the DynMode argument, not the instance's
                    ' linked mode. The argument shadows the property inside this method.
                    Dim f As Double = DynMode.Frequency
                    Dim RhoA As Double = DynMode.AirDens
                    If Out IsNot Nothing Then Out.Add("Rho", "Air Density", RhoA, "ENGLISH", MecaLibrary.MecaUnits.Unit_Density_Small)

                    'Assume Round Shapes
                    Dim Dm As Double = FEA.RisElems.AvgOD("Top Third", "WindOD")
                    If Out IsNot Nothing Then Out.Add("Dm", "Average Diameter ", Dm, "ENGLISH", MecaLibrary.MecaUnits.Unit_Len_Big)
                    Dim Cf As Double = Calc_Shape_Factor_Round(Dm, H(), H() + Base_Dist)
                    If Out IsNot Nothing Then Out.Add("Cf", "Shape factor of Cylinder", Cf, "ENGLISH", MecaLibrary.MecaUnits.Unit_None3)

                    Dim TopEa As Double = FEA.RisElems.StackHt()
                    ' The weight is averaged between the full stack height and two thirds of it,
                    ' which is the top third of the stack.
                    Dim ma As Double = FEA.Avg_Weight_of_Range(TopEa, (2 * TopEa) / 3)
                    If Out IsNot Nothing Then Out.Add("ma", "Average mass of top 1/3 of stack", ma, "ENGLISH", MecaLibrary.MecaUnits.Unit_WtUni)

                    ' Passing Out means the V0 and VZmean rows land in the same output list, ahead
                    ' of the Ba row.
                    Dim Vzm As Double = Calc_Vzmean(Out, "ENGLISH")
                    ' For example, Cf 0.7, Dm 5, density 0.0024, Vzm 125, ma 10 and f 1 give 1.05
                    ' / (4π × 10) ≈ 0.0084.
                    Calc_Ba = (Cf * Dm * DynMode.AirDens * Vzm) / (4 * Math.PI * ma * f)
                    If Out IsNot Nothing Then Out.Add("Ba", "Aerodynamic Damping (Eqn 5-1): (Cf*Rho*Dm*Vzmean) / (4*PI*ma*f)", Calc_Ba, Units, MecaLibrary.MecaUnits.Unit_None4)
                End If
                ' The result is cached in Damping_Aero on both the manual and the computed path,
                ' so the property shows the last value from Calc_Ba.
                Damping_Aero = Calc_Ba
            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region

    End Class
End Module
