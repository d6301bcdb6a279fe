Namespace MecaLibrary

    ''' <summary>
    ''' Wind speeds of the design codes differ by averaging time (3 s gust, 10 min mean, 1 h
    ''' mean...) and by return period. A clsWindConversion holds a code's basic speed with its
    ''' averaging time (Gust_Sec) and return period in years (Recurrence) and converts it to
    ''' another basis: the averaging time through the gust factor curve V_t / V_3600 (Durst), the
    ''' return period through the factor 0.36 + 0.1 ln(12 T), which is 1 at T = 50 years.
    ''' ASD tells whether the code's speed is a service (allowable stress) speed; the
    ''' strength speeds of the newer codes come from their longer return periods.
    ''' </summary>
    Public Module Meca_WindConversion

        ''' <summary>Averaging times (s) and gust factors V_t / V_3600 of the Durst curve.</summary>
        Private ReadOnly Gust_Times As Double() = {1, 3, 5, 10, 30, 50, 100, 200, 300, 400, 700, 1000, 2000, 3000, 10000}
        Private ReadOnly Gust_Factors As Double() = {1.57, 1.525, 1.485, 1.43, 1.325, 1.27, 1.18, 1.13, 1.1, 1.08, 1.06, 1.04, 1.02, 1.01, 1}

        ''' <summary>Ratio of the speed averaged over Gust_Sec seconds to the hourly mean speed.</summary>
        Public Function Gust_Factor_V3600(ByVal Gust_Sec As Double) As Double
            If Gust_Sec <= Gust_Times(0) Then Return Gust_Factors(0)
            Dim n As Integer = Gust_Times.Length - 1
            If Gust_Sec >= Gust_Times(n) Then Return Gust_Factors(n)
            For i As Integer = 0 To n - 1
                If Gust_Sec > Gust_Times(i) AndAlso Gust_Sec <= Gust_Times(i + 1) Then
                    Return Gust_Factors(i) + (Gust_Factors(i + 1) - Gust_Factors(i)) * (Gust_Sec - Gust_Times(i)) / (Gust_Times(i + 1) - Gust_Times(i))
                End If
            Next
            Return 1
        End Function

        ''' <summary>Ratio of the T-year speed to the 50-year speed: 0.36 + 0.1 ln(12 T).</summary>
        Public Function Recurrence_Factor_V50(ByVal Years As Double) As Double
            Return 0.36 + 0.1 * Math.Log(12 * Years)
        End Function

        Public Class clsWindConversion
            Private _Description As String = ""
            Private _Velocity As Double = 0
            Private _Gust_Sec As Double = 3
            Private _Recurrence As Double = 50
            Private _ASD As Boolean = True

            Public Sub New()
            End Sub

            Public Sub SetAll(ByVal Description As String, ByVal Velocity As Double, ByVal Gust_Sec As Double, ByVal Recurrence As Double, Optional ByVal ASD As Boolean = True)
                _Description = If(Description, "")
                _Velocity = Velocity
                _Gust_Sec = Gust_Sec
                _Recurrence = Recurrence
                _ASD = ASD
            End Sub

            Public Property Description As String
                Get
                    Return _Description
                End Get
                Set(value As String)
                    _Description = If(value, "")
                End Set
            End Property

            Public Property Velocity As Double
                Get
                    Return _Velocity
                End Get
                Set(value As Double)
                    _Velocity = value
                End Set
            End Property

            ''' <summary>Averaging time of the speed in seconds (3 = 3 s gust, 600 = 10 min, 3600 = 1 h).</summary>
            Public Property Gust_Sec As Double
                Get
                    Return _Gust_Sec
                End Get
                Set(value As Double)
                    _Gust_Sec = value
                End Set
            End Property

            ''' <summary>Return period of the speed in years.</summary>
            Public Property Recurrence As Double
                Get
                    Return _Recurrence
                End Get
                Set(value As Double)
                    _Recurrence = value
                End Set
            End Property

            ''' <summary>True when the speed is a service (allowable stress design) speed.</summary>
            Public Property ASD As Boolean
                Get
                    Return _ASD
                End Get
                Set(value As Boolean)
                    _ASD = value
                End Set
            End Property

            Public Function Clone() As clsWindConversion
                Return CType(Me.MemberwiseClone, clsWindConversion)
            End Function

            ''' <summary>
            ''' Velocity converted to an averaging time of New_Gust_Sec seconds and a return period
            ''' of New_Recurrence years, in the same units as Velocity (Units names them for the
            ''' report lines written to Output).
            ''' </summary>
            Public Function Convert_Wind_Speed(ByVal New_Gust_Sec As Double, ByVal New_Recurrence As Double, ByVal Units As String, Optional ByVal Output As MecaOutput.clsOutput_Collection = Nothing) As Double
                Dim V3600 As Double = _Velocity / Gust_Factor_V3600(_Gust_Sec)
                Dim Vt As Double = V3600 * Gust_Factor_V3600(New_Gust_Sec)
                Dim V As Double = Vt * Recurrence_Factor_V50(New_Recurrence) / Recurrence_Factor_V50(_Recurrence)
                If Output IsNot Nothing Then
                    Output.Add("V", "Wind speed, " & Basis_Str(_Gust_Sec, _Recurrence), _Velocity, Units, MecaUnits.Unit_Velocity, Units)
                    Output.Add("Gt", "Gust factor V(" & _Gust_Sec.ToString & " s) / V(3600 s)", Gust_Factor_V3600(_Gust_Sec), "NONE", MecaUnits.Unit_None3)
                    Output.Add("Gnew", "Gust factor V(" & New_Gust_Sec.ToString & " s) / V(3600 s)", Gust_Factor_V3600(New_Gust_Sec), "NONE", MecaUnits.Unit_None3)
                    Output.Add("Rt", "Return period factor 0.36 + 0.1 ln(12 * " & _Recurrence.ToString & ")", Recurrence_Factor_V50(_Recurrence), "NONE", MecaUnits.Unit_None3)
                    Output.Add("Rnew", "Return period factor 0.36 + 0.1 ln(12 * " & New_Recurrence.ToString & ")", Recurrence_Factor_V50(New_Recurrence), "NONE", MecaUnits.Unit_None3)
                    Output.Add("Vnew", "Wind speed, " & Basis_Str(New_Gust_Sec, New_Recurrence) & ": V * (Gnew/Gt) * (Rnew/Rt)", V, Units, MecaUnits.Unit_Velocity, Units)
                End If
                Return V
            End Function

            ''' <summary>
            ''' The speed of From converted to the averaging time and return period of ToBasis.
            ''' From's speed is in FromUnits (METRIC, else English) and the result in ToUnits. The
            ''' conversion is written to Output when it is given.
            ''' </summary>
            Public Function Vortex_Convert_Wind_Speed(ByVal From As clsWindConversion, ByVal ToBasis As clsWindConversion, ByVal FromUnits As String, ByVal ToUnits As String, Optional ByVal Output As MecaOutput.clsOutput_Collection = Nothing) As Double
                Dim FromSys As String = If(Is_Metric(FromUnits), "METRIC", "ENGLISH")
                Dim ToSys As String = If(Is_Metric(ToUnits), "METRIC", "ENGLISH")
                If Output IsNot Nothing Then
                    Output.AddLine("Wind speed conversion from " & From.Description & " (" & Basis_Str(From.Gust_Sec, From.Recurrence) & ") to " & ToBasis.Description & " (" & Basis_Str(ToBasis.Gust_Sec, ToBasis.Recurrence) & ")")
                End If
                Dim V As Double = From.Convert_Wind_Speed(ToBasis.Gust_Sec, ToBasis.Recurrence, FromSys, Output)
                If FromSys <> ToSys Then
                    If ToSys = "METRIC" Then
                        V = V * MecaUnits.Unit_Velocity.Metric_Per_English
                    Else
                        V = V / MecaUnits.Unit_Velocity.Metric_Per_English
                    End If
                End If
                Return V
            End Function

            Private Shared Function Is_Metric(ByVal Units As String) As Boolean
                Return Is_Metric_Units(Units)
            End Function

            Private Shared Function Basis_Str(ByVal Gust_Sec As Double, ByVal Recurrence As Double) As String
                Return Gust_Sec.ToString & " s averaging time, " & Recurrence.ToString & " yr return period"
            End Function
        End Class

        Public Class clsWindConversion_Collection
            Inherits CollectionBase

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsWindConversion
                Get
                    Return CType(List.Item(index), clsWindConversion)
                End Get
            End Property

            Public Sub Add(ByVal Description As String, ByVal Velocity As Double, ByVal Gust_Sec As Double, ByVal Recurrence As Double, ByVal ASD As Boolean)
                Dim w As New clsWindConversion
                w.SetAll(Description, Velocity, Gust_Sec, Recurrence, ASD)
                List.Add(w)
            End Sub
        End Class

    End Module

End Namespace
