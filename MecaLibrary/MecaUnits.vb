Namespace MecaLibrary
    ''' <summary>
    ''' The unit kinds of the program. Every value is stored in its English unit (inches for lengths,
    ''' feet for elevations and big lengths, psi and ksi for stresses, lb and kips for forces, mph for
    ''' wind speed, psf for wind pressure, ...). Each Unit_ object turns a stored value into the text
    ''' shown in the chosen unit system, and the text a user typed back into the stored value.
    ''' The unit system is named by a string: "METRIC" (or "SI") is metric, anything else, "ENGLISH"
    ''' included, is English.
    ''' </summary>
    Public Module MecaUnits

        ''' <summary>Name of the English unit system, the system values are stored in.</summary>
        Public Const MecaUS As String = "ENGLISH"

        ''' <summary>
        ''' Prefix of the section keywords in the version 10 X file. The code shows none, so the
        ''' section name is the keyword itself.
        ''' </summary>
        Public Const FormatXFile10 As String = ""

        ''' <summary>
        ''' The unit system a new model or setting starts in.
        ''' </summary>
        Public Function FormatUnits() As String
            Return MecaUS
        End Function

        ''' <summary>
        ''' One kind of unit: its English and metric labels and formats, and how a stored English value
        ''' converts to metric (metric = English * Metric_Per_English + offset).
        ''' </summary>
        Public Class clsUnit
            Private _EnglishStr As String
            Private _MetricStr As String
            Private _Metric_Per_English As Double
            Private _Metric_Offset As Double
            Private _EnglishFormat As String
            Private _MetricFormat As String
            Private _IsText As Boolean
            Private _RefElevs As Meca_RefElevs.clsRefElevs

            Public Sub New(ByVal EnglishStr As String, ByVal MetricStr As String, ByVal Metric_Per_English As Double,
                           ByVal EnglishFormat As String, ByVal MetricFormat As String,
                           Optional ByVal Metric_Offset As Double = 0.0, Optional ByVal IsText As Boolean = False)
                _EnglishStr = EnglishStr
                _MetricStr = MetricStr
                _Metric_Per_English = Metric_Per_English
                _EnglishFormat = EnglishFormat
                _MetricFormat = MetricFormat
                _Metric_Offset = Metric_Offset
                _IsText = IsText
            End Sub

            ''' <summary>Metric units in one English unit, e.g. 25.4 mm per inch.</summary>
            Public ReadOnly Property Metric_Per_English As Double
                Get
                    Return _Metric_Per_English
                End Get
            End Property

            ''' <summary>English units in one metric unit, e.g. 1/25.4 inch per mm.</summary>
            Public ReadOnly Property English_Per_Metric As Double
                Get
                    Return 1.0 / _Metric_Per_English
                End Get
            End Property

            ''' <summary>Format string of a value shown in English units.</summary>
            Public ReadOnly Property EnglishFormat As String
                Get
                    Return _EnglishFormat
                End Get
            End Property

            ''' <summary>Format string of a value shown in metric units.</summary>
            Public ReadOnly Property MetricFormat As String
                Get
                    Return _MetricFormat
                End Get
            End Property

            ''' <summary>
            ''' The reference elevations of the model. When set, an elevation shown or read with the
            ''' reference flag is moved by their Elev_Adj (stored in feet).
            ''' </summary>
            Public Property RefElevs As Meca_RefElevs.clsRefElevs
                Get
                    Return _RefElevs
                End Get
                Set(value As Meca_RefElevs.clsRefElevs)
                    _RefElevs = value
                End Set
            End Property

            Private Shared Function IsMetric(ByVal Units As String) As Boolean
                Dim U As String = UCase(Trim(Units & ""))
                Return U = "METRIC" Or U = "SI"
            End Function

            ''' <summary>The unit label in the given unit system, e.g. "in" or "mm"; "" for plain numbers.</summary>
            Public Function UnitStr(ByVal Units As String) As String
                If IsMetric(Units) Then Return _MetricStr
                Return _EnglishStr
            End Function

            ''' <summary>The unit label in parentheses, e.g. "(ft)"; "" for plain numbers.</summary>
            Public Function UnitParenthesisStr(ByVal Units As String) As String
                Dim S As String = UnitStr(Units)
                If S = "" Then Return ""
                Return "(" & S & ")"
            End Function

            Private Function Adj(ByVal RefElev As Boolean) As Double
                If RefElev AndAlso _RefElevs IsNot Nothing Then Return _RefElevs.Elev_Adj()
                Return 0.0
            End Function

            ''' <summary>
            ''' The text of a stored (English) value in the given unit system. ShowUnits adds the unit
            ''' label after the number; RefElev adds the reference elevation adjustment first. Text that
            ''' is not a number is given back as it is.
            ''' </summary>
            Public Function SendStrToForm(ByVal Value As Object, ByVal Units As String,
                                          Optional ByVal ShowUnits As Boolean = False,
                                          Optional ByVal RefElev As Boolean = False) As String
                If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
                If _IsText OrElse (TypeOf Value Is String AndAlso Not IsNumeric(Value)) Then Return CStr(Value)
                Dim D As Double = CDbl(Value) + Adj(RefElev)
                Dim S As String
                If IsMetric(Units) Then
                    S = Format(D * _Metric_Per_English + _Metric_Offset, _MetricFormat)
                Else
                    S = Format(D, _EnglishFormat)
                End If
                If ShowUnits AndAlso UnitStr(Units) <> "" Then S &= " " & UnitStr(Units)
                Return S
            End Function

            ''' <summary>
            ''' The stored (English) value of the text typed in the given unit system. A unit label
            ''' after the number is ignored; RefElev takes the reference elevation adjustment off.
            ''' </summary>
            Public Function GetValFromForm(ByVal Text As Object, ByVal Units As String,
                                           Optional ByVal RefElev As Boolean = False) As Double
                If Text Is Nothing OrElse IsDBNull(Text) Then Return 0.0
                Dim S As String = Trim(CStr(Text))
                Dim D As Double
                If Not Double.TryParse(S, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands,
                                       Globalization.CultureInfo.CurrentCulture, D) Then
                    D = Val(S)
                End If
                If IsMetric(Units) Then D = (D - _Metric_Offset) / _Metric_Per_English
                Return D - Adj(RefElev)
            End Function

            ''' <summary>The text with its end quotes dropped and inner quotes made typographic.</summary>
            Public Function StripQuotes(ByVal Text As Object) As String
                If Text Is Nothing OrElse IsDBNull(Text) Then Return ""
                Return MecaFileIO.StripQuotes(CStr(Text))
            End Function
        End Class

        ' Lengths (stored in inches) and their powers
        Public ReadOnly Unit_Len As New clsUnit("in", "mm", 25.4, "0.000", "0.00")
        Public ReadOnly Unit_Len_2 As New clsUnit("in^2", "mm^2", 645.16, "0.000", "0.0")
        Public ReadOnly Unit_Len_3 As New clsUnit("in^3", "mm^3", 16387.064, "0.000", "0")
        Public ReadOnly Unit_Len_4 As New clsUnit("in^4", "mm^4", 416231.4256, "0.000", "0")
        Public ReadOnly Unit_Len_Small2 As New clsUnit("in^2", "cm^2", 6.4516, "0.0000", "0.0000")
        Public ReadOnly Unit_Len_Small3 As New clsUnit("in^3", "cm^3", 16.387064, "0.0000", "0.0000")
        Public ReadOnly Unit_Len_Small4 As New clsUnit("in^4", "cm^4", 41.62314256, "0.0000", "0.0000")

        ' Elevations and big lengths (stored in feet)
        Public ReadOnly Unit_Elev As New clsUnit("ft", "m", 0.3048, "0.000", "0.000")
        Public ReadOnly Unit_Elev1 As New clsUnit("ft", "m", 0.3048, "0.0", "0.0")
        Public ReadOnly Unit_Elev2 As New clsUnit("ft", "m", 0.3048, "0.00", "0.00")
        Public ReadOnly Unit_Len_Big As New clsUnit("ft", "m", 0.3048, "0.000", "0.000")
        Public ReadOnly Unit_Len_Big0 As New clsUnit("ft", "m", 0.3048, "0", "0")
        Public ReadOnly Unit_Len_Big1 As New clsUnit("ft", "m", 0.3048, "0.0", "0.0")
        Public ReadOnly Unit_Len_Big2 As New clsUnit("ft", "m", 0.3048, "0.00", "0.00")
        Public ReadOnly Unit_Len_Big3 As New clsUnit("ft", "m", 0.3048, "0.000", "0.000")
        Public ReadOnly Unit_Len_Big_2 As New clsUnit("ft^2", "m^2", 0.09290304, "0.00", "0.00")
        Public ReadOnly Unit_Len_Biggest As New clsUnit("mi", "km", 1.609344, "0.00", "0.00")
        Public ReadOnly Unit_WindArea As New clsUnit("ft^2", "m^2", 0.09290304, "0.00", "0.00")

        ' Stresses and pressures
        Public ReadOnly Unit_Stress As New clsUnit("psi", "kPa", 6.894757293, "0.00", "0.00")
        Public ReadOnly Unit_Stress_StaadPro As New clsUnit("psi", "kN/m^2", 6.894757293, "0.000", "0.000")
        Public ReadOnly Unit_Stress_Big As New clsUnit("ksi", "MPa", 6.894757293, "0.00", "0.00")
        Public ReadOnly Unit_Stress_Big0 As New clsUnit("ksi", "MPa", 6.894757293, "0", "0")
        Public ReadOnly Unit_Stress_Big3 As New clsUnit("ksi", "MPa", 6.894757293, "0.000", "0.000")
        Public ReadOnly Unit_WindPress As New clsUnit("psf", "kPa", 0.04788025898, "0.00", "0.000")

        ' Forces, moments, weights and masses
        Public ReadOnly Unit_Force As New clsUnit("lb", "N", 4.448221615, "0.0", "0.0")
        Public ReadOnly Unit_Force_Big As New clsUnit("kips", "kN", 4.448221615, "0.00", "0.00")
        Public ReadOnly Unit_Force_Big1 As New clsUnit("kips", "kN", 4.448221615, "0.0", "0.0")
        Public ReadOnly Unit_Moment As New clsUnit("ft-lb", "N-m", 1.355817948, "0.0", "0.0")
        Public ReadOnly Unit_Moment_Big As New clsUnit("ft-kips", "kN-m", 1.355817948, "0.00", "0.00")
        Public ReadOnly Unit_Moment_Unit As New clsUnit("ft-lb/ft", "N-m/m", 4.448221615, "0.00", "0.00")
        Public ReadOnly Unit_UniForce_lb_ft As New clsUnit("lb/ft", "N/m", 14.59390294, "0.00", "0.00")
        Public ReadOnly Unit_UniForce_lb_in As New clsUnit("lb/in", "N/mm", 0.1751268352, "0.00", "0.000")
        Public ReadOnly Unit_Wt As New clsUnit("lb", "kg", 0.45359237, "0.0", "0.0")
        Public ReadOnly Unit_WtUni As New clsUnit("lb/ft", "kg/m", 1.488163944, "0.00", "0.00")
        Public ReadOnly Unit_WtperArea As New clsUnit("psf", "kg/m^2", 4.882427636, "0.00", "0.00")
        Public ReadOnly Unit_Density As New clsUnit("lb/ft^3", "kg/m^3", 16.01846337, "0.00", "0.0")
        Public ReadOnly Unit_Density_Small As New clsUnit("lb/ft^3", "kg/m^3", 16.01846337, "0.00000", "0.0000")

        ' Speeds, accelerations, time and frequency
        Public ReadOnly Unit_Velocity As New clsUnit("mph", "m/s", 0.44704, "0.00", "0.00")
        Public ReadOnly Unit_Velocity_Basic As New clsUnit("ft/s", "m/s", 0.3048, "0.00", "0.00")
        Public ReadOnly Unit_Accel As New clsUnit("ft/s^2", "m/s^2", 0.3048, "0.000", "0.000")
        Public ReadOnly Unit_Accel_g As New clsUnit("g", "g", 1.0, "0.000", "0.000")
        Public ReadOnly Unit_Hz As New clsUnit("Hz", "Hz", 1.0, "0.000", "0.000")
        Public ReadOnly Unit_RadPerSec As New clsUnit("rad/s", "rad/s", 1.0, "0.000", "0.000")
        Public ReadOnly Unit_Period As New clsUnit("sec", "sec", 1.0, "0.000", "0.000")
        Public ReadOnly Unit_Sec As New clsUnit("sec", "sec", 1.0, "0.000", "0.000")
        Public ReadOnly Unit_Years As New clsUnit("years", "years", 1.0, "0.0", "0.0")

        ' Temperature (stored in deg F; deg C = (deg F - 32) * 5/9) and thermal expansion
        Public ReadOnly Unit_Temperature As New clsUnit("F", "C", 5.0 / 9.0, "0.0", "0.0", -32.0 * 5.0 / 9.0)
        Public ReadOnly Unit_Exp As New clsUnit("in/in/F", "mm/mm/C", 1.8, "0.000E+00", "0.000E+00")

        ' Angles, ratios and plain numbers
        Public ReadOnly Unit_Deg As New clsUnit("deg", "deg", 1.0, "0.00", "0.00")
        Public ReadOnly Unit_Percentage As New clsUnit("%", "%", 1.0, "0.0", "0.0")
        Public ReadOnly Unit_Unity As New clsUnit("", "", 1.0, "0.000", "0.000")
        Public ReadOnly Unit_Unity0 As New clsUnit("", "", 1.0, "0", "0")
        Public ReadOnly Unit_None As New clsUnit("", "", 1.0, "0", "0")
        Public ReadOnly Unit_None0 As New clsUnit("", "", 1.0, "0", "0")
        Public ReadOnly Unit_None1 As New clsUnit("", "", 1.0, "0.0", "0.0")
        Public ReadOnly Unit_None2 As New clsUnit("", "", 1.0, "0.00", "0.00")
        Public ReadOnly Unit_None3 As New clsUnit("", "", 1.0, "0.000", "0.000")
        Public ReadOnly Unit_None4 As New clsUnit("", "", 1.0, "0.0000", "0.0000")
        Public ReadOnly Unit_Sci2 As New clsUnit("", "", 1.0, "0.00E+00", "0.00E+00")
        Public ReadOnly Unit_Sci3 As New clsUnit("", "", 1.0, "0.000E+00", "0.000E+00")
        Public ReadOnly Unit_Integer As New clsUnit("", "", 1.0, "0", "0")

        ' Text values, shown as they are
        Public ReadOnly Unit_String As New clsUnit("", "", 1.0, "", "", 0.0, True)
        Public ReadOnly Unit_Result As New clsUnit("", "", 1.0, "", "", 0.0, True)

    End Module
End Namespace
